Namespace CalbeVik_Config
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AboutForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutForm))
        Me.richLicenseText = New System.Windows.Forms.RichTextBox()
        Me.txtLicenseStatus = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.btnActivate = New System.Windows.Forms.Button()
        Me.txtLicenseKey = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtLicenseNIP = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtLicenseHolder = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblKontakt2 = New System.Windows.Forms.Label()
        Me.lblKontakt3 = New System.Windows.Forms.LinkLabel()
        Me.btnDeactivate = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.richLicenseText.BackColor = System.Drawing.SystemColors.ControlLight
        Me.richLicenseText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.richLicenseText.Location = New System.Drawing.Point(398, 12)
        Me.richLicenseText.Name = "txthistory"
        Me.richLicenseText.ReadOnly = True
        Me.richLicenseText.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.richLicenseText.Size = New System.Drawing.Size(502, 470)
        Me.richLicenseText.TabIndex = 25
        Me.richLicenseText.Text = ""
        Me.txtLicenseStatus.Location = New System.Drawing.Point(113, 116)
        Me.txtLicenseStatus.Name = "txtLicenseId"
        Me.txtLicenseStatus.ReadOnly = True
        Me.txtLicenseStatus.Size = New System.Drawing.Size(254, 20)
        Me.txtLicenseStatus.TabIndex = 24
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(25, 119)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(72, 13)
        Me.Label23.TabIndex = 23
        Me.Label23.Text = "ID dewelopera:"
        Me.btnActivate.Location = New System.Drawing.Point(113, 257)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.Size = New System.Drawing.Size(75, 23)
        Me.btnActivate.TabIndex = 22
        Me.btnActivate.Text = "Aktywuj"
        Me.btnActivate.UseVisualStyleBackColor = True
        Me.txtLicenseKey.Location = New System.Drawing.Point(113, 222)
        Me.txtLicenseKey.Name = "txtLicenseKey"
        Me.txtLicenseKey.Size = New System.Drawing.Size(254, 20)
        Me.txtLicenseKey.TabIndex = 21
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(25, 225)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(82, 13)
        Me.Label22.TabIndex = 20
        Me.Label22.Text = "Klucz licencyjny:"
        Me.txtLicenseNIP.Enabled = False
        Me.txtLicenseNIP.Location = New System.Drawing.Point(113, 187)
        Me.txtLicenseNIP.Name = "txtLicenseNIP"
        Me.txtLicenseNIP.Size = New System.Drawing.Size(254, 20)
        Me.txtLicenseNIP.TabIndex = 19
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(25, 190)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(25, 13)
        Me.Label21.TabIndex = 18
        Me.Label21.Text = "NIP:"
        Me.txtLicenseHolder.Enabled = False
        Me.txtLicenseHolder.Location = New System.Drawing.Point(113, 152)
        Me.txtLicenseHolder.Name = "txtLicenseHolder"
        Me.txtLicenseHolder.Size = New System.Drawing.Size(254, 20)
        Me.txtLicenseHolder.TabIndex = 17
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(25, 155)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 13)
        Me.Label20.TabIndex = 16
        Me.Label20.Text = "Właściciel:"
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(15, 57)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(243, 13)
        Me.Label19.TabIndex = 15
        Me.Label19.Text = "© 2019-2020 Piotr Nowak - Všetky práva vyhradené."
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(15, 39)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(58, 13)
        Me.lblVersion.TabIndex = 14
        Me.lblVersion.Text = "CalbeVik"
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label17.Location = New System.Drawing.Point(14, 12)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(95, 20)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "NorleLia"
        Me.lblKontakt2.AutoSize = True
        Me.lblKontakt2.Location = New System.Drawing.Point(34, 411)
        Me.lblKontakt2.Name = "Label2"
        Me.lblKontakt2.Size = New System.Drawing.Size(87, 13)
        Me.lblKontakt2.TabIndex = 27
        Me.lblKontakt2.Text = "Aktualizuj jetzt"
        Me.lblKontakt3.AutoSize = True
        Me.lblKontakt3.Location = New System.Drawing.Point(34, 426)
        Me.lblKontakt3.Name = "LinkLabel1"
        Me.lblKontakt3.Size = New System.Drawing.Size(103, 13)
        Me.lblKontakt3.TabIndex = 28
        Me.lblKontakt3.TabStop = True
        Me.lblKontakt3.Text = "pokaż listę zmian"
        Me.btnDeactivate.Enabled = False
        Me.btnDeactivate.Location = New System.Drawing.Point(203, 257)
        Me.btnDeactivate.Name = "btnDeactivate"
        Me.btnDeactivate.Size = New System.Drawing.Size(102, 23)
        Me.btnDeactivate.TabIndex = 29
        Me.btnDeactivate.Text = "Deaktywuj"
        Me.btnDeactivate.UseVisualStyleBackColor = True
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(34, 356)
        Me.LinkLabel1.Name = "LinkLabel2"
        Me.LinkLabel1.Size = New System.Drawing.Size(121, 13)
        Me.LinkLabel1.TabIndex = 34
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "kup licencję dla firmy"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 330)
        Me.Label1.Name = "Label2"
        Me.Label1.Size = New System.Drawing.Size(297, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Jeżeli działasz w imieniu firmy, bądź masz uprawnienia:"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 385)
        Me.Label2.Name = "Label1"
        Me.Label2.Size = New System.Drawing.Size(238, 13)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Licencja UbezpieczającaPOMOC DROGOWĄ"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(914, 495)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnDeactivate)
        Me.Controls.Add(Me.lblKontakt3)
        Me.Controls.Add(Me.lblKontakt2)
        Me.Controls.Add(Me.richLicenseText)
        Me.Controls.Add(Me.txtLicenseStatus)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.btnActivate)
        Me.Controls.Add(Me.txtLicenseKey)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.txtLicenseNIP)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtLicenseHolder)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.Label17)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "about"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Licencja"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents richLicenseText As RichTextBox
    Friend WithEvents txtLicenseStatus As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents btnActivate As Button
    Friend WithEvents txtLicenseKey As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents txtLicenseNIP As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents txtLicenseHolder As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents lblVersion As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents lblKontakt2 As Label
    Friend WithEvents lblKontakt3 As LinkLabel
    Friend WithEvents btnDeactivate As Button
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
End Class
End Namespace
