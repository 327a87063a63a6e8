' Registers, looks up and deletes a per-user Windows Task Scheduler task that starts this
' application minimized when that user logs on. Each function opens its own Schedule.Service
' connection and works in the root task folder. Each one names the task by joining the fixed
' prefix with MyLOGIN, so all three reach the same task only while MyLOGIN is unchanged. The
' register, lookup and delete calls are wrapped in Try blocks, so their errors come back as False
' instead of exceptions.
Namespace RDS_Shadow
Module TaskScheduller
    Private Const TaskName = "RDP Shadow="

    Friend Function CreateTaskSchedule() As Boolean
        'create task with new API libary for english and non-english systems
        Dim service = CreateObject("Schedule.Service")
        service.Connect()
        Dim Folder = service.GetFolder("\")
        Dim TaskDefinition = service.NewTask(0)
        TaskDefinition.RegistrationInfo.Description = "Autorun RDP Shadow for user " & MyLOGIN
        TaskDefinition.RegistrationInfo.Author = MyLOGIN
        TaskDefinition.Settings.Enabled = True
        TaskDefinition.Settings.StartWhenAvailable = True
        TaskDefinition.Settings.Hidden = False
        ' Trigger type 9 is the logon trigger; setting UserId limits it to MyLOGIN's logons.
        With TaskDefinition.Triggers.Create(9)
            .delay = "PT10S" 'PT10S == delay start app by 10 sec, after logon on Windows
            .Id = "LogonTriggerId"
            .UserId = MyLOGIN
            .Enabled = True
        End With
        TaskDefinition.principal.RunLevel = 1
        TaskDefinition.principal.LogonType = 5 ' TASK_LOGON_PASSWORD = 1, TASK_LOGON_S4U = 2 , TASK_LOGON_SERVICE_ACCOUNT = 5,
        With TaskDefinition.Actions.Create(0)
            .Path = appPath
            .Arguments = "--minimized"
        End With
        Try
            ' Flag 6 combines create (2) and update (4), so registering again replaces an existing
            ' task with this name instead of failing.
            Folder.RegisterTaskDefinition(TaskName & MyLOGIN, TaskDefinition, 6, Nothing, Nothing, 3)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Friend Function GetTaskSchedule() As Boolean
        'get task with new API libary
        Dim service = CreateObject("Schedule.Service")
        service.Connect()
        Dim Folder = service.GetFolder("\")
        Try
            ' GetTask throws when no task has this name, which is how a missing task becomes
            ' False.
            Folder.gettask(TaskName & MyLOGIN)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Friend Function RemoveTaskSchedule() As Boolean
        'remove task with new API libary
        Dim service = CreateObject("Schedule.Service")
        service.Connect()
        Dim Folder = service.GetFolder("\")
        Try
            Folder.DeleteTask(TaskName & MyLOGIN, 0)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
End Module
End Namespace
