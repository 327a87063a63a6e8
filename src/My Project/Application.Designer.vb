Namespace My
    ' The start: My.Application runs Form1's default instance as the main window.
    Partial Friend Class MyApplication
        <Global.System.Diagnostics.DebuggerStepThrough()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.RDS_Shadow.Form1
        End Sub
    End Class
End Namespace
