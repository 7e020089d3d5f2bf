Namespace My
    Partial Friend Class MyApplication
        ' Splash is the main form: it brings up Form1, and closing it ends the program.
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = My.Forms.Splash
        End Sub
    End Class
End Namespace
