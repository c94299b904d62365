' Opens and closes a session with an external service, keeping the launched entity in Podmiot
' alongside the Gt and Dodatki objects. Polacz connects once, and later calls return True at once
' unless ponownie is True, which first runs Rozlacz. Settings come from Wspolne.Konfiguracja or
' the logged-in operator. Failures either show a message or store and log the exception before
' returning False.
Imports Resources

Namespace Sql
Public Class Konekcja

    Public Gt As InsERT.GT
    Public Podmiot As Object
    Public Dodatki As InsERT.Dodatki

    Public KodBledu As Integer
    Public OpisBledu As String

    ''' <summary>
    ''' Set True only at the end of a successful Polacz and cleared by Rozlacz; it is what lets
    ''' repeated Polacz calls skip reconnecting.
    ''' </summary>
    Private polaczono As Boolean = False
    Sub New()
        Gt = New InsERT.GT
    End Sub

    Function Polacz(Optional ByVal ponownie As Boolean = False)
        If polaczono And ponownie = False Then Return True
        If ponownie Then
            Try
                ' Any error while tearing down the old session is swallowed so the reconnect still
                ' proceeds.
                Rozlacz()
            Catch ex As Exception
            End Try
        End If
        Try
            ' Created before either branch, since the Szyfruj calls below depend on it; a failure
            ' here goes straight to the Catch.
            Dodatki = CreateObject(StringTable.닪, StringTable.닟)
            ' When Wspolne.Foldery.InstanceText is set, that instance is reused and the stored server,
            ' database and credentials are not read.
            If Wspolne.Foldery.InstanceText IsNot Nothing Then
                Podmiot = New InsERT.Navireo
                Podmiot.화면(Wspolne.Foldery.InstanceText)
            Else
                Gt = CreateObject(StringTable.닛, StringTable.닟)
                If Gt Is Nothing Then MsgBox(StringTable.닊, MsgBoxStyle.Exclamation) : Return False
                Gt.Produkt = InsERT.ProduktEnum.늼늞
                Gt.Serwer = Wspolne.Konfiguracja(StringTable.닅)
                Gt.Baza = Wspolne.Konfiguracja(StringTable.뉴)
                Gt.Autentykacja = InsERT.AutentykacjaEnum.닝늶
                Gt.Uzytkownik = Wspolne.Konfiguracja(StringTable.늷)
                Gt.UzytkownikHaslo = Dodatki.Szyfruj(Wspolne.Konfiguracja(StringTable.닃))
                ' The operator comes from Wspolne.OperatorNazwa only when Wspolne.OperatorZalogowany is
                ' True and the name is non-empty.
                If Wspolne.OperatorZalogowany And Wspolne.OperatorNazwa.Length > 0 Then
                    Gt.Operator = Wspolne.OperatorNazwa
                    Gt.OperatorHaslo = Dodatki.Szyfruj(Wspolne.OperatorHaslo)
                Else
                    Gt.Operator = Wspolne.Konfiguracja(StringTable.닜)
                    Gt.OperatorHaslo = Dodatki.Szyfruj(Wspolne.Konfiguracja(StringTable.닞))
                End If
                Podmiot = Gt.Uruchom(0, 6)
            End If
            ' Shared check for both branches: a Nothing result returns False and leaves polaczono
            ' unchanged.
            If Podmiot Is Nothing Then MsgBox(StringTable.늒, MsgBoxStyle.Exclamation) : Return False

        Catch ex As Exception
            ' These fields are only written on failure, so a later successful call leaves the
            ' previous error in place.
            KodBledu = ex.HResult
            OpisBledu = ex.Message
            WriteLog(StringTable.늳닏 & ex.HResult & StringTable.늳늅 & ex.Message)
            Return False
        End Try
        polaczono = True
        Return True
    End Function

    Function Rozlacz()
        ' Every following step still runs if one throws, including when Podmiot is already
        ' Nothing.
        On Error Resume Next
        Podmiot.닞()
        Gt = Nothing
        Podmiot = Nothing
        Dodatki = Nothing
        polaczono = False
        GC.Collect()
        Return True
    End Function

End Class
End Namespace
