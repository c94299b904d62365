' Edits one Klasy.CyklGT schedule record. Load fills the combo boxes and, when editing, copies the
' stored record into the controls; btnSave_Click checks the controls and writes them back through
' Dodaj or Aktualizuj. The document list lives in documentsTable and is shown through
' documentsBinding. btnCopyBrowse_Click fills it from a document query over Wspolne.Sfera, the
' context menu removes rows from it, and Save stores it in the record as JSON. Document type and
' stash are disabled once rows are added and enabled again when the last row is removed. The
' history tab is kept only when editing, and its status column is colored after binding.
Imports Newtonsoft.Json
Imports Resources

Namespace CalbeVik_Config
    Public Class ScheduleEditorForm
        ''' <summary>
        ''' Holds the page left in the last Deselected event. TabControl1_Selected returns to it
        ''' when the new page is disabled, which works because WinForms raises Deselected before
        ''' Selected.
        ''' </summary>
        Private previousTab
        ''' <summary>
        ''' Holds the selected documents in five columns. Load may replace it with the table read
        ''' from the record, and Save serializes it back, so its column order must match the five
        ''' values btnCopyBrowse_Click adds for each row.
        ''' </summary>
        Private documentsTable As New DataTable
        ''' <summary>
        ''' Sits between documentsTable and dgDocuments. btnCopyBrowse_Click calls its Find on the
        ''' first column to skip documents that are already listed.
        ''' </summary>
        Private documentsBinding As New BindingSource
        ''' <summary>
        ''' Set IsEditing and EditingId before the form is shown, because Load reads them. When
        ''' IsEditing is True, the record keyed by EditingId is loaded and later updated. Otherwise a
        ''' new record is created and the history tab is removed.
        ''' </summary>
        Public IsEditing As Boolean = False
        Public EditingId As Integer

        Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            Close()
        End Sub

        Private Sub TabControl1_Deselected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControl1.Deselected
            previousTab = e.TabPage
        End Sub

        Private Sub TabControl1_Selected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControl1.Selected
            ' A disabled page can still be clicked in a TabControl, so the selection is undone
            ' here after the warning.
            If e.TabPage.Enabled = False Then
                MsgBox(StringTable.닡닟(), MsgBoxStyle.Exclamation + vbOKOnly)
                TabControl1.SelectedTab = previousTab
            End If
        End Sub

        Private Sub ScheduleEditorForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' With On Error Resume Next, any failing statement below is skipped and Load carries
            ' on. A failed lookup therefore leaves its control at the earlier value instead of
            ' stopping the form.
            On Error Resume Next
            TabPage4.Visible = False
            ' These five columns exist before any record is read. In edit mode the table is
            ' replaced further down, and the same columns are added again if that table has none.
            documentsTable.Columns.Add(StringTable.닡늞())
            documentsTable.Columns.Add(StringTable.닡닗())
            documentsTable.Columns.Add(StringTable.닡닅())
            documentsTable.Columns.Add(StringTable.닡닃())
            documentsTable.Columns.Add(StringTable.닡늣())

            Dim docTypes As New Dictionary(Of String, String) From {
                {StringTable.닡닂(), StringTable.닡닒()},
                {StringTable.닡늇(), StringTable.닡늍()},
                {StringTable.닡닪(), StringTable.닡늽()}
            }

            ' The keys 0 to 3 are read back through SelectedValue as the interval unit that Save
            ' stores, and Load sets SelectedValue from the record. Index 2 is the default chosen
            ' below.
            Dim periods As New Dictionary(Of Integer, String) From {
                {0, StringTable.닡늃()},
                {1, StringTable.닡늨()},
                {2, StringTable.닡님()},
                {3, StringTable.닡닋()}
            }
            cbPeriod.DisplayMember = StringTable.늣() : cbPeriod.ValueMember = StringTable.늿()
            cbPeriod.DataSource = New BindingSource(periods, Nothing)
            cbDocType.DisplayMember = StringTable.늣() : cbDocType.ValueMember = StringTable.늿()
            cbDocType.DataSource = New BindingSource(docTypes, Nothing)
            cbStash.DataSource = New BindingSource(Wspolne.PobierzMagazyny(Wspolne.Konfiguracja(StringTable.닅()), Wspolne.Konfiguracja(StringTable.뉴()), Wspolne.Konfiguracja(StringTable.늷()), Wspolne.Konfiguracja(StringTable.닃())), Nothing)
            ' Defaults are set only after every data source is assigned, and the edit branch below
            ' overwrites them.
            cbDocType.SelectedIndex = 0
            cbStash.SelectedIndex = 0
            cbPeriod.SelectedIndex = 2
            If IsEditing = False Then
                TabControl1.TabPages.Remove(TabPage4)
                ' Preselects the stash from Wspolne.WybranyMagazyn only when that value is
                ' positive and its name is found in the list; otherwise the first entry stays
                ' selected.
                If Wspolne.WybranyMagazyn <> 0 AndAlso Wspolne.WybranyMagazyn > 0 AndAlso cbStash.FindStringExact(Wspolne.NazwyMagazynow(Wspolne.WybranyMagazyn)) >= 0 Then
                    cbStash.Text = Wspolne.NazwyMagazynow(Wspolne.WybranyMagazyn)
                End If
            End If
            If IsEditing = True Then
                Text = StringTable.닡늪()
                Dim schedule As New Klasy.CyklGT
                schedule.Wczytaj(EditingId)
                txtName.Text = schedule.Nazwa : numInterval.Value = schedule.Interwal : cbDocType.SelectedValue = schedule.TypDokumentu : cbPeriod.SelectedValue = schedule.JednostkaInterwalu : dtStart.Value = schedule.DataStartu : chkAutoRetry.Checked = schedule.Wstrzymany : chkPDF.Checked = schedule.ZapisujPdf : txtRemarks.Text = schedule.UwagiSzablon : txtPDFFolder.Text = schedule.KatalogPdf : cbStash.Text = Wspolne.NazwyMagazynow(schedule.MagazynId) : chkAlignToLastDay.Checked = schedule.KoniecMiesiaca
                ' #12:00:00 AM# is the time-only VB literal, equal to Date.MinValue. btnSave_Click
                ' writes it when the end-date box is unchecked, and here it maps back to
                ' unchecked.
                If schedule.DataKonca = #12:00:00 AM# Then
                    dtEnd.Checked = False
                Else
                    dtEnd.Value = schedule.DataKonca : dtEnd.Checked = True
                End If
                ' The stored JSON replaces the prefilled documentsTable, so the columns now come
                ' from the record.
                chkActive.Checked = schedule.Aktywny : documentsTable = JsonConvert.DeserializeObject(Of DataTable)(schedule.DokumentyJson)
                ' The history grid is queried by schedule name, with 1000 as the second argument.
                dgHistory.DataSource = New BindingSource(Klasy.Historia.Lista(schedule.Nazwa, 1000), Nothing)
            End If
            If documentsTable.Columns.Count = 0 Then
                documentsTable.Columns.Add(StringTable.닡늞())
                documentsTable.Columns.Add(StringTable.닡닗())
                documentsTable.Columns.Add(StringTable.닡닅())
                documentsTable.Columns.Add(StringTable.닡닃())
                documentsTable.Columns.Add(StringTable.닡늣())
            End If
            dgDocuments.AutoGenerateColumns = False
            ' Binding happens last so the grid gets whichever table, prefilled or loaded, is left
            ' after the branches above.
            documentsBinding.DataSource = documentsTable
            dgDocuments.DataSource = documentsBinding
        End Sub

        Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
            ' The checks run in order: name, documents, stash selection, stash id. The first
            ' failure shows its message and nothing is saved.
            If txtName.Text.Trim.Length = 0 Then
                MsgBox(StringTable.닡늑(), MsgBoxStyle.Exclamation + vbOKOnly)
                Exit Sub
            End If
            If dgDocuments.Rows.Count = 0 Then
                MsgBox(StringTable.닡늝(), MsgBoxStyle.Exclamation + vbOKOnly)
                Exit Sub
            End If
            If cbStash.SelectedValue = Nothing OrElse cbStash.SelectedValue.ToString = StringTable.늅느() Or cbStash.SelectedValue.ToString = StringTable.닟() Then
                MsgBox(StringTable.닡뉻(), MsgBoxStyle.Exclamation + vbOKOnly)
                Exit Sub
            End If

            ' The save and the ERP filter both index Wspolne.IdMagazynow with this value, so a value
            ' missing from it is rejected before anything is written.
            If Wspolne.IdMagazynow.ContainsKey(CStr(cbStash.SelectedValue)) = False Then
                MsgBox(StringTable.닡느(), MsgBoxStyle.Exclamation + vbOKOnly)
                Exit Sub
            End If

            Dim schedule As New Klasy.CyklGT
            schedule.Tryb = 1 : schedule.Nazwa = txtName.Text : schedule.TypDokumentu = CStr(cbDocType.SelectedValue) : schedule.MagazynId = Wspolne.IdMagazynow(CStr(cbStash.SelectedValue))
            schedule.DokumentyJson = Newtonsoft.Json.JsonConvert.SerializeObject(documentsTable)
            ' Start and end dates go through ToShortDateString and CDate to drop the time of day,
            ' so a picker value at 14:30 is stored as midnight of the same day.
            schedule.Interwal = CInt(numInterval.Value) : schedule.JednostkaInterwalu = CInt(cbPeriod.SelectedValue) : schedule.UwagiSzablon = txtRemarks.Text : schedule.KoniecMiesiaca = chkAlignToLastDay.Checked : schedule.DataStartu = CDate(dtStart.Value.ToShortDateString)
            If dtEnd.Checked Then
                schedule.DataKonca = CDate(dtEnd.Value.ToShortDateString)
            Else
                schedule.DataKonca = #12:00:00 AM#
            End If
            schedule.ZapisujPdf = chkPDF.Checked : schedule.KatalogPdf = txtPDFFolder.Text : schedule.Wstrzymany = chkAutoRetry.Checked : schedule.Aktywny = chkActive.Checked

            ' The same object is filled in both modes; only this call differs, updating the record
            ' keyed by EditingId or adding a new one.
            If IsEditing = True Then
                schedule.Aktualizuj(EditingId)
            Else
                schedule.Dodaj()
            End If
            ' DialogResult becomes OK only after a write; btnCancel_Click closes without setting
            ' it.
            Me.DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub btnPDFBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPDFBrowse.Click
            Using dialog As New FolderBrowserDialog
            If dialog.ShowDialog = DialogResult.OK Then txtPDFFolder.Text = dialog.SelectedPath
            End Using
        End Sub

        Private Sub dgHistory_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgHistory.DataBindingComplete
            ' Status is read from the cell at index 4, lowercased and compared with two table
            ' strings. The first match gets a light red cell with dark red text, the second a grey
            ' one, and any other value a light green one.
            For i As Integer = 0 To dgHistory.Rows.Count - 1
                If dgHistory.Rows(i).Cells(4).Value.ToString.ToLower = StringTable.닡늓() Then
                    dgHistory.Rows(i).Cells(4).Style.BackColor = Color.FromArgb(255, 186, 186)
                    dgHistory.Rows(i).Cells(4).Style.ForeColor = Color.FromArgb(216, 0, 12)
                ElseIf dgHistory.Rows(i).Cells(4).Value.ToString.ToLower = StringTable.닡닦() Then
                    dgHistory.Rows(i).Cells(4).Style.BackColor = Color.FromArgb(214, 216, 217)
                    dgHistory.Rows(i).Cells(4).Style.ForeColor = Color.FromArgb(150, 150, 150)
                Else
                    dgHistory.Rows(i).Cells(4).Style.BackColor = Color.FromArgb(223, 242, 191)
                    dgHistory.Rows(i).Cells(4).Style.ForeColor = Color.FromArgb(79, 138, 16)
                End If
            Next
        End Sub

        Private Sub btnCopyBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyBrowse.Click
            ' Connects first. On failure the connection's error text follows the table message and
            ' nothing is queried.
            If Wspolne.Sfera.Polacz(False) = False Then
                MsgBox(StringTable.닡닊() & Wspolne.Sfera.OpisBledu, vbCritical + vbOKOnly)
                Exit Sub
            End If

            ' The query is built through late-bound CallByName calls: the selected stash's id is
            ' set on the connection's object, then a document filter object is fetched and
            ' configured.
            CallByName(Wspolne.Sfera.Podmiot, StringTable.닡늒(), CallType.Let, Wspolne.IdMagazynow(CStr(cbStash.SelectedValue)))
            CallByName(CallByName(Wspolne.Sfera.Podmiot, StringTable.닱(), CallType.Get), StringTable.닔(), CallType.Let, False)
            Dim documentFilter As Object = CallByName(CallByName(Wspolne.Sfera.Podmiot, StringTable.닡닱(), CallType.Get), StringTable.닡닔(), CallType.Get)
            ' The first two document types filter sales and the third filters purchases. Any other
            ' value leaves that filter option unset.
            Select Case cbDocType.SelectedValue
                Case StringTable.닡닂() : CallByName(documentFilter, StringTable.닡늭(), CallType.Let, InsERT.FiltrSuDokumentOpcjeEnum.FiltrujSprzedaz)
                Case StringTable.닡늇() : CallByName(documentFilter, StringTable.닡늭(), CallType.Let, InsERT.FiltrSuDokumentOpcjeEnum.FiltrujSprzedaz)
                Case StringTable.닡닪() : CallByName(documentFilter, StringTable.닡늭(), CallType.Let, InsERT.FiltrSuDokumentOpcjeEnum.FiltrujZakup)
            End Select

            ' The period is set to Dowolny and a boolean option to True before the filter's method
            ' runs. The loop below then reads its result collection.
            CallByName(documentFilter, StringTable.닡늕(), CallType.Let, InsERT.FiltrOkresEnum.Dowolny) : CallByName(documentFilter, StringTable.닡닭(), CallType.Let, True) : CallByName(documentFilter, StringTable.닡늫(), CallType.Method)
            Cursor = Cursors.WaitCursor
            ' Each document's contractor is fetched by id for its name. A row is added only when
            ' no listed row's first column equals the document number, and its five values follow
            ' the column order set in Load.
            For Each document As InsERT.SuDokument In CallByName(documentFilter, StringTable.닡늊(), CallType.Get)
                Dim contractor As InsERT.Kontrahent = CallByName(CallByName(Wspolne.Sfera.Podmiot, StringTable.닡늾(), CallType.Get), StringTable.닡늲(), CallType.Get, CLng(document.KontrahentId))
                If documentsBinding.Find(StringTable.닡늞(), document.Numer) = -1 Then
                    ' Gross value is used when Wspolne.Konfiguracja(StringTable.늅닙()) equals 1;
                    ' otherwise net value is used.
                    documentsTable.Rows.Add(document.Numer, document.NumerPelny, DateTime.Parse(CStr(document.DataWystawienia)).ToShortDateString, contractor.Nazwa, If(CDbl(Wspolne.Konfiguracja(StringTable.늅닙())) = 1, document.WartoscBrutto, document.WartoscNetto))
                End If
            Next
            Cursor = Cursors.Default
        End Sub

        Private Sub cbStash_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbStash.SelectedIndexChanged

        End Sub

        Private Sub dgDocuments_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDocuments.CellContentClick

        End Sub

        ''' <summary>
        ''' Locking type and stash while rows exist stops the list from mixing documents fetched
        ''' under different values from those Save stores.
        ''' </summary>
        Private Sub dgDocuments_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgDocuments.RowsAdded
            If dgDocuments.Rows.Count > 0 Then
                cbDocType.Enabled = False
                cbStash.Enabled = False
            End If
        End Sub

        Private Sub dgDocuments_RowsRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgDocuments.RowsRemoved
            If dgDocuments.Rows.Count = 0 Then
                cbDocType.Enabled = True
                cbStash.Enabled = True
            End If
        End Sub

        Private Sub removePositionMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles removePositionMenuItem.Click
            ' With On Error Resume Next, a row that cannot be removed is skipped and the rest are
            ' still removed.
            On Error Resume Next
            ' Selected cells are reduced to distinct row indices and removed from the highest
            ' down. With rows 2 and 5 selected, removing 5 first keeps index 2 valid; removing 2
            ' first would make index 5 point at the former row 6.
            Dim rows As New List(Of Integer)
            For Each cell As DataGridViewCell In dgDocuments.SelectedCells
                If rows.Contains(cell.RowIndex) = False Then
                    rows.Add(cell.RowIndex)
                End If
            Next
            rows.Sort()
            rows.Reverse()
            For Each rowIndex As Integer In rows
                dgDocuments.Rows.RemoveAt(rowIndex)
            Next
        End Sub

        Private Sub dgHistory_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgHistory.CellContentClick

        End Sub

        Private Sub chkPDF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPDF.CheckedChanged
            ' The PDF folder box and its browse button follow the checkbox, including when Load
            ' changes it from a stored record.
            txtPDFFolder.Enabled = chkPDF.Checked : btnPDFBrowse.Enabled = chkPDF.Checked
        End Sub

    End Class

End Namespace
