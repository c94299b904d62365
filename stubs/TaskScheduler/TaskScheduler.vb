' Plain stand-in for Windows' Task Scheduler (the TaskScheduler package needs Windows). It holds
' only the members that CalbeVik_Config.Helper calls, reports a version 2 scheduler, and keeps each
' registered task (name, trigger, action) in a file of its own, so that a later call of the same
' program reads it back.
Imports System.IO

Namespace Microsoft.Win32.TaskScheduler
    <Flags>
    Public Enum DaysOfTheWeek As Short
        Sunday = 1
        Monday = 2
        Tuesday = 4
        Wednesday = 8
        Thursday = 16
        Friday = 32
        Saturday = 64
    End Enum

    Public Enum TaskRunLevel
        LUA = 0
        Highest = 1
    End Enum

    Public Enum TaskLogonType
        Password = 1
        S4U = 2
    End Enum

    Public Enum TaskCreation
        CreateOrUpdate = 6
    End Enum

    Public Class TaskService
        Implements IDisposable

        ''' <summary>The folder that holds one file for each registered task.</summary>
        Public Shared StorePath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "TaskScheduler")

        Public ReadOnly Property HighestSupportedVersion As New Version(1, 6)
        Public ReadOnly Property RootFolder As New TaskFolder

        Public Function NewTask() As TaskDefinition
            Return New TaskDefinition
        End Function

        Public Function GetTask(ByVal name As String) As Task
            Dim file As String = TaskFolder.FileOf(name)
            If Not IO.File.Exists(file) Then Return Nothing
            Dim definition As New TaskDefinition
            For Each line As String In IO.File.ReadAllLines(file)
                Dim parts() As String = line.Split(ControlChars.Tab)
                Select Case parts(0)
                    Case "Description" : definition.RegistrationInfo.Description = parts(1)
                    Case "Daily" : definition.Triggers.Add(New DailyTrigger(CShort(parts(2))) With {.StartBoundary = Date.Parse(parts(1)), .Id = parts(3)})
                    Case "Weekly" : definition.Triggers.Add(New WeeklyTrigger(CType(CShort(parts(2)), DaysOfTheWeek), 1) With {.StartBoundary = Date.Parse(parts(1)), .Id = parts(3)})
                    Case "Exec" : definition.Actions.Add(New ExecAction(parts(1), parts(2), Nothing))
                End Select
            Next
            Return New Task With {.Name = name, .Definition = definition}
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class TaskFolder
        Friend Shared Function FileOf(ByVal name As String) As String
            Return Path.Combine(TaskService.StorePath, Uri.EscapeDataString(name) & ".task")
        End Function

        Public Function RegisterTaskDefinition(ByVal path As String, ByVal definition As TaskDefinition, ByVal createType As TaskCreation, ByVal userId As String, ByVal password As String, ByVal logonType As TaskLogonType) As Task
            Dim lines As New List(Of String) From {"Description" & ControlChars.Tab & definition.RegistrationInfo.Description}
            For Each trigger As Trigger In definition.Triggers
                If TypeOf trigger Is DailyTrigger Then
                    lines.Add(String.Join(ControlChars.Tab, "Daily", trigger.StartBoundary.ToString("o"), CType(trigger, DailyTrigger).DaysInterval, trigger.Id))
                Else
                    lines.Add(String.Join(ControlChars.Tab, "Weekly", trigger.StartBoundary.ToString("o"), CShort(CType(trigger, WeeklyTrigger).DaysOfWeek), trigger.Id))
                End If
            Next
            For Each action As ExecAction In definition.Actions
                lines.Add(String.Join(ControlChars.Tab, "Exec", action.Path, action.Arguments))
            Next
            Directory.CreateDirectory(TaskService.StorePath)
            File.WriteAllLines(FileOf(path), lines)
            Return New Task With {.Name = path, .Definition = definition}
        End Function

        Public Sub DeleteTask(ByVal name As String, Optional ByVal exceptionOnNotExists As Boolean = True)
            If Not File.Exists(FileOf(name)) Then
                If exceptionOnNotExists Then Throw New FileNotFoundException(name)
                Return
            End If
            File.Delete(FileOf(name))
        End Sub
    End Class

    Public Class Task
        Public Property Name As String
        Public Property Definition As TaskDefinition
    End Class

    Public Class TaskDefinition
        Public ReadOnly Property RegistrationInfo As New TaskRegistrationInfo
        Public ReadOnly Property Principal As New TaskPrincipal
        Public ReadOnly Property Triggers As New List(Of Trigger)
        Public ReadOnly Property Actions As New List(Of ExecAction)
    End Class

    Public Class TaskRegistrationInfo
        Public Property Description As String
    End Class

    Public Class TaskPrincipal
        Public Property RunLevel As TaskRunLevel
        Public Property UserId As String
        Public Property LogonType As TaskLogonType
    End Class

    Public MustInherit Class Trigger
        Public Property StartBoundary As Date
        Public Property Id As String
    End Class

    Public Class DailyTrigger
        Inherits Trigger
        Public Property DaysInterval As Short

        Public Sub New(ByVal daysInterval As Short)
            Me.DaysInterval = daysInterval
        End Sub
    End Class

    Public Class WeeklyTrigger
        Inherits Trigger
        Public Property DaysOfWeek As DaysOfTheWeek
        Public Property WeeksInterval As Short

        Public Sub New(ByVal daysOfWeek As DaysOfTheWeek, ByVal weeksInterval As Short)
            Me.DaysOfWeek = daysOfWeek
            Me.WeeksInterval = weeksInterval
        End Sub
    End Class

    Public Class ExecAction
        Public Property Path As String
        Public Property Arguments As String
        Public Property WorkingDirectory As String

        Public Sub New(ByVal path As String, ByVal arguments As String, ByVal workingDirectory As String)
            Me.Path = path
            Me.Arguments = arguments
            Me.WorkingDirectory = workingDirectory
        End Sub
    End Class
End Namespace
