Imports Resources

Namespace CalbeVik_Config
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class ScheduleEditorForm
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
            Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
            Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
            Me.Label1 = New System.Windows.Forms.Label()
            Me.txtName = New System.Windows.Forms.TextBox()
            Me.GroupBox1 = New System.Windows.Forms.GroupBox()
            Me.chkAlignToLastDay = New System.Windows.Forms.CheckBox()
            Me.dtEnd = New System.Windows.Forms.DateTimePicker()
            Me.Label4 = New System.Windows.Forms.Label()
            Me.dtStart = New System.Windows.Forms.DateTimePicker()
            Me.Label3 = New System.Windows.Forms.Label()
            Me.cbPeriod = New System.Windows.Forms.ComboBox()
            Me.numInterval = New System.Windows.Forms.NumericUpDown()
            Me.Label2 = New System.Windows.Forms.Label()
            Me.TabControl1 = New System.Windows.Forms.TabControl()
            Me.TabPage3 = New System.Windows.Forms.TabPage()
            Me.Label17 = New System.Windows.Forms.Label()
            Me.txtRemarks = New System.Windows.Forms.TextBox()
            Me.Label15 = New System.Windows.Forms.Label()
            Me.txtPDFFolder = New System.Windows.Forms.TextBox()
            Me.btnPDFBrowse = New System.Windows.Forms.Button()
            Me.chkPDF = New System.Windows.Forms.CheckBox()
            Me.chkAutoRetry = New System.Windows.Forms.CheckBox()
            Me.tabDocuments = New System.Windows.Forms.TabPage()
            Me.btnCopyBrowse = New System.Windows.Forms.Button()
            Me.dgDocuments = New System.Windows.Forms.DataGridView()
            Me.colDokId = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colNumerPelny = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colKontrahent = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.menuPositions = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.removePositionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.TabPage4 = New System.Windows.Forms.TabPage()
            Me.dgHistory = New System.Windows.Forms.DataGridView()
            Me.histData = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.histNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.histKlient = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.histWartosc = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.histStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.btnSave = New System.Windows.Forms.Button()
            Me.btnCancel = New System.Windows.Forms.Button()
            Me.chkActive = New System.Windows.Forms.CheckBox()
            Me.cbDocType = New System.Windows.Forms.ComboBox()
            Me.Label6 = New System.Windows.Forms.Label()
            Me.cbStash = New System.Windows.Forms.ComboBox()
            Me.Label5 = New System.Windows.Forms.Label()
            Me.GroupBox1.SuspendLayout()
            CType(Me.numInterval, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabControl1.SuspendLayout()
            Me.TabPage3.SuspendLayout()
            Me.tabDocuments.SuspendLayout()
            CType(Me.dgDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.menuPositions.SuspendLayout()
            Me.TabPage4.SuspendLayout()
            CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'Label1
            '
            Me.Label1.AutoSize = True
            Me.Label1.Location = New System.Drawing.Point(24, 22)
            Me.Label1.Name = StringTable.닯()
            Me.Label1.Size = New System.Drawing.Size(40, 13)
            Me.Label1.TabIndex = 0
            Me.Label1.Text = StringTable.늛는()
            '
            'txtName
            '
            Me.txtName.Location = New System.Drawing.Point(82, 19)
            Me.txtName.Name = StringTable.늛뉼()
            Me.txtName.Size = New System.Drawing.Size(258, 20)
            Me.txtName.TabIndex = 1
            '
            'GroupBox1
            '
            Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.GroupBox1.Controls.Add(Me.chkAlignToLastDay)
            Me.GroupBox1.Controls.Add(Me.dtEnd)
            Me.GroupBox1.Controls.Add(Me.Label4)
            Me.GroupBox1.Controls.Add(Me.dtStart)
            Me.GroupBox1.Controls.Add(Me.Label3)
            Me.GroupBox1.Controls.Add(Me.cbPeriod)
            Me.GroupBox1.Controls.Add(Me.numInterval)
            Me.GroupBox1.Controls.Add(Me.Label2)
            Me.GroupBox1.Location = New System.Drawing.Point(16, 15)
            Me.GroupBox1.Name = StringTable.늑()
            Me.GroupBox1.Size = New System.Drawing.Size(738, 83)
            Me.GroupBox1.TabIndex = 2
            Me.GroupBox1.TabStop = False
            Me.GroupBox1.Text = StringTable.닡늼()
            '
            'chkAlignToLastDay
            '
            Me.chkAlignToLastDay.Anchor = System.Windows.Forms.AnchorStyles.Top
            Me.chkAlignToLastDay.AutoSize = True
            Me.chkAlignToLastDay.Location = New System.Drawing.Point(362, 55)
            Me.chkAlignToLastDay.Name = StringTable.닡닠()
            Me.chkAlignToLastDay.Size = New System.Drawing.Size(207, 17)
            Me.chkAlignToLastDay.TabIndex = 4
            Me.chkAlignToLastDay.Text = StringTable.닡늢()
            Me.chkAlignToLastDay.UseVisualStyleBackColor = True
            '
            'dtEnd
            '
            Me.dtEnd.Anchor = System.Windows.Forms.AnchorStyles.Top
            Me.dtEnd.Checked = False
            Me.dtEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
            Me.dtEnd.Location = New System.Drawing.Point(533, 25)
            Me.dtEnd.Name = StringTable.닡닇()
            Me.dtEnd.ShowCheckBox = True
            Me.dtEnd.Size = New System.Drawing.Size(127, 20)
            Me.dtEnd.TabIndex = 5
            '
            'Label4
            '
            Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
            Me.Label4.AutoSize = True
            Me.Label4.Location = New System.Drawing.Point(502, 28)
            Me.Label4.Name = StringTable.느()
            Me.Label4.Size = New System.Drawing.Size(19, 13)
            Me.Label4.TabIndex = 5
            Me.Label4.Text = StringTable.닡늵()
            '
            'dtStart
            '
            Me.dtStart.Anchor = System.Windows.Forms.AnchorStyles.Top
            Me.dtStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
            Me.dtStart.Location = New System.Drawing.Point(362, 25)
            Me.dtStart.Name = StringTable.닡닯()
            Me.dtStart.Size = New System.Drawing.Size(127, 20)
            Me.dtStart.TabIndex = 3
            '
            'Label3
            '
            Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
            Me.Label3.AutoSize = True
            Me.Label3.Location = New System.Drawing.Point(281, 28)
            Me.Label3.Name = StringTable.닐()
            Me.Label3.Size = New System.Drawing.Size(75, 13)
            Me.Label3.TabIndex = 3
            Me.Label3.Text = StringTable.닡늏()
            '
            'cbPeriod
            '
            Me.cbPeriod.Anchor = System.Windows.Forms.AnchorStyles.Top
            Me.cbPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbPeriod.FormattingEnabled = True
            Me.cbPeriod.Location = New System.Drawing.Point(189, 24)
            Me.cbPeriod.Name = StringTable.닡늦()
            Me.cbPeriod.Size = New System.Drawing.Size(81, 21)
            Me.cbPeriod.TabIndex = 2
            '
            'numInterval
            '
            Me.numInterval.Anchor = System.Windows.Forms.AnchorStyles.Top
            Me.numInterval.Location = New System.Drawing.Point(143, 25)
            Me.numInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
            Me.numInterval.Name = StringTable.닡닚()
            Me.numInterval.Size = New System.Drawing.Size(40, 20)
            Me.numInterval.TabIndex = 1
            Me.numInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Me.numInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
            '
            'Label2
            '
            Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
            Me.Label2.AutoSize = True
            Me.Label2.Location = New System.Drawing.Point(67, 28)
            Me.Label2.Name = StringTable.닩()
            Me.Label2.Size = New System.Drawing.Size(70, 13)
            Me.Label2.TabIndex = 0
            Me.Label2.Text = StringTable.닡늟()
            '
            'TabControl1
            '
            Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.TabControl1.Controls.Add(Me.TabPage3)
            Me.TabControl1.Controls.Add(Me.tabDocuments)
            Me.TabControl1.Controls.Add(Me.TabPage4)
            Me.TabControl1.Location = New System.Drawing.Point(27, 86)
            Me.TabControl1.Name = StringTable.닡늧()
            Me.TabControl1.SelectedIndex = 0
            Me.TabControl1.Size = New System.Drawing.Size(780, 289)
            Me.TabControl1.TabIndex = 5
            '
            'TabPage3
            '
            Me.TabPage3.Controls.Add(Me.Label17)
            Me.TabPage3.Controls.Add(Me.txtRemarks)
            Me.TabPage3.Controls.Add(Me.Label15)
            Me.TabPage3.Controls.Add(Me.txtPDFFolder)
            Me.TabPage3.Controls.Add(Me.btnPDFBrowse)
            Me.TabPage3.Controls.Add(Me.chkPDF)
            Me.TabPage3.Controls.Add(Me.chkAutoRetry)
            Me.TabPage3.Controls.Add(Me.GroupBox1)
            Me.TabPage3.Location = New System.Drawing.Point(4, 22)
            Me.TabPage3.Name = StringTable.늛늺()
            Me.TabPage3.Size = New System.Drawing.Size(772, 263)
            Me.TabPage3.TabIndex = 2
            Me.TabPage3.Text = StringTable.늛뉶()
            Me.TabPage3.UseVisualStyleBackColor = True
            '
            'Label17
            '
            Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Top
            Me.Label17.ForeColor = System.Drawing.SystemColors.AppWorkspace
            Me.Label17.Location = New System.Drawing.Point(98, 210)
            Me.Label17.Name = StringTable.닇()
            Me.Label17.Size = New System.Drawing.Size(655, 33)
            Me.Label17.TabIndex = 27
            Me.Label17.Text = StringTable.닡닐()
            '
            'txtRemarks
            '
            Me.txtRemarks.Anchor = System.Windows.Forms.AnchorStyles.Top
            Me.txtRemarks.Location = New System.Drawing.Point(99, 187)
            Me.txtRemarks.Name = StringTable.늛닄()
            Me.txtRemarks.Size = New System.Drawing.Size(655, 20)
            Me.txtRemarks.TabIndex = 10
            '
            'Label15
            '
            Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Top
            Me.Label15.AutoSize = True
            Me.Label15.Location = New System.Drawing.Point(22, 190)
            Me.Label15.Name = StringTable.닡닏()
            Me.Label15.Size = New System.Drawing.Size(65, 13)
            Me.Label15.TabIndex = 25
            Me.Label15.Text = StringTable.닡늅()
            '
            'txtPDFFolder
            '
            Me.txtPDFFolder.Anchor = System.Windows.Forms.AnchorStyles.Top
            Me.txtPDFFolder.Enabled = False
            Me.txtPDFFolder.Location = New System.Drawing.Point(330, 149)
            Me.txtPDFFolder.Name = StringTable.늛닧()
            Me.txtPDFFolder.Size = New System.Drawing.Size(196, 20)
            Me.txtPDFFolder.TabIndex = 8
            '
            'btnPDFBrowse
            '
            Me.btnPDFBrowse.Anchor = System.Windows.Forms.AnchorStyles.Top
            Me.btnPDFBrowse.Enabled = False
            Me.btnPDFBrowse.Location = New System.Drawing.Point(532, 147)
            Me.btnPDFBrowse.Name = StringTable.닡늛()
            Me.btnPDFBrowse.Size = New System.Drawing.Size(75, 23)
            Me.btnPDFBrowse.TabIndex = 9
            Me.btnPDFBrowse.Text = StringTable.닡닡()
            Me.btnPDFBrowse.UseVisualStyleBackColor = True
            '
            'chkPDF
            '
            Me.chkPDF.Anchor = System.Windows.Forms.AnchorStyles.Top
            Me.chkPDF.Location = New System.Drawing.Point(25, 151)
            Me.chkPDF.Name = StringTable.닡늳()
            Me.chkPDF.Size = New System.Drawing.Size(507, 17)
            Me.chkPDF.TabIndex = 7
            Me.chkPDF.Text = StringTable.닡닝()
            Me.chkPDF.UseVisualStyleBackColor = True
            '
            'chkAutoRetry
            '
            Me.chkAutoRetry.Anchor = System.Windows.Forms.AnchorStyles.Top
            Me.chkAutoRetry.Location = New System.Drawing.Point(25, 117)
            Me.chkAutoRetry.Name = StringTable.닡늙()
            Me.chkAutoRetry.Size = New System.Drawing.Size(670, 17)
            Me.chkAutoRetry.TabIndex = 6
            Me.chkAutoRetry.Text = StringTable.닡닩()
            Me.chkAutoRetry.UseVisualStyleBackColor = True
            '
            'tabDocuments
            '
            Me.tabDocuments.Controls.Add(Me.btnCopyBrowse)
            Me.tabDocuments.Controls.Add(Me.dgDocuments)
            Me.tabDocuments.Location = New System.Drawing.Point(4, 22)
            Me.tabDocuments.Name = StringTable.닡닥()
            Me.tabDocuments.Size = New System.Drawing.Size(772, 263)
            Me.tabDocuments.TabIndex = 4
            Me.tabDocuments.Text = StringTable.닡닆()
            Me.tabDocuments.UseVisualStyleBackColor = True
            '
            'btnCopyBrowse
            '
            Me.btnCopyBrowse.Location = New System.Drawing.Point(6, 4)
            Me.btnCopyBrowse.Name = StringTable.닡늩()
            Me.btnCopyBrowse.Size = New System.Drawing.Size(105, 23)
            Me.btnCopyBrowse.TabIndex = 1
            Me.btnCopyBrowse.Text = StringTable.닡늈()
            Me.btnCopyBrowse.UseVisualStyleBackColor = True
            '
            'dgDocuments
            '
            Me.dgDocuments.AllowUserToAddRows = False
            Me.dgDocuments.AllowUserToResizeRows = False
            Me.dgDocuments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.dgDocuments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
            Me.dgDocuments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.dgDocuments.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDokId, Me.colNumerPelny, Me.colDate, Me.colKontrahent, Me.colValue})
            Me.dgDocuments.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
            Me.dgDocuments.Location = New System.Drawing.Point(6, 31)
            Me.dgDocuments.Name = StringTable.닡닰()
            Me.dgDocuments.RowHeadersVisible = False
            Me.dgDocuments.RowTemplate.ContextMenuStrip = Me.menuPositions
            Me.dgDocuments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgDocuments.Size = New System.Drawing.Size(759, 229)
            Me.dgDocuments.TabIndex = 2
            '
            'colDokId
            '
            Me.colDokId.DataPropertyName = StringTable.닡늞()
            Me.colDokId.HeaderText = StringTable.닡늞()
            Me.colDokId.Name = StringTable.닡닎()
            Me.colDokId.Visible = False
            '
            'colNumerPelny
            '
            Me.colNumerPelny.DataPropertyName = StringTable.닡닗()
            Me.colNumerPelny.FillWeight = 50.0!
            Me.colNumerPelny.HeaderText = StringTable.닡늎()
            Me.colNumerPelny.Name = StringTable.닡닓()
            '
            'colDate
            '
            Me.colDate.DataPropertyName = StringTable.닡닅()
            Me.colDate.FillWeight = 50.0!
            Me.colDate.HeaderText = StringTable.닡닅()
            Me.colDate.Name = StringTable.닡늷()
            '
            'colKontrahent
            '
            Me.colKontrahent.DataPropertyName = StringTable.닡닃()
            Me.colKontrahent.HeaderText = StringTable.닡닃()
            Me.colKontrahent.Name = StringTable.닡뉴()
            '
            'colValue
            '
            Me.colValue.DataPropertyName = StringTable.닡늣()
            DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
            Me.colValue.DefaultCellStyle = DataGridViewCellStyle1
            Me.colValue.FillWeight = 30.0!
            Me.colValue.HeaderText = StringTable.늛닮()
            Me.colValue.Name = StringTable.닡닜()
            '
            'menuPositions
            '
            Me.menuPositions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.removePositionMenuItem})
            Me.menuPositions.Name = StringTable.닡닞()
            Me.menuPositions.Size = New System.Drawing.Size(103, 26)
            '
            'removePositionMenuItem
            '
            Me.removePositionMenuItem.Font = New System.Drawing.Font(StringTable.닡뉵(), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
            Me.removePositionMenuItem.Name = StringTable.닡늁()
            Me.removePositionMenuItem.Size = New System.Drawing.Size(102, 22)
            Me.removePositionMenuItem.Text = StringTable.늅닢()
            '
            'TabPage4
            '
            Me.TabPage4.Controls.Add(Me.dgHistory)
            Me.TabPage4.Location = New System.Drawing.Point(4, 22)
            Me.TabPage4.Name = StringTable.늛닑()
            Me.TabPage4.Size = New System.Drawing.Size(772, 263)
            Me.TabPage4.TabIndex = 3
            Me.TabPage4.Text = StringTable.늛닀()
            Me.TabPage4.UseVisualStyleBackColor = True
            '
            'dgHistory
            '
            Me.dgHistory.AllowUserToAddRows = False
            Me.dgHistory.AllowUserToDeleteRows = False
            Me.dgHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.dgHistory.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
            Me.dgHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.dgHistory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.histData, Me.histNr, Me.histKlient, Me.histWartosc, Me.histStatus})
            Me.dgHistory.Location = New System.Drawing.Point(3, 3)
            Me.dgHistory.Name = StringTable.늛늱()
            Me.dgHistory.RowHeadersVisible = False
            Me.dgHistory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.dgHistory.Size = New System.Drawing.Size(766, 257)
            Me.dgHistory.TabIndex = 0
            '
            'histData
            '
            Me.histData.DataPropertyName = StringTable.늛늌()
            Me.histData.FillWeight = 15.0!
            Me.histData.HeaderText = StringTable.늛늌()
            Me.histData.Name = StringTable.늛늉()
            '
            'histNr
            '
            Me.histNr.DataPropertyName = StringTable.늛니()
            Me.histNr.FillWeight = 30.0!
            Me.histNr.HeaderText = StringTable.늛니()
            Me.histNr.Name = StringTable.늛늖()
            '
            'histKlient
            '
            Me.histKlient.DataPropertyName = StringTable.늛늤()
            Me.histKlient.FillWeight = 50.0!
            Me.histKlient.HeaderText = StringTable.늛늤()
            Me.histKlient.Name = StringTable.늛다()
            '
            'histWartosc
            '
            Me.histWartosc.DataPropertyName = StringTable.늛닮()
            DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
            Me.histWartosc.DefaultCellStyle = DataGridViewCellStyle2
            Me.histWartosc.FillWeight = 15.0!
            Me.histWartosc.HeaderText = StringTable.늛닮()
            Me.histWartosc.Name = StringTable.늛닖()
            '
            'histStatus
            '
            Me.histStatus.DataPropertyName = StringTable.늛늠()
            DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
            Me.histStatus.DefaultCellStyle = DataGridViewCellStyle3
            Me.histStatus.FillWeight = 10.0!
            Me.histStatus.HeaderText = StringTable.늛늠()
            Me.histStatus.Name = StringTable.늛닁()
            '
            'btnSave
            '
            Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
            Me.btnSave.Location = New System.Drawing.Point(328, 392)
            Me.btnSave.Name = StringTable.늞()
            Me.btnSave.Size = New System.Drawing.Size(75, 23)
            Me.btnSave.TabIndex = 6
            Me.btnSave.Text = StringTable.닎()
            Me.btnSave.UseVisualStyleBackColor = True
            '
            'btnCancel
            '
            Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
            Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancel.Location = New System.Drawing.Point(409, 392)
            Me.btnCancel.Name = StringTable.늈()
            Me.btnCancel.Size = New System.Drawing.Size(75, 23)
            Me.btnCancel.TabIndex = 7
            Me.btnCancel.Text = StringTable.닰()
            Me.btnCancel.UseVisualStyleBackColor = True
            '
            'chkActive
            '
            Me.chkActive.AutoSize = True
            Me.chkActive.Checked = True
            Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
            Me.chkActive.Location = New System.Drawing.Point(82, 55)
            Me.chkActive.Name = StringTable.늛늰()
            Me.chkActive.Size = New System.Drawing.Size(108, 17)
            Me.chkActive.TabIndex = 2
            Me.chkActive.Text = StringTable.늛늘()
            Me.chkActive.UseVisualStyleBackColor = True
            '
            'cbDocType
            '
            Me.cbDocType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.cbDocType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbDocType.FormattingEnabled = True
            Me.cbDocType.Location = New System.Drawing.Point(635, 19)
            Me.cbDocType.Name = StringTable.늛늮()
            Me.cbDocType.Size = New System.Drawing.Size(171, 21)
            Me.cbDocType.TabIndex = 4
            '
            'Label6
            '
            Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.Label6.AutoSize = True
            Me.Label6.Location = New System.Drawing.Point(589, 22)
            Me.Label6.Name = StringTable.닋()
            Me.Label6.Size = New System.Drawing.Size(40, 13)
            Me.Label6.TabIndex = 20
            Me.Label6.Text = StringTable.늛닣()
            '
            'cbStash
            '
            Me.cbStash.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.cbStash.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbStash.FormattingEnabled = True
            Me.cbStash.Location = New System.Drawing.Point(420, 19)
            Me.cbStash.Name = StringTable.늛늡()
            Me.cbStash.Size = New System.Drawing.Size(148, 21)
            Me.cbStash.TabIndex = 3
            '
            'Label5
            '
            Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.Label5.AutoSize = True
            Me.Label5.Location = New System.Drawing.Point(364, 22)
            Me.Label5.Name = StringTable.늃()
            Me.Label5.Size = New System.Drawing.Size(50, 13)
            Me.Label5.TabIndex = 18
            Me.Label5.Text = StringTable.늛늶()
            '
            'ScheduleEditorForm
            '
            Me.AcceptButton = Me.btnSave
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.btnCancel
            Me.ClientSize = New System.Drawing.Size(832, 433)
            Me.Controls.Add(Me.cbDocType)
            Me.Controls.Add(Me.Label6)
            Me.Controls.Add(Me.cbStash)
            Me.Controls.Add(Me.Label5)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.btnSave)
            Me.Controls.Add(Me.chkActive)
            Me.Controls.Add(Me.TabControl1)
            Me.Controls.Add(Me.txtName)
            Me.Controls.Add(Me.Label1)
            Me.MinimizeBox = False
            Me.MinimumSize = New System.Drawing.Size(848, 472)
            Me.Name = StringTable.닡늹()
            Me.ShowIcon = False
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = StringTable.닡닛()
            Me.GroupBox1.ResumeLayout(False)
            Me.GroupBox1.PerformLayout()
            CType(Me.numInterval, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabControl1.ResumeLayout(False)
            Me.TabPage3.ResumeLayout(False)
            Me.TabPage3.PerformLayout()
            Me.tabDocuments.ResumeLayout(False)
            CType(Me.dgDocuments, System.ComponentModel.ISupportInitialize).EndInit()
            Me.menuPositions.ResumeLayout(False)
            Me.TabPage4.ResumeLayout(False)
            CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents txtName As System.Windows.Forms.TextBox
        Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
        Friend WithEvents dtEnd As System.Windows.Forms.DateTimePicker
        Friend WithEvents Label4 As System.Windows.Forms.Label
        Friend WithEvents dtStart As System.Windows.Forms.DateTimePicker
        Friend WithEvents Label3 As System.Windows.Forms.Label
        Friend WithEvents cbPeriod As System.Windows.Forms.ComboBox
        Friend WithEvents numInterval As System.Windows.Forms.NumericUpDown
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
        Friend WithEvents btnSave As System.Windows.Forms.Button
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents chkActive As System.Windows.Forms.CheckBox
        Friend WithEvents chkAutoRetry As System.Windows.Forms.CheckBox
        Friend WithEvents menuPositions As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents removePositionMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
        Friend WithEvents txtPDFFolder As System.Windows.Forms.TextBox
        Friend WithEvents btnPDFBrowse As System.Windows.Forms.Button
        Friend WithEvents chkPDF As System.Windows.Forms.CheckBox
        Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
        Friend WithEvents dgHistory As System.Windows.Forms.DataGridView
        Friend WithEvents histData As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents histNr As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents histKlient As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents histWartosc As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents histStatus As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Label17 As System.Windows.Forms.Label
        Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
        Friend WithEvents Label15 As System.Windows.Forms.Label
        Friend WithEvents tabDocuments As System.Windows.Forms.TabPage
        Friend WithEvents cbDocType As System.Windows.Forms.ComboBox
        Friend WithEvents Label6 As System.Windows.Forms.Label
        Friend WithEvents cbStash As System.Windows.Forms.ComboBox
        Friend WithEvents Label5 As System.Windows.Forms.Label
        Friend WithEvents dgDocuments As System.Windows.Forms.DataGridView
        Friend WithEvents btnCopyBrowse As System.Windows.Forms.Button
        Friend WithEvents colDokId As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colNumerPelny As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colDate As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colKontrahent As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colValue As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents chkAlignToLastDay As System.Windows.Forms.CheckBox
    End Class
End Namespace
