' Loads the scheduled-task settings from ConfigData into the controls, writes edited values back,
' saves the configuration file and then applies the settings to the Windows scheduled task named
' after the instance. An administrator runs UpdateTask in place; anyone else gets the executable
' restarted elevated with "/updatetask" and the instance name. Load and save share the same string
' encodings: repeat mode "day", "weekly", "weekly.day1" or "weekly.day7", and a seven-item
' comma-separated Boolean list ordered chkWeekPn, chkWeekWt, chkWeekSr, chkWeekCzw, chkWeekPt,
' chkWeekSb, chkWeekNd.
Namespace CalbeVik_Config
    Public Class TaskScheduleForm

        Private Sub TaskScheduleForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            ' Any line that fails here, such as a bad date or a short weekly list, is skipped and
            ' loading goes on with the next control.
            On Error Resume Next
            ' When tasks are not available the form closes before any control is filled.
            If Not AreTasksEnabled() Then MessageBox.Show("Funkcja tasków jest dostępna tylko w Windows 7/Vista.") : Me.Close() : Exit Sub

            chkTask.Checked = ConfigData("TaskScheduleEnabled")
            numTaskInterval.Value = ConfigData("TaskScheduleDayInterval")
            datTaskHour.Value = Date.Parse(ConfigData("TaskScheduleStartHour"))
            datTaskFrom.Value = Date.Parse(ConfigData("TaskScheduleStartDay"))
            ' Every value except "weekly" selects the interval radio; "day" leaves the combo at
            ' its designer index, while "weekly.day1" and "weekly.day7" pick index 0 and 1.
            If ConfigData("TaskScheduleRepeatOn") = "weekly" Then
                radioWeekly.Checked = True
            Else
                radioInterval.Checked = True

                If ConfigData("TaskScheduleRepeatOn") = "weekly.day1" Then cbTaskIntervalType.SelectedIndex = 0
                If ConfigData("TaskScheduleRepeatOn") = "weekly.day7" Then cbTaskIntervalType.SelectedIndex = 1
            End If

            ' Items are read by position, so "True,False,False,False,False,False,True" checks only
            ' chkWeekPn and chkWeekNd; a list shorter than seven fails at the missing index and
            ' leaves the rest as designed. Boxes are only ever checked here, never cleared.
            If ConfigData("TaskScheduleWeekly").Trim.Length > 0 Then
                Dim allWeek() As String = ConfigData("TaskScheduleWeekly").Split(",")
                If CType(allWeek(0), Boolean) Then chkWeekPn.Checked = True
                If CType(allWeek(1), Boolean) Then chkWeekWt.Checked = True
                If CType(allWeek(2), Boolean) Then chkWeekSr.Checked = True
                If CType(allWeek(3), Boolean) Then chkWeekCzw.Checked = True
                If CType(allWeek(4), Boolean) Then chkWeekPt.Checked = True
                If CType(allWeek(5), Boolean) Then chkWeekSb.Checked = True
                If CType(allWeek(6), Boolean) Then chkWeekNd.Checked = True
            End If

            ' An empty start day makes the Date.Parse above throw, which is skipped, so today's
            ' date is filled in here instead.
            If ConfigData("TaskScheduleStartDay").Length = 0 Then
                datTaskFrom.Value = Date.Now 'Ustawianie daty pierwszego harmonogramu na dzisiaj
            End If

            chkTaskSetPrivileges.Checked = ConfigData("TaskRunWithPrivileges")
            txtTaskUsername.Text = ConfigData("TaskUsername")
            txtTaskPassword.Text = ConfigData("TaskPassword")

            ' Applies the enabled states once after loading, since the handler does not fire when
            ' the loaded value equals the designer value.
            chkTask_CheckedChanged(Nothing, Nothing)
        End Sub

        Private Sub btnSaveSchedule_Click(sender As Object, e As EventArgs) Handles btnSaveSchedule.Click
            On Error Resume Next

            ' "day" survives only when no radio is checked, or the interval radio is checked with
            ' a combo index other than 0 or 1.
            Dim repeatOn As String = "day"
            If radioWeekly.Checked Then repeatOn = "weekly"

            If radioInterval.Checked Then
                If cbTaskIntervalType.SelectedIndex = 0 Then repeatOn = "weekly.day1"
                If cbTaskIntervalType.SelectedIndex = 1 Then repeatOn = "weekly.day7"
            End If

            ConfigData("TaskScheduleEnabled") = chkTask.Checked
            ConfigData("TaskScheduleRepeatOn") = repeatOn
            ConfigData("TaskScheduleDayInterval") = numTaskInterval.Value.ToString
            ' Boolean.ToString yields "True" or "False", which the load path converts back with
            ' CType.
            ConfigData("TaskScheduleWeekly") = chkWeekPn.Checked.ToString + "," + chkWeekWt.Checked.ToString + "," + chkWeekSr.Checked.ToString + "," +
                chkWeekCzw.Checked.ToString + "," + chkWeekPt.Checked.ToString + "," + chkWeekSb.Checked.ToString + "," + chkWeekNd.Checked.ToString
            ' Both strings use the current culture, matching the Date.Parse calls on load.
            ConfigData("TaskScheduleStartDay") = datTaskFrom.Value.ToShortDateString
            ConfigData("TaskScheduleStartHour") = datTaskHour.Value.ToShortTimeString
            ConfigData("TaskRunWithPrivileges") = chkTaskSetPrivileges.Checked
            ConfigData("TaskUsername") = txtTaskUsername.Text
            ConfigData("TaskPassword") = txtTaskPassword.Text
            Wspolne.PlikKonfiguracji.Save(False)

            ' Only a warning: the settings are already saved and the task is still updated below.
            If ConfigData("TaskScheduleEnabled") AndAlso (ConfigData("TaskScheduleRepeatOn") = "weekly.day1" And CheckIfDayIsCorrect(ConfigData("TaskScheduleDayInterval")) = False) Then
                MsgBox("Funkcja interfejsu (Harmonogram - Codziennie) zalecana jest do użycia tylko przy wykonywaniu aktualizacji co 1, 2 oraz 3 dni." + " Dla harmonogramu co 5 dni, należy użyć opcji (Harmonogram - Tygodniowo).", MsgBoxStyle.Exclamation)
            End If

            If My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
                UpdateTask()
            Else
                ' Without administrator rights, the program restarts itself elevated to update the
                ' task.
                Dim elevatedProcess As New ProcessStartInfo()
                elevatedProcess.UseShellExecute = True
                elevatedProcess.WorkingDirectory = Environment.CurrentDirectory
                elevatedProcess.FileName = Application.ExecutablePath
                elevatedProcess.Verb = "runas"
                ' Passing the instance name lets the elevated process act on the same profile.
                ' Process.Start returns at once; if elevation is refused it throws, and the error
                ' is recorded for the check below.
                elevatedProcess.Arguments = "/updatetask " + Wspolne.Foldery.InstanceName + ""

                Process.Start(elevatedProcess)
            End If
            ' A step that failed is shown, and the dialog stays open so that it can be saved again.
            If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical) : Exit Sub
            Me.Close()
        End Sub

        ''' <summary>
        ''' Creates, replaces or deletes the profile's scheduled task from its saved settings.
        ''' </summary>
        Public Shared Sub UpdateTask()
            ' Reads only saved settings, so it works from the elevated "/updatetask" run with no
            ' form shown. An existing task is deleted first so CreateTask always starts from none;
            ' the third argument is the weekly list for "weekly" and the day interval for every
            ' other mode.
            If ConfigData("TaskScheduleEnabled") Then
                If CalbeVik_Config.Helper.TaskExists(Wspolne.Foldery.InstanceName) Then CalbeVik_Config.Helper.DeleteTask(Wspolne.Foldery.InstanceName)

                If ConfigData("TaskRunWithPrivileges") Then 'Tworzenie taska
                    CalbeVik_Config.Helper.CreateTask(Wspolne.Foldery.InstanceName,
                                       ConfigData("TaskScheduleRepeatOn"), If(ConfigData("TaskScheduleRepeatOn") = "weekly", ConfigData("TaskScheduleWeekly"), ConfigData("TaskScheduleDayInterval")),
                                   ConfigData("TaskScheduleStartHour"), ConfigData("TaskScheduleStartDay"),
                                   ConfigData("TaskUsername"), ConfigData("TaskPassword"))
                Else
                    ' Without stored credentials the task is created with no username or password.
                    CalbeVik_Config.Helper.CreateTask(Wspolne.Foldery.InstanceName,
                                       ConfigData("TaskScheduleRepeatOn"), If(ConfigData("TaskScheduleRepeatOn") = "weekly", ConfigData("TaskScheduleWeekly"), ConfigData("TaskScheduleDayInterval")),
                                   ConfigData("TaskScheduleStartHour"), ConfigData("TaskScheduleStartDay"),
                                   Nothing, Nothing)
                End If

            Else
                ' Called whether or not the task exists, unlike the check before deleting above.
                CalbeVik_Config.Helper.DeleteTask(Wspolne.Foldery.InstanceName)
            End If
        End Sub

        Private Sub TaskScheduleForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            End If
        End Sub

        Private Sub chkTask_CheckedChanged(sender As Object, e As EventArgs) Handles chkTask.CheckedChanged
            radioInterval.Enabled = chkTask.Checked
            radioWeekly.Enabled = chkTask.Checked

            cbTaskIntervalType.Enabled = chkTask.Checked
            chkWeekCzw.Enabled = chkTask.Checked
            chkWeekNd.Enabled = chkTask.Checked
            chkWeekPn.Enabled = chkTask.Checked
            chkWeekPt.Enabled = chkTask.Checked
            chkWeekSb.Enabled = chkTask.Checked
            chkWeekSr.Enabled = chkTask.Checked
            chkWeekWt.Enabled = chkTask.Checked
            numTaskInterval.Enabled = chkTask.Checked
            datTaskFrom.Enabled = chkTask.Checked
            datTaskHour.Enabled = chkTask.Checked
            Label1.Enabled = chkTask.Checked
            chkTaskSetPrivileges.Enabled = chkTask.Checked

            ' The credentials group is enabled only when both the task and the privileges box are
            ' checked.
            groupPrivileges.Enabled = IIf(Not chkTask.Checked Or Not chkTaskSetPrivileges.Checked, False, True)
        End Sub

        Private Sub chkTaskSetPrivileges_CheckedChanged(sender As Object, e As EventArgs) Handles chkTaskSetPrivileges.CheckedChanged
            'Uzupełnianie nazwy użytkownika
            groupPrivileges.Enabled = chkTaskSetPrivileges.Checked
            If chkTaskSetPrivileges.Checked And txtTaskUsername.Text.Length = 0 Then txtTaskUsername.Text = Security.Principal.WindowsIdentity.GetCurrent.Name
        End Sub

        Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
            Me.Close()
        End Sub
    End Class
End Namespace
