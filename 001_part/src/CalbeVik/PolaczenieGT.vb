' Opens and closes a session with the InsERT GT COM server and keeps the resulting objects in
' public fields. When the global Baza holds login text in BazaGT, a Navireo instance is started
' with it. Otherwise a GT object is configured from the global Konfiguracja and launched. Either
' way the application object lands in aCalbeVik_aplikacja_GT_Navireo, and polaczono short-circuits
' repeat connects until the close method releases everything.
Option Explicit On

Namespace CalbeVik
Public Class PolaczenieGT
    ''' <summary>
    ''' Created whenever the class is instantiated, from a CLSID built from a constant; the GT
    ''' branch of the connect method replaces it with a new object.
    ''' </summary>
    Public aCalbeVik_GT As InsERT.GT = CType(Activator.CreateInstance(Type.GetTypeFromCLSID(New Guid(aCalbeVik_CDN_GT_class_name))), InsERT.GT)
    ''' <summary>
    ''' Declared without a type, so it is Object and calls on it such as SetLoginParameters and
    ''' Zamknij are bound at run time.
    ''' </summary>
    Public aCalbeVik_aplikacja_GT_Navireo
    Public aCalbeVik_dodatki_w_GT As InsERT.Dodatki
    Private polaczono As Boolean = False

    Public Function aCalbeVik_połacz_z_GT(Optional ponownie As Boolean = False)
        If polaczono = True And ponownie = False Then Return True
        ' A forced reconnect closes the open session first.
        If polaczono Then zabij_polaczenie_z_GT()
        Try
            ' Created before the branch because the GT branch needs its Szyfruj method for both
            ' passwords.
            aCalbeVik_dodatki_w_GT = CreateObject(CalbeVik_InsERT_CDN_Dodatki_Moduly_class_name)

            'Uruchomienie aplikacji GT Navireo
            If Not CalbeVik.Globalne.Baza.BazaGT Is Nothing Then
                aCalbeVik_aplikacja_GT_Navireo = CType(Activator.CreateInstance(Type.GetTypeFromCLSID(New Guid(aCalbeVik_CDN_Navireo_class_name))), InsERT.Navireo)
                'Parametry połączenia do serwera
                aCalbeVik_aplikacja_GT_Navireo.SetLoginParameters(CalbeVik.Globalne.Baza.BazaGT)
            Else
                'Uruchomienie aplikacji GT
                aCalbeVik_GT = CreateObject(CalbeVik_CDN_Comarch_OLE_class_name)
                If aCalbeVik_GT Is Nothing Then
                    CalbeVik.Globalne.PokazBlad(SQL_nieudane_polaczenie_GT)
                    Return False
                End If
                'Parametry połączenia do serwera
                aCalbeVik_GT.Produkt = InsERT.ProduktEnum.gt_Produkt_Subiekt
                aCalbeVik_GT.Serwer = CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_login)
                aCalbeVik_GT.Baza = CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_haslo)
                aCalbeVik_GT.Autentykacja = InsERT.AutentykacjaEnum.gt_Autentykacja_NT
                aCalbeVik_GT.Uzytkownik = CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_uzytkownik)
                aCalbeVik_GT.UzytkownikHaslo = aCalbeVik_dodatki_w_GT.Szyfruj(CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_uzytkownik_haslo))

                aCalbeVik_GT.Operator = CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_operator)
                aCalbeVik_GT.OperatorHaslo = aCalbeVik_dodatki_w_GT.Szyfruj(CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_operator_haslo))

                'Uruchomienie połączenia
                aCalbeVik_aplikacja_GT_Navireo = CType(aCalbeVik_GT, InsERT._GT).Uruchom(0, 6)
            End If
            ' Both branches meet here, and a Nothing application object counts as failure, leaving
            ' polaczono False.
            If aCalbeVik_aplikacja_GT_Navireo Is Nothing Then
                CalbeVik.Globalne.PokazBlad(SQL_nieudane_polaczenie_GT2)
                Return False
            End If
        Catch ex As Exception
            CalbeVik.Globalne.PokazBlad(SQL_nieudane_polaczenie_GT & ex.Message)
            Return False
        End Try
        ' Set only after a successful start, so any failure above lets the next call try again.
        polaczono = True
        Return True
    End Function

    Public Function zabij_polaczenie_z_GT()
        Try
            'Zamknięcie połączenia
            aCalbeVik_aplikacja_GT_Navireo.Zamknij()
        Catch ex As Exception

        End Try
        Try
            aCalbeVik_GT = Nothing
            aCalbeVik_aplikacja_GT_Navireo = Nothing
            aCalbeVik_dodatki_w_GT = Nothing
            polaczono = False
        Catch ex As Exception

        End Try
        ' Asks the runtime to collect now, so the dropped COM wrappers can be finalized and the
        ' server objects released.
        GC.Collect()
        Return True
    End Function

End Class
End Namespace
