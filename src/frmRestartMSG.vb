Namespace RDS_Shadow
''' <summary>
''' Counts down to the scheduled reboot; Button1 cancels the reboot, Button2 only closes the window.
''' </summary>
Public Class frmRestartMSG
    Friend RebootTime As Date

    Private Sub ShowCountdown(sender As Object, e As EventArgs) Handles MyBase.Load, Timer1.Tick
        Label1.Text = frmRestartMSG_label1 & " " & (RebootTime - Now).ToString("hh\:mm\:ss")
        Button1.Text = frmRestartMSG_Button1
        Button2.Text = frmRestartMSG_Button2
    End Sub

    Private Sub Button_Click(sender As Object, e As EventArgs) Handles Button1.Click, Button2.Click
        If sender Is Button1 Then Process.Start("shutdown.exe", "/a")
        Close()
    End Sub
End Class
End Namespace
