Namespace RDS_Shadow
''' <summary>
''' The main window: the local server's Remote Desktop sessions and the actions on them.
''' </summary>
Public Class Form1
    Friend UpdateEXEFileLink As String
    Private ReadOnly BoldFont As New Font(SystemFonts.DefaultFont, FontStyle.Bold)

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadLang(GetSetting("RDS Shadow", "Settings", "Language", "RU"))
        Dim headers = {DGV_Name_Col0, DGV_Name_Col1, DGV_Name_Col2, DGV_Name_Col3, DGV_Name_Col4, DGV_Name_Col5}
        DataGridView1.Columns(0).Visible = False
        For i = 0 To 5
            DataGridView1.Columns(i + 1).HeaderText = headers(i)
        Next
        MessageForm(MSG_AppIsLoad)
        UpdateGrid()
        MessageForm("")
    End Sub

    ''' <summary>
    ''' Refills the grid from GetInfo; this program's own session is bold.
    ''' </summary>
    Friend Sub UpdateGrid()
        GetInfo()
        DataGridView1.Rows.Clear()
        If UserData Is Nothing Then Exit Sub
        For Each data As String() In UserData
            Dim row = DataGridView1.Rows(DataGridView1.Rows.Add(data))
            If data(0) = MyActiveUserID Then row.DefaultCellStyle.Font = BoldFont
        Next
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
