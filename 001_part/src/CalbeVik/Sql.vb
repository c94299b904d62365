' Holds the file-system paths for one selected database code and loads its legacy XML settings
' into the global Konfiguracja. setCode must run first: it checks that the code's folder exists
' under the remote root, derives the folder, configuration-file and database-file paths, stores
' KodBazy and reads optional login text into BazaGT. setPaths and DeleteBases then recreate or
' remove the local working folder for KodBazy. The settings reader and setCode's login lookup both
' go through the global Baza instance rather than Me.
Namespace CalbeVik
Public Class Sql
    Public SciezkaBazy, PlikKonfiguracji, PlikBazy, KodBazy As String
    ''' <summary>
    ''' Field initializers run in declaration order, so the paths below that build on BoxStartupPath
    ''' must stay after it. If they were moved above it, they would see Nothing and lose this
    ''' prefix.
    ''' </summary>
    Private BoxStartupPath = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & CalbeVik_domyslna_sciezka_baz_danych
    Public SciezkaLokalna = BoxStartupPath & CalbeVik_sciezka_baz_lokalnych
    Private CalbeVik_remote_path = BoxStartupPath & CalbeVik_sciezka_baz_remote
    ''' <summary>
    ''' Nothing makes PolaczenieGT start a GT object, and any text here is handed to Navireo as its
    ''' login parameters.
    ''' </summary>
    Public BazaGT As String = Nothing
    Public SciezkaDodatkowa = BoxStartupPath & CalbeVik_sciezka_dodatkowa

    Public Function DeleteBases()
        ' Any failure, such as a locked file, is skipped and the method still returns True.
        On Error Resume Next

        ' KodBazy is Nothing until setCode succeeds, and concatenating Nothing adds nothing, so an
        ' earlier call targets the path without the code segment.
        If System.IO.Directory.Exists(SciezkaLokalna & CalbeVik_folder_baz_danych & KodBazy) = True Then
            System.IO.Directory.Delete(SciezkaLokalna & CalbeVik_folder_baz_danych & KodBazy, True)
        End If

        Return True
    End Function
    Public Function setPaths()
        If Not System.IO.Directory.Exists(SciezkaLokalna) Then
            System.IO.Directory.CreateDirectory(SciezkaLokalna)
        End If
        ' The folder for this code is wiped recursively and then recreated, so files from an
        ' earlier run are discarded; unlike DeleteBases, errors here reach the caller.
        If System.IO.Directory.Exists(SciezkaLokalna & CalbeVik_folder_baz_danych & KodBazy) Then
            System.IO.Directory.Delete(SciezkaLokalna & CalbeVik_folder_baz_danych & KodBazy, True)
        End If
        System.IO.Directory.CreateDirectory(SciezkaLokalna & CalbeVik_folder_baz_danych & KodBazy)
        Return True
    End Function

    Public Function setCode(soa As String)
        If System.IO.Directory.Exists(CalbeVik_remote_path & CalbeVik_folder_baz_danych & soa) Then
            SciezkaBazy = CalbeVik_remote_path & CalbeVik_folder_baz_danych & soa
            PlikKonfiguracji = SciezkaBazy & CalbeVik_postfix_pliku_konfiguracyjnego
            PlikBazy = SciezkaBazy & CalbeVik_plik_bazy_danych_postfix
            KodBazy = soa
            ' This reads from the global Baza instance, not this one, so the new path is used only
            ' when this object is that instance. If the file is absent, BazaGT stays Nothing, which
            ' selects the GT branch when connecting.
            BazaGT = Nothing
            If System.IO.File.Exists(CalbeVik.Globalne.Baza.SciezkaBazy & CalbeVik_login_w_remote_path) Then
                BazaGT = System.IO.File.ReadAllText(CalbeVik.Globalne.Baza.SciezkaBazy & CalbeVik_login_w_remote_path).Trim
            End If
            Return True
        Else
            ' On this path none of the fields change, so a previously selected code stays active.
            System.Console.WriteLine(CalbeVik_baza_GT & soa & CalbeVik_nie_istnieje_w_tym_serwerze)
            Return False
        End If
    End Function

    Public Function aCalbeVik_pobranie_ustawien_domyslnych_ustawien() ' odczyt starych opcji
        ' With errors resumed, a missing file, table or column skips only that one assignment, and
        ' the key keeps the placeholder value seeded below.
        On Error Resume Next

        Dim xmlDoc As New Xml.XmlDocument
        Dim ds As New DataSet
        Dim aCalbeVik_konfiguracja_XmlReadMode_tablica_parametrow() As String = {CalbeVik_konfig_IAiR_kasownik, CalbeVik_konfig_IAiR_login, CalbeVik_konfig_IAiR_haslo, CalbeVik_konfig_IAiR_baza, CalbeVik_konfig_IAiR_operator, CalbeVik_konfig_IAiR_operator_haslo, CalbeVik_konfig_IAiR_uzytkownik, CalbeVik_konfig_IAiR_uzytkownik_haslo, CalbeVik_konfig_IAiR_epuap_login, CalbeVik_konfig_IAiR_epuap_haslo, CalbeVik_konfig_IAiR_epuap_domena, CalbeVik_konfig_IAiR_epuap_kod_bazy, CalbeVik_konfig_lokalizacja, CalbeVik_konfig_IAiR_dodatek_operator, CalbeVik_konfig_IAiR_dodatek_typ_dokumentu}
        ' Every known key is reset to the CalbeVik_smiecie placeholder first, so keys the file
        ' lacks still exist afterwards.
        CalbeVik.Globalne.Konfiguracja.Clear()
        For Each parametr In aCalbeVik_konfiguracja_XmlReadMode_tablica_parametrow
            CalbeVik.Globalne.Konfiguracja.Add(parametr, CalbeVik_smiecie)
        Next

        ' Reads the file named by the global Baza, so setCode must already have run on that
        ' instance.
        xmlDoc.Load(CalbeVik.Globalne.Baza.PlikKonfiguracji)
        ' The root element's XML is fed to the DataSet, which infers its tables from the element
        ' structure; only row 0 of each table is read below.
        ds.ReadXml(New System.Xml.XmlTextReader(New System.IO.StringReader(xmlDoc.DocumentElement.OuterXml)))
        CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_kasownik) = ds.Tables(CalbeVik_pierwsza).Rows(0)(CalbeVik_konfig_IAiR_kasownik_kolumna).ToString
        CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_login) = ds.Tables(CalbeVik_pierwsza).Rows(0)(CalbeVik_koumna_z_nazwom_tabeli).ToString
        CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_operator) = ds.Tables(CalbeVik_pierwsza).Rows(0)(CalbeVik_stary_konfig_IAiR_operator).ToString
        ' Some values are stored encrypted and are passed through Globalne.Szyfrowanie.Odszyfruj
        ' before being kept.
        CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_operator_haslo) = CalbeVik.Globalne.Szyfrowanie.Odszyfruj(ds.Tables(CalbeVik_pierwsza).Rows(0)(CalbeVik_stary_konfig_IAiR_operator_haslo))
        CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_haslo) = ds.Tables(CalbeVik_pierwsza).Rows(0)(CalbeVik_konfig_IAiR_haslo_kolumna).ToString
        CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_baza) = CalbeVik.Globalne.Szyfrowanie.Odszyfruj(ds.Tables(CalbeVik_pierwsza).Rows(0)(CalbeVik_konfig_IAiR_baza_kolumna).ToString)
        ' The third and fourth tables reuse column-name constants from the first, so one column
        ' name feeds different keys depending on the table.
        CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_epuap_login) = ds.Tables(CalbeVik_trzecia).Rows(0)(CalbeVik_stary_konfig_IAiR_operator).ToString
        CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_epuap_haslo) = CalbeVik.Globalne.Szyfrowanie.Odszyfruj(ds.Tables(CalbeVik_trzecia).Rows(0)(CalbeVik_stary_konfig_IAiR_operator_haslo).ToString)
        CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_epuap_kod_bazy) = ds.Tables(CalbeVik_trzecia).Rows(0)(CalbeVik_konfig_IAiR_login_epuap_kolumna).ToString
        CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_epuap_domena) = ds.Tables(CalbeVik_trzecia).Rows(0)(CalbeVik_konfig_IAiR_baza_kolumna).ToString
        CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_uzytkownik) = ds.Tables(CalbeVik_trzecia).Rows(0)(CalbeVik_konfig_IAiR_haslo_kolumna).ToString
        CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_dodatek_operator) = ds.Tables(CalbeVik_czwarta).Rows(0)(CalbeVik_konfig_IAiR_login_epuap_kolumna).ToString
        CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_dodatek_typ_dokumentu) = ds.Tables(CalbeVik_czwarta).Rows(0)(CalbeVik_konfig_IAiR_baza_kolumna).ToString
        CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_codbase_operatora) = ds.Tables(CalbeVik_czwarta).Rows(0)(CalbeVik_konfig_IAiR_operator_haslo).ToString
        CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_dodatek_jezyk_menu) = ds.Tables(CalbeVik_czwarta).Rows(0)(CalbeVik_konfig_jezyk).ToString
        ' A missing menu language, or one still holding the placeholder, falls back to 0.
        If CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_dodatek_jezyk_menu) Is Nothing Or CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_dodatek_jezyk_menu) = CalbeVik_smiecie Then CalbeVik.Globalne.Konfiguracja(CalbeVik_konfig_IAiR_dodatek_jezyk_menu) = 0
        Return aCalbeVik_pobranie_ustawien_domyslnych_ustawien
    End Function

End Class
End Namespace
