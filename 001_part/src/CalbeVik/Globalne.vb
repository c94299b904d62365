Namespace CalbeVik
''' <summary>
''' The runner's company folders, the settings read from the older settings file and its cipher.
''' </summary>
Public Class Globalne
    Public Shared Baza As New Sql
    Public Shared Konfiguracja As New Dictionary(Of String, String)
    Public Shared Szyfrowanie As New CalbeVik.SzyfrHasel

    Public Shared Sub PokazBlad(ByVal komunikat As String)
        Console.WriteLine(komunikat)
    End Sub
End Class

''' <summary>
''' Folder and file names of the company folders, the tables and columns of the older settings
''' file, the keys they are read into, and the ERP's classes.
''' </summary>
Public Module Stale
    Public Const CalbeVik_domyslna_sciezka_baz_danych As String = "\CalbeVik"
    Public Const CalbeVik_sciezka_baz_lokalnych As String = "\Lokalne"
    Public Const CalbeVik_sciezka_baz_remote As String = "\Serwer"
    Public Const CalbeVik_sciezka_dodatkowa As String = "\Dodatki"
    Public Const CalbeVik_folder_baz_danych As String = "\"
    Public Const CalbeVik_postfix_pliku_konfiguracyjnego As String = "\konfiguracja.xml"
    Public Const CalbeVik_plik_bazy_danych_postfix As String = "\baza.db"
    Public Const CalbeVik_login_w_remote_path As String = "\login.txt"
    Public Const CalbeVik_baza_GT As String = "Baza GT "
    Public Const CalbeVik_nie_istnieje_w_tym_serwerze As String = " nie istnieje na tym serwerze."

    Public Const CalbeVik_pierwsza As String = "polaczenie"
    Public Const CalbeVik_trzecia As String = "epuap"
    Public Const CalbeVik_czwarta As String = "dodatek"
    Public Const CalbeVik_konfig_IAiR_kasownik_kolumna As String = "kasownik"
    Public Const CalbeVik_koumna_z_nazwom_tabeli As String = "serwer"
    Public Const CalbeVik_stary_konfig_IAiR_operator As String = "operator"
    Public Const CalbeVik_stary_konfig_IAiR_operator_haslo As String = "haslo_operatora"
    Public Const CalbeVik_konfig_IAiR_haslo_kolumna As String = "baza"
    Public Const CalbeVik_konfig_IAiR_baza_kolumna As String = "haslo"
    Public Const CalbeVik_konfig_IAiR_login_epuap_kolumna As String = "kod"
    Public Const CalbeVik_konfig_jezyk As String = "jezyk"
    Public Const CalbeVik_smiecie As String = "-"

    Public Const CalbeVik_konfig_IAiR_kasownik As String = "kasownik"
    Public Const CalbeVik_konfig_IAiR_login As String = "login"
    Public Const CalbeVik_konfig_IAiR_haslo As String = "haslo"
    Public Const CalbeVik_konfig_IAiR_baza As String = "baza"
    Public Const CalbeVik_konfig_IAiR_operator As String = "operator"
    Public Const CalbeVik_konfig_IAiR_operator_haslo As String = "operator_haslo"
    Public Const CalbeVik_konfig_IAiR_uzytkownik As String = "uzytkownik"
    Public Const CalbeVik_konfig_IAiR_uzytkownik_haslo As String = "uzytkownik_haslo"
    Public Const CalbeVik_konfig_IAiR_epuap_login As String = "epuap_login"
    Public Const CalbeVik_konfig_IAiR_epuap_haslo As String = "epuap_haslo"
    Public Const CalbeVik_konfig_IAiR_epuap_domena As String = "epuap_domena"
    Public Const CalbeVik_konfig_IAiR_epuap_kod_bazy As String = "epuap_kod_bazy"
    Public Const CalbeVik_konfig_lokalizacja As String = "lokalizacja"
    Public Const CalbeVik_konfig_IAiR_dodatek_operator As String = "dodatek_operator"
    Public Const CalbeVik_konfig_IAiR_dodatek_typ_dokumentu As String = "dodatek_typ_dokumentu"
    Public Const CalbeVik_konfig_IAiR_codbase_operatora As String = "codbase_operatora"
    Public Const CalbeVik_konfig_IAiR_dodatek_jezyk_menu As String = "dodatek_jezyk_menu"

    Public Const aCalbeVik_CDN_GT_class_name As String = "FACA1002-B959-41C9-8A75-B92B86039D35"
    Public Const aCalbeVik_CDN_Navireo_class_name As String = "52553002-FE43-4E3F-A7A0-A2DC833E7593"
    Public Const CalbeVik_CDN_Comarch_OLE_class_name As String = "InsERT.GT"
    Public Const CalbeVik_InsERT_CDN_Dodatki_Moduly_class_name As String = "InsERT.Dodatki"
    Public Const SQL_nieudane_polaczenie_GT As String = "Nie udało się połączyć z GT: "
    Public Const SQL_nieudane_polaczenie_GT2 As String = "Nie udało się uruchomić GT."
End Module
End Namespace
