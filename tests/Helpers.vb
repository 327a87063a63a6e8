<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the sessions file of the wtsapi32 stand-in, and the program's window.
''' </summary>
Module Helpers
    ''' <summary>
    ''' Writes the sessions file that the wtsapi32 stand-in reads; times are in seconds ago.
    ''' </summary>
    Sub WriteSessions(ParamArray lines As String())
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "rds-test-sessions.txt")
        File.WriteAllLines(path, lines)
        Environment.SetEnvironmentVariable("RDS_SESSIONS", path)
    End Sub

    ''' <summary>
    ''' Form1's default instance, loaded and shown as the start shows it.
    ''' </summary>
    Function MainWindow() As Form1
        Dim form = My.MyProject.Forms.Form1
        form.Show()
        Return form
    End Function
End Module
