Namespace RDS_Shadow
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTopMost = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConnSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShadowFull = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShadowOff = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReboot = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAutorun = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAutorunOn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAutorunOff = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRU = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEN = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpdateNow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpdateRate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRate1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRate5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRate10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRate30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRate60 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRateOff = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuColIP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuColClient = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuColState = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuColLogon = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuColActivity = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSysInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LabelMSG = New System.Windows.Forms.Label()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptions, Me.mnuView, Me.mnuSysInfo})
        Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTopMost, Me.mnuConnSettings, Me.mnuReboot, Me.mnuAutorun, Me.mnuLanguage})
        Me.mnuOptions.Text = "Параметры"
        Me.mnuTopMost.Text = "Поверх всех окон"
        Me.mnuConnSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShadowFull, Me.mnuShadowOff})
        Me.mnuConnSettings.Text = "Параметры подключения"
        Me.mnuShadowFull.Text = "Полный контроль без разрешения пользователя"
        Me.mnuShadowOff.Text = "Отключить управление пользователями"
        Me.mnuReboot.Text = "Перезагрузка через..."
        Me.mnuAutorun.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAutorunOn, Me.mnuAutorunOff})
        Me.mnuAutorun.Text = "Автозапуск"
        Me.mnuAutorunOn.Text = "Включить"
        Me.mnuAutorunOff.Text = "Отключить"
        Me.mnuLanguage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRU, Me.mnuEN})
        Me.mnuLanguage.Text = "Язык интерфейса"
        Me.mnuRU.Text = "RU"
        Me.mnuEN.Text = "EN"
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUpdateNow, Me.mnuUpdateRate, Me.mnuColumns})
        Me.mnuView.Text = "Вид"
        Me.mnuUpdateNow.Text = "Обновить сейчас"
        Me.mnuUpdateRate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRate1, Me.mnuRate5, Me.mnuRate10, Me.mnuRate30, Me.mnuRate60, Me.mnuRateOff})
        Me.mnuUpdateRate.Text = "Частота обновления"
        Me.mnuRate1.Text = "1 сек"
        Me.mnuRate5.Text = "5 сек"
        Me.mnuRate10.Text = "10 сек"
        Me.mnuRate30.Text = "30 сек"
        Me.mnuRate60.Text = "60 сек"
        Me.mnuRateOff.Text = "Отключить"
        Me.mnuColumns.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuColIP, Me.mnuColClient, Me.mnuColState, Me.mnuColLogon, Me.mnuColActivity})
        Me.mnuColumns.Text = "Столбцы"
        Me.mnuColIP.Checked = True
        Me.mnuColIP.Text = "IP"
        Me.mnuColClient.Checked = True
        Me.mnuColClient.Text = "Клиент"
        Me.mnuColState.Checked = True
        Me.mnuColState.Text = "Состояние"
        Me.mnuColLogon.Checked = True
        Me.mnuColLogon.Text = "Залогинился"
        Me.mnuColActivity.Checked = True
        Me.mnuColActivity.Text = "Активность"
        Me.mnuSysInfo.Text = "Информация о системе"
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.ColumnCount = 7
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.NotifyIcon1.Text = "RDS Shadow"
        Me.Timer1.Interval = 5000
        Me.LabelMSG.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelMSG.BackColor = System.Drawing.SystemColors.Info
        Me.LabelMSG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelMSG.Location = New System.Drawing.Point(210, 150)
        Me.LabelMSG.Size = New System.Drawing.Size(300, 60)
        Me.LabelMSG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelMSG.Visible = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(720, 400)
        Me.Controls.Add(Me.LabelMSG)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "RDS Shadow"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTopMost As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConnSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShadowFull As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShadowOff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReboot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutorun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutorunOn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutorunOff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLanguage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRU As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateNow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateRate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRate1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRate5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRate10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRate30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRate60 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRateOff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuColIP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuColClient As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuColState As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuColLogon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuColActivity As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSysInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents LabelMSG As System.Windows.Forms.Label
End Class
End Namespace
