Namespace CalbeVik_Config
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class TaskScheduleForm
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
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TaskScheduleForm))
            Me.datTaskHour = New System.Windows.Forms.DateTimePicker()
            Me.numTaskInterval = New System.Windows.Forms.NumericUpDown()
            Me.chkTask = New System.Windows.Forms.CheckBox()
            Me.btnSaveSchedule = New System.Windows.Forms.Button()
            Me.Label1 = New System.Windows.Forms.Label()
            Me.datTaskFrom = New System.Windows.Forms.DateTimePicker()
            Me.radioInterval = New System.Windows.Forms.RadioButton()
            Me.radioWeekly = New System.Windows.Forms.RadioButton()
            Me.chkWeekPn = New System.Windows.Forms.CheckBox()
            Me.chkWeekNd = New System.Windows.Forms.CheckBox()
            Me.chkWeekSb = New System.Windows.Forms.CheckBox()
            Me.chkWeekPt = New System.Windows.Forms.CheckBox()
            Me.chkWeekCzw = New System.Windows.Forms.CheckBox()
            Me.chkWeekSr = New System.Windows.Forms.CheckBox()
            Me.chkWeekWt = New System.Windows.Forms.CheckBox()
            Me.cbTaskIntervalType = New System.Windows.Forms.ComboBox()
            Me.groupPrivileges = New System.Windows.Forms.GroupBox()
            Me.Label4 = New System.Windows.Forms.Label()
            Me.txtTaskPassword = New System.Windows.Forms.TextBox()
            Me.Label3 = New System.Windows.Forms.Label()
            Me.txtTaskUsername = New System.Windows.Forms.TextBox()
            Me.Label2 = New System.Windows.Forms.Label()
            Me.chkTaskSetPrivileges = New System.Windows.Forms.CheckBox()
            Me.btnCancel = New System.Windows.Forms.Button()
            CType(Me.numTaskInterval, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.groupPrivileges.SuspendLayout()
            Me.SuspendLayout()
            '
            'datTaskHour
            '
            Me.datTaskHour.Enabled = False
            Me.datTaskHour.Format = System.Windows.Forms.DateTimePickerFormat.Time
            Me.datTaskHour.Location = New System.Drawing.Point(239, 24)
            Me.datTaskHour.Name = "datTaskHour"
            Me.datTaskHour.ShowUpDown = True
            Me.datTaskHour.Size = New System.Drawing.Size(75, 20)
            Me.datTaskHour.TabIndex = 2
            Me.datTaskHour.Value = New Date(2017, 2, 28, 12, 0, 0, 0)
            '
            'numTaskInterval
            '
            Me.numTaskInterval.Enabled = False
            Me.numTaskInterval.Location = New System.Drawing.Point(88, 61)
            Me.numTaskInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
            Me.numTaskInterval.Name = "numTaskInterval"
            Me.numTaskInterval.Size = New System.Drawing.Size(43, 20)
            Me.numTaskInterval.TabIndex = 5
            Me.numTaskInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            Me.numTaskInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
            '
            'chkTask
            '
            Me.chkTask.AutoSize = True
            Me.chkTask.Location = New System.Drawing.Point(23, 26)
            Me.chkTask.Name = "chkTask"
            Me.chkTask.Size = New System.Drawing.Size(220, 17)
            Me.chkTask.TabIndex = 1
            Me.chkTask.Text = "Wykonuj automatycznie co (co tydzień)"
            Me.chkTask.UseVisualStyleBackColor = True
            '
            'btnSaveSchedule
            '
            Me.btnSaveSchedule.Location = New System.Drawing.Point(184, 287)
            Me.btnSaveSchedule.Name = "btnSaveSchedule"
            Me.btnSaveSchedule.Size = New System.Drawing.Size(75, 23)
            Me.btnSaveSchedule.TabIndex = 17
            Me.btnSaveSchedule.Text = "OK"
            Me.btnSaveSchedule.UseVisualStyleBackColor = True
            '
            'Label1
            '
            Me.Label1.AutoSize = True
            Me.Label1.Enabled = False
            Me.Label1.Location = New System.Drawing.Point(317, 28)
            Me.Label1.Name = "Label1"
            Me.Label1.Size = New System.Drawing.Size(77, 13)
            Me.Label1.TabIndex = 25
            Me.Label1.Text = "Wykonuj od dnia"
            '
            'datTaskFrom
            '
            Me.datTaskFrom.Enabled = False
            Me.datTaskFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
            Me.datTaskFrom.Location = New System.Drawing.Point(395, 24)
            Me.datTaskFrom.Name = "datTaskFrom"
            Me.datTaskFrom.Size = New System.Drawing.Size(97, 20)
            Me.datTaskFrom.TabIndex = 3
            '
            'radioInterval
            '
            Me.radioInterval.AutoSize = True
            Me.radioInterval.Enabled = False
            Me.radioInterval.Location = New System.Drawing.Point(49, 62)
            Me.radioInterval.Name = "radioInterval"
            Me.radioInterval.Size = New System.Drawing.Size(37, 17)
            Me.radioInterval.TabIndex = 4
            Me.radioInterval.TabStop = True
            Me.radioInterval.Text = "Co"
            Me.radioInterval.UseVisualStyleBackColor = True
            '
            'radioWeekly
            '
            Me.radioWeekly.AutoSize = True
            Me.radioWeekly.Enabled = False
            Me.radioWeekly.Location = New System.Drawing.Point(49, 96)
            Me.radioWeekly.Name = "radioWeekly"
            Me.radioWeekly.Size = New System.Drawing.Size(87, 17)
            Me.radioWeekly.TabIndex = 6
            Me.radioWeekly.TabStop = True
            Me.radioWeekly.Text = "W następne:"
            Me.radioWeekly.UseVisualStyleBackColor = True
            '
            'chkWeekPn
            '
            Me.chkWeekPn.AutoSize = True
            Me.chkWeekPn.Enabled = False
            Me.chkWeekPn.Location = New System.Drawing.Point(138, 97)
            Me.chkWeekPn.Name = "chkWeekPn"
            Me.chkWeekPn.Size = New System.Drawing.Size(39, 17)
            Me.chkWeekPn.TabIndex = 7
            Me.chkWeekPn.Text = "Pn"
            Me.chkWeekPn.UseVisualStyleBackColor = True
            '
            'chkWeekNd
            '
            Me.chkWeekNd.AutoSize = True
            Me.chkWeekNd.Enabled = False
            Me.chkWeekNd.Location = New System.Drawing.Point(413, 97)
            Me.chkWeekNd.Name = "chkWeekNd"
            Me.chkWeekNd.Size = New System.Drawing.Size(40, 17)
            Me.chkWeekNd.TabIndex = 13
            Me.chkWeekNd.Text = "Nd"
            Me.chkWeekNd.UseVisualStyleBackColor = True
            '
            'chkWeekSb
            '
            Me.chkWeekSb.AutoSize = True
            Me.chkWeekSb.Enabled = False
            Me.chkWeekSb.Location = New System.Drawing.Point(368, 97)
            Me.chkWeekSb.Name = "chkWeekSb"
            Me.chkWeekSb.Size = New System.Drawing.Size(39, 17)
            Me.chkWeekSb.TabIndex = 12
            Me.chkWeekSb.Text = "Sb"
            Me.chkWeekSb.UseVisualStyleBackColor = True
            '
            'chkWeekPt
            '
            Me.chkWeekPt.AutoSize = True
            Me.chkWeekPt.Enabled = False
            Me.chkWeekPt.Location = New System.Drawing.Point(323, 97)
            Me.chkWeekPt.Name = "chkWeekPt"
            Me.chkWeekPt.Size = New System.Drawing.Size(36, 17)
            Me.chkWeekPt.TabIndex = 11
            Me.chkWeekPt.Text = "Pt"
            Me.chkWeekPt.UseVisualStyleBackColor = True
            '
            'chkWeekCzw
            '
            Me.chkWeekCzw.AutoSize = True
            Me.chkWeekCzw.Enabled = False
            Me.chkWeekCzw.Location = New System.Drawing.Point(273, 97)
            Me.chkWeekCzw.Name = "chkWeekCzw"
            Me.chkWeekCzw.Size = New System.Drawing.Size(46, 17)
            Me.chkWeekCzw.TabIndex = 10
            Me.chkWeekCzw.Text = "Czw"
            Me.chkWeekCzw.UseVisualStyleBackColor = True
            '
            'chkWeekSr
            '
            Me.chkWeekSr.AutoSize = True
            Me.chkWeekSr.Enabled = False
            Me.chkWeekSr.Location = New System.Drawing.Point(228, 97)
            Me.chkWeekSr.Name = "chkWeekSr"
            Me.chkWeekSr.Size = New System.Drawing.Size(36, 17)
            Me.chkWeekSr.TabIndex = 9
            Me.chkWeekSr.Text = "Śr"
            Me.chkWeekSr.UseVisualStyleBackColor = True
            '
            'chkWeekWt
            '
            Me.chkWeekWt.AutoSize = True
            Me.chkWeekWt.Enabled = False
            Me.chkWeekWt.Location = New System.Drawing.Point(183, 97)
            Me.chkWeekWt.Name = "chkWeekWt"
            Me.chkWeekWt.Size = New System.Drawing.Size(40, 17)
            Me.chkWeekWt.TabIndex = 8
            Me.chkWeekWt.Text = "Wt"
            Me.chkWeekWt.UseVisualStyleBackColor = True
            '
            'cbTaskIntervalType
            '
            Me.cbTaskIntervalType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cbTaskIntervalType.Enabled = False
            Me.cbTaskIntervalType.FormattingEnabled = True
            Me.cbTaskIntervalType.Items.AddRange(New Object() {"dzień", "tydzień"})
            Me.cbTaskIntervalType.Location = New System.Drawing.Point(137, 60)
            Me.cbTaskIntervalType.Name = "cbTaskIntervalType"
            Me.cbTaskIntervalType.Size = New System.Drawing.Size(73, 21)
            Me.cbTaskIntervalType.TabIndex = 26
            '
            'groupPrivileges
            '
            Me.groupPrivileges.Controls.Add(Me.Label4)
            Me.groupPrivileges.Controls.Add(Me.txtTaskPassword)
            Me.groupPrivileges.Controls.Add(Me.Label3)
            Me.groupPrivileges.Controls.Add(Me.txtTaskUsername)
            Me.groupPrivileges.Controls.Add(Me.Label2)
            Me.groupPrivileges.Enabled = False
            Me.groupPrivileges.Location = New System.Drawing.Point(12, 140)
            Me.groupPrivileges.Name = "groupPrivileges"
            Me.groupPrivileges.Size = New System.Drawing.Size(499, 131)
            Me.groupPrivileges.TabIndex = 27
            Me.groupPrivileges.TabStop = False
            '
            'Label4
            '
            Me.Label4.Location = New System.Drawing.Point(13, 75)
            Me.Label4.Name = "Label4"
            Me.Label4.Size = New System.Drawing.Size(467, 47)
            Me.Label4.TabIndex = 4
            Me.Label4.Text = resources.GetString("Label4.Text")
            '
            'txtTaskPassword
            '
            Me.txtTaskPassword.Location = New System.Drawing.Point(306, 34)
            Me.txtTaskPassword.Name = "txtTaskPassword"
            Me.txtTaskPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
            Me.txtTaskPassword.Size = New System.Drawing.Size(174, 20)
            Me.txtTaskPassword.TabIndex = 16
            '
            'Label3
            '
            Me.Label3.AutoSize = True
            Me.Label3.Location = New System.Drawing.Point(264, 37)
            Me.Label3.Name = "Label3"
            Me.Label3.Size = New System.Drawing.Size(36, 13)
            Me.Label3.TabIndex = 2
            Me.Label3.Text = "Hasło"
            '
            'txtTaskUsername
            '
            Me.txtTaskUsername.Location = New System.Drawing.Point(81, 34)
            Me.txtTaskUsername.Name = "txtTaskUsername"
            Me.txtTaskUsername.Size = New System.Drawing.Size(171, 20)
            Me.txtTaskUsername.TabIndex = 15
            '
            'Label2
            '
            Me.Label2.AutoSize = True
            Me.Label2.Location = New System.Drawing.Point(13, 37)
            Me.Label2.Name = "Label2"
            Me.Label2.Size = New System.Drawing.Size(62, 13)
            Me.Label2.TabIndex = 0
            Me.Label2.Text = "Użytkownik"
            '
            'chkTaskSetPrivileges
            '
            Me.chkTaskSetPrivileges.AutoSize = True
            Me.chkTaskSetPrivileges.Enabled = False
            Me.chkTaskSetPrivileges.Location = New System.Drawing.Point(23, 139)
            Me.chkTaskSetPrivileges.Name = "chkTaskSetPrivileges"
            Me.chkTaskSetPrivileges.Size = New System.Drawing.Size(395, 17)
            Me.chkTaskSetPrivileges.TabIndex = 14
            Me.chkTaskSetPrivileges.Text = "Uruchom z odpowiednimi uprawnieniami (Wymaga podania nazwy użytkownika i hasła)"
            Me.chkTaskSetPrivileges.UseVisualStyleBackColor = True
            '
            'btnCancel
            '
            Me.btnCancel.Location = New System.Drawing.Point(265, 287)
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Size = New System.Drawing.Size(75, 23)
            Me.btnCancel.TabIndex = 28
            Me.btnCancel.Text = "Anuluj"
            Me.btnCancel.UseVisualStyleBackColor = True
            '
            'TaskScheduleForm
            '
            Me.AcceptButton = Me.btnSaveSchedule
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.btnCancel
            Me.ClientSize = New System.Drawing.Size(523, 327)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.chkTaskSetPrivileges)
            Me.Controls.Add(Me.groupPrivileges)
            Me.Controls.Add(Me.cbTaskIntervalType)
            Me.Controls.Add(Me.chkWeekWt)
            Me.Controls.Add(Me.chkWeekSr)
            Me.Controls.Add(Me.chkWeekCzw)
            Me.Controls.Add(Me.chkWeekPt)
            Me.Controls.Add(Me.chkWeekSb)
            Me.Controls.Add(Me.chkWeekNd)
            Me.Controls.Add(Me.chkWeekPn)
            Me.Controls.Add(Me.radioWeekly)
            Me.Controls.Add(Me.radioInterval)
            Me.Controls.Add(Me.datTaskFrom)
            Me.Controls.Add(Me.Label1)
            Me.Controls.Add(Me.btnSaveSchedule)
            Me.Controls.Add(Me.datTaskHour)
            Me.Controls.Add(Me.numTaskInterval)
            Me.Controls.Add(Me.chkTask)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
            Me.KeyPreview = True
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "TaskScheduleForm"
            Me.ShowIcon = False
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "Ustaw harmonogram"
            CType(Me.numTaskInterval, System.ComponentModel.ISupportInitialize).EndInit()
            Me.groupPrivileges.ResumeLayout(False)
            Me.groupPrivileges.PerformLayout()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents datTaskHour As System.Windows.Forms.DateTimePicker
        Friend WithEvents numTaskInterval As System.Windows.Forms.NumericUpDown
        Friend WithEvents chkTask As System.Windows.Forms.CheckBox
        Friend WithEvents btnSaveSchedule As System.Windows.Forms.Button
        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents datTaskFrom As System.Windows.Forms.DateTimePicker
        Friend WithEvents radioInterval As System.Windows.Forms.RadioButton
        Friend WithEvents radioWeekly As System.Windows.Forms.RadioButton
        Friend WithEvents chkWeekPn As System.Windows.Forms.CheckBox
        Friend WithEvents chkWeekNd As System.Windows.Forms.CheckBox
        Friend WithEvents chkWeekSb As System.Windows.Forms.CheckBox
        Friend WithEvents chkWeekPt As System.Windows.Forms.CheckBox
        Friend WithEvents chkWeekCzw As System.Windows.Forms.CheckBox
        Friend WithEvents chkWeekSr As System.Windows.Forms.CheckBox
        Friend WithEvents chkWeekWt As System.Windows.Forms.CheckBox
        Friend WithEvents cbTaskIntervalType As System.Windows.Forms.ComboBox
        Friend WithEvents groupPrivileges As System.Windows.Forms.GroupBox
        Friend WithEvents Label4 As System.Windows.Forms.Label
        Friend WithEvents txtTaskPassword As System.Windows.Forms.TextBox
        Friend WithEvents Label3 As System.Windows.Forms.Label
        Friend WithEvents txtTaskUsername As System.Windows.Forms.TextBox
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents chkTaskSetPrivileges As System.Windows.Forms.CheckBox
        Friend WithEvents btnCancel As System.Windows.Forms.Button
    End Class
End Namespace
