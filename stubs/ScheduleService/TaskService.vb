' Stand-in for the Windows Task Scheduler's COM service "Schedule.Service", with only the members that
' src/TaskScheduller.vb calls. Each registered task is a file (path, arguments, user) in the folder
' ScheduleService of the local application data, so a later run sees it.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("Schedule.Service")>
Public Class TaskService
    Public Sub Connect()
    End Sub

    Public Function GetFolder(name As String) As TaskFolder
        Return New TaskFolder
    End Function

    Public Function NewTask(flags As Integer) As TaskDefinition
        Return New TaskDefinition
    End Function
End Class

Public Class TaskFolder
    Private Shared ReadOnly Store As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "ScheduleService")

    Public Function RegisterTaskDefinition(name As String, definition As TaskDefinition, flags As Integer, userId As Object, password As Object, logonType As Integer) As Object
        Dim action = definition.Actions.Items(0)
        Dim user = definition.Triggers.Items(0).UserId
        Directory.CreateDirectory(Store)
        File.WriteAllLines(Path.Combine(Store, name), {action.Path, action.Arguments, user})
        Console.WriteLine("Schedule.Service stand-in: registered """ & name & """: " & action.Path & " " & action.Arguments & " at logon of " & user)
        Return Nothing
    End Function

    ''' <summary>
    ''' The task's path, arguments and user; throws FileNotFoundException when there is no such task.
    ''' </summary>
    Public Function GetTask(name As String) As String()
        Return File.ReadAllLines(Path.Combine(Store, name))
    End Function

    Public Sub DeleteTask(name As String, flags As Integer)
        GetTask(name)
        File.Delete(Path.Combine(Store, name))
        Console.WriteLine("Schedule.Service stand-in: deleted """ & name & """")
    End Sub
End Class

Public Class TaskDefinition
    Public ReadOnly Property RegistrationInfo As New TaskPart
    Public ReadOnly Property Settings As New TaskPart
    Public ReadOnly Property Principal As New TaskPart
    Public ReadOnly Property Triggers As New TaskParts
    Public ReadOnly Property Actions As New TaskParts
End Class

Public Class TaskParts
    Public ReadOnly Items As New List(Of TaskPart)

    Public Function Create(type As Integer) As TaskPart
        Items.Add(New TaskPart)
        Return Items.Last()
    End Function
End Class

''' <summary>
''' Any part of a task definition: its registration info, settings, principal, a trigger or an action.
''' </summary>
Public Class TaskPart
    Public Description, Author, Delay, Id, UserId, Path, Arguments As String
    Public Enabled, StartWhenAvailable, Hidden As Boolean
    Public RunLevel, LogonType As Integer
End Class
