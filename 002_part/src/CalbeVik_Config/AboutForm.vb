' Shows the program's about and license panel: version, license status, holder, number and key,
' all read from Wspolne.늳닜, plus the license text. The user can activate or deactivate the license
' through 늳닜 calls, and either success closes and relaunches the program. Any license change
' therefore takes effect only after the restart.
Imports System.IO

Namespace CalbeVik_Config
Public Class AboutForm

    Private Sub btnActivate_Click(sender As Object, e As EventArgs) Handles btnActivate.Click

        If txtLicenseKey.Text.Length = 0 Then
            MsgBox("Wpisz licencję.")
        Else
            ' The key must be stored in 늖 before 닠() is called, and 닇 and 늳 run only when 닠
            ' returns True.
            Wspolne.늳닜.늖 = txtLicenseKey.Text
            If Wspolne.늳닜.닠() Then
                Wspolne.늳닜.닇()
                Wspolne.늳닜.늳()
                MsgBox("Licencja została aktywowana, program uruchomi się ponownie.", MsgBoxStyle.Information)
                ' Application.Exit signals the forms to close and returns, so the next line still
                ' runs and starts a fresh instance.
                Application.Exit()
                System.Diagnostics.Process.Start(Application.ExecutablePath)
            Else
                MsgBox("Nie można przejść walidacji licencji.", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    Private Sub about_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Any failure below, such as a missing RTF file, is skipped and loading continues with the
        ' next statement.
        On Error Resume Next

        lblVersion.Text = "CalbeVik" & GetVersion()

        ' Only when 닙 equals 1 is the key locked and deactivation enabled; otherwise the
        ' designer's control states stay.
        If Wspolne.늳닜.닙 = 1 Then
            txtLicenseStatus.Font = New Font(txtLicenseStatus.Font.FontFamily, 8, FontStyle.Bold)
            txtLicenseStatus.ForeColor = Color.Green
            txtLicenseKey.ReadOnly = True
            btnActivate.Enabled = False
            btnDeactivate.Enabled = True
        End If

        txtLicenseStatus.Text = Wspolne.늳닜.늅()
        txtLicenseHolder.Text = Wspolne.늳닜.뉺
        txtLicenseNIP.Text = Wspolne.늳닜.닫
        txtLicenseKey.Text = Wspolne.늳닜.늖

        ' CodeBase is a URI, so LocalPath turns its folder into a file path; the RTF is expected
        ' in a style subfolder beside the executable.
        Dim dirPath As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().CodeBase)
        richLicenseText.LoadFile(New Uri(dirPath).LocalPath & "\style\licencja.rtf")

    End Sub


    Private Sub btnDeactivate_Click(sender As Object, e As EventArgs) Handles btnDeactivate.Click

        Dim result As DialogResult = MessageBox.Show("Czy jesteś pewNy że chcesz przenieść licencję na inny komputer?" & vbNewLine &
        "Uwaga: Po wyrejestrowaniu w tym komputerze licencja nie będzie" & vbNewLine &
        "ważna i program uruchomi się jako niezarejestrowana wersja demo." & vbNewLine &
        "W celu uruchomienia programu zwiąż licencję z innym komputerem." & vbNewLine &
            "Czy na pewno chcesz zatwierdzić wyrejestrowanie licencji?", "Deaktywuj", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Answering No leaves the license untouched.
        If result = DialogResult.No Then

        Else
            If Wspolne.늳닜.늢() Then
                MsgBox("Licencja została pomyślnie wyrejestrowana, program uruchomi się ponownie.", MsgBoxStyle.Information)
                Application.Exit()
                System.Diagnostics.Process.Start(Application.ExecutablePath)
            Else
                ' Style 48 is MsgBoxStyle.Exclamation; the form stays open after a failure.
                MsgBox("Wyrejestrowywanie licencji nie powiodło się, program przerywa zamykanie" & vbNewLine &
                    "Spróbuj ponownie za kilka minut, gdyż licencja dwa razy w ciągu doby może być," & vbNewLine &
                    "odwiązywana od komputera. Jeżeli nadal występuje błąd, kliknij na przycisk" & vbNewLine &
                    "kontakt.", 48)
            End If
        End If


    End Sub


    Private Sub lblKontakt3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblKontakt3.LinkClicked
        System.Diagnostics.Process.Start("http://www.bike-tools.example/")
    End Sub

    Private Sub about_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        ' Escape closes the form.
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Process.Start("http://www.vendor-site.example/az/zmiany/")

    End Sub


End Class
End Namespace
