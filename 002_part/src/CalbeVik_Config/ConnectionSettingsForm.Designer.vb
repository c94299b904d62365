Namespace CalbeVik_Config
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class ConnectionSettingsForm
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
            Me.GroupBox2 = New System.Windows.Forms.GroupBox()
            Me.btnSferaCheck = New System.Windows.Forms.Button()
            Me.cbSferaUsername = New System.Windows.Forms.ComboBox()
            Me.Label5 = New System.Windows.Forms.Label()
            Me.txtSferaPassword = New System.Windows.Forms.TextBox()
            Me.Label6 = New System.Windows.Forms.Label()
            Me.GroupBox1 = New System.Windows.Forms.GroupBox()
            Me.Label4 = New System.Windows.Forms.Label()
            Me.selDbDatabase = New System.Windows.Forms.ComboBox()
            Me.Label3 = New System.Windows.Forms.Label()
            Me.txtDbPassword = New System.Windows.Forms.TextBox()
            Me.Label2 = New System.Windows.Forms.Label()
            Me.txtDbUsername = New System.Windows.Forms.TextBox()
            Me.Label1 = New System.Windows.Forms.Label()
            Me.txtDbServer = New System.Windows.Forms.TextBox()
            Me.btnCancel = New System.Windows.Forms.Button()
            Me.btnSave = New System.Windows.Forms.Button()
            Me.GroupBox2.SuspendLayout()
            Me.GroupBox1.SuspendLayout()
            Me.SuspendLayout()
            '
            'GroupBox2
            '
            Me.GroupBox2.Controls.Add(Me.btnSferaCheck)
            Me.GroupBox2.Controls.Add(Me.cbSferaUsername)
            Me.GroupBox2.Controls.Add(Me.Label5)
            Me.GroupBox2.Controls.Add(Me.txtSferaPassword)
            Me.GroupBox2.Controls.Add(Me.Label6)
            Me.GroupBox2.Location = New System.Drawing.Point(23, 190)
            Me.GroupBox2.Name = "GroupBox2"
            Me.GroupBox2.Size = New System.Drawing.Size(423, 111)
            Me.GroupBox2.TabIndex = 3
            Me.GroupBox2.TabStop = False
            Me.GroupBox2.Text = "Moduł Sfera"
            '
            'btnSferaCheck
            '
            Me.btnSferaCheck.Location = New System.Drawing.Point(268, 65)
            Me.btnSferaCheck.Name = "btnSferaCheck"
            Me.btnSferaCheck.Size = New System.Drawing.Size(131, 22)
            Me.btnSferaCheck.TabIndex = 7
            Me.btnSferaCheck.Text = "Weryfikuj"
            Me.btnSferaCheck.UseVisualStyleBackColor = True
            '
            'cbSferaUsername
            '
            Me.cbSferaUsername.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbSferaUsername.FormattingEnabled = True
            Me.cbSferaUsername.Location = New System.Drawing.Point(114, 31)
            Me.cbSferaUsername.Name = "cbSferaUsername"
            Me.cbSferaUsername.Size = New System.Drawing.Size(285, 21)
            Me.cbSferaUsername.TabIndex = 5
            '
            'Label5
            '
            Me.Label5.AutoSize = True
            Me.Label5.Location = New System.Drawing.Point(17, 69)
            Me.Label5.Name = "Label5"
            Me.Label5.Size = New System.Drawing.Size(36, 13)
            Me.Label5.TabIndex = 17
            Me.Label5.Text = "Hasło"
            '
            'txtSferaPassword
            '
            Me.txtSferaPassword.Location = New System.Drawing.Point(114, 66)
            Me.txtSferaPassword.Name = "txtSferaPassword"
            Me.txtSferaPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
            Me.txtSferaPassword.Size = New System.Drawing.Size(147, 20)
            Me.txtSferaPassword.TabIndex = 6
            '
            'Label6
            '
            Me.Label6.AutoSize = True
            Me.Label6.Location = New System.Drawing.Point(17, 34)
            Me.Label6.Name = "Label6"
            Me.Label6.Size = New System.Drawing.Size(62, 13)
            Me.Label6.TabIndex = 16
            Me.Label6.Text = "Użytkownik"
            '
            'GroupBox1
            '
            Me.GroupBox1.Controls.Add(Me.Label4)
            Me.GroupBox1.Controls.Add(Me.selDbDatabase)
            Me.GroupBox1.Controls.Add(Me.Label3)
            Me.GroupBox1.Controls.Add(Me.txtDbPassword)
            Me.GroupBox1.Controls.Add(Me.Label2)
            Me.GroupBox1.Controls.Add(Me.txtDbUsername)
            Me.GroupBox1.Controls.Add(Me.Label1)
            Me.GroupBox1.Controls.Add(Me.txtDbServer)
            Me.GroupBox1.Location = New System.Drawing.Point(23, 21)
            Me.GroupBox1.Name = "GroupBox1"
            Me.GroupBox1.Size = New System.Drawing.Size(423, 162)
            Me.GroupBox1.TabIndex = 2
            Me.GroupBox1.TabStop = False
            Me.GroupBox1.Text = "Moduł Comarch ERP Optima"
            '
            'Label4
            '
            Me.Label4.AutoSize = True
            Me.Label4.Location = New System.Drawing.Point(17, 127)
            Me.Label4.Name = "Label4"
            Me.Label4.Size = New System.Drawing.Size(45, 13)
            Me.Label4.TabIndex = 7
            Me.Label4.Text = "Baza Har"
            '
            'selDbDatabase
            '
            Me.selDbDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.selDbDatabase.FormattingEnabled = True
            Me.selDbDatabase.Location = New System.Drawing.Point(114, 124)
            Me.selDbDatabase.Name = "selDbDatabase"
            Me.selDbDatabase.Size = New System.Drawing.Size(285, 21)
            Me.selDbDatabase.TabIndex = 4
            '
            'Label3
            '
            Me.Label3.AutoSize = True
            Me.Label3.Location = New System.Drawing.Point(17, 94)
            Me.Label3.Name = "Label3"
            Me.Label3.Size = New System.Drawing.Size(36, 13)
            Me.Label3.TabIndex = 5
            Me.Label3.Text = "Hasło"
            '
            'txtDbPassword
            '
            Me.txtDbPassword.Location = New System.Drawing.Point(114, 90)
            Me.txtDbPassword.Name = "txtDbPassword"
            Me.txtDbPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
            Me.txtDbPassword.Size = New System.Drawing.Size(285, 20)
            Me.txtDbPassword.TabIndex = 3
            '
            'Label2
            '
            Me.Label2.AutoSize = True
            Me.Label2.Location = New System.Drawing.Point(17, 61)
            Me.Label2.Name = "Label2"
            Me.Label2.Size = New System.Drawing.Size(62, 13)
            Me.Label2.TabIndex = 3
            Me.Label2.Text = "Użytkownik"
            '
            'txtDbUsername
            '
            Me.txtDbUsername.Location = New System.Drawing.Point(114, 58)
            Me.txtDbUsername.Name = "txtDbUsername"
            Me.txtDbUsername.Size = New System.Drawing.Size(285, 20)
            Me.txtDbUsername.TabIndex = 2
            '
            'Label1
            '
            Me.Label1.AutoSize = True
            Me.Label1.Location = New System.Drawing.Point(17, 26)
            Me.Label1.Name = "Label1"
            Me.Label1.Size = New System.Drawing.Size(43, 13)
            Me.Label1.TabIndex = 1
            Me.Label1.Text = "Serwer "
            '
            'txtDbServer
            '
            Me.txtDbServer.Location = New System.Drawing.Point(114, 24)
            Me.txtDbServer.Name = "txtDbServer"
            Me.txtDbServer.Size = New System.Drawing.Size(285, 20)
            Me.txtDbServer.TabIndex = 1
            '
            'btnCancel
            '
            Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancel.Location = New System.Drawing.Point(235, 320)
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Size = New System.Drawing.Size(75, 23)
            Me.btnCancel.TabIndex = 9
            Me.btnCancel.Text = "Anuluj"
            Me.btnCancel.UseVisualStyleBackColor = True
            '
            'btnSave
            '
            Me.btnSave.Location = New System.Drawing.Point(144, 320)
            Me.btnSave.Name = "btnSave"
            Me.btnSave.Size = New System.Drawing.Size(75, 23)
            Me.btnSave.TabIndex = 8
            Me.btnSave.Text = "Zapisz"
            Me.btnSave.UseVisualStyleBackColor = True
            '
            'ConnectionSettingsForm
            '
            Me.AcceptButton = Me.btnSave
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.btnCancel
            Me.ClientSize = New System.Drawing.Size(474, 366)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.btnSave)
            Me.Controls.Add(Me.GroupBox2)
            Me.Controls.Add(Me.GroupBox1)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "ConnectionSettingsForm"
            Me.ShowIcon = False
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "Ustawienia"
            Me.GroupBox2.ResumeLayout(False)
            Me.GroupBox2.PerformLayout()
            Me.GroupBox1.ResumeLayout(False)
            Me.GroupBox1.PerformLayout()
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents GroupBox2 As GroupBox
        Friend WithEvents btnSferaCheck As Button
        Friend WithEvents cbSferaUsername As ComboBox
        Friend WithEvents Label5 As Label
        Friend WithEvents txtSferaPassword As TextBox
        Friend WithEvents Label6 As Label
        Friend WithEvents GroupBox1 As GroupBox
        Friend WithEvents Label4 As Label
        Friend WithEvents selDbDatabase As ComboBox
        Friend WithEvents Label3 As Label
        Friend WithEvents txtDbPassword As TextBox
        Friend WithEvents Label2 As Label
        Friend WithEvents txtDbUsername As TextBox
        Friend WithEvents Label1 As Label
        Friend WithEvents txtDbServer As TextBox
        Friend WithEvents btnCancel As Button
        Friend WithEvents btnSave As Button
    End Class
End Namespace
