Imports System.IO
Imports System.Net

Namespace RDS_Shadow
Public Class frmAppUpdate
    ''' <summary>
    ''' Shared by the download and its event handlers: progress events reach the handler below
    ''' through Handles, and DownloadEXE attaches the completion handler.
    ''' </summary>
    Private WithEvents wc As New WebClient


    Private Sub frmAppUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Disables the main form while the update runs. If the size lookup throws, the error is
    ''' swallowed and ExeSize keeps its default of 0, so the zero check below covers both a failed
    ''' lookup and an empty file.
    ''' </summary>
    Friend Sub Updater()
        Form1.Enabled = False
        ProgressBar1.Value = 0
        Dim ExeSize As Long
        Try
            ExeSize = GetFileSize(Form1.UpdateEXEFileLink)
        Catch ex As Exception
        End Try
        ProgressBar1.Maximum = ExeSize
        If ExeSize = 0 Then
            Form1.Enabled = True
            MsgBox("Download Failed" & vbCrLf & "Неверный размер файла", , "RDS Update")
            Dispose()
            Exit Sub
        End If
        Show()
        TopMost = True
        DownloadEXE()
    End Sub
    ''' <summary>
    ''' Opens the stream only so that ResponseHeaders is filled, then reads the size from
    ''' Content-Length; Long.Parse throws when that header is absent.
    ''' </summary>
    Public Function GetFileSize(url As String) As Long
        Using webClient As New WebClient()
            Using webClient.OpenRead(url)
                Return Long.Parse(webClient.ResponseHeaders("Content-Length"))
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Deletes any earlier rdsupdate.exe in the temp folder so the new download starts from an
    ''' empty file. The download runs asynchronously, so only errors raised while starting it reach
    ''' this Catch.
    ''' </summary>
    Public Sub DownloadEXE()
        Try
            AddHandler wc.DownloadFileCompleted, AddressOf wc_DownloadCompleted
            Dim TempDir As String = Path.GetTempPath()
            Dim FilePath As String = TempDir & "rdsupdate.exe"
            If File.Exists(FilePath) Then
                My.Computer.FileSystem.DeleteFile(FilePath)
            End If
            ProgressBar1.Value = 0
            wc.DownloadFileAsync(New Uri(Form1.UpdateEXEFileLink), FilePath)

        Catch ex As Exception
            TopMost = False
            MsgBox("Download Failed", , "RDS Update")
            Form1.Enabled = True
            Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs when the asynchronous download ends. On success it writes updater.vbs next to
    ''' rdsupdate.exe and asks the user whether to restart.
    ''' </summary>
    Public Sub wc_DownloadCompleted(sender As Object, e As ComponentModel.AsyncCompletedEventArgs)
        Dim TempDir As String = Path.GetTempPath()
        Dim EXEfileName As String = TempDir & "rdsupdate.exe"
        ' A download cut off part way ends shorter than the size that Updater gave the bar.
        If e.Error IsNot Nothing OrElse e.Cancelled OrElse FileLen(EXEfileName) <> ProgressBar1.Maximum Then
            TopMost = False
            MsgBox("Download Failed", , "RDS Update")
            Form1.Enabled = True
            Dispose()
            Exit Sub
        End If
        Dim filePath As String = TempDir & "updater.vbs"

        ' The script force-kills the process named appName and waits four seconds so the old
        ' executable is released before it is deleted. It then moves the download onto appPath,
        ' starts it, and deletes the script itself.
        Using sw = File.CreateText(filePath)
            sw.WriteLine("Dim objFso : Set objFso= CreateObject(""Scripting.FileSystemObject"")")
            sw.WriteLine("Dim oShell : Set oShell = CreateObject(""WScript.Shell"")")
            sw.WriteLine("path  = ""taskkill /im """"" & appName & ".exe"""" /f""")
            sw.WriteLine("oShell.Run path, , True")
            sw.WriteLine("WScript.Sleep 4000")
            sw.WriteLine("objFso.DeleteFile """ & appPath & """")
            sw.WriteLine("objFso.MoveFile """ & EXEfileName & """, """ & appPath & """")
            sw.WriteLine("oShell.exec """ & appPath & """")
            sw.WriteLine("objFso.DeleteFile """ & filePath & """")
        End Using
        TopMost = False
        ' Answering No keeps both temp files, and the main form is re-enabled.
        If MsgBox("Данные получены! Перезапустить программу?", vbQuestion + vbYesNo, "RDS Update") = vbNo Then
            Form1.Enabled = True
            Dispose()
        Else
            Dim psi As New ProcessStartInfo()
            psi.Verb = "runas"
            psi.FileName = "cmd.exe"
            ' cmd /c opens the .vbs through its file association.
            psi.Arguments = "/c """ & filePath & """"
            psi.CreateNoWindow = True
            psi.WindowStyle = ProcessWindowStyle.Hidden
            psi.UseShellExecute = False
            Try
                Process.Start(psi)
            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Sub
            End Try
            ' After the delay, End stops this process unless the script's taskkill has already
            ' done so.
            Threading.Thread.Sleep(10000)
            End
        End If
    End Sub
    Private Sub WebClient_DownloadProgressChanged(sender As Object, e As DownloadProgressChangedEventArgs) Handles wc.DownloadProgressChanged
        Try
            ' The bar's Maximum is the Content-Length, so the bar is full exactly when every byte
            ' has arrived.
            ProgressBar1.Value = e.BytesReceived
            ProgressBar1.Refresh()
        Catch ex As Exception
            MsgBox("ERROR WebClient_DownloadProgressChanged: " & ex.Message)
        End Try
    End Sub
End Class
End Namespace
