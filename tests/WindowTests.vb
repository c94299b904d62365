Imports Xunit
Imports 닏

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
