Imports System.IO
Imports Xunit

Public Class RunnerTests
    Private Shared Function Uruchom(ParamArray args() As String) As String()
        Dim exe As String = Path.Combine(Path.GetDirectoryName(GetType(CalbeVik.SzyfrHasel).Assembly.Location), "CalbeVik.exe")
        Dim info As New ProcessStartInfo("mono", """" & exe & """ " & String.Join(" ", args.Select(Function(a) """" & a & """"))) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using proces As Process = Process.Start(info)
            Dim wyjscie As String = proces.StandardOutput.ReadToEnd()
            proces.WaitForExit()
            Assert.Equal(0, proces.ExitCode)
            Return wyjscie.Split({Environment.NewLine}, StringSplitOptions.None).Reverse().Skip(1).Reverse().ToArray()
        End Using
    End Function

    <Fact>
    Public Sub StartPrintsVersionAndEndsInTrialMode()
        Dim linie = Uruchom()
        Assert.Equal("1.3.0.0", linie(0))
        ' Version, three banner lines and the trial notice: no licence is valid.
        Assert.Equal(5, linie.Length)
    End Sub

    <Fact>
    Public Sub PasswordEncryptedByTheRunnerIsReadBackBySzyfrowanie()
        Dim zaszyfrowane As String = Uruchom("", "tajne hasło")(0)
        Assert.NotEqual("tajne hasło", zaszyfrowane)
        Assert.Equal("tajne hasło", CalbeVik.Globalne.Szyfrowanie.Odszyfruj(zaszyfrowane))
    End Sub

    <Fact>
    Public Sub LicenceServerRefusesActivationAndDeactivation()
        Dim licencja As New CalbeVik.퇜
        licencja.퇔()
        Assert.False(licencja.t())
        licencja.늖 = "KLUCZ-1234"
        Assert.False(licencja.닠())
        Assert.False(licencja.늢())
        Assert.False(licencja.t())
    End Sub

    <Fact>
    Public Sub CompanyFoldersAndOlderSettingsFile()
        Dim root As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\CalbeVik"
        Dim firma As String = root & "\Serwer\TEST_FIRMA"
        Directory.CreateDirectory(firma)
        Try
            Dim szyfr = CalbeVik.Globalne.Szyfrowanie
            File.WriteAllText(firma & "\konfiguracja.xml",
                "<konfiguracja><polaczenie><kasownik>K</kasownik><serwer>SQL1</serwer><operator>Szef</operator>" &
                "<haslo_operatora>" & szyfr.Szyfruj("op") & "</haslo_operatora><baza>BAZA1</baza><haslo>" & szyfr.Szyfruj("db") & "</haslo></polaczenie>" &
                "<epuap><operator>e</operator><haslo_operatora>" & szyfr.Szyfruj("ep") & "</haslo_operatora><kod>1</kod><haslo>d</haslo><baza>u</baza></epuap>" &
                "<dodatek><kod>o</kod><haslo>t</haslo><operator_haslo>c</operator_haslo><jezyk>2</jezyk></dodatek></konfiguracja>")
            Dim baza = CalbeVik.Globalne.Baza
            Assert.False(baza.setCode("BRAK_FIRMY"))
            ' A company with a login file takes the Navireo path; the next one, without it, doesn't.
            Directory.CreateDirectory(root & "\Serwer\Z_LOGINEM")
            File.WriteAllText(root & "\Serwer\Z_LOGINEM\login.txt", "parametry ")
            Assert.True(baza.setCode("Z_LOGINEM"))
            Assert.Equal("parametry", baza.BazaGT)
            Assert.True(baza.setCode("TEST_FIRMA"))
            Assert.Null(baza.BazaGT)
            Dim lokalny As String = baza.SciezkaLokalna & "\TEST_FIRMA"
            Directory.CreateDirectory(lokalny)
            File.WriteAllText(lokalny & "\stary.txt", "x")
            baza.setPaths()
            Assert.Empty(Directory.GetFileSystemEntries(lokalny))

            baza.aCalbeVik_pobranie_ustawien_domyslnych_ustawien()
            Dim konfiguracja = CalbeVik.Globalne.Konfiguracja
            Assert.Equal("SQL1", konfiguracja("login"))
            Assert.Equal("BAZA1", konfiguracja("haslo"))
            Assert.Equal("op", konfiguracja("operator_haslo"))
            Assert.Equal("db", konfiguracja("baza"))
            Assert.Equal("ep", konfiguracja("epuap_haslo"))
            Assert.Equal("2", konfiguracja("dodatek_jezyk_menu"))

            baza.DeleteBases()
            Assert.False(Directory.Exists(lokalny))
        Finally
            Directory.Delete(root, True)
        End Try
    End Sub
End Class
