Imports System.Data.SqlClient
Imports System.IO

Namespace CalbeVik
''' <summary>
''' The cipher of the passwords kept in a settings file: Szyfruj encrypts, Odszyfruj reads it back.
''' </summary>
Public Class SzyfrHasel
    Private Shared ReadOnly Klucz As Byte() = New Security.Cryptography.Rfc2898DeriveBytes("CalbeVik", Text.Encoding.UTF8.GetBytes("CalbeVik.Cykl"), 1000).GetBytes(32)

    Public Function Szyfruj(ByVal haslo As String) As String
        Using aes As Security.Cryptography.Aes = Security.Cryptography.Aes.Create()
            aes.Key = Klucz
            aes.GenerateIV()
            Dim dane As Byte() = Text.Encoding.UTF8.GetBytes(haslo)
            Dim zaszyfrowane As Byte() = aes.CreateEncryptor().TransformFinalBlock(dane, 0, dane.Length)
            Return Convert.ToBase64String(aes.IV.Concat(zaszyfrowane).ToArray())
        End Using
    End Function

    Public Function Odszyfruj(ByVal tekst As String) As String
        Dim dane As Byte() = Convert.FromBase64String(tekst)
        Using aes As Security.Cryptography.Aes = Security.Cryptography.Aes.Create()
            aes.Key = Klucz
            aes.IV = dane.Take(16).ToArray()
            Dim odszyfrowane As Byte() = aes.CreateDecryptor().TransformFinalBlock(dane, 16, dane.Length - 16)
            Return Text.Encoding.UTF8.GetString(odszyfrowane)
        End Using
    End Function
End Class

''' <summary>
''' The profile of a run: its company folder (CalbeVik.Sql), the settings read from it and its
''' log folder.
''' </summary>
Public Class Profil
    Public Nazwa As String
    Public KatalogLogu As String

    Public Function Wybierz(ByVal profil As String) As Boolean
        If Not CalbeVik.Globalne.Baza.setCode(profil) Then Return False
        CalbeVik.Globalne.Baza.setPaths()
        Nazwa = profil
        KatalogLogu = CalbeVik.Globalne.Baza.SciezkaLokalna & CalbeVik.CalbeVik_folder_baz_danych & profil & Path.DirectorySeparatorChar
        Return True
    End Function

    Public Sub WczytajUstawienia()
        CalbeVik.Globalne.Baza.aCalbeVik_pobranie_ustawien_domyslnych_ustawien()
        For Each ustawienie As KeyValuePair(Of String, String) In CalbeVik.Globalne.Konfiguracja
            Program.SettingValues(ustawienie.Key) = ustawienie.Value
        Next
    End Sub

    Public Sub Zakoncz()
        If Nazwa IsNot Nothing Then CalbeVik.Globalne.Baza.DeleteBases()
    End Sub
End Class

''' <summary>
''' Ends the ERP session at exit, if a schedule made one.
''' </summary>
Public Class KoniecSesji
    Public Sub Zakoncz()
        If Program.ERPSessionValue IsNot Nothing Then Program.ERPSessionValue.zabij_polaczenie_z_GT()
    End Sub
End Class

''' <summary>
''' The connection string of the profile's database.
''' </summary>
Public Class Polaczenia
    Public Shared Function ConnectionString() As String
        Return Pomocnicze.Polaczenie(Program.SettingValues(a.f.톃), Program.SettingValues(a.f.텵), Program.SettingValues(a.f.톮), Program.SettingValues(a.f.톨))
    End Function
End Class

Public Class Pomocnicze
    Public Shared Function Polaczenie(ByVal serwer As String, ByVal baza As String, ByVal uzytkownik As String, ByVal haslo As String) As String
        Return New SqlConnectionStringBuilder With {.DataSource = serwer, .InitialCatalog = baza, .UserID = uzytkownik, .Password = haslo}.ConnectionString
    End Function

    ''' <summary>
    ''' Writes an error and its stack trace to the log.
    ''' </summary>
    Public Shared Sub ZapiszBlad(ByVal komunikat As String, ByVal stos As String)
        Program.WriteLog(komunikat & Environment.NewLine & stos)
    End Sub

    ''' <summary>
    ''' The version of the database server, or an empty string when it does not answer.
    ''' </summary>
    Public Shared Function WersjaSerwera() As String
        Try
            Using polaczenie As New SqlConnection(Polaczenia.ConnectionString())
                polaczenie.Open()
                Return polaczenie.ServerVersion
            End Using
        Catch
            Return String.Empty
        End Try
    End Function

    Public Shared Function SprawdzPolaczenie(ByVal serwer As String, ByVal baza As String, ByVal uzytkownik As String, ByVal haslo As String) As Boolean
        Try
            Using proba As New SqlConnection(Polaczenie(serwer, baza, uzytkownik, haslo))
                proba.Open()
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The program's folder as a URI.
    ''' </summary>
    Public Shared Function KatalogProgramu() As String
        Return Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().CodeBase) & "/"
    End Function

    ''' <summary>
    ''' A document number made fit for a file name.
    ''' </summary>
    Public Shared Function NazwaPliku(ByVal nazwa As String) As String
        For Each znak As Char In Path.GetInvalidFileNameChars()
            nazwa = nazwa.Replace(znak, "_"c)
        Next
        Return nazwa
    End Function

    Public Shared Function Skroc(ByVal tekst As String, ByVal dlugosc As Integer) As String
        If Not String.IsNullOrEmpty(tekst) AndAlso tekst.Length > dlugosc Then Return tekst.Substring(0, dlugosc)
        Return tekst
    End Function
End Class
End Namespace
