Imports Microsoft.Win32.TaskScheduler

Namespace CalbeVik_Config
''' <summary>
''' The configuration program's globals: the profile's settings and settings file, its folders,
''' the ERP session, the licence, the warehouses and the database check.
''' </summary>
Public Module Wspolne
    Public Konfiguracja As New Ustawienia
    Public PlikKonfiguracji As New PlikUstawien
    Public Foldery As New InstanceFolders
    Public Sfera As New Sql.Konekcja
    Public 늳닜 As New CalbeVik.퇜
    ''' <summary>Warehouses: id (as text) to id, id to name, and the one chosen in the main window.</summary>
    Public IdMagazynow As New Dictionary(Of String, Integer)
    Public NazwyMagazynow As New Dictionary(Of Integer, String)
    Public WybranyMagazyn As Integer
    ''' <summary>Whether the ERP operator logged in to this program, with the operator's name and password.</summary>
    Public OperatorZalogowany As Boolean
    Public OperatorNazwa As String = String.Empty
    Public OperatorHaslo As String = String.Empty
    Public Const contractsStash As String = "0"
    Public Const archiveStash As String = "-1"

    ''' <summary>
    ''' The database check: True when the profile's database answers.
    ''' </summary>
    Public Function PolaczenieSql() As Boolean
        Return TestConnection(Konfiguracja(XL.XLKey.DbServer), Konfiguracja(XL.XLKey.DbDatabase), Konfiguracja(XL.XLKey.DbUsername), Konfiguracja(XL.XLKey.DbPassword))
    End Function

    ''' <summary>
    ''' The warehouses of the database, keeping the maps from their ids.
    ''' </summary>
    Public Function PobierzMagazyny(ByVal server As String, ByVal database As String, ByVal user As String, ByVal password As String)
        Dim lista = GetStashList(server, database, user, password)
        NazwyMagazynow = New Dictionary(Of Integer, String)(StashIdToName)
        IdMagazynow = StashIdToName.Keys.ToDictionary(Function(id) CStr(id), Function(id) id)
        Return lista
    End Function

    ''' <summary>
    ''' Windows' Task Scheduler 2.0 (Vista and later) is needed for the scheduled task.
    ''' </summary>
    Public Function AreTasksEnabled() As Boolean
        Using ts As New TaskService
            Return ts.HighestSupportedVersion >= New Version(1, 2)
        End Using
    End Function

    ''' <summary>
    ''' A daily schedule is meant for every 1, 2 or 3 days.
    ''' </summary>
    Public Function CheckIfDayIsCorrect(ByVal days As Object) As Boolean
        Return CInt(days) >= 1 AndAlso CInt(days) <= 3
    End Function
End Module

''' <summary>
''' The settings of the selected profile; a key that was never set reads as an empty string.
''' </summary>
Public Class Ustawienia
    Public ReadOnly Wartosci As New Dictionary(Of String, String)

    Default Public Property Item(ByVal klucz As String) As String
        Get
            Dim wartosc As String = Nothing
            Return If(Wartosci.TryGetValue(klucz, wartosc), wartosc, String.Empty)
        End Get
        Set(ByVal value As String)
            Wartosci(klucz) = value
        End Set
    End Property
End Class

''' <summary>
''' The profile's settings file: one element for each setting, its key in an attribute.
''' </summary>
Public Class PlikUstawien
    Public Sub Load()
        If Not IO.File.Exists(Wspolne.Foldery.ConfigFilePath) Then Return
        Wspolne.Konfiguracja.Wartosci.Clear()
        For Each element As XElement In XDocument.Load(Wspolne.Foldery.ConfigFilePath).Root.Elements("ustawienie")
            Wspolne.Konfiguracja(element.@klucz) = element.Value
        Next
    End Sub

    ''' <summary>
    ''' Writes the settings; pokazBlad tells whether a failure is shown to the user.
    ''' </summary>
    Public Sub Save(ByVal pokazBlad As Boolean)
        Try
            Zapisz(Wspolne.Foldery.ConfigFilePath, Wspolne.Konfiguracja.Wartosci)
        Catch ex As Exception
            WriteLog(ex.Message)
            If pokazBlad Then MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' A new profile's settings file, with no settings yet.
    ''' </summary>
    Public Sub CreateDefault(ByVal sciezka As String)
        Zapisz(sciezka, New Dictionary(Of String, String))
    End Sub

    Private Shared Sub Zapisz(ByVal sciezka As String, ByVal wartosci As Dictionary(Of String, String))
        Call New XDocument(New XElement("ustawienia", From p In wartosci Select <ustawienie klucz=<%= p.Key %>><%= p.Value %></ustawienie>)).Save(sciezka)
    End Sub
End Class

''' <summary>
''' The connection string of the profile's database, or of the server and database given.
''' </summary>
Public Class Polaczenia
    Public Shared Function ConnectionString() As String
        Return ConnectionString(Wspolne.Konfiguracja(XL.XLKey.DbServer), Wspolne.Konfiguracja(XL.XLKey.DbUsername), Wspolne.Konfiguracja(XL.XLKey.DbPassword), Wspolne.Konfiguracja(XL.XLKey.DbDatabase))
    End Function

    Public Shared Function ConnectionString(ByVal server As String, ByVal user As String, ByVal password As String, Optional ByVal database As String = "") As String
        Return CalbeVik.Pomocnicze.Polaczenie(server, database, user, password)
    End Function
End Class

''' <summary>
''' The connection screen's names for the settings of the profile.
''' </summary>
Public Module XL
    Public Class XLKey
        Public Const DbServer As String = "Server"
        Public Const DbDatabase As String = "Database"
        Public Const DbUsername As String = "User"
        Public Const DbPassword As String = "Password"
        Public Const sferaUsername As String = "Operator"
        Public Const sferaPassword As String = "OperatorPassword"
    End Class

    Public Property enova(ByVal key As String) As String
        Get
            Return Wspolne.Konfiguracja(key)
        End Get
        Set(ByVal value As String)
            Wspolne.Konfiguracja(key) = value
        End Set
    End Property
End Module

''' <summary>
''' The schedule editor's and the task screen's names for the settings of the profile.
''' </summary>
Public Module ConfigurationManager
    Public ReadOnly Property Settings As Ustawienia
        Get
            Return Wspolne.Konfiguracja
        End Get
    End Property

    Public ReadOnly Property ConfigData As Ustawienia
        Get
            Return Wspolne.Konfiguracja
        End Get
    End Property
End Module

''' <summary>
''' Things MainModule keeps that nothing asks of: general tools and build matching.
''' </summary>
Public Class Narzedzia
End Class

Public Class Dopasowanie
End Class

''' <summary>
''' The program's folder and the log's folder (the profile's).
''' </summary>
Public Class Sciezki
    Public ReadOnly Property KatalogProgramu As String
        Get
            Return AppDirectory
        End Get
    End Property

    Public ReadOnly Property KatalogLogu As String
        Get
            Return Wspolne.Foldery.InstancePath
        End Get
    End Property
End Class

''' <summary>
''' The user who sends feedback.
''' </summary>
Public Class Uzytkownik
    Public ReadOnly Property Nazwa As String
        Get
            Return Environment.UserName
        End Get
    End Property
End Class

''' <summary>
''' The feedback dialog: the message and its details.
''' </summary>
Public Class OknoUwag
    Inherits Form
    Private ReadOnly wiadomosc As New TextBox With {.Dock = DockStyle.Top, .ReadOnly = True}
    Private ReadOnly szczegoly As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}

    Public Sub New()
        Text = "CalbeVik"
        Size = New Size(480, 320)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(szczegoly)
        Controls.Add(wiadomosc)
    End Sub

    Public Function PoleWiadomosci() As TextBox
        Return wiadomosc
    End Function

    Public Function PoleSzczegolow() As TextBox
        Return szczegoly
    End Function
End Class

''' <summary>
''' Texts of the based-on schedule editor (PaymentEditForm).
''' </summary>
Public Class Messages
    Public Const DocTypeInvoice As String = "FS"
    Public Const DocTypeInvoice_Description As String = "Faktura sprzedaży"
    Public Const DocTypeReceipt As String = "PA"
    Public Const DocTypeReceipt_Description As String = "Paragon"
    Public Const Both As String = "wszystkie"
    Public Const PeriodDays As String = "dni"
    Public Const PeriodWeeks As String = "tygodnie"
    Public Const PeriodMonths As String = "miesiące"
    Public Const PeriodYears As String = "lata"
    Public Const ContractFormContractTemplate As String = "Edycja harmonogramu"
    Public Const Message_ContractNameMustNotBeEmpty As String = "Podaj nazwę harmonogramu!"
    Public Const Please_select_a_stash As String = "Wybierz magazyn!"
    Public Const Please_select_a_valid_stash As String = "Wybrany magazyn nie istnieje!"
    Public Const [Error] As String = "błąd"
    Public Const UnderConstruction As String = "w trakcie"
End Class
End Namespace
