Public Class UpdateTests
    Inherits WindowTest

    ''' <summary>
    ''' Starts the program anew with the update link; if answered, waits for a message box and answers No.
    ''' </summary>
    Function Start(Optional answered As Boolean = False) As Form1
        My.MyProject.Forms.Form1.Close()
        If answered Then AnswerMessageBox(DialogResult.No)
        Dim form = My.MyProject.Forms.Form1
        form.UpdateEXEFileLink = "http://127.0.0.1:38517/App.exe"
        form.Show()
        If answered Then WaitFor(Function() LastMessageBox IsNot Nothing)
        Return form
    End Function

    <Fact>
    Sub StartDownloadsAnUpdateOfAnotherSizeAndKeepsTheWindowEnabledOnFailure()
        WriteSessions()
        Dim served = Enumerable.Repeat(CByte(7), 5000).ToArray()
        Using listener As New Net.HttpListener
            listener.Prefixes.Add("http://127.0.0.1:38517/")
            listener.Start()
            ' Bytes sent for each request: the size checks of the start and of Updater, then the download.
            ' The second download is cut off, and 0 sends no size: to Updater's check, then to the start's.
            Dim server As New Threading.Thread(Sub()
                                                   For Each count In {5000, 5000, 5000, 5000, 5000, 2000, 5000, 0, 0}
                                                       Dim response = listener.GetContext().Response
                                                       response.SendChunked = count = 0
                                                       If count > 0 Then response.ContentLength64 = served.Length
                                                       response.OutputStream.Write(served, 0, count)
                                                       If count = 2000 Then response.Abort() Else response.Close()
                                                   Next
                                               End Sub)
            server.IsBackground = True
            server.Start()
            Assert.True(Start(True).Enabled)
            Assert.Equal(served, File.ReadAllBytes(Path.Combine(Path.GetTempPath(), "rdsupdate.exe")))
            Assert.True(File.Exists(Path.Combine(Path.GetTempPath(), "updater.vbs")))
            For i = 1 To 2
                Assert.True(Start(True).Enabled)
                Assert.StartsWith("Download Failed", LastMessageBox)
            Next
            Assert.True(Start().Visible)
        End Using
        Assert.True(Start().Enabled)
    End Sub
End Class
