Imports Xunit
Imports 닏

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
        For Each ekran In {"닇", "ConnectionSettingsForm", "MailSettingsForm", "닯", "TaskScheduleForm", "ScheduleEditorForm", "PaymentEditForm", "님", "ReleaseNotesForm"}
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
        Dim zamykacz As EventHandler = Sub()
                                           For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                               ' Mono's message box keeps its text in a field of its own.
                                               If f IsNot okno Then ostrzezenia.AddRange(f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(p) p.FieldType Is GetType(String)).Select(Function(p) CStr(p.GetValue(f)))) : f.Close()
                                           Next
                                       End Sub
        AddHandler Application.Idle, zamykacz
        Try
            Dim zapisz = okno.GetType().GetField("_btnSave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            CType(zapisz.GetValue(okno), Button).PerformClick()
        Finally
            RemoveHandler Application.Idle, zamykacz
        End Try
        Assert.Contains(Messages.Please_select_a_tile, ostrzezenia)
        okno.Close()
    End Sub
End Class
