<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the sessions file of the wtsapi32 stand-in, and the program's window.
''' </summary>
Module Helpers
    ReadOnly SessionsFile As String = Path.Combine(Path.GetTempPath(), "rds-test-sessions.txt")
    ReadOnly StandinLog As String = Path.Combine(Path.GetTempPath(), "rds-test-standins.log")
    ''' <summary>
    ''' The text and caption of the last message box that AnswerMessageBox answered.
    ''' </summary>
    Friend LastMessageBox As String

    ''' <summary>
    ''' Writes the sessions file that the wtsapi32 stand-in reads (times in seconds ago), and starts
    ''' an empty log of what the stand-ins print.
    ''' </summary>
    Sub WriteSessions(ParamArray lines As String())
        File.WriteAllLines(SessionsFile, lines)
        Environment.SetEnvironmentVariable("RDS_SESSIONS", SessionsFile)
        File.Delete(StandinLog)
        Environment.SetEnvironmentVariable("STANDIN_LOG", StandinLog)
    End Sub

    ''' <summary>
    ''' What the stand-ins printed, once there are count lines or three seconds have passed.
    ''' </summary>
    Function StandinLines(count As Integer) As String()
        WaitFor(Function() File.Exists(StandinLog) AndAlso File.ReadAllLines(StandinLog).Length >= count)
        Return If(File.Exists(StandinLog), File.ReadAllLines(StandinLog), {})
    End Function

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

    ''' <summary>
    ''' Answers the next message box with result, and keeps its text and caption in LastMessageBox.
    ''' </summary>
    Sub AnswerMessageBox(result As DialogResult)
        LastMessageBox = Nothing
        OnDialog(Function(f) f.GetType().Name = "MessageBoxForm",
                 Sub(f)
                     LastMessageBox = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f) & "|" & f.Text
                     f.DialogResult = result
                 End Sub)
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
