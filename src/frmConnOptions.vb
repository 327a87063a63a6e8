Namespace RDS_Shadow
''' <summary>
''' Shadows the session selected in Form1's grid with mstsc.
''' </summary>
Public Class frmConnOptions
    Private SessionId As String

    Private Sub frmConnOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim row = Form1.DataGridView1.SelectedRows(0)
        SessionId = row.Cells(0).Value
        Text = frmConnOptions_Name & row.Cells(1).Value & "]"
        CheckBox1.Text = frmConnOptions_checkbox1_text
        CheckBox1.Checked = IsControl
        CheckBox2.Text = frmConnOptions_checkbox2_text
        Button1.Text = frmConnOptions_Button1_text
        Button2.Text = frmConnOptions_Button2_text
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        IsControl = CheckBox1.Checked
        Process.Start("mstsc.exe", "/shadow:" & SessionId & If(CheckBox1.Checked, " /control", "") & If(CheckBox2.Checked, " /noConsentPrompt", ""))
        Close()
    End Sub
End Class
End Namespace
