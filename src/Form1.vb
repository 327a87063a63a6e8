Namespace RDS_Shadow
''' <summary>
''' The main window: the local server's Remote Desktop sessions and the actions on them.
''' </summary>
Public Class Form1
    Friend UpdateEXEFileLink As String = Configuration.ConfigurationManager.AppSettings("UpdateEXEFileLink")
    Private ReadOnly BoldFont As New Font(SystemFonts.DefaultFont, FontStyle.Bold)
    ''' <summary>
    ''' Seconds of each View > Update rate item, in menu order; 0 is Disable.
    ''' </summary>
    Private ReadOnly Rates As Integer() = {1, 5, 10, 30, 60, 0}
    Private RateIndex As Integer
    Private Const PolicyKey = "HKEY_LOCAL_MACHINE\SOFTWARE\Policies\Microsoft\Windows NT\Terminal Services"

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadLang(GetSetting("RDS Shadow", "Settings", "Language", "RU"))
        For Each item As ToolStripItem In ContextMenuStrip1.Items
            AddHandler item.Click, AddressOf SessionAction_Click
        Next
        Dim headers = {DGV_Name_Col0, DGV_Name_Col1, DGV_Name_Col2, DGV_Name_Col3, DGV_Name_Col4, DGV_Name_Col5}
        DataGridView1.Columns(0).Visible = False
        For i = 0 To 5
            DataGridView1.Columns(i + 1).HeaderText = headers(i)
        Next
        MessageForm(MSG_AppIsLoad)
        NotifyIcon1.Icon = Icon
        TopMost = GetSetting("RDS Shadow", "Settings", "TopMost", "False")
        mnuTopMost.Checked = TopMost
        SetUpdateRate(GetSetting("RDS Shadow", "Settings", "UpdateRate", "1"))
        Dim columns = GetSetting("RDS Shadow", "Settings", "Columns", "11111")
        For i = 0 To 4
            ShowColumn(i, columns(i) = "1")
        Next
        OS = Environment.OSVersion.Version.ToString(2)
        ShowShadowStatus()
        ShowAutorun()
        UpdateGrid()
        MessageForm("")
        ' Self-update when the file at the link differs in size; a link that cannot be reached or gives no size is passed over.
        Try
            If UpdateEXEFileLink <> "" AndAlso frmAppUpdate.GetFileSize(UpdateEXEFileLink) <> FileLen(appPath) Then frmAppUpdate.Updater()
        Catch ex As Exception
        End Try
        ' The autorun task starts the program with --minimized.
        If My.Application.CommandLineArgs.Contains("--minimized") Then WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        MessageForm(MSG_AppIsClose)
        SaveSetting("RDS Shadow", "Settings", "TopMost", TopMost)
        SaveSetting("RDS Shadow", "Settings", "UpdateRate", RateIndex)
        SaveSetting("RDS Shadow", "Settings", "Columns", String.Concat(mnuColumns.DropDownItems.Cast(Of ToolStripMenuItem).Select(Function(item) If(item.Checked, "1", "0"))))
    End Sub

    ''' <summary>
    ''' Minimized, the window goes to the tray and stops refreshing. The icon stays until the window
    ''' is back to normal, which under Mono comes a few events after the click.
    ''' </summary>
    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If WindowState <> FormWindowState.Minimized Then
            NotifyIcon1.Visible = False
        ElseIf Not NotifyIcon1.Visible Then
            Timer1.Stop()
            Hide()
            NotifyIcon1.Visible = True
            NotifyIcon1.ShowBalloonTip(5000, Text, MSG_AppInTray, ToolTipIcon.Info)
        End If
    End Sub

    Private Sub NotifyIcon1_Click(sender As Object, e As EventArgs) Handles NotifyIcon1.Click
        Show()
        WindowState = FormWindowState.Normal
        UpdateGrid()
        SetUpdateRate(RateIndex)
    End Sub

    ''' <summary>
    ''' Refills the grid from GetInfo; this program's own session is bold.
    ''' </summary>
    Friend Sub UpdateGrid()
        GetInfo()
        ' The selected sessions stay selected, so the actions reach the sessions the admin chose.
        Dim selected = DataGridView1.SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value).ToList()
        DataGridView1.Rows.Clear()
        If UserData Is Nothing Then Exit Sub
        For Each data As String() In UserData
            Dim row = DataGridView1.Rows(DataGridView1.Rows.Add(data))
            If data(0) = MyActiveUserID Then row.DefaultCellStyle.Font = BoldFont
        Next
        If selected.Count = 0 Then Exit Sub
        For Each row As DataGridViewRow In DataGridView1.Rows
            row.Selected = selected.Contains(row.Cells(0).Value)
        Next
    End Sub

    Private Sub UpdateNow(sender As Object, e As EventArgs) Handles mnuUpdateNow.Click, Timer1.Tick
        UpdateGrid()
    End Sub

    Private Sub mnuRate_Click(sender As Object, e As EventArgs) Handles mnuRate1.Click, mnuRate5.Click, mnuRate10.Click, mnuRate30.Click, mnuRate60.Click, mnuRateOff.Click
        SetUpdateRate(mnuUpdateRate.DropDownItems.IndexOf(sender))
    End Sub

    ''' <summary>
    ''' Runs Timer1 at the rate of the Update rate item at index, or stops it, and checks that item.
    ''' </summary>
    Private Sub SetUpdateRate(index As Integer)
        RateIndex = index
        For i = 0 To Rates.Length - 1
            CType(mnuUpdateRate.DropDownItems(i), ToolStripMenuItem).Checked = i = index
        Next
        Timer1.Enabled = Rates(index) > 0
        If Timer1.Enabled Then Timer1.Interval = Rates(index) * 1000
    End Sub

    Private Sub mnuColumn_Click(sender As Object, e As EventArgs) Handles mnuColIP.Click, mnuColClient.Click, mnuColState.Click, mnuColLogon.Click, mnuColActivity.Click
        ShowColumn(mnuColumns.DropDownItems.IndexOf(sender), Not sender.Checked)
    End Sub

    ''' <summary>
    ''' Columns item index (0 is IP) shows or hides grid column index + 2, and carries the check.
    ''' </summary>
    Private Sub ShowColumn(index As Integer, visible As Boolean)
        CType(mnuColumns.DropDownItems(index), ToolStripMenuItem).Checked = visible
        DataGridView1.Columns(index + 2).Visible = visible
    End Sub

    Private Sub mnuTopMost_Click(sender As Object, e As EventArgs) Handles mnuTopMost.Click
        TopMost = Not TopMost
        mnuTopMost.Checked = TopMost
    End Sub

    Private Sub mnuLanguage_Click(sender As Object, e As EventArgs) Handles mnuRU.Click, mnuEN.Click
        SaveSetting("RDS Shadow", "Settings", "Language", sender.Text)
        Application.Restart()
    End Sub

    ''' <summary>
    ''' The grid's menu, filled by LoadLang: "1" connects to the selected session, "2" sends the selected
    ''' sessions a message, "3" ends them.
    ''' </summary>
    Private Sub SessionAction_Click(sender As Object, e As EventArgs)
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        Select Case sender.Name
            Case "1"
                If DataGridView1.SelectedRows(0).Cells(4).Value = "Disconnected" Then
                    MsgBox(MSG_UserIsNotConnected)
                Else
                    Using dialog As New frmConnOptions
                        dialog.ShowDialog()
                    End Using
                End If
            Case "2"
                Using dialog As New frmSendMessage
                    dialog.ShowDialog()
                End Using
            Case "3"
                If MsgBox(MSG_LogOFFSelectedUsersMSG, MsgBoxStyle.YesNo, MSG_LogOFFSelectedUsersCAP) = MsgBoxResult.Yes Then
                    For Each row As DataGridViewRow In DataGridView1.SelectedRows
                        LogoffSession(row.Cells(0).Value)
                    Next
                    UpdateGrid()
                End If
        End Select
    End Sub

    Private Sub mnuShadow_Click(sender As Object, e As EventArgs) Handles mnuShadowFull.Click, mnuShadowOff.Click
        My.Computer.Registry.SetValue(PolicyKey, "Shadow", If(sender Is mnuShadowFull, 2, 0), Microsoft.Win32.RegistryValueKind.DWord)
        ShowShadowStatus()
    End Sub

    ''' <summary>
    ''' The status bar tells the shadowing policy, Shadow 0 to 4 (no value acts as 1), or that this
    ''' OS, Windows 8 (6.2) or older, lacks shadowing.
    ''' </summary>
    Private Sub ShowShadowStatus()
        If OS = "6.2" Then
            ToolStripStatusLabel1.Text = MSG_RDPShadowingStatus6
        ElseIf New Version(OS) < New Version(6, 2) Then
            ToolStripStatusLabel1.Text = MSG_RDPShadowingStatus7
        Else
            Dim texts = {MSG_RDPShadowingStatus1, MSG_RDPShadowingStatus2, MSG_RDPShadowingStatus3, MSG_RDPShadowingStatus4, MSG_RDPShadowingStatus5}
            ToolStripStatusLabel1.Text = texts(If(My.Computer.Registry.GetValue(PolicyKey, "Shadow", 1), 1))
        End If
    End Sub

    Private Sub mnuAutorun_Click(sender As Object, e As EventArgs) Handles mnuAutorunOn.Click, mnuAutorunOff.Click
        If sender Is mnuAutorunOn Then CreateTaskSchedule() Else RemoveTaskSchedule()
        ShowAutorun()
    End Sub

    Private Sub ShowAutorun()
        mnuAutorunOn.Checked = GetTaskSchedule()
        mnuAutorunOff.Checked = Not mnuAutorunOn.Checked
    End Sub

    Private Sub mnuReboot_Click(sender As Object, e As EventArgs) Handles mnuReboot.Click
        Using dialog As New frmReboot
            dialog.ShowDialog()
        End Using
    End Sub

    Private Sub mnuSysInfo_Click(sender As Object, e As EventArgs) Handles mnuSysInfo.Click
        frmInfo.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shows a notice over the grid; "" hides it.
    ''' </summary>
    Friend Sub MessageForm(text As String)
        LabelMSG.Text = text
        LabelMSG.Visible = text <> ""
        LabelMSG.BringToFront()
        LabelMSG.Refresh()
    End Sub
End Class
End Namespace
