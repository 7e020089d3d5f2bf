' Lets the user mix a colour with three track bars for red, green and blue. Each bar's
' ValueChanged handler repaints Button1 through RGBcolor and then updates that bar's label, and
' clicking Button1 hides the form.
Namespace SmartDeviceProject1
Public Class Form3

    Function RGBcolor() As Single
        Button1.BackColor = Color.FromArgb(TrackBar1.Value, TrackBar2.Value, TrackBar3.Value)
        ' The text turns white only when all three channels are below 100, so it stays readable on
        ' a dark button. For example, (90, 50, 20) gives white text, while (150, 50, 20) gives
        ' black.
        If TrackBar1.Value < 100 And TrackBar2.Value < 100 And TrackBar3.Value < 100 Then
            Button1.ForeColor = Color.White
        Else
            Button1.ForeColor = Color.Black
        End If

    End Function


    Private Sub TrackBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged
        RGBcolor()
        Label1.Text = "Red: " + TrackBar1.Value.ToString
    End Sub

    Private Sub TrackBar2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar2.ValueChanged
        RGBcolor()
        Label2.Text = "Green: " + TrackBar2.Value.ToString
    End Sub

    Private Sub TrackBar3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar3.ValueChanged
        RGBcolor()
        Label3.Text = "Blue: " + TrackBar3.Value.ToString
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Hide()
    End Sub

End Class
End Namespace
