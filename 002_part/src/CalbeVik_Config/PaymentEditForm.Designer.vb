Namespace CalbeVik_Config
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaymentEditForm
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbStash = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbDocType = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbPaymentMethod = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbPaymentDeadline = New System.Windows.Forms.ComboBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.cbStashStatus = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cbCategory = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.dgHistory = New System.Windows.Forms.DataGridView()
        Me.histData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.histNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.histKlient = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.histWartosc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.histStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtRemarksContains = New System.Windows.Forms.TextBox()
        Me.chkDeadlineExpired = New System.Windows.Forms.CheckBox()
        Me.chkPayed = New System.Windows.Forms.CheckBox()
        Me.cbFlag = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbTreat = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cbGroup = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtRemarks = New System.Windows.Forms.TextBox()
        Me.txtPDFFolder = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnPDFBrowse = New System.Windows.Forms.Button()
        Me.chkPDF = New System.Windows.Forms.CheckBox()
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
        Me.TabPage4.SuspendLayout()
        CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nazwa:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(82, 19)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(258, 20)
        Me.txtName.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(361, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Notatnik:"
        '
        'cbStash
        '
        Me.cbStash.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbStash.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStash.FormattingEnabled = True
        Me.cbStash.Location = New System.Drawing.Point(417, 19)
        Me.cbStash.Name = "cbStash"
        Me.cbStash.Size = New System.Drawing.Size(148, 21)
        Me.cbStash.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(586, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Rodzaj:"
        '
        'cbDocType
        '
        Me.cbDocType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbDocType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDocType.FormattingEnabled = True
        Me.cbDocType.Location = New System.Drawing.Point(632, 19)
        Me.cbDocType.Name = "cbDocType"
        Me.cbDocType.Size = New System.Drawing.Size(171, 21)
        Me.cbDocType.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(362, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Płatność:"
        '
        'cbPaymentMethod
        '
        Me.cbPaymentMethod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbPaymentMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPaymentMethod.FormattingEnabled = True
        Me.cbPaymentMethod.Location = New System.Drawing.Point(418, 53)
        Me.cbPaymentMethod.Name = "cbPaymentMethod"
        Me.cbPaymentMethod.Size = New System.Drawing.Size(147, 21)
        Me.cbPaymentMethod.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(586, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(39, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Termin:"
        '
        'cbPaymentDeadline
        '
        Me.cbPaymentDeadline.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbPaymentDeadline.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPaymentDeadline.FormattingEnabled = True
        Me.cbPaymentDeadline.Items.AddRange(New Object() {"brak", "wysłano przypomnienia", "zakończono windykację"})
        Me.cbPaymentDeadline.Location = New System.Drawing.Point(631, 53)
        Me.cbPaymentDeadline.Name = "cbPaymentDeadline"
        Me.cbPaymentDeadline.Size = New System.Drawing.Size(172, 21)
        Me.cbPaymentDeadline.TabIndex = 7
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSave.Location = New System.Drawing.Point(337, 502)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "Zapisz"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(418, 502)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Anuluj"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(82, 55)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(108, 17)
        Me.chkActive.TabIndex = 2
        Me.chkActive.Text = "Zadanie aktywne"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'cbStashStatus
        '
        Me.cbStashStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbStashStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStashStatus.FormattingEnabled = True
        Me.cbStashStatus.Items.AddRange(New Object() {"bieżąca", "zaległa", "wszystkie"})
        Me.cbStashStatus.Location = New System.Drawing.Point(418, 86)
        Me.cbStashStatus.Name = "cbStashStatus"
        Me.cbStashStatus.Size = New System.Drawing.Size(147, 21)
        Me.cbStashStatus.TabIndex = 5
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(371, 89)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 13)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "status"
        '
        'cbCategory
        '
        Me.cbCategory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCategory.FormattingEnabled = True
        Me.cbCategory.Location = New System.Drawing.Point(631, 86)
        Me.cbCategory.Name = "cbCategory"
        Me.cbCategory.Size = New System.Drawing.Size(172, 21)
        Me.cbCategory.TabIndex = 8
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(574, 89)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(52, 13)
        Me.Label16.TabIndex = 22
        Me.Label16.Text = "Kategoria:"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.dgHistory)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(772, 344)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Historia"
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
        Me.dgHistory.Name = "dgHistory"
        Me.dgHistory.RowHeadersVisible = False
        Me.dgHistory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgHistory.Size = New System.Drawing.Size(766, 338)
        Me.dgHistory.TabIndex = 0
        '
        'histData
        '
        Me.histData.DataPropertyName = "stash_date"
        Me.histData.FillWeight = 15.0!
        Me.histData.HeaderText = "stash_date"
        Me.histData.Name = "histData"
        '
        'histNr
        '
        Me.histNr.DataPropertyName = "nr_dokumentu"
        Me.histNr.FillWeight = 30.0!
        Me.histNr.HeaderText = "nr_dokumentu"
        Me.histNr.Name = "histNr"
        '
        'histKlient
        '
        Me.histKlient.DataPropertyName = "nazwa"
        Me.histKlient.FillWeight = 50.0!
        Me.histKlient.HeaderText = "nazwa"
        Me.histKlient.Name = "histKlient"
        '
        'histWartosc
        '
        Me.histWartosc.DataPropertyName = "wartosc"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.histWartosc.DefaultCellStyle = DataGridViewCellStyle1
        Me.histWartosc.FillWeight = 15.0!
        Me.histWartosc.HeaderText = "wartosc"
        Me.histWartosc.Name = "histWartosc"
        '
        'histStatus
        '
        Me.histStatus.DataPropertyName = "status"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.histStatus.DefaultCellStyle = DataGridViewCellStyle2
        Me.histStatus.FillWeight = 10.0!
        Me.histStatus.HeaderText = "status"
        Me.histStatus.Name = "histStatus"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.txtRemarks)
        Me.TabPage3.Controls.Add(Me.txtPDFFolder)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.btnPDFBrowse)
        Me.TabPage3.Controls.Add(Me.chkPDF)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(772, 344)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Tekst dokumentu"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtRemarksContains)
        Me.GroupBox2.Controls.Add(Me.chkDeadlineExpired)
        Me.GroupBox2.Controls.Add(Me.chkPayed)
        Me.GroupBox2.Controls.Add(Me.cbFlag)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.cbTreat)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.cbGroup)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(738, 125)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Kryteria filtrowania"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(354, 58)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(67, 13)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "Zapisz plik PDF z treścią dokumentu"
        '
        'txtRemarksContains
        '
        Me.txtRemarksContains.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtRemarksContains.Location = New System.Drawing.Point(456, 54)
        Me.txtRemarksContains.Name = "txtRemarksContains"
        Me.txtRemarksContains.Size = New System.Drawing.Size(161, 20)
        Me.txtRemarksContains.TabIndex = 9
        '
        'chkDeadlineExpired
        '
        Me.chkDeadlineExpired.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkDeadlineExpired.AutoSize = True
        Me.chkDeadlineExpired.Location = New System.Drawing.Point(357, 91)
        Me.chkDeadlineExpired.Name = "chkDeadlineExpired"
        Me.chkDeadlineExpired.Size = New System.Drawing.Size(127, 17)
        Me.chkDeadlineExpired.TabIndex = 11
        Me.chkDeadlineExpired.Text = "Termin płatności mija"
        Me.chkDeadlineExpired.UseVisualStyleBackColor = True
        '
        'chkPayed
        '
        Me.chkPayed.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkPayed.AutoSize = True
        Me.chkPayed.Location = New System.Drawing.Point(70, 91)
        Me.chkPayed.Name = "chkPayed"
        Me.chkPayed.Size = New System.Drawing.Size(79, 17)
        Me.chkPayed.TabIndex = 10
        Me.chkPayed.Text = "Nieopłacone"
        Me.chkPayed.UseVisualStyleBackColor = True
        '
        'cbFlag
        '
        Me.cbFlag.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cbFlag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFlag.FormattingEnabled = True
        Me.cbFlag.Location = New System.Drawing.Point(456, 22)
        Me.cbFlag.Name = "cbFlag"
        Me.cbFlag.Size = New System.Drawing.Size(161, 21)
        Me.cbFlag.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(354, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 13)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Znacznik flagi"
        '
        'cbTreat
        '
        Me.cbTreat.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cbTreat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTreat.FormattingEnabled = True
        Me.cbTreat.Location = New System.Drawing.Point(169, 55)
        Me.cbTreat.Name = "cbTreat"
        Me.cbTreat.Size = New System.Drawing.Size(161, 21)
        Me.cbTreat.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(67, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 13)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "Traktowanie zadania"
        '
        'cbGroup
        '
        Me.cbGroup.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cbGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGroup.FormattingEnabled = True
        Me.cbGroup.Location = New System.Drawing.Point(169, 22)
        Me.cbGroup.Name = "cbGroup"
        Me.cbGroup.Size = New System.Drawing.Size(161, 21)
        Me.cbGroup.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(67, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Grupa dokumentów"
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label17.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label17.Location = New System.Drawing.Point(98, 293)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(655, 33)
        Me.Label17.TabIndex = 27
        Me.Label17.Text = "Wskazówka: nazwę pliku PDF możesz zdefiniować za pomocą parametrów. Aby podejrzeć " & _
    "wyniki korzystania z parametru przesuń kursor myszy w obszar nad jego nazwą."
        '
        'txtRemarks
        '
        Me.txtRemarks.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtRemarks.Location = New System.Drawing.Point(99, 270)
        Me.txtRemarks.MaxLength = 450
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(655, 20)
        Me.txtRemarks.TabIndex = 15
        '
        'txtPDFFolder
        '
        Me.txtPDFFolder.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtPDFFolder.Enabled = False
        Me.txtPDFFolder.Location = New System.Drawing.Point(330, 237)
        Me.txtPDFFolder.Name = "txtPDFFolder"
        Me.txtPDFFolder.Size = New System.Drawing.Size(196, 20)
        Me.txtPDFFolder.TabIndex = 13
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(22, 273)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(65, 13)
        Me.Label15.TabIndex = 25
        Me.Label15.Text = "Nazwa pliku"
        '
        'btnPDFBrowse
        '
        Me.btnPDFBrowse.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnPDFBrowse.Enabled = False
        Me.btnPDFBrowse.Location = New System.Drawing.Point(532, 235)
        Me.btnPDFBrowse.Name = "btnPDFBrowse"
        Me.btnPDFBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnPDFBrowse.TabIndex = 14
        Me.btnPDFBrowse.Text = "Przeglądaj"
        Me.btnPDFBrowse.UseVisualStyleBackColor = True
        '
        'chkPDF
        '
        Me.chkPDF.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkPDF.Location = New System.Drawing.Point(25, 239)
        Me.chkPDF.Name = "chkPDF"
        Me.chkPDF.Size = New System.Drawing.Size(507, 17)
        Me.chkPDF.TabIndex = 12
        Me.chkPDF.Text = "Zapisz plik PDF z treścią dokumentu"
        Me.chkPDF.UseVisualStyleBackColor = True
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
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(738, 83)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Daty wystawianego dokumentu"
        '
        'chkAlignToLastDay
        '
        Me.chkAlignToLastDay.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkAlignToLastDay.AutoSize = True
        Me.chkAlignToLastDay.Location = New System.Drawing.Point(362, 53)
        Me.chkAlignToLastDay.Name = "chkAlignToLastDay"
        Me.chkAlignToLastDay.Size = New System.Drawing.Size(207, 17)
        Me.chkAlignToLastDay.TabIndex = 4
        Me.chkAlignToLastDay.Text = "Wyrównuj wystawienie do ostatniego dnia okresu"
        Me.chkAlignToLastDay.UseVisualStyleBackColor = True
        '
        'dtEnd
        '
        Me.dtEnd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dtEnd.Checked = False
        Me.dtEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtEnd.Location = New System.Drawing.Point(533, 25)
        Me.dtEnd.Name = "dtEnd"
        Me.dtEnd.ShowCheckBox = True
        Me.dtEnd.Size = New System.Drawing.Size(127, 20)
        Me.dtEnd.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(502, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(19, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "do:"
        '
        'dtStart
        '
        Me.dtStart.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dtStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtStart.Location = New System.Drawing.Point(362, 25)
        Me.dtStart.Name = "dtStart"
        Me.dtStart.Size = New System.Drawing.Size(127, 20)
        Me.dtStart.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(281, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Okres od dnia:"
        '
        'cbPeriod
        '
        Me.cbPeriod.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cbPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPeriod.FormattingEnabled = True
        Me.cbPeriod.Location = New System.Drawing.Point(189, 24)
        Me.cbPeriod.Name = "cbPeriod"
        Me.cbPeriod.Size = New System.Drawing.Size(81, 21)
        Me.cbPeriod.TabIndex = 2
        '
        'numInterval
        '
        Me.numInterval.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.numInterval.Location = New System.Drawing.Point(143, 25)
        Me.numInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numInterval.Name = "numInterval"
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
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Częstotliwość:"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(27, 113)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(780, 370)
        Me.TabControl1.TabIndex = 9
        '
        'Contract
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(832, 552)
        Me.Controls.Add(Me.cbCategory)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cbStashStatus)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cbPaymentDeadline)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.cbPaymentMethod)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cbDocType)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cbStash)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(848, 591)
        Me.Name = "Contract"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Zadanie"
        Me.TabPage4.ResumeLayout(False)
        CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbStash As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cbDocType As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbPaymentMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbPaymentDeadline As System.Windows.Forms.ComboBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents cbStashStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cbCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents dgHistory As DataGridView
    Friend WithEvents histData As DataGridViewTextBoxColumn
    Friend WithEvents histNr As DataGridViewTextBoxColumn
    Friend WithEvents histKlient As DataGridViewTextBoxColumn
    Friend WithEvents histWartosc As DataGridViewTextBoxColumn
    Friend WithEvents histStatus As DataGridViewTextBoxColumn
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents Label17 As Label
    Friend WithEvents txtRemarks As TextBox
    Friend WithEvents txtPDFFolder As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents btnPDFBrowse As Button
    Friend WithEvents chkPDF As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents dtEnd As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents dtStart As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents cbPeriod As ComboBox
    Friend WithEvents numInterval As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents txtRemarksContains As TextBox
    Friend WithEvents chkDeadlineExpired As CheckBox
    Friend WithEvents chkPayed As CheckBox
    Friend WithEvents cbFlag As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents cbTreat As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents cbGroup As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents chkAlignToLastDay As CheckBox
End Class
End Namespace
