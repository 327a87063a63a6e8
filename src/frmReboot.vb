Namespace RDS_Shadow
''' <summary>
''' Reboot in...: schedules the reboot at a time of day with shutdown.exe.
''' </summary>
Public Class frmReboot
    Private Sub frmReboot_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = Form1.mnuReboot.Text
        Label1.Text = frmReboot_Label1
        Label2.Text = frmReboot_Label2
        Button1.Text = frmReboot_Button1
        Button2.Text = frmReboot_Button2
        DateTimePicker1_ValueChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Seconds from now to the chosen time; a time already past today is tomorrow's.
    ''' </summary>
    Friend Function SecondsLeft() As Integer
        Dim time = Today + DateTimePicker1.Value.TimeOfDay
        If time < Now Then time = time.AddDays(1)
        Return (time - Now).TotalSeconds
    End Function

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Label3.Text = frmReboot_Label3 & TimeSpan.FromSeconds(SecondsLeft()).ToString()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim seconds = SecondsLeft()
        Process.Start("shutdown.exe", "/r /t " & seconds & " /c """ & TextBox1.Text & """")
        frmRestartMSG.RebootTime = Now.AddSeconds(seconds)
        frmRestartMSG.Show()
        Close()
    End Sub
End Class
End Namespace
