Public Class MainWindowTests
    Inherits WindowTest

    <Fact>
    Sub ViewMenuRefreshesAndSetsRateAndColumns()
        WriteSessions("2;Active;alice;CORP;PC-ALICE;192.0.2.10;3600;5")
        Dim form = MainWindow()
        Assert.Equal({True, 5000}, {form.Timer1.Enabled, form.Timer1.Interval})
        WriteSessions("2;Active;alice;CORP;PC-ALICE;192.0.2.10;3600;5", "3;Active;bob;CORP;PC-BOB;192.0.2.11;7200;45")
        form.mnuUpdateNow.PerformClick()
        Assert.Equal(2, form.DataGridView1.Rows.Count)
        form.mnuRate30.PerformClick()
        Assert.Equal({True, 30000}, {form.Timer1.Enabled, form.Timer1.Interval})
        Assert.Equal({False, False, False, True, False, False}, form.mnuUpdateRate.DropDownItems.Cast(Of ToolStripMenuItem).Select(Function(i) i.Checked))
        form.mnuRateOff.PerformClick()
        Assert.False(form.Timer1.Enabled)
        form.mnuColClient.PerformClick()
        Assert.Equal({False, False}, {form.mnuColClient.Checked, form.DataGridView1.Columns(3).Visible})
        form.mnuColClient.PerformClick()
        Assert.Equal({True, True}, {form.mnuColClient.Checked, form.DataGridView1.Columns(3).Visible})
    End Sub

    <Fact>
    Sub SettingsComeBackAfterARestart()
        WriteSessions("2;Active;alice;CORP;PC-ALICE;192.0.2.10;3600;5")
        Dim form = MainWindow()
        form.mnuTopMost.PerformClick()
        Assert.Equal({True, True}, {form.TopMost, form.mnuTopMost.Checked})
        form.mnuRate60.PerformClick()
        form.mnuColIP.PerformClick()
        form.Close()
        form = MainWindow()
        Assert.Equal({True, True}, {form.TopMost, form.mnuTopMost.Checked})
        Assert.Equal({True, 60000}, {form.mnuRate60.Checked, form.Timer1.Interval})
        Assert.Equal({False, False, True}, {form.mnuColIP.Checked, form.DataGridView1.Columns(2).Visible, form.DataGridView1.Columns(3).Visible})
    End Sub

    <Fact>
    Sub SavedLanguageIsTheStartLanguage()
        WriteSessions("2;Active;alice;CORP;PC-ALICE;192.0.2.10;3600;5")
        SaveSetting("RDS Shadow", "Settings", "Language", "EN")
        Dim form = MainWindow()
        Assert.Equal({"Options", "Over all windows", "Columns"}, {form.mnuOptions.Text, form.mnuTopMost.Text, form.mnuColumns.Text})
        Assert.Equal("User", form.DataGridView1.Columns(1).HeaderText)
        Assert.Equal({"Connect", "Send message", "End session"}, form.ContextMenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
    End Sub

    <Fact>
    Sub MinimizingGoesToTheTrayAndTheIconBringsItBack()
        WriteSessions("2;Active;alice;CORP;PC-ALICE;192.0.2.10;3600;5")
        Dim form = MainWindow()
        form.WindowState = FormWindowState.Minimized
        WaitFor(Function() Not form.Visible)
        Assert.Equal({False, False, True}, {form.Visible, form.Timer1.Enabled, form.NotifyIcon1.Visible})
        GetType(NotifyIcon).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.NotifyIcon1, {EventArgs.Empty})
        WaitFor(Function() form.WindowState = FormWindowState.Normal)
        Assert.Equal({True, True, False}, {form.Visible, form.Timer1.Enabled, form.NotifyIcon1.Visible})
        Assert.Equal(FormWindowState.Normal, form.WindowState)
    End Sub
End Class
