Namespace RDS_Shadow
''' <summary>
''' System Information: this computer's name, OS and memory.
''' </summary>
Public Class frmInfo
    Private Sub frmInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = Form1.mnuSysInfo.Text
        With My.Computer.Info
            Label1.Text = FRM_INFO_Text1 & My.Computer.Name & vbCrLf & FRM_INFO_Text2 & .OSFullName & vbCrLf &
                FRM_INFO_Text3 & .OSVersion & vbCrLf & FRM_INFO_Text4 & .OSPlatform & vbCrLf &
                FRM_INFO_Text5 & .TotalPhysicalMemory \ 1048576 & " MB"
        End With
        Button1.Text = FRM_INFO_Button
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Close()
    End Sub
End Class
End Namespace
