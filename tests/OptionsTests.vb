Imports Microsoft.Win32

Public Class OptionsTests
    Inherits WindowTest

    Private Const PolicyKey = "SOFTWARE\Policies\Microsoft\Windows NT\Terminal Services"

    <Fact>
    Sub ConnectionSettingsWriteThePolicyAndShowIt()
        WriteSessions()
        Dim form = MainWindow()
        form.mnuShadowFull.PerformClick()
        Assert.Equal(2, Registry.LocalMachine.OpenSubKey(PolicyKey).GetValue("Shadow"))
        Assert.Equal(MSG_RDPShadowingStatus3, form.ToolStripStatusLabel1.Text)
        form.mnuShadowOff.PerformClick()
        Assert.Equal(0, Registry.LocalMachine.OpenSubKey(PolicyKey).GetValue("Shadow"))
        Assert.Equal(MSG_RDPShadowingStatus1, form.ToolStripStatusLabel1.Text)
        Registry.LocalMachine.OpenSubKey(PolicyKey, True).DeleteValue("Shadow")
    End Sub

    <Fact>
    Sub StatusTellsAnOldOSAndAMissingValue()
        WriteSessions()
        Dim form = MainWindow()
        For Each version In {"6.2", "6.1", "10.0"}
            OS = version
            form.mnuShadowFull.PerformClick()
            Assert.Equal(If(version = "6.2", MSG_RDPShadowingStatus6, If(version = "6.1", MSG_RDPShadowingStatus7, MSG_RDPShadowingStatus3)), form.ToolStripStatusLabel1.Text)
        Next
        Registry.LocalMachine.OpenSubKey(PolicyKey, True).DeleteValue("Shadow")
        form.Close()
        Assert.Equal(MSG_RDPShadowingStatus2, MainWindow().ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Sub AutorunRegistersAndRemovesTheLogonTask()
        WriteSessions()
        Dim form = MainWindow()
        form.mnuAutorunOn.PerformClick()
        Dim task = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "ScheduleService", "RDP Shadow=" & MyLOGIN)
        Assert.Equal({appPath, "--minimized", MyLOGIN}, File.ReadAllLines(task))
        form.Close()
        form = MainWindow()
        Assert.Equal({True, False}, {form.mnuAutorunOn.Checked, form.mnuAutorunOff.Checked})
        form.mnuAutorunOff.PerformClick()
        Assert.False(File.Exists(task))
        Assert.Equal({False, True}, {form.mnuAutorunOn.Checked, form.mnuAutorunOff.Checked})
        Assert.False(RemoveTaskSchedule())
    End Sub

    <Fact>
    Sub SystemInformationShowsThisComputer()
        WriteSessions()
        Dim form = MainWindow()
        Dim text As String = Nothing
        OnDialog(Function(f) TypeOf f Is frmInfo, Sub(f As frmInfo)
                                                   text = f.Label1.Text
                                                   f.Button1.PerformClick()
                                               End Sub)
        form.mnuSysInfo.PerformClick()
        Assert.StartsWith(FRM_INFO_Text1 & My.Computer.Name & vbCrLf & FRM_INFO_Text2 & My.Computer.Info.OSFullName, text)
        Assert.EndsWith(FRM_INFO_Text5 & My.Computer.Info.TotalPhysicalMemory \ 1048576 & " MB", text)
    End Sub
End Class

Public Class RebootTests
    Inherits WindowTest

    <Fact>
    Sub RebootSchedulesShutdownAndTheCountdownCancelsIt()
        WriteSessions()
        Dim form = MainWindow()
        OnDialog(Function(f) TypeOf f Is frmReboot, Sub(f As frmReboot)
                                                        f.DateTimePicker1.Value = Now.AddMinutes(10)
                                                        f.TextBox1.Text = "Updates"
                                                        f.Button2.PerformClick()
                                                    End Sub)
        form.mnuReboot.PerformClick()
        Assert.Matches("^shutdown\.exe stand-in: /r /t (599|600) /c Updates$", StandinLines(1).Single())
        Dim countdown = Application.OpenForms.OfType(Of frmRestartMSG).Single()
        Assert.Matches("^" & frmRestartMSG_label1 & " 00:(09:5\d|10:00)$", countdown.Label1.Text)
        countdown.Button1.PerformClick()
        Assert.Equal("shutdown.exe stand-in: /a", StandinLines(2).Last())
        Assert.Empty(Application.OpenForms.OfType(Of frmRestartMSG))
    End Sub

    <Fact>
    Sub ATimeAlreadyPastTodayIsTomorrows()
        My.MyProject.Forms.frmReboot.DateTimePicker1.Value = Now.AddMinutes(-10)
        Assert.InRange(My.MyProject.Forms.frmReboot.SecondsLeft(), 85799, 85801)
    End Sub
End Class
