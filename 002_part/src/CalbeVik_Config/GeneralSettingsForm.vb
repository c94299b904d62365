' Edits three general settings: loading copies Wspolne.Konfiguracja values into two check boxes
' and a combo box, saving writes them back as strings, saves and reloads Wspolne.PlikKonfiguracji,
' and refreshes MainForm before closing.
Imports Resources

Namespace CalbeVik_Config
Public Class GeneralSettingsForm

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Without an SQL connection the form closes before reading any setting.
        If Not Wspolne.PolaczenieSql() Then
            MessageBox.Show(StringTable.닓())
            Me.Close()
            Exit Sub
        End If
        Me.chkResumeMissing.Checked = CBool(Wspolne.Konfiguracja(StringTable.늅능()))
        Me.chkRequireLogin.Checked = CBool(Wspolne.Konfiguracja(StringTable.늅늸()))
        Me.cbPriceType.SelectedIndex = CInt(Wspolne.Konfiguracja(StringTable.늅닙()))

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        On Error Resume Next
        ' Stored as strings that Form_Load reads back with CBool and CInt under the same keys.
        Wspolne.Konfiguracja(StringTable.늅능()) = CStr(Me.chkResumeMissing.Checked)
        Wspolne.Konfiguracja(StringTable.늅늸()) = CStr(Me.chkRequireLogin.Checked)
        Wspolne.Konfiguracja(StringTable.늅닙()) = CStr(Me.cbPriceType.SelectedIndex)
        Wspolne.PlikKonfiguracji.Save(True)
        Wspolne.PlikKonfiguracji.Load()
        My.Forms.MainForm.enableControls(False, False)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
End Namespace
