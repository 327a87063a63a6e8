Public Class SessionActionTests
    Inherits WindowTest

    ''' <summary>
    ''' The main window over alice (active), bob (active) and carol (disconnected), with the rows
    ''' at the given indexes selected.
    ''' </summary>
    Private Function WindowWithSelected(ParamArray rows As Integer()) As Form1
        WriteSessions("2;Active;alice;CORP;PC-ALICE;192.0.2.10;3600;5", "3;Active;bob;CORP;PC-BOB;192.0.2.11;7200;5",
                      "4;Disconnected;carol;CORP;PC-CAROL;192.0.2.12;86400;4000")
        Dim form = MainWindow()
        form.DataGridView1.ClearSelection()
        For Each i In rows
            form.DataGridView1.Rows(i).Selected = True
        Next
        Return form
    End Function

    <Fact>
    Sub ConnectShadowsTheSelectedSessionWithTheChosenOptions()
        Dim form = WindowWithSelected()
        Dim titles As New List(Of String)
        For Each row In {0, 1}
            form.DataGridView1.ClearSelection()
            form.DataGridView1.Rows(row).Selected = True
            OnDialog(Function(f) TypeOf f Is frmConnOptions, Sub(f As frmConnOptions)
                                                                 titles.Add(f.Text)
                                                                 f.CheckBox1.Checked = row = 0
                                                                 f.CheckBox2.Checked = row = 0
                                                                 f.Button1.PerformClick()
                                                             End Sub)
            form.ContextMenuStrip1.Items("1").PerformClick()
            Assert.Equal(row = 0, IsControl)
        Next
        Assert.Equal({frmConnOptions_Name & "alice]", frmConnOptions_Name & "bob]"}, titles)
        Assert.Equal({"mstsc.exe stand-in: /shadow:2 /control /noConsentPrompt", "mstsc.exe stand-in: /shadow:3"}, StandinLines(2))
    End Sub

    <Fact>
    Sub ConnectRefusesADisconnectedSession()
        Dim form = WindowWithSelected(2)
        AnswerMessageBox(DialogResult.OK)
        form.ContextMenuStrip1.Items("1").PerformClick()
        Assert.StartsWith(MSG_UserIsNotConnected & "|", LastMessageBox)
        Assert.Empty(StandinLines(1))
    End Sub

    <Fact>
    Sub SendMessageRefusesAnEmptyTextThenSendsToEachSelectedSession()
        Dim form = WindowWithSelected(0, 1)
        Dim stayed As Boolean
        OnDialog(Function(f) TypeOf f Is frmSendMessage, Sub(f As frmSendMessage)
                                                             AnswerMessageBox(DialogResult.OK)
                                                             f.Button_Send.PerformClick()
                                                             stayed = f.Visible
                                                             f.TextBox1.Text = "Notice"
                                                             f.TextBox2.Text = "Reboot at noon"
                                                             f.Button_Send.PerformClick()
                                                         End Sub)
        form.ContextMenuStrip1.Items("2").PerformClick()
        Assert.True(stayed)
        Assert.Equal(frmSendMessage_MSG_Text & "|" & frmSendMessage_MSG_CAP, LastMessageBox)
        Assert.Equal({"WTSSendMessage stand-in: session 2: [Notice] Reboot at noon", "WTSSendMessage stand-in: session 3: [Notice] Reboot at noon"},
                     StandinLines(2).OrderBy(Function(l) l))
    End Sub

    <Fact>
    Sub EndSessionLogsOffEachSelectedSessionAfterYes()
        Dim form = WindowWithSelected(0, 2)
        AnswerMessageBox(DialogResult.Yes)
        form.ContextMenuStrip1.Items("3").PerformClick()
        Assert.Equal(MSG_LogOFFSelectedUsersMSG & "|" & MSG_LogOFFSelectedUsersCAP, LastMessageBox)
        Assert.Equal({"3;Active;bob;CORP;PC-BOB;192.0.2.11;7200;5"}, File.ReadAllLines(Environment.GetEnvironmentVariable("RDS_SESSIONS")))
        Assert.Equal({"bob"}, form.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value))
    End Sub
End Class
