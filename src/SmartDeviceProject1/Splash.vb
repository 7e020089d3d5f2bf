Namespace SmartDeviceProject1
Public Class Splash
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The startup form. It only brings up Form1 and keeps out of sight; Form1 closes it to end
    ''' the program.
    ''' </summary>
    Private Sub Splash_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Form1.Show()
        Hide()
    End Sub
End Class
End Namespace
