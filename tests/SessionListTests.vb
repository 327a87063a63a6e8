Public Class SessionListTests
    Inherits WindowTest
    <Fact>
    Sub MainWindowListsTheUserSessions()
        WriteSessions("1;Connected;;;;;;", "2;Active;alice;CORP;PC-ALICE;192.0.2.10;3600;5",
                      MyActiveUserID & ";Active;me;CORP;PC-ME;192.0.2.9;60;1", "65536;Listen;;;;;;")
        Dim form = MainWindow()
        Dim rows = form.DataGridView1.Rows.Cast(Of DataGridViewRow).ToList()
        Assert.Equal({"alice", "me"}, rows.Select(Function(r) r.Cells(1).Value))
        Assert.Equal({"2", "alice", "192.0.2.10", "PC-ALICE", "Active"}, rows(0).Cells.Cast(Of DataGridViewCell).Take(5).Select(Function(c) c.Value))
        Assert.Null(rows(0).DefaultCellStyle.Font)
        Assert.True(rows(1).DefaultCellStyle.Font.Bold)
        Assert.False(form.DataGridView1.Columns(0).Visible)
        Assert.Equal(DGV_Name_Col0, form.DataGridView1.Columns(1).HeaderText)
        Assert.False(form.LabelMSG.Visible)
    End Sub

    <Fact>
    Sub GetInfoAppliesTheStateRules()
        WriteSessions("2;Active;alice;CORP;PC-ALICE;192.0.2.10;3600;27", "3;Active;bob;CORP;PC-BOB;192.0.2.11;7200;31",
                      "4;Disconnected;carol;CORP;PC-CAROL;192.0.2.12;86400;4000", "5;Active;dave;CORP;PC-DAVE;192.0.2.13;60;")
        GetInfo()
        Dim rows = UserData.Cast(Of String()).ToList()
        Assert.Equal({"Active", "NotActive", "Disconnected", "Active"}, rows.Select(Function(r) r(4)))
        Assert.Equal({"", ""}, {rows(2)(2), rows(2)(3)})
        Assert.InRange(DateDiff(DateInterval.Second, CDate(rows(3)(5)), Now), 59, 61)
        Assert.Equal("", rows(3)(6))
    End Sub
End Class
