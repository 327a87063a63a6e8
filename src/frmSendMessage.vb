Namespace RDS_Shadow
''' <summary>
''' Sends a message to each session selected in Form1's grid.
''' </summary>
Public Class frmSendMessage
    Private Sub frmSendMessage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = frmSendMessage_Header1
        Label1.Text = frmSendMessage_Header2
        TextBox1.Text = MSG_frmSendMessage
        Label2.Text = frmSendMessage_Header3
        Button_Send.Text = frmSendMessage_Button_Send
        Button_Cancel.Text = frmSendMessage_Button_Cancel
    End Sub

    Private Sub Button_Send_Click(sender As Object, e As EventArgs) Handles Button_Send.Click
        If TextBox2.Text = "" Then
            MsgBox(frmSendMessage_MSG_Text, , frmSendMessage_MSG_CAP)
            Exit Sub
        End If
        For Each row As DataGridViewRow In Form1.DataGridView1.SelectedRows
            SendMessage(row.Cells(0).Value, TextBox1.Text, TextBox2.Text)
        Next
        Close()
    End Sub
End Class
End Namespace
