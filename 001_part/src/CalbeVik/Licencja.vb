Namespace CalbeVik
''' <summary>
''' The licence client of both programs: it keeps the licence key on this machine and asks the
''' licence server whether the key is valid, to activate it and to deactivate it.
''' </summary>
Public Class 퇜
    Private Shared ReadOnly Plik As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "CalbeVik", "licencja.txt")
    Private ReadOnly Serwer As New Licencja.SerwerLicencji
    ''' <summary>The key, its holder and the holder's tax number (NIP).</summary>
    Public 늖 As String = String.Empty
    Public 뉺 As String = String.Empty
    Public 닫 As String = String.Empty
    ''' <summary>1 when the licence is active.</summary>
    Public 닙 As Integer
    ''' <summary>The update link, whether an update is available and its version.</summary>
    Public 닌 As String = String.Empty
    Public 뉷 As Boolean
    Public 뉸 As String = String.Empty

    ''' <summary>
    ''' Loads the stored key and asks the server whether it is valid.
    ''' </summary>
    Public Sub 퇔()
        If IO.File.Exists(Plik) Then 늖 = IO.File.ReadAllText(Plik).Trim
        닙 = If(Serwer.Sprawdz(늖), 1, 0)
    End Sub

    Public Function t() As Boolean
        Return 닙 = 1
    End Function

    Public Function 늅() As String
        Return If(t(), "Licencja aktywna", "Licencja nieaktywna (wersja demo)")
    End Function

    ''' <summary>
    ''' Activates the key in 늖.
    ''' </summary>
    Public Function 닠() As Boolean
        Return Serwer.Aktywuj(늖)
    End Function

    ''' <summary>
    ''' Stores the activated key.
    ''' </summary>
    Public Sub 닇()
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Plik))
        IO.File.WriteAllText(Plik, 늖)
    End Sub

    Public Sub 늳()
        퇔()
    End Sub

    ''' <summary>
    ''' Deactivates the key on this machine; the stored key goes only when the server agrees.
    ''' </summary>
    Public Function 늢() As Boolean
        If Not Serwer.Dezaktywuj(늖) Then Return False
        IO.File.Delete(Plik)
        퇔()
        Return True
    End Function
End Class
End Namespace
