' Edits the SQL connection and operator login settings kept in XL.enova and checks them. On load
' the stored values are checked through Wspolne.PolaczenieSql and copied into the controls, and
' the database and operator lists are bound from GetBuildList and GetFormattedList. Editing the
' server, user or password sets SettingsChanged, and the database list is queried again on the
' next drop-down only while that flag is set. Picking a database reloads the operators. Save
' writes the values back and persists the configuration file, while the check button tries a real
' login with the values on the form.
Namespace CalbeVik_Config
    Public Class ConnectionSettingsForm
        ''' <summary>
        ''' Set by the three connection text boxes and cleared after the list has been reloaded, so
        ''' the database list is queried again only when the credentials changed since the last
        ''' query.
        ''' </summary>
        Private SettingsChanged As Boolean = False

        ''' <summary>
        ''' If the connection check fails the form closes before any control is filled; the lists
        ''' are bound only when both a stored server and a stored username exist.
        ''' </summary>
        Private Sub Configuration() Handles Me.Load
            On Error Resume Next
            If Not Wspolne.PolaczenieSql() Then
                MessageBox.Show("Wystąpił błąd połączenia z bazą. Sprawdź ustawienia.")
                Me.Close()
            Else
                If XL.enova(XL.XLKey.DbServer).Length > 0 And XL.enova(XL.XLKey.DbUsername).Length > 0 Then
                    Me.selDbDatabase.DataSource = GetBuildList(XL.enova(XL.XLKey.DbServer), XL.enova(XL.XLKey.DbUsername), XL.enova(XL.XLKey.DbPassword))
                    Me.cbSferaUsername.DataSource = New BindingSource(GetFormattedList(XL.enova(XL.XLKey.DbServer), XL.enova(XL.XLKey.DbDatabase), XL.enova(XL.XLKey.DbUsername), XL.enova(XL.XLKey.DbPassword)), Nothing)
                    Me.cbSferaUsername.DisplayMember = "Predefiniowany"
                    Me.cbSferaUsername.ValueMember = "Predefiniowany"
                End If

                Me.txtDbServer.Text = XL.enova(XL.XLKey.DbServer)
                Me.txtDbUsername.Text = XL.enova(XL.XLKey.DbUsername)
                Me.txtDbPassword.Text = XL.enova(XL.XLKey.DbPassword)
                ' The setting holds a database id; it is shown as a name here, and Save turns it
                ' back into an id with BuildNameToId.
                Me.selDbDatabase.Text = BuildIdToName(XL.enova(XL.XLKey.DbDatabase))

                Me.cbSferaUsername.Text = XL.enova(XL.XLKey.sferaUsername)
                Me.txtSferaPassword.Text = XL.enova(XL.XLKey.sferaPassword)

                ' Filling the text boxes above fires their TextChanged handlers, so the flag is
                ' cleared here; otherwise the first drop-down would query a list that was just
                ' loaded.
                SettingsChanged = False
            End If
        End Sub

        ''' <summary>
        ''' Saving needs a non-blank server and a chosen list item; text typed into the database box
        ''' that matches no item leaves SelectedIndex at -1 and blocks the save.
        ''' </summary>
        Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
            On Error Resume Next
            If Me.txtDbServer.Text.Trim.Length = 0 Then
                MsgBox("Podaj nazwę serwera SQL!", MsgBoxStyle.Exclamation)
            ElseIf Me.selDbDatabase.SelectedIndex = -1 Then
                MsgBox("Proszę wybrać bazę danych!", MsgBoxStyle.Exclamation)

            Else
                XL.enova(XL.XLKey.DbServer) = Me.txtDbServer.Text
                XL.enova(XL.XLKey.DbUsername) = Me.txtDbUsername.Text
                XL.enova(XL.XLKey.DbPassword) = Me.txtDbPassword.Text
                XL.enova(XL.XLKey.DbDatabase) = BuildNameToId(Me.selDbDatabase.SelectedItem)


                ' The operator comes from SelectedValue, which is the item's "Predefiniowany"
                ' property, not the typed text.
                XL.enova(XL.XLKey.sferaUsername) = Me.cbSferaUsername.SelectedValue
                XL.enova(XL.XLKey.sferaPassword) = Me.txtSferaPassword.Text

                ' The settings are stored before the file is saved with Save(True), and the main
                ' form is then told to update its controls before this form closes.
                ServerConnected = True
                Wspolne.PlikKonfiguracji.Save(True)
                My.Forms.MainForm.enableControls(False, False)

                Me.Close()
            End If
        End Sub

        Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
            Me.Close()
        End Sub

        ''' <summary>
        ''' The wait cursor is reset on every exit path: the missing-object branch, the failed
        ''' login, the catch block and success.
        ''' </summary>
        Private Sub btnSferaCheck_Click(sender As Object, e As EventArgs) Handles btnSferaCheck.Click
            Me.Cursor = Cursors.WaitCursor
            Try
                Dim gt As InsERT.GT = Activator.CreateInstance(System.Runtime.InteropServices.Marshal.GetTypeFromCLSID(New Guid("FACA1002-B959-41C9-8A75-B92B86039D35")))
                gt = CreateObject("InsERT.GT")

                Dim insertDrow As InsERT.Dodatki = CreateObject("InsERT.Dodatki")
                Dim nexo As Object

                ' A login ID already held by the profile is reused, so the server, operator and
                ' password on the form are not tested.
                If Wspolne.Foldery.InstanceText IsNot Nothing Then
                    nexo = CType(Activator.CreateInstance(System.Runtime.InteropServices.Marshal.GetTypeFromCLSID(New Guid("52553002-FE43-4E3F-A7A0-A2DC833E7593"))), InsERT.Navireo)
                    nexo.OpenWithLoginID(Wspolne.Foldery.InstanceText)
                ElseIf gt Is Nothing Then
                    MsgBox("Baza Comarch ERP Optima nie zainstalowana. Funckja Sfera nie będzie działać.", MsgBoxStyle.Exclamation)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    With gt
                        .Produkt = 7
                        .Serwer = Me.txtDbServer.Text
                        .Baza = BuildNameToId(Me.selDbDatabase.SelectedValue)
                        .Autentykacja = 1
                        .Uzytkownik = Me.txtDbUsername.Text
                        ' Both passwords pass through Szyfruj before they are given to the login
                        ' object, never in plain form.
                        .UzytkownikHaslo = insertDrow.Szyfruj(Me.txtDbPassword.Text)
                        .Operator = Me.cbSferaUsername.SelectedValue
                        .OperatorHaslo = insertDrow.Szyfruj(Me.txtSferaPassword.Text)
                        nexo = .Uruchom(0, 6)
                    End With
                End If
                ' Login gave back no session object, so no window or logout is touched.
                If nexo Is Nothing Then
                    MsgBox("Połączenie z bazą nie powiodło się lub konto użytkownika SQL nie ma praw dostępu do niezbędnych procedur systemowych.", MsgBoxStyle.Exclamation)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    ' After a successful login the session window is hidden and logged out, the
                    ' references are dropped and a collection is forced so the wrappers of the COM
                    ' objects can be freed at once.
                    nexo.Okno.Widoczne = False
                    nexo.Wyloguj()

                    nexo = Nothing
                    gt = Nothing
                    GC.Collect()
                End If

            Catch ex As Exception
                ' The HResult is shown as upper-case hex, for example -2147467259 gives
                ' "80004005". It is matched against fixed lists that map to three messages, and
                ' any other code is shown in the message itself.
                Dim errX As String = ex.HResult.ToString("X")
                Dim msg As String
                Select Case errX
                    Case "80080005", "80029C4A", "80080300", "80004005", "80010105", "80200009", "80070005", "80004005"
                        msg = "Wystąpił błąd dostępu do konta użytkownika. Sprawdź właściwość błędu."
                    Case "C112FAA1"
                        msg = "Logowanie zbyt wielu nieudanych prób. Sprawdź właściwość błędu."
                    Case "C112FA0B", "C000323"
                        msg = "Nie można odszyfrować hasła. Sprawdź właściwość błędu."
                    Case Else
                        msg = "Wystąpił niezidentyfikowany błąd " + ex.HResult.ToString("X")
                End Select
                MsgBox(msg, MsgBoxStyle.Exclamation)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            MsgBox("Test zakończony pomyślnie.", MsgBoxStyle.Information)
            Me.Cursor = Cursors.Default
        End Sub

        ''' <summary>
        ''' The binding is cleared first, so a failed or skipped query leaves the operator list
        ''' empty rather than stale. Nothing is queried while the server or user is blank, and query
        ''' errors are swallowed.
        ''' </summary>
        Private Sub RefreshOperatorsS(sender As Object, e As EventArgs) Handles selDbDatabase.SelectedIndexChanged
            Me.cbSferaUsername.DataSource = Nothing
            Me.cbSferaUsername.DisplayMember = "Predefiniowany"
            Me.cbSferaUsername.ValueMember = "Predefiniowany"
            If Not (Me.txtDbServer.Text.Length = 0 Or Me.txtDbUsername.Text.Length = 0) Then
                Try
                    Me.cbSferaUsername.DataSource = New BindingSource(GetFormattedList(Me.txtDbServer.Text, BuildNameToId(Me.selDbDatabase.SelectedValue), Me.txtDbUsername.Text, Me.txtDbPassword.Text), Nothing)

                Catch
                End Try

            End If

        End Sub

        ''' <summary>
        ''' Runs on drop-down and is also called directly from the Shown handler with Nothing
        ''' arguments.
        ''' </summary>
        Private Sub CheckVersion(sender As Object, e As EventArgs) Handles selDbDatabase.DropDown
            On Error Resume Next

            If SettingsChanged Then
                Dim op As String = Me.selDbDatabase.Text
                Me.selDbDatabase.DataSource = GetBuildList(Me.txtDbServer.Text, Me.txtDbUsername.Text, Me.txtDbPassword.Text)

                ' The typed database name survives the reload only if the new list still has it.
                If Me.selDbDatabase.Items.Contains(op) Then
                    Me.selDbDatabase.Text = op
                End If

                Dim comVer As String = GetServerInfo(Me.txtDbServer.Text, Me.txtDbUsername.Text, Me.txtDbPassword.Text)
                ' Only the first dotted part is compared: "10.50.1600" gives 10, which is below 11
                ' and shows the warning. An empty result skips the check.
                If comVer <> "" AndAlso CInt(comVer.Split("."c)(0)) < 11 Then MsgBox("Zalecana aktualizacja bazy programu Optima!", MsgBoxStyle.Exclamation)
                SettingsChanged = False
            End If

        End Sub

        ''' <summary>
        ''' Each of the three connection fields only marks the list as outdated; the reload waits
        ''' for the next drop-down.
        ''' </summary>
        Private Sub txtDbPassword_TextChanged(sender As Object, e As EventArgs) Handles txtDbPassword.TextChanged
            SettingsChanged = True
        End Sub

        Private Sub txtDbUsername_TextChanged(sender As Object, e As EventArgs) Handles txtDbUsername.TextChanged
            SettingsChanged = True
        End Sub

        Private Sub txtDbServer_TextChanged(sender As Object, e As EventArgs) Handles txtDbServer.TextChanged
            SettingsChanged = True
        End Sub

        ''' <summary>
        ''' Runs when the form is shown and fills defaults from GetBuildInfo only for settings that
        ''' are empty.
        ''' </summary>
        Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Me.Shown
            On Error Resume Next
            If XL.enova(XL.XLKey.DbServer).Length = 0 Or XL.enova(XL.XLKey.DbUsername).Length = 0 Or XL.enova(XL.XLKey.DbDatabase).Length = 0 Then
                Dim ed As Dictionary(Of String, String) = GetBuildInfo()

                If XL.enova(XL.XLKey.DbServer).Length = 0 Then
                    txtDbServer.Text = ed("server")
                End If
                If XL.enova(XL.XLKey.DbUsername).Length = 0 Then
                    txtDbUsername.Text = ed("user")
                End If

                ' Setting the text boxes above raised SettingsChanged, so this reloads the
                ' database list with the default values first. The default database name set below
                ' can then match an item in that list.
                CheckVersion(Nothing, Nothing)

                If XL.enova(XL.XLKey.DbDatabase).Length = 0 Then
                    Me.selDbDatabase.Text = BuildIdToName(ed("database"))
                End If
            End If


        End Sub
    End Class
End Namespace
