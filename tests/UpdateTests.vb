Public Class UpdateTests
    Inherits WindowTest

    <Fact>
    Sub StartDownloadsAnUpdateOfAnotherSizeAndPassesOverAnUnreachableLink()
        WriteSessions()
        Dim served = Enumerable.Repeat(CByte(7), 5000).ToArray()
        Using listener As New Net.HttpListener
            listener.Prefixes.Add("http://127.0.0.1:38517/")
            listener.Start()
            Dim server As New Threading.Thread(Sub()
                                                   For i = 1 To 3
                                                       Dim response = listener.GetContext().Response
                                                       response.ContentLength64 = served.Length
                                                       response.OutputStream.Write(served, 0, served.Length)
                                                       response.Close()
                                                   Next
                                               End Sub)
            server.IsBackground = True
            server.Start()
            Dim form = My.MyProject.Forms.Form1
            form.UpdateEXEFileLink = "http://127.0.0.1:38517/App.exe"
            AnswerMessageBox(DialogResult.No)
            form.Show()
            WaitFor(Function() LastMessageBox IsNot Nothing)
            Assert.Equal(served, File.ReadAllBytes(Path.Combine(Path.GetTempPath(), "rdsupdate.exe")))
            Assert.True(File.Exists(Path.Combine(Path.GetTempPath(), "updater.vbs")))
            Assert.True(form.Enabled)
        End Using
        My.MyProject.Forms.Form1.Close()
        Dim again = My.MyProject.Forms.Form1
        again.UpdateEXEFileLink = "http://127.0.0.1:38517/App.exe"
        again.Show()
        Assert.True(again.Enabled)
    End Sub
End Class
