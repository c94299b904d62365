' Provides a form for editing and testing outgoing mail settings. On load it checks the SQL
' connection through Wspolne.PolaczenieSql, fills an encryption combo with keys 0 to 2, and copies
' the stored values from Wspolne.Konfiguracja into the fields. Saving writes the fields back under
' the same keys, saves and reloads Wspolne.PlikKonfiguracji, and calls MainForm.enableControls
' before closing. The test button sends a message through MailKit using the values currently typed
' rather than the stored ones, so settings can be tried before they are saved.
Imports System.Net.Security
Imports MailKit.Net.Smtp
Imports MailKit.Security
Imports MimeKit
Imports Resources

Namespace CalbeVik_Config
Public Class MailSettingsForm
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub MailSettingsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With Resume Next, a failing line is skipped and the next one runs: if the stored
        ' encryption text is not numeric, CInt below fails, the combo keeps its first entry, and
        ' the report address is still loaded.
        On Error Resume Next
        If Wspolne.PolaczenieSql() = False Then
            MessageBox.Show(StringTable.닓())
            Me.Close()
        Else
            Dim encryptionTypes As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)()
            encryptionTypes.Add(0, StringTable.닀())
            encryptionTypes.Add(1, StringTable.늌())
            encryptionTypes.Add(2, StringTable.늱())

            ' The test send compares SelectedValue with 0 and 1, so the members named next must
            ' make SelectedValue the integer key: 0 gives SecureSocketOptions.None, 1 gives
            ' StartTls, and 2 gives SslOnConnect.
            Me.cmbMailEncryption.DataSource = New BindingSource(encryptionTypes, Nothing)
            Me.cmbMailEncryption.ValueMember = StringTable.늿()
            Me.cmbMailEncryption.DisplayMember = StringTable.늣()

            Me.txtMailServer.Text = Wspolne.Konfiguracja(StringTable.닲())
            Me.txtMailPort.Text = Wspolne.Konfiguracja(StringTable.닄())
            Me.txtMailUsername.Text = Wspolne.Konfiguracja(StringTable.닧())
            Me.txtMailPassword.Text = Wspolne.Konfiguracja(StringTable.늅닏())
            Me.txtMailFrom.Text = Wspolne.Konfiguracja(StringTable.늅늅())
            ' The stored text goes through CInt so it matches an integer key; btnSave_Click stores
            ' the key back through CStr.
            Me.cmbMailEncryption.SelectedValue = CInt(Wspolne.Konfiguracja(StringTable.늅늛()))
            Me.txtReportEmail.Text = Wspolne.Konfiguracja(StringTable.늅닡())
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        On Error Resume Next
        Wspolne.Konfiguracja(StringTable.닲()) = Me.txtMailServer.Text
        Wspolne.Konfiguracja(StringTable.닧()) = Me.txtMailUsername.Text
        Wspolne.Konfiguracja(StringTable.늅닏()) = Me.txtMailPassword.Text
        Wspolne.Konfiguracja(StringTable.늅늅()) = Me.txtMailFrom.Text
        Wspolne.Konfiguracja(StringTable.늅늛()) = CStr(Me.cmbMailEncryption.SelectedValue)
        Wspolne.Konfiguracja(StringTable.닄()) = Me.txtMailPort.Text
        Wspolne.Konfiguracja(StringTable.늅닡()) = Me.txtReportEmail.Text
        ' The file is saved and then reloaded so that Konfiguracja reflects what was written.
        Wspolne.PlikKonfiguracji.Save(True)
        Wspolne.PlikKonfiguracji.Load()
        My.Forms.MainForm.enableControls(False, False)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnMailTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMailTest.Click
        ' The validator only decides where the test message goes; it does not check the report
        ' address.
        Dim validator As New CalbeVik.EmailValidator()
        Dim recipient As String

        ' Only these four fields block the test; a blank From name, report address or encryption
        ' choice does not.
        If Me.txtMailUsername.Text.Length = 0 Or Me.txtMailPassword.Text.Length = 0 Or Me.txtMailPort.Text.Length = 0 Or Me.txtMailServer.Text.Length = 0 Then
            MsgBox(StringTable.늅늳(), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' If the validator accepts the username, the test mail goes to the login account. Otherwise it goes
        ' to the report address.
        If validator.IsValidEmail(Me.txtMailUsername.Text) = True Then
            recipient = Me.txtMailUsername.Text
        Else
            recipient = Me.txtReportEmail.Text
        End If

        ' For example, with the username "admin", which is not an email, and a blank report
        ' address, the recipient is empty and the test stops here.
        If recipient.Length = 0 And Me.txtReportEmail.Text.Length = 0 Then MsgBox(StringTable.늅닝(), MsgBoxStyle.Exclamation) : Exit Sub

        Try
            ' The login username becomes the sender address, and the From field supplies only the
            ' display name.
            Dim message As New MimeMessage()

            ' Set From
            message.From.Add(New MailboxAddress(Me.txtMailFrom.Text, Me.txtMailUsername.Text))

            ' Set To
            message.To.Add(MailboxAddress.Parse(recipient))

            ' Set Subject
            message.Subject = StringTable.늅늼()

            ' Set Body
            Dim builder As BodyBuilder = New BodyBuilder
            ' The HTML body places the From display name between two fixed fragments.
            builder.HtmlBody = StringTable.늅닠() & Me.txtMailFrom.Text & StringTable.늅늢()

            ' Set Message Body
            message.Body = builder.ToMessageBody()

            ' Init Client
            Using client As SmtpClient = New SmtpClient()

            ' Accept only certificates that pass validation
            client.ServerCertificateValidationCallback = Function(source, certificate, chain, policyErrors) policyErrors = SslPolicyErrors.None

            ' Connect
            client.Connect(Me.txtMailServer.Text, CInt(Me.txtMailPort.Text), If(Me.cmbMailEncryption.SelectedValue > 0, If(Me.cmbMailEncryption.SelectedValue = 1, SecureSocketOptions.StartTls, SecureSocketOptions.SslOnConnect), SecureSocketOptions.None))

            ' Login
            client.Authenticate(Me.txtMailUsername.Text, Me.txtMailPassword.Text)

            ' Deliver
            client.Send(message)

            ' Close Connection
            client.Disconnect(True)
            End Using

            ' This is reached only after connect, authenticate, send and disconnect have all
            ' succeeded.
            MsgBox(StringTable.늅닇(), MsgBoxStyle.Information)
            ' Joining a one-element array yields just the recipient.
            WriteLog(StringTable.늅늵() & String.Join(StringTable.늅닯(), New String() {recipient}) & StringTable.늅늏())
        Catch ex As MailKit.Security.AuthenticationException
            ' This is raised by Authenticate when the server rejects the username or password.
            MsgBox(StringTable.늅늦(), MsgBoxStyle.Critical)
            WriteLog(StringTable.늅닚() & ex.ToString)
        Catch ex As MailKit.Security.SslHandshakeException
            ' This also covers certificates that the callback rejects for any policy error; it
            ' must stay ahead of the general catch, which would otherwise take it.
            MsgBox(StringTable.늅늟(), MsgBoxStyle.Critical)
            WriteLog(StringTable.늅늧() & ex.ToString)
        Catch ex As Exception
            ' This covers the remaining failures, such as a non-numeric port failing in CInt or a
            ' recipient that MailboxAddress.Parse cannot read.
            MsgBox(StringTable.늅늄() & ex.Message, MsgBoxStyle.Critical)
            WriteLog(StringTable.늅늯() & ex.ToString)
        End Try
    End Sub
End Class
End Namespace
