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

    ''' <summary>
    ''' Lets the window manager's answers arrive until done, for three seconds at most.
    ''' </summary>
    Sub WaitFor(done As Func(Of Boolean))
        Dim deadline = Now.AddSeconds(3)
        Do Until done() OrElse Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Once a window that matches opens, runs answer on it; for modal windows, opened after this.
    ''' </summary>
    Sub OnDialog(match As Func(Of Form, Boolean), answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso match(f))
                                   If dialog Is Nothing Then Return
                                   timer.Dispose()
                                   answer(dialog)
                               End Sub
        timer.Start()
    End Sub
End Module

''' <summary>
''' A test of the window: it ends with every window closed and no saved settings.
''' </summary>
Public MustInherit Class WindowTest
    Implements IDisposable

    Sub Dispose() Implements IDisposable.Dispose
        For Each form In Application.OpenForms.Cast(Of Form).ToList()
            form.Close()
        Next
        If GetAllSettings("RDS Shadow", "Settings") IsNot Nothing Then DeleteSetting("RDS Shadow")
    End Sub
End Class
