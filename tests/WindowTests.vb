Imports Xunit
Imports CalbeVik_Config

' The window tests share the WinForms message loop and Application.OpenForms, so no two tests run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The main window and the screens that its commands open, in a real window (under Xvfb).
''' </summary>
Public Class WindowTests
    <Fact>
    Public Sub MainWindowOpensEveryScreen()
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
        Dim okno As New MainForm
        okno.Show()
        Application.DoEvents()
        Dim otwarte As New List(Of String)
        Dim zamykacz As EventHandler = Sub()
                                           For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                               If f IsNot okno Then otwarte.Add(f.GetType().Name) : f.Close()
                                           Next
                                       End Sub
        AddHandler Application.Idle, zamykacz
        Try
            Dim polecenia = okno.MainMenuStrip.Items.Cast(Of ToolStripMenuItem)().SelectMany(Function(m) m.DropDownItems.OfType(Of ToolStripMenuItem)()).ToList()
            For Each nazwa In {"Profile...", "Połączenie...", "Poczta...", "Ogólne...", "Zadanie Windows...", "Nowy (kopie dokumentów)...", "Nowy (na podstawie dokumentów)...", "O programie...", "Historia zmian..."}
                polecenia.First(Function(p) p.Text = nazwa).PerformClick()
            Next
        Finally
            RemoveHandler Application.Idle, zamykacz
        End Try
        For Each ekran In {"ProfilesForm", "ConnectionSettingsForm", "MailSettingsForm", "GeneralSettingsForm", "TaskScheduleForm", "ScheduleEditorForm", "PaymentEditForm", "AboutForm", "ReleaseNotesForm"}
            Assert.Contains(ekran, otwarte)
        Next
        Assert.True(okno.Visible)
        okno.Close()
    End Sub
End Class

Public Class PaymentEditFormTests
    <Fact>
    Public Sub SaveWithNoWarehouseShowsItsWarning()
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
        Dim okno As New PaymentEditForm
        okno.Show()
        Dim nazwa = okno.GetType().GetField("_txtName", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        CType(nazwa.GetValue(okno), TextBox).Text = "Cykl"
        Dim ostrzezenia As New List(Of String)
        Dim zamykacz As EventHandler = Komunikaty.Zamykacz(okno, ostrzezenia)
        AddHandler Application.Idle, zamykacz
        Try
            Dim zapisz = okno.GetType().GetField("_btnSave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            CType(zapisz.GetValue(okno), Button).PerformClick()
        Finally
            RemoveHandler Application.Idle, zamykacz
        End Try
        Assert.Contains(Messages.Please_select_a_stash, ostrzezenia)
        okno.Close()
    End Sub
End Class

Public Class TaskScheduleFormTests
    <Fact>
    Public Sub SaveThatCannotCreateTheTaskSaysSoAndStaysOpen()
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
        Dim okno As New TaskScheduleForm
        okno.Show()
        okno.chkTask.Checked = True
        ' An administrator updates the task in this process.
        Threading.Thread.CurrentPrincipal = New Security.Principal.WindowsPrincipal(Security.Principal.WindowsIdentity.GetCurrent())
        Dim komunikaty As Integer = 0
        Dim zamykacz As EventHandler = Sub()
                                           For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                               If f IsNot okno Then komunikaty += 1 : f.Close()
                                           Next
                                       End Sub
        AddHandler Application.Idle, zamykacz
        Try
            ' The task can't be made here: its time separator is a hidden string.
            okno.btnSaveSchedule.PerformClick()
        Finally
            RemoveHandler Application.Idle, zamykacz
        End Try
        Assert.Equal(1, komunikaty)
        Assert.False(okno.IsDisposed)
        okno.Close()
    End Sub
End Class

Public Class ReleaseNotesFormTests
    <Fact>
    Public Sub FailedUpdateDownloadIsShownAndNothingIsOpened()
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
        Wspolne.늳닜.뉷 = True
        Wspolne.늳닜.닌 = New Uri(IO.Path.Combine(IO.Path.GetTempPath(), "brak", "aktualizacja.zip")).AbsoluteUri
        Dim okno As New ReleaseNotesForm
        okno.Show()
        Dim ostrzezenia As New List(Of String)
        Dim zamykacz As EventHandler = Komunikaty.Zamykacz(okno, ostrzezenia)
        ' The message comes when the download ends, inside this wait, so a timer closes it.
        Dim zegar As New Timer With {.Interval = 100}
        AddHandler zegar.Tick, zamykacz
        zegar.Start()
        Try
            okno.btnOpenUpdateLink.PerformClick()
            Dim koniec As Date = Date.Now.AddSeconds(20)
            While ostrzezenia.Count = 0 AndAlso Date.Now < koniec
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
        Finally
            zegar.Dispose()
            Wspolne.늳닜.뉷 = False
            Wspolne.늳닜.닌 = String.Empty
        End Try
        Assert.Contains(ostrzezenia, Function(t) t IsNot Nothing AndAlso t.StartsWith("Chyba při stahování aktualizace: "))
        Assert.False(okno.IsDisposed)
        okno.Close()
    End Sub
End Class

Friend Module Komunikaty
    ''' <summary>
    ''' Closes every window but the one tested, keeping the texts of the message boxes it closes.
    ''' </summary>
    Function Zamykacz(ByVal okno As Form, ByVal teksty As List(Of String)) As EventHandler
        Return Sub()
                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                       ' Mono's message box keeps its text in a field of its own.
                       If f IsNot okno Then teksty.AddRange(f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(p) p.FieldType Is GetType(String)).Select(Function(p) CStr(p.GetValue(f)))) : f.Close()
                   Next
               End Sub
    End Function
End Module
