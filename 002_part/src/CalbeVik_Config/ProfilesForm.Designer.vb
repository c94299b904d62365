Namespace CalbeVik_Config
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProfilesForm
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
        Me.dgProfiles = New System.Windows.Forms.DataGridView()
        Me.btnRename = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSecured = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colSchedule = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.dgProfiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgProfiles
        '
        Me.dgProfiles.AllowUserToAddRows = False
        Me.dgProfiles.AllowUserToDeleteRows = False
        Me.dgProfiles.AllowUserToResizeRows = False
        Me.dgProfiles.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgProfiles.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgProfiles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgProfiles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colName, Me.colDb, Me.colSecured, Me.colSchedule})
        Me.dgProfiles.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgProfiles.Location = New System.Drawing.Point(12, 12)
        Me.dgProfiles.MultiSelect = False
        Me.dgProfiles.Name = Global.Resources.StringTable.늅닂()
        Me.dgProfiles.RowHeadersVisible = False
        Me.dgProfiles.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgProfiles.Size = New System.Drawing.Size(621, 229)
        Me.dgProfiles.TabIndex = 0
        '
        'btnRename
        '
        Me.btnRename.Location = New System.Drawing.Point(12, 258)
        Me.btnRename.Name = Global.Resources.StringTable.늅닒()
        Me.btnRename.Size = New System.Drawing.Size(87, 23)
        Me.btnRename.TabIndex = 1
        Me.btnRename.Text = Global.Resources.StringTable.늅늇()
        Me.btnRename.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(105, 258)
        Me.btnDelete.Name = Global.Resources.StringTable.늅늍()
        Me.btnDelete.Size = New System.Drawing.Size(87, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = Global.Resources.StringTable.늅닢()
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(546, 258)
        Me.btnCancel.Name = Global.Resources.StringTable.늈()
        Me.btnCancel.Size = New System.Drawing.Size(87, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = Global.Resources.StringTable.늅늃()
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'colName
        '
        Me.colName.DataPropertyName = Global.Resources.StringTable.늅늨()
        Me.colName.FillWeight = 50.0!
        Me.colName.HeaderText = Global.Resources.StringTable.늅님()
        Me.colName.Name = Global.Resources.StringTable.늅닋()
        '
        'colDb
        '
        Me.colDb.DataPropertyName = Global.Resources.StringTable.늅늪()
        Me.colDb.FillWeight = 40.0!
        Me.colDb.HeaderText = Global.Resources.StringTable.뉻()
        Me.colDb.Name = Global.Resources.StringTable.늅늑()
        '
        'colSecured
        '
        Me.colSecured.DataPropertyName = Global.Resources.StringTable.늅뉻()
        Me.colSecured.FalseValue = Global.Resources.StringTable.늅느()
        Me.colSecured.FillWeight = 20.0!
        Me.colSecured.HeaderText = Global.Resources.StringTable.늨()
        Me.colSecured.IndeterminateValue = Global.Resources.StringTable.늅느()
        Me.colSecured.Name = Global.Resources.StringTable.늅늓()
        Me.colSecured.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSecured.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colSecured.TrueValue = Global.Resources.StringTable.늅닦()
        '
        'colSchedule
        '
        Me.colSchedule.DataPropertyName = Global.Resources.StringTable.늅닐()
        Me.colSchedule.FalseValue = Global.Resources.StringTable.늅느()
        Me.colSchedule.FillWeight = 20.0!
        Me.colSchedule.HeaderText = Global.Resources.StringTable.늅늙()
        Me.colSchedule.IndeterminateValue = Global.Resources.StringTable.늅느()
        Me.colSchedule.Name = Global.Resources.StringTable.늅닩()
        Me.colSchedule.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colSchedule.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colSchedule.TrueValue = Global.Resources.StringTable.늅닦()
        '
        'ProfilesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(645, 296)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnRename)
        Me.Controls.Add(Me.dgProfiles)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = Global.Resources.StringTable.늅닥()
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = Global.Resources.StringTable.늅닆()
        CType(Me.dgProfiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgProfiles As DataGridView
    Friend WithEvents btnRename As Button
    Friend WithEvents btnDelete As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents colName As DataGridViewTextBoxColumn
    Friend WithEvents colDb As DataGridViewTextBoxColumn
    Friend WithEvents colSecured As DataGridViewCheckBoxColumn
    Friend WithEvents colSchedule As DataGridViewCheckBoxColumn
End Class
End Namespace
