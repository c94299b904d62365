Namespace CalbeVik_Config
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeneralSettingsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GeneralSettingsForm))
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cbPriceType = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkResumeMissing = New System.Windows.Forms.CheckBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.chkRequireLogin = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label14.Location = New System.Drawing.Point(22, 216)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(410, 32)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Vyberte cenu, která se zobrazí ve sloupci ""Template Title"" (horní/popisná cena) k" &
    "aždého termínu. Lze zobrazit jak cenu, tak i zbývající kapacitu v tomto termínu."
        '
        'cbPriceType
        '
        Me.cbPriceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPriceType.FormattingEnabled = True
        Me.cbPriceType.Items.AddRange(New Object() {"Full", "Cash"})
        Me.cbPriceType.Location = New System.Drawing.Point(116, 183)
        Me.cbPriceType.Name = "cbPriceType"
        Me.cbPriceType.Size = New System.Drawing.Size(316, 21)
        Me.cbPriceType.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(19, 187)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(90, 13)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "Zobrazená cena:"
        '
        'chkResumeMissing
        '
        Me.chkResumeMissing.Location = New System.Drawing.Point(22, 25)
        Me.chkResumeMissing.Name = "chkResumeMissing"
        Me.chkResumeMissing.Size = New System.Drawing.Size(436, 34)
        Me.chkResumeMissing.TabIndex = 1
        Me.chkResumeMissing.Text = "Okamžité zotavení (Resume) se zpětně navyšuje i na termíny bez vyplněné jízdy (Mis" &
    "sing)"
        Me.chkResumeMissing.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.ForeColor = System.Drawing.Color.Gray
        Me.Label28.Location = New System.Drawing.Point(22, 96)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(410, 66)
        Me.Label28.TabIndex = 30
        Me.Label28.Text = resources.GetString("Label28.Text")
        '
        'chkRequireLogin
        '
        Me.chkRequireLogin.Location = New System.Drawing.Point(22, 64)
        Me.chkRequireLogin.Name = "chkRequireLogin"
        Me.chkRequireLogin.Size = New System.Drawing.Size(436, 35)
        Me.chkRequireLogin.TabIndex = 2
        Me.chkRequireLogin.Text = "Vyžadovat přihlášeného uživatele pro provedení objednávky"
        Me.chkRequireLogin.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(238, 272)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Zrušit"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(147, 272)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Uložit"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'RezervaceNastavení
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(462, 321)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.chkRequireLogin)
        Me.Controls.Add(Me.chkResumeMissing)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cbPriceType)
        Me.Controls.Add(Me.Label13)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RezervaceNastavení"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rezervace - nastavení"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label14 As Label
    Friend WithEvents cbPriceType As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents chkResumeMissing As CheckBox
    Friend WithEvents Label28 As Label
    Friend WithEvents chkRequireLogin As CheckBox
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnSave As Button
End Class
End Namespace
