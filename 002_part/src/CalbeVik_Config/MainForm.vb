Imports CalbeVik_Config

Namespace CalbeVik_Config
''' <summary>
''' The main window: the profile's schedules and the commands that open every screen.
''' </summary>
Public Class MainForm
    Inherits Form
    Public WithEvents BackgroundWorker1 As New System.ComponentModel.BackgroundWorker With {.WorkerSupportsCancellation = True}
    Public WithEvents BackgroundWorker2 As New System.ComponentModel.BackgroundWorker With {.WorkerSupportsCancellation = True}
    Public ReadOnly mnuProfile As New ToolStripMenuItem("Profil")
    Public ReadOnly gridSchedules As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
    Private ReadOnly menu As New MenuStrip
    Private progress As DownloadProgress
    Private running As Klasy.CyklGT

    Public Sub New()
        Text = "CalbeVik"
        Size = New Size(900, 520)
        StartPosition = FormStartPosition.CenterScreen
        mnuProfile.DropDownItems.Add("Profile...", Nothing, Sub() Pokaz(New ProfilesForm))
        mnuProfile.DropDownItems.Add("Nowy profil...", Nothing, AddressOf NowyProfil)
        mnuProfile.DropDownItems.Add(New ToolStripSeparator)
        Dim ustawienia As New ToolStripMenuItem("Ustawienia")
        ustawienia.DropDownItems.Add("Połączenie...", Nothing, Sub() Pokaz(New ConnectionSettingsForm))
        ustawienia.DropDownItems.Add("Poczta...", Nothing, Sub() Pokaz(New MailSettingsForm))
        ustawienia.DropDownItems.Add("Ogólne...", Nothing, Sub() Pokaz(New GeneralSettingsForm))
        ustawienia.DropDownItems.Add("Zadanie Windows...", Nothing, Sub() Pokaz(New TaskScheduleForm))
        Dim harmonogramy As New ToolStripMenuItem("Harmonogramy")
        harmonogramy.DropDownItems.Add("Nowy (kopie dokumentów)...", Nothing, Sub() Pokaz(New ScheduleEditorForm))
        harmonogramy.DropDownItems.Add("Nowy (na podstawie dokumentów)...", Nothing, Sub() Pokaz(New PaymentEditForm))
        harmonogramy.DropDownItems.Add("Edytuj...", Nothing, AddressOf Edytuj)
        harmonogramy.DropDownItems.Add("Usuń", Nothing, AddressOf Usun)
        harmonogramy.DropDownItems.Add("Uruchom teraz", Nothing, AddressOf Uruchom)
        Dim pomoc As New ToolStripMenuItem("Pomoc")
        pomoc.DropDownItems.Add("O programie...", Nothing, Sub() Pokaz(New AboutForm))
        pomoc.DropDownItems.Add("Historia zmian...", Nothing, Sub() Pokaz(New ReleaseNotesForm))
        menu.Items.AddRange(New ToolStripItem() {mnuProfile, ustawienia, harmonogramy, pomoc})
        Controls.Add(gridSchedules)
        Controls.Add(menu)
        MainMenuStrip = menu
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim splash As New Splash
        splash.Show()
        splash.Refresh()
        Klasy.Historia.Polaczenie = AddressOf Polaczenia.ConnectionString
        Wspolne.Foldery.Initialize()
        Wczytaj(Nothing)
        enableControls(False, True)
        splash.Close()
    End Sub

    ''' <summary>
    ''' Selects a profile (Nothing: the default one) and loads its settings and the licence.
    ''' </summary>
    Public Shared Sub Wczytaj(ByVal profil As String)
        Wspolne.Foldery.SelectInstance(If(profil, Resources.StringTable.DefaultInstanceName()))
        Wspolne.PlikKonfiguracji.Load()
        Wspolne.늳닜.퇔()
    End Sub

    Private Sub DodajProfil(ByVal profil As String)
        mnuProfile.DropDownItems.Add(profil, Nothing, Sub()
                                                         Wczytaj(profil)
                                                         enableControls(False, False)
                                                     End Sub)
    End Sub

    Private Sub NowyProfil(sender As Object, e As EventArgs)
        Dim profil As String = InputBox("Nazwa nowego profilu:", "CalbeVik")
        If profil.Length = 0 OrElse Wspolne.Foldery.InstanceExists(profil) Then Return
        Wspolne.Foldery.CreateInstance(profil)
        DodajProfil(profil)
    End Sub

    ''' <summary>
    ''' Refreshes the window from the saved settings; working disables it while a schedule runs,
    ''' and reloadProfiles lists the profiles again.
    ''' </summary>
    Public Sub enableControls(ByVal working As Boolean, ByVal reloadProfiles As Boolean)
        menu.Enabled = Not working
        If reloadProfiles Then
            While mnuProfile.DropDownItems.Count > 3
                mnuProfile.DropDownItems.RemoveAt(3)
            End While
            For Each profil As String In Wspolne.Foldery.GetInstances()
                DodajProfil(profil)
            Next
        End If
        Text = "CalbeVik - " & Wspolne.Foldery.InstanceName
        gridSchedules.DataSource = Klasy.CyklGT.PobierzListe()
    End Sub

    Private Sub Pokaz(ByVal okno As Form)
        okno.ShowDialog(Me)
        enableControls(False, False)
    End Sub

    Private Function Wybrany() As DataGridViewRow
        If gridSchedules.CurrentRow Is Nothing Then MsgBox("Wybierz harmonogram.", MsgBoxStyle.Exclamation)
        Return gridSchedules.CurrentRow
    End Function

    Private Sub Edytuj(sender As Object, e As EventArgs)
        Dim wiersz As DataGridViewRow = Wybrany()
        If wiersz Is Nothing Then Return
        If CInt(wiersz.Cells(7).Value) = Klasy.CyklGT.TrybKopia Then
            Pokaz(New ScheduleEditorForm With {.IsEditing = True, .EditingId = CInt(wiersz.Cells(0).Value)})
        Else
            Pokaz(New PaymentEditForm With {.isTemplate = True, .contractID = CInt(wiersz.Cells(0).Value)})
        End If
    End Sub

    Private Sub Usun(sender As Object, e As EventArgs)
        Dim wiersz As DataGridViewRow = Wybrany()
        If wiersz Is Nothing OrElse MsgBox("Usunąć wybrany harmonogram?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Return
        Klasy.CyklGT.Usun(CInt(wiersz.Cells(0).Value))
        enableControls(False, False)
    End Sub

    Private Sub Uruchom(sender As Object, e As EventArgs)
        Dim wiersz As DataGridViewRow = Wybrany()
        If wiersz Is Nothing Then Return
        running = New Klasy.CyklGT
        running.Wczytaj(CInt(wiersz.Cells(0).Value))
        progress = New DownloadProgress With {.DownloadType = Resources.StringTable.닇닐()}
        progress.Show(Me)
        enableControls(True, False)
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        running.Wykonaj(progress.ProgressBar1, progress.lblDescription)
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If e.Error IsNot Nothing Then WriteLog(e.Error.ToString)
        progress.Close()
        enableControls(False, False)
    End Sub
End Class
End Namespace

Namespace My
Partial Friend Class MyApplication
    ''' <summary>
    ''' The program started again with a profile's name (after /updatetask, or a profile's new
    ''' name) updates or deletes that profile's scheduled task from its saved settings, then ends.
    ''' </summary>
    Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
        If e.CommandLine.Count = 0 Then Return
        Global.CalbeVik_Config.MainForm.Wczytaj(e.CommandLine.Last())
        Try
            Global.CalbeVik_Config.TaskScheduleForm.UpdateTask()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        e.Cancel = True
    End Sub
End Class
End Namespace
