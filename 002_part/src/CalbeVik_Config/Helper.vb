Imports Microsoft.Win32
Imports Microsoft.Win32.TaskScheduler
Imports Resources

Namespace CalbeVik_Config
Public Class Helper
    ''' <summary>
    ''' Creates or replaces the scheduled task for ID, which starts the program with ID as its
    ''' argument. Time holds hours and minutes split by a separator; e.g. 7 and 30 give 7*60+30 =
    ''' 450 minutes added to the parsed StartDate. Parse or registration failures propagate as
    ''' exceptions.
    ''' </summary>
    Public Shared Function CreateTask(ByVal ID As String, ByVal Frequency As String, ByVal FrequencyDays As Object, ByVal Time As String, ByVal StartDate As String, Optional AdminUsername As String = Nothing, Optional AdminPassword As String = Nothing)

        'Convert cyklistaConfig Time value to minutes from midnight
        Dim Minutes As Integer = CInt(Split(Time, StringTable.닇닰())(0)) * 60 + CInt(Split(Time, StringTable.닇닰())(1))

        ' Disposing the TaskService releases the scheduler connection once registration completes.
        Using ts As New TaskService

            'specify a new task
            Dim tsk As TaskDefinition = ts.NewTask

            'Define the trigger and start time
            Dim taskTrigger As Object = Nothing

            If Frequency <> "weekly" Then

                ' The interval of 1 is overwritten below by FrequencyDays, a whole number of days
                ' ("weekly.day1") or of weeks ("weekly.day7").
                taskTrigger = New DailyTrigger(1)

                'Start at the specified date and time
                taskTrigger.StartBoundary = DateTime.Parse(StartDate) + TimeSpan.FromMinutes(Minutes)

                'Set the desired task frequency
                'Frequency of the task is specified in days
                taskTrigger.DaysInterval = CInt(FrequencyDays) * If(Frequency = "weekly.day7", 7, 1)

                'Set the trigger ID to the cyklistaConfig ID so that the trigger can be matched
                'later on during loading of cyklistaConfig form and processing existing triggers
                taskTrigger.Id = StringTable.닇닗() & CInt(FrequencyDays) & StringTable.닇늎() & Time

            End If

            'Weekly Trigger, every week
            If Frequency = "weekly" Then

                'Task frequency means a weekly trigger occuring every 1 week on the specified DaysOfTheWeek
                taskTrigger = New WeeklyTrigger(DaysOfTheWeek.Sunday, 1)

                'Start at the specified date and time
                taskTrigger.StartBoundary = DateTime.Parse(StartDate) + TimeSpan.FromMinutes(Minutes)

                'Assign specified Days of the week
                'In this case, the amount of days the program runs every weekly trigger depends on the Days Of The Week
                'that the user selected in the frontend application
                Dim _DaysOfTheWeek = CStr(FrequencyDays).Split(",")


                'Reset the DaysOfTheWeek bitfield
                taskTrigger.DaysOfWeek = Nothing

                ' FrequencyDays lists seven comma-separated flags from Monday to Sunday, so index
                ' 6 is Sunday; fewer than seven entries throws.
                If _DaysOfTheWeek(6) = True Then
                    taskTrigger.DaysOfWeek += DaysOfTheWeek.Sunday
                End If
                If _DaysOfTheWeek(0) = True Then
                    taskTrigger.DaysOfWeek += DaysOfTheWeek.Monday
                End If
                If _DaysOfTheWeek(1) = True Then
                    taskTrigger.DaysOfWeek += DaysOfTheWeek.Tuesday
                End If
                If _DaysOfTheWeek(2) = True Then
                    taskTrigger.DaysOfWeek += DaysOfTheWeek.Wednesday
                End If
                If _DaysOfTheWeek(3) = True Then
                    taskTrigger.DaysOfWeek += DaysOfTheWeek.Thursday
                End If
                If _DaysOfTheWeek(4) = True Then
                    taskTrigger.DaysOfWeek += DaysOfTheWeek.Friday
                End If
                If _DaysOfTheWeek(5) = True Then
                    taskTrigger.DaysOfWeek += DaysOfTheWeek.Saturday
                End If

                'Set the trigger ID so that the trigger can be matched
                'later on during loading of cyklistaConfig form and processing existing triggers
                taskTrigger.Id = StringTable.닇닅() & Time

            End If


            'Define the task description (optional but recommended)
            tsk.RegistrationInfo.Description = StringTable.닇늷()

            ' VB string comparison treats an empty username like Nothing, so both run the task as
            ' the current user. S4U runs it without storing a password, whether or not that user
            ' is logged on.
            If AdminUsername = Nothing Then
                'User has not specified any credentials for the scheduled task, so assume the user wants
                'the task to run Using their current system credentials

                'Set Highest Privileges - Runs the program with highest privileges
                tsk.Principal.RunLevel = TaskRunLevel.Highest

                'Define the user to run the task as (using current domain\username)
                tsk.Principal.UserId = Security.Principal.WindowsIdentity.GetCurrent.Name

                ' Kept equal to the logon type passed when the task is registered below.
                tsk.Principal.LogonType = TaskLogonType.S4U

            Else
                'User has passed credentials to a scheduled task to run under a different user

                tsk.Principal.LogonType = TaskLogonType.Password

            End If

            '-------------------------------------------------------------------------
            'Add trigger
            '-------------------------------------------------------------------------
            tsk.Triggers.Add(CType(taskTrigger, Trigger))

            '-------------------------------------------------------------------------
            'Add action
            '-------------------------------------------------------------------------
            tsk.Actions.Add(New ExecAction(StringTable.늅닞() + (New Uri(CalbeVik.Location)).LocalPath + StringTable.닇닃(), StringTable.닇뉴() + ID + StringTable.늅닞(), Nothing))

            'Register the task in the task scheduler
            If AdminUsername = Nothing Then

                'Registers the Windows scheduled task as the current logged on user
                ts.RootFolder.RegisterTaskDefinition(StringTable.닇늣() + ID, tsk, TaskCreation.CreateOrUpdate, Security.Principal.WindowsIdentity.GetCurrent.Name, Nothing, TaskLogonType.S4U)

            Else

                'Registers the Windows scheduled task as the user specified by logging into CalbeVik
                ts.RootFolder.RegisterTaskDefinition(StringTable.닇늣() + ID, tsk, TaskCreation.CreateOrUpdate, AdminUsername, AdminPassword, TaskLogonType.Password)

            End If

        End Using

        Return True

    End Function

    Public Shared Function DeleteTask(ByVal ID)
        Try
            ' Get the service on the local machine
            Using ts As New TaskService
            ' The name must match the one CreateTask registers. True makes a missing task throw,
            ' so deleting an absent task returns False.
            ts.RootFolder.DeleteTask(StringTable.닇늣() & ID, True)
            End Using
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Shared Function TaskExists(ByVal ID As String)
        'Returns true if task exists, otherwise false.
        Try
            Using ts As New TaskService
            ' A task without triggers counts as absent, and any failure to read the task,
            ' including it not existing, returns False.
            If ts.GetTask(StringTable.닇늣() + ID).Definition.Triggers.Count > 0 Then
                Return True
            End If
            End Using
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

End Class
End Namespace
