Imports Resources

Namespace CalbeVik_Config
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MailSettingsForm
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
        Me.cmbMailEncryption = New System.Windows.Forms.ComboBox()
        Me.btnMailTest = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtMailFrom = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtMailPort = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtMailPassword = New System.Windows.Forms.TextBox()
        Me.txtMailServer = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtMailUsername = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtReportEmail = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmbMailEncryption
        '
        Me.cmbMailEncryption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMailEncryption.FormattingEnabled = True
        Me.cmbMailEncryption.Items.AddRange(New Object() {StringTable.닀(), StringTable.늱(), StringTable.늌()})
        Me.cmbMailEncryption.Location = New System.Drawing.Point(206, 62)
        Me.cmbMailEncryption.Name = StringTable.늉()
        Me.cmbMailEncryption.Size = New System.Drawing.Size(136, 21)
        Me.cmbMailEncryption.TabIndex = 3
        '
        'btnMailTest
        '
        Me.btnMailTest.Location = New System.Drawing.Point(110, 252)
        Me.btnMailTest.Name = StringTable.니()
        Me.btnMailTest.Size = New System.Drawing.Size(148, 22)
        Me.btnMailTest.TabIndex = 9
        Me.btnMailTest.Text = StringTable.늖()
        Me.btnMailTest.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(25, 173)
        Me.Label9.Name = StringTable.늤()
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = StringTable.다()
        '
        'txtMailFrom
        '
        Me.txtMailFrom.Location = New System.Drawing.Point(135, 169)
        Me.txtMailFrom.Name = StringTable.닮()
        Me.txtMailFrom.Size = New System.Drawing.Size(207, 20)
        Me.txtMailFrom.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(26, 66)
        Me.Label8.Name = StringTable.닖()
        Me.Label8.Size = New System.Drawing.Size(26, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = StringTable.닁()
        '
        'txtMailPort
        '
        Me.txtMailPort.Location = New System.Drawing.Point(136, 63)
        Me.txtMailPort.Name = StringTable.늺()
        Me.txtMailPort.Size = New System.Drawing.Size(64, 20)
        Me.txtMailPort.TabIndex = 2
        Me.txtMailPort.Text = StringTable.뉶()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(25, 136)
        Me.Label7.Name = StringTable.뉹()
        Me.Label7.Size = New System.Drawing.Size(36, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = StringTable.늨()
        '
        'txtMailPassword
        '
        Me.txtMailPassword.Location = New System.Drawing.Point(135, 133)
        Me.txtMailPassword.Name = StringTable.닕()
        Me.txtMailPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMailPassword.Size = New System.Drawing.Size(207, 20)
        Me.txtMailPassword.TabIndex = 5
        '
        'txtMailServer
        '
        Me.txtMailServer.Location = New System.Drawing.Point(136, 29)
        Me.txtMailServer.Name = StringTable.뉺()
        Me.txtMailServer.Size = New System.Drawing.Size(206, 20)
        Me.txtMailServer.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(25, 99)
        Me.Label11.Name = StringTable.닫()
        Me.Label11.Size = New System.Drawing.Size(62, 13)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = StringTable.늪()
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(26, 33)
        Me.Label12.Name = StringTable.늚()
        Me.Label12.Size = New System.Drawing.Size(73, 13)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = StringTable.능()
        '
        'txtMailUsername
        '
        Me.txtMailUsername.Location = New System.Drawing.Point(135, 96)
        Me.txtMailUsername.Name = StringTable.늸()
        Me.txtMailUsername.Size = New System.Drawing.Size(207, 20)
        Me.txtMailUsername.TabIndex = 4
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(26, 208)
        Me.Label10.Name = StringTable.닙()
        Me.Label10.Size = New System.Drawing.Size(94, 13)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = StringTable.뉸()
        '
        'txtReportEmail
        '
        Me.txtReportEmail.Location = New System.Drawing.Point(135, 205)
        Me.txtReportEmail.Name = StringTable.늬()
        Me.txtReportEmail.Size = New System.Drawing.Size(207, 20)
        Me.txtReportEmail.TabIndex = 7
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(267, 251)
        Me.btnCancel.Name = StringTable.늈()
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = StringTable.닰()
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(29, 252)
        Me.btnSave.Name = StringTable.늞()
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = StringTable.닎()
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'MailSettingsForm
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(377, 310)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtReportEmail)
        Me.Controls.Add(Me.cmbMailEncryption)
        Me.Controls.Add(Me.btnMailTest)
        Me.Controls.Add(Me.txtMailFrom)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtMailUsername)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtMailPort)
        Me.Controls.Add(Me.txtMailServer)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtMailPassword)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = StringTable.닌()
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringTable.뉷()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbMailEncryption As System.Windows.Forms.ComboBox
    Friend WithEvents btnMailTest As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtMailFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMailPort As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMailPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtMailServer As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtMailUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtReportEmail As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
End Class
End Namespace
