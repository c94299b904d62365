' Edits one recurring task template, or creates a new one, in a Windows Forms dialog. The caller
' sets isTemplate and contractID before the form loads. Contract_Load fills every combo box from
' fixed dictionaries and from lists read with the configured server, database, user and password.
' In edit mode it then copies a loaded Klasy.CyklGT into the controls and shows its run history.
' btnSave_Click checks the name and warehouse, reads the controls back into a new CyklGT, and
' either updates the record under contractID or adds a new one.
Namespace CalbeVik_Config
Public Class PaymentEditForm
    ''' <summary>
    ''' Contract_Load reads this flag, so it must be set before the form is shown; True means edit
    ''' the record under contractID and False means create a new one.
    ''' </summary>
    Public isTemplate As Boolean = False
    ''' <summary>
    ''' Used only when isTemplate is True: first to load the record, then to update the same record
    ''' on save.
    ''' </summary>
    Public contractID As Integer

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub Contract_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any statement that throws is skipped and the next one runs, so a failed list load leaves
        ' that combo box empty instead of stopping the form.
        On Error Resume Next
        ' The status is stored as this list's index (see btnSave_Click), so the order of the
        ' designer items is part of the saved data.
        Me.cbStashStatus.SelectedIndex = 0

        Dim DocTypeDict As New Dictionary(Of String, String) From {
            {Messages.DocTypeInvoice, Messages.DocTypeInvoice_Description},
            {Messages.DocTypeReceipt, Messages.DocTypeReceipt_Description}}

        ' Key -1 is the entry that covers both cases; because it comes first, index 0 selects it.
        Dim PaymentMethodDict As New Dictionary(Of Integer, String) From {
            {-1, Messages.Both},
            {0, "brak"},
            {1, "wysłano przypomnienia"},
            {2, "zakończono windykację"}}
        Dim PeriodDict As New Dictionary(Of Integer, String) From {
            {0, Messages.PeriodDays},
            {1, Messages.PeriodWeeks},
            {2, Messages.PeriodMonths},
            {3, Messages.PeriodYears}}
        Dim AllDict As New Dictionary(Of Integer, String) From {
            {-1, Messages.Both}}

        ' A BindingSource over a dictionary exposes KeyValuePair items, so every combo box shows
        ' the pair's Value and returns its Key as SelectedValue.
        cbTreat.DisplayMember = "Value"
        cbTreat.ValueMember = "Key"
        cbGroup.DisplayMember = "Value"
        cbGroup.ValueMember = "Key"
        cbDocType.DisplayMember = "Value"
        cbDocType.ValueMember = "Key"
        cbDocType.DataSource = New BindingSource(DocTypeDict, Nothing)
        cbPaymentMethod.DisplayMember = "Value"
        cbPaymentMethod.ValueMember = "Key"
        cbPaymentMethod.DataSource = New BindingSource(PaymentMethodDict, Nothing)
        cbPeriod.DisplayMember = "Value"
        cbPeriod.ValueMember = "Key"
        cbPeriod.DataSource = New BindingSource(PeriodDict, Nothing)
        cbCategory.DisplayMember = "Value"
        cbCategory.ValueMember = "Key"
        cbStash.DisplayMember = "Value"
        cbStash.ValueMember = "Key"
        cbFlag.DisplayMember = "Value"
        cbFlag.ValueMember = "Key"
        cbPaymentDeadline.DisplayMember = "Value"
        cbPaymentDeadline.ValueMember = "Key"
        ' Every database list is loaded with the same four connection settings; only cbFlag passes
        ' an extra argument.
        cbStash.DataSource = New BindingSource(Wspolne.PobierzMagazyny(ConfigurationManager.Settings("Server"), ConfigurationManager.Settings("Database"), ConfigurationManager.Settings("User"), ConfigurationManager.Settings("Password")), Nothing)
        cbTreat.DataSource = New BindingSource(GetControlMakeList(ConfigurationManager.Settings("Server"), ConfigurationManager.Settings("Database"), ConfigurationManager.Settings("User"), ConfigurationManager.Settings("Password")), Nothing)
        cbGroup.DataSource = New BindingSource(GetMakeModelList(ConfigurationManager.Settings("Server"), ConfigurationManager.Settings("Database"), ConfigurationManager.Settings("User"), ConfigurationManager.Settings("Password")), Nothing)
        cbFlag.DataSource = New BindingSource(GetListById(ConfigurationManager.Settings("Server"), ConfigurationManager.Settings("Database"), ConfigurationManager.Settings("User"), ConfigurationManager.Settings("Password"), 8), Nothing)
        ' Union puts the (-1, Both) pair ahead of the fetched pairs, so index 0 means "both". If
        ' the fetched list also has key -1 with a different text, ToDictionary throws and, under
        ' On Error Resume Next, this DataSource stays unset.
        cbCategory.DataSource = New BindingSource(AllDict.Union(GetVersionList(ConfigurationManager.Settings("Server"), ConfigurationManager.Settings("Database"), ConfigurationManager.Settings("User"), ConfigurationManager.Settings("Password"))).ToDictionary(Function(item) item.Key, Function(item) item.Value), Nothing)
        cbPaymentDeadline.DataSource = New BindingSource(AllDict.Union(GetTypeList(ConfigurationManager.Settings("Server"), ConfigurationManager.Settings("Database"), ConfigurationManager.Settings("User"), ConfigurationManager.Settings("Password"))).ToDictionary(Function(item) item.Key, Function(item) item.Value), Nothing)
        cbDocType.SelectedIndex = 0
        cbPaymentDeadline.SelectedIndex = 0
        cbPaymentMethod.SelectedIndex = 0
        cbStash.SelectedIndex = 0
        ' Index 2 is the third PeriodDict entry (key 2, months), which is the default interval
        ' unit.
        cbPeriod.SelectedIndex = 2
        cbCategory.SelectedIndex = 0
        ' In a new task there is no history, so that tab is removed. The warehouse is preselected
        ' from the chosen warehouse only when its ID is positive.
        If Not isTemplate Then
            TabControl1.TabPages.Remove(TabPage4)
            If Wspolne.WybranyMagazyn <> 0 AndAlso Wspolne.WybranyMagazyn > 0 Then
                ' The name is only assigned when FindStringExact finds it, so a warehouse missing
                ' from the list leaves the index-0 selection in place.
                If Me.cbStash.FindStringExact(Wspolne.NazwyMagazynow(Wspolne.WybranyMagazyn)) >= 0 Then
                    Me.cbStash.Text = Wspolne.NazwyMagazynow(Wspolne.WybranyMagazyn)
                End If
            End If
        End If

        ' In edit mode the warehouse cannot be changed, and the history shows at most 1000 runs.
        If isTemplate Then
            Text = Messages.ContractFormContractTemplate
            Dim contract = New Klasy.CyklGT()
            contract.Wczytaj(contractID)
            Me.txtName.Text = contract.Nazwa
            ' The warehouse is shown by name through NazwyMagazynow; on save the selected value is
            ' mapped back to MagazynId through IdMagazynow.
            cbStash.Text = Wspolne.NazwyMagazynow(contract.MagazynId)
            cbPaymentMethod.SelectedValue = contract.FormaPlatnosci
            cbPaymentDeadline.SelectedValue = contract.KredytId
            cbDocType.SelectedValue = contract.TypDokumentu
            cbCategory.SelectedValue = contract.Kategoria
            cbFlag.SelectedValue = contract.FiltrCechaId
            cbGroup.SelectedValue = contract.FiltrGrupaId
            cbTreat.SelectedValue = contract.FiltrPodgrupaId
            Me.txtRemarksContains.Text = contract.FiltrTekst
            Me.chkPayed.Checked = contract.FiltrPodgrupy
            Me.chkDeadlineExpired.Checked = contract.FiltrNieaktywne
            Me.txtRemarks.Text = contract.UwagiSzablon
            ' Status is restored by index, the same way it is saved.
            Me.cbStashStatus.SelectedIndex = contract.Status
            Me.numInterval.Value = contract.Interwal
            Me.cbPeriod.SelectedValue = contract.JednostkaInterwalu
            Me.chkAlignToLastDay.Checked = contract.KoniecMiesiaca
            Me.dtStart.Value = contract.DataStartu
            Me.chkPDF.Checked = contract.ZapisujPdf
            Me.txtPDFFolder.Text = contract.KatalogPdf
            ' When no end date is stored the picker is left unchecked, and btnSave_Click reads an
            ' unchecked picker back as Nothing.
            If contract.DataKonca = Nothing Then
                Me.dtEnd.Checked = False
            Else
                Me.dtEnd.Value = contract.DataKonca
                Me.dtEnd.Checked = True
            End If
            Me.chkActive.Checked = contract.Aktywny
            ' History is looked up by the template's name, not by contractID.
            dgHistory.DataSource = New BindingSource(Klasy.Historia.Lista(contract.Nazwa, 1000), Nothing)
            Me.cbStash.Enabled = False
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Trimming rejects names made only of spaces, but the untrimmed text is what gets saved.
        If Me.txtName.Text.Trim.Length = 0 Then
            MsgBox(Messages.Message_ContractNameMustNotBeEmpty, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Tasks may not be placed on the contracts or archive warehouses.
        If Me.cbStash.SelectedValue Is Nothing OrElse (Me.cbStash.SelectedValue.ToString = contractsStash Or Me.cbStash.SelectedValue.ToString = archiveStash) Then
            MsgBox(Messages.Please_select_a_stash, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The warehouse map turns the selected warehouse into the StashID that is saved.
        If Not Wspolne.IdMagazynow.ContainsKey(Me.cbStash.SelectedValue) Then
            MsgBox(Messages.Please_select_a_valid_stash, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' A new object is always built from the controls; isTemplate below decides whether it
        ' updates the existing record or inserts a new one.
        Dim contract As New Klasy.CyklGT()
        contract.Tryb = 2
        contract.Nazwa = Me.txtName.Text
        contract.MagazynId = Wspolne.IdMagazynow.Item(Me.cbStash.SelectedValue)
        contract.Interwal = Me.numInterval.Value
        contract.JednostkaInterwalu = (Me.cbPeriod.SelectedValue)
        contract.KredytId = (Me.cbPaymentDeadline.SelectedValue)
        contract.FormaPlatnosci = (Me.cbPaymentMethod.SelectedValue)
        ' The status is taken as the list index, matching how Contract_Load restores it.
        contract.Status = Me.cbStashStatus.SelectedIndex()
        contract.Kategoria = (Me.cbCategory.SelectedValue)
        contract.FiltrGrupaId = (Me.cbGroup.SelectedValue)
        contract.FiltrPodgrupaId = (Me.cbTreat.SelectedValue)
        contract.FiltrTekst = Me.txtRemarksContains.Text
        contract.FiltrPodgrupy = Me.chkPayed.Checked
        contract.FiltrNieaktywne = Me.chkDeadlineExpired.Checked
        contract.UwagiSzablon = Me.txtRemarks.Text
        contract.KoniecMiesiaca = Me.chkAlignToLastDay.Checked
        ' Dates are stored as short date strings in the current culture, so any time of day is
        ' dropped.
        contract.DataStartu = Me.dtStart.Value.ToShortDateString
        If Me.dtEnd.Checked Then
            contract.DataKonca = Me.dtEnd.Value.ToShortDateString
        Else
            contract.DataKonca = Nothing
        End If
        contract.TypDokumentu = (Me.cbDocType.SelectedValue)
        contract.ZapisujPdf = Me.chkPDF.Checked
        contract.KatalogPdf = Me.txtPDFFolder.Text
        contract.Aktywny = Me.chkActive.Checked

        If isTemplate Then
            contract.Aktualizuj(Me.contractID)
        Else
            contract.Dodaj()
        End If
        ' Setting OK lets a caller using ShowDialog tell a save from btnCancel, which closes
        ' without setting a result and so returns Cancel.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The folder box and Browse button follow the checkbox. This also runs when Contract_Load sets
    ''' chkPDF from a template, if that changes its state.
    ''' </summary>
    Private Sub chkPDF_CheckedChanged(sender As Object, e As EventArgs) Handles chkPDF.CheckedChanged
        Me.txtPDFFolder.Enabled = Me.chkPDF.Checked
        Me.btnPDFBrowse.Enabled = Me.chkPDF.Checked
    End Sub

    Private Sub btnPDFBrowse_Click(sender As Object, e As EventArgs) Handles btnPDFBrowse.Click
        Dim browse As New FolderBrowserDialog
        ' The folder text changes only when the dialog is confirmed; cancelling keeps the previous
        ' path.
        If browse.ShowDialog() = DialogResult.OK Then
            Me.txtPDFFolder.Text = browse.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Colours the fifth column (index 4), the run status, after every rebind: red for error text,
    ''' grey for the under-construction text, and green for anything else.
    ''' </summary>
    Private Sub dgHistory_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgHistory.DataBindingComplete
        For i As Integer = 0 To Me.dgHistory.Rows.Count - 1
            ' The cell text is lower-cased before the comparison, so it matches only if the
            ' Messages texts are lower case as well.
            If dgHistory.Rows(i).Cells(4).Value.ToString.ToLower = Messages.Error Then
                Me.dgHistory.Rows(i).Cells(4).Style.BackColor = System.Drawing.Color.FromArgb(255, 186, 186)
                Me.dgHistory.Rows(i).Cells(4).Style.ForeColor = System.Drawing.Color.FromArgb(216, 0, 12)
            ElseIf dgHistory.Rows(i).Cells(4).Value.ToString.ToLower = Messages.UnderConstruction Then
                Me.dgHistory.Rows(i).Cells(4).Style.BackColor = System.Drawing.Color.FromArgb(214, 216, 217)
                Me.dgHistory.Rows(i).Cells(4).Style.ForeColor = System.Drawing.Color.FromArgb(150, 150, 150)
            Else
                Me.dgHistory.Rows(i).Cells(4).Style.BackColor = System.Drawing.Color.FromArgb(223, 242, 191)
                Me.dgHistory.Rows(i).Cells(4).Style.ForeColor = System.Drawing.Color.FromArgb(79, 138, 16)
            End If
        Next
    End Sub
End Class
End Namespace
