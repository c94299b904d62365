' Runs a console program that either prints usage, prints PasswordCipher's encryption of a given
' argument, or selects a profile and runs the CyklGT jobs listed for it. In run mode, retry jobs
' run first and then regular jobs, each loaded by id, executed and recorded, with a line added to
' MailReport.ReportLines. MailReport.SendReport mails those lines when any row was handled. The
' module's public fields, above all SettingValues, are shared state read here and by MailReport.
' WriteLog appends to a file in the profile's log directory, and TrimLog cuts that file to its
' last 1000 lines. EmailValidator checks the sender address by mapping its domain to ASCII before
' a final pattern match.
Imports System.Globalization
Imports System.IO
Imports System.Net.Security
Imports System.Text.RegularExpressions
Namespace CalbeVik
Module Program
    ''' <summary>
    ''' Settings are read by key here and in MailReport, and the Dictionary indexer throws
    ''' KeyNotFoundException for any key that is absent.
    ''' </summary>
    Public SettingValues As New Dictionary(Of String, String)

    Public PasswordCipher As New SzyfrHasel
    Public AppConfig As New Profil
    Public LicenseInfo As New 퇜
    ''' <summary>
    ''' Set in Main when LicenseInfo.t() returns False; it limits each job loop to one row and adds
    ''' extra log and report lines.
    ''' </summary>
    Public IsTrial As Boolean = False
    Public ExitHandler As New KoniecSesji
    Public ConnectionOk As Boolean = True
    Friend ERPSessionValue As CalbeVik.PolaczenieGT

    ''' <summary>
    ''' The ERP session, made when a schedule first needs it: making it reaches the ERP's COM
    ''' classes, so nothing makes it at start.
    ''' </summary>
    Public ReadOnly Property ERPSession As CalbeVik.PolaczenieGT
        Get
            If ERPSessionValue Is Nothing Then ERPSessionValue = New CalbeVik.PolaczenieGT
            Return ERPSessionValue
        End Get
    End Property

    ''' <summary>
    ''' Logs the message and stack trace through Pomocnicze.ZapiszBlad, then ends the process with
    ''' exit code 0, so a crash still exits with code 0.
    ''' </summary>
    Sub OnUnhandledException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        Dim ex As Exception = CType(e.ExceptionObject, Exception)
        Pomocnicze.ZapiszBlad(ex.Message, ex.StackTrace)
        Environment.Exit(0)
    End Sub

    ''' <summary>
    ''' Runs the same shutdown steps as the end of a normal run, closing AppConfig before
    ''' ExitHandler, then exits.
    ''' </summary>
    Sub OnCancelKeyPress(ByVal sender As Object, ByVal e As ConsoleCancelEventArgs)
        WriteLog(a.f.톛)
        AppConfig.Zakoncz()
        ExitHandler.Zakoncz()
        WriteLog(a.f.퇈)
        Environment.Exit(0)
        End
    End Sub

    Sub Main(ByVal args As String())
        ' The empty Catch lets the run go on if registering these handlers or setting the console
        ' input mode fails, for example when no console is attached.
        Try
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf OnUnhandledException
            AddHandler Console.CancelKeyPress, AddressOf OnCancelKeyPress
            Console.TreatControlCAsInput = True

        Catch ex As Exception

        End Try
        Dim jobTable As New DataTable
        Dim retryTable As New DataTable
        LicenseInfo.퇔()
        If LicenseInfo.t() = False Then IsTrial = True
        ' With fewer than two arguments, only usage lines are printed; Main then ends without
        ' calling ExitHandler.Zakoncz, which sits inside the two-argument branch.
        If (args.Length < 2) Then
            Console.WriteLine(a.f.톤 & Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString)
            Console.WriteLine(a.f.퇇)
            Console.WriteLine(a.f.퇎)
            Console.WriteLine(a.f.톒 & Path.GetFileName(Process.GetCurrentProcess().MainModule.FileName) & a.f.퇨)
            If IsTrial Then
                Console.WriteLine(a.f.텳)
                Return
            End If

        End If
        If ((args.Length >= 2)) Then
            ' Encrypt mode prints the encrypted second argument and returns before any profile or
            ' log is touched.
            If args(0) = a.f.퇟 AndAlso args(1).Length > 0 Then
                Console.WriteLine(PasswordCipher.Szyfruj(args(1).ToString))
                Return
            End If
            If args(0) = a.f.퇡 Then
                If AppConfig.Wybierz(args(1).ToString) Then
                    AppConfig.WczytajUstawienia()
                    Dim version As String = Pomocnicze.WersjaSerwera()
                    ' A version such as "10.50.1600" splits to a major part of 10, which is below
                    ' 11, so a warning is logged. CInt throws if the first part is not numeric.
                    If version <> a.f.퇎 AndAlso CInt(version.Split("."c)(0)) < 11 Then WriteLog(a.f.퇅)

                    ' With a third argument, only the list for that value is loaded and no retries
                    ' are loaded. Otherwise the full list and the retry list are both loaded.
                    If args.Length = 3 Then
                        jobTable = CyklGT.PobierzListe(args(2).ToString)
                    Else
                        jobTable = CyklGT.PobierzListe(a.f.퇎)
                        retryTable = CyklGT.PobierzListePonowien
                    End If

                    WriteLog(a.f.톪 & AppConfig.Nazwa)

                    ConnectionOk = Pomocnicze.SprawdzPolaczenie(SettingValues(a.f.톃), SettingValues(a.f.텵), SettingValues(a.f.톮), SettingValues(a.f.톨))

                    If IsTrial Then WriteLog(a.f.톲)


                    ' Prints the total number of rows to run before any job starts.
                    Console.WriteLine(jobTable.Rows.Count + retryTable.Rows.Count)

                    ' The count starts at 1 and rises once per row in both loops. For example, 2
                    ' retries and 3 jobs end at 6, so a count above 1 means at least one row was
                    ' handled.
                    Dim count As Integer = 1
                    If Not retryTable.Rows.Count <= 0 Then WriteLog(a.f.퇢)
                    For Each row As DataRow In retryTable.Rows
                        Dim job As New CyklGT
                        job.Wczytaj(CInt(row(a.f.퇏)))
                        WriteLog(a.f.퇘 & job.Nazwa)
                        MailReport.ReportLines.Add(a.f.톏 & job.Nazwa & a.f.텼)
                        ' A retry row is only rerun when job.Aktywny is set, but its report line is
                        ' added either way.
                        If job.Aktywny Then
                            ' Retries pass True to Wykonaj, while regular jobs pass False.
                            job.Wykonaj(True)
                            WriteLog(a.f.퇛)
                            job.ZapiszWykonanie()
                        End If
                        count += 1
                        If IsTrial And count >= 1 Then Exit For
                    Next
                    For Each row As DataRow In jobTable.Rows
                        Dim job As New CyklGT
                        job.Wczytaj(CInt(row(a.f.퇏)))
                        WriteLog(a.f.퇘 & job.Nazwa)
                        MailReport.ReportLines.Add(a.f.톕 & job.Nazwa & a.f.텼)
                        ' Unlike a retry, each regular job runs without checking job.Aktywny.
                        job.Wykonaj(False)
                        WriteLog(a.f.퇛)
                        job.ZapiszWykonanie()
                        count += 1
                        ' In trial mode each loop exits after its first row, because the count is
                        ' already at least 1 at that point.
                        If IsTrial And count >= 1 Then Exit For
                    Next

                    If IsTrial Then MailReport.ReportLines.Add(a.f.톄)

                    Console.WriteLine(a.f.텹)
                    If count > 1 Then MailReport.SendReport() Else WriteLog(a.f.퇃)

                    Console.WriteLine(a.f.톌)
                    ' The profile is closed and the log trimmed before the last line is written,
                    ' so the log can hold 1001 lines afterwards.
                    AppConfig.Zakoncz()
                    TrimLog()

                    WriteLog(a.f.퇈)
                End If
            End If
            ExitHandler.Zakoncz()

        End If
    End Sub

    Sub WriteLog(ByVal message As String)
        ' Opens, appends to and closes the file on every call, so each line is on disk at once.
        ' The path depends on AppConfig.KatalogLogu at the time of the call.
        Using writer As StreamWriter = File.AppendText(AppConfig.KatalogLogu & a.f.토)
            writer.WriteLine(a.f.톫, DateTime.Now.ToLongTimeString, DateTime.Now.ToLongDateString(), message)
        End Using
    End Sub

    Sub TrimLog()
        Dim logPath As String = AppConfig.KatalogLogu & a.f.토
        ' Keeps the last 1000 lines. For example, a file of 1250 lines loses its first 250. The
        ' file is read twice.
        Dim lineCount As Integer = File.ReadAllLines(logPath).Length
        If lineCount > 1000 Then
            Dim excess = lineCount - 1000
            Dim lines = New List(Of String)(File.ReadAllLines(logPath))
            lines.RemoveRange(0, excess)
            File.WriteAllLines(logPath, lines.ToArray())
        End If
    End Sub

End Module
Public Class MailReport
    Public Shared ReportLines As New List(Of String)
    ''' <summary>
    ''' Returns True only after the message is sent. It returns False when no recipient is set or
    ''' when sending fails. Having no As clause, it returns Object.
    ''' </summary>
    Public Shared Function SendReport()
        Dim validator As New EmailValidator
        If Program.SettingValues(a.f.텽).Length = 0 Then
            Program.WriteLog(a.f.퇪)
        Else
            ' The report goes to the report address. It is sent from the login account when that is
            ' an address, else from the report address.
            Dim senderAddress As String
            If validator.IsValidEmail(Program.SettingValues(a.f.퇥)) Then
                senderAddress = Program.SettingValues(a.f.퇥)
            Else
                senderAddress = Program.SettingValues(a.f.텽)
            End If
            Dim body As String = String.Empty
            ' Reads the template outside the Try, so a missing template file throws out of
            ' SendReport; the placeholder is replaced by the joined report lines.
            body = My.Computer.FileSystem.ReadAllText(New Uri(Pomocnicze.KatalogProgramu).LocalPath & a.f.톿)
            body = body.Replace(a.f.텴, String.Join(a.f.퇎, ReportLines))
            Try

                ' Delivery is done by the MailKit client below, which reads the same host, port,
                ' security and login settings; only the message built here is passed to it.
                Dim netClient As New Net.Mail.SmtpClient
                Dim message As New Net.Mail.MailMessage




                netClient.UseDefaultCredentials = False
                netClient.Credentials = New Net.NetworkCredential(Program.SettingValues(a.f.퇥), Program.SettingValues(a.f.퇕))
                netClient.Port = Program.SettingValues(a.f.텸)
                netClient.EnableSsl = Program.SettingValues(a.f.텻)
                netClient.Host = Program.SettingValues(a.f.톶)
                message.From = New Net.Mail.MailAddress(senderAddress)
                message.To.Add(Program.SettingValues(a.f.텽))
                message.Subject = a.f.톁
                message.Body = body
                message.IsBodyHtml = True
                Using client As New MailKit.Net.Smtp.SmtpClient
                ' Accepts the server certificate only when there are no policy errors.
                client.ServerCertificateValidationCallback = Function(sender, certificate, chain, policyErrors) policyErrors = SslPolicyErrors.None
                ' A security setting of 1 gives StartTls, any other value above 0 (such as 2)
                ' gives SslOnConnect, and 0 or less gives no encryption.
                client.Connect(Program.SettingValues(a.f.톶), CInt(Program.SettingValues(a.f.텸)), If(Program.SettingValues(a.f.텻) > 0, If(Program.SettingValues(a.f.텻) = 1, MailKit.Security.SecureSocketOptions.StartTls, MailKit.Security.SecureSocketOptions.SslOnConnect), MailKit.Security.SecureSocketOptions.None))
                client.Authenticate(Program.SettingValues(a.f.퇥), Program.SettingValues(a.f.퇕))
                client.Send(message)
                client.Disconnect(True)
                End Using

                Program.WriteLog(a.f.톐)
                Return True
            Catch authEx As MailKit.Security.AuthenticationException
                Program.WriteLog(a.f.퇝)
            Catch sslEx As MailKit.Security.SslHandshakeException
                Program.WriteLog(a.f.퇬)
            Catch ex As Exception
                Program.WriteLog(a.f.톱 & ex.Message)
            End Try
        End If
        Return False


    End Function

End Class
Public Class EmailValidator
    ''' <summary>
    ''' Reset at the start of each IsValidEmail call and set by DomainMapper when a domain cannot be
    ''' converted.
    ''' </summary>
    Dim invalid As Boolean = False
    Public Function IsValidEmail(ByVal email As String) As Boolean

        invalid = False
        If String.IsNullOrEmpty(email) Then Return False

        Try
            ' Each match of the pattern goes through DomainMapper. A timeout after 200 ms is
            ' treated as an invalid address.
            email = Regex.Replace(email, a.f.톉, AddressOf Me.DomainMapper, RegexOptions.None, TimeSpan.FromMilliseconds(200))
        Catch ex As RegexMatchTimeoutException
            Return False
        End Try

        If invalid Then
            Return False
        End If

        Try
            ' The final check ignores case and treats a timeout after 250 ms as an invalid
            ' address.
            Return Regex.IsMatch(email, a.f.톰, RegexOptions.IgnoreCase, TimeSpan.FromMilliseconds(250))
        Catch ex As RegexMatchTimeoutException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Converts capture group 2 to its ASCII form and joins it after group 1. If conversion fails,
    ''' the invalid flag is set and the original text is returned.
    ''' </summary>
    Private Function DomainMapper(ByVal match As Match) As String
        Dim idn As New IdnMapping()

        Dim domainName As String = match.Groups(2).Value
        Try
            domainName = idn.GetAscii(domainName)
        Catch ex As Exception
            invalid = True
        End Try

        Return match.Groups(1).Value & domainName
    End Function
End Class
End Namespace
