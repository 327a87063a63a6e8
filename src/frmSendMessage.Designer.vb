Namespace RDS_Shadow
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSendMessage
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button_Send = New System.Windows.Forms.Button()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Size = New System.Drawing.Size(360, 18)
        Me.TextBox1.Location = New System.Drawing.Point(12, 30)
        Me.TextBox1.Size = New System.Drawing.Size(360, 20)
        Me.Label2.Location = New System.Drawing.Point(12, 58)
        Me.Label2.Size = New System.Drawing.Size(360, 18)
        Me.TextBox2.Location = New System.Drawing.Point(12, 79)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Size = New System.Drawing.Size(360, 100)
        Me.Button_Send.Location = New System.Drawing.Point(166, 190)
        Me.Button_Send.Size = New System.Drawing.Size(100, 25)
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(272, 190)
        Me.Button_Cancel.Size = New System.Drawing.Size(100, 25)
        Me.CancelButton = Me.Button_Cancel
        Me.ClientSize = New System.Drawing.Size(384, 227)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Button_Send)
        Me.Controls.Add(Me.Button_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button_Send As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
End Class
End Namespace
