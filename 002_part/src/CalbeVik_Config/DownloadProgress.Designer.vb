Namespace CalbeVik_Config
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DownloadProgress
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
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.OverallProgress = New System.Windows.Forms.ProgressBar()
        Me.btnInterrupt = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel = New System.Windows.Forms.Panel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(24, 122)
        Me.ProgressBar1.Name = "_c039254a-ec51-448f-89b6-97901c44bf2e"
        Me.ProgressBar1.Size = New System.Drawing.Size(280, 38)
        Me.ProgressBar1.TabIndex = 0
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(24, 59)
        Me.lblDescription.Name = "_8dc1b9e9-abe7-4567-97e6-eb2089299e41"
        Me.lblDescription.Size = New System.Drawing.Size(280, 23)
        Me.lblDescription.TabIndex = 1
        Me.lblDescription.Text = "Downloading..."
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OverallProgress
        '
        Me.OverallProgress.Location = New System.Drawing.Point(24, 96)
        Me.OverallProgress.Name = "_19a87bd3-72ce-4153-a366-4e15b3439c27"
        Me.OverallProgress.Size = New System.Drawing.Size(280, 20)
        Me.OverallProgress.TabIndex = 3
        '
        'btnInterrupt
        '
        Me.btnInterrupt.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnInterrupt.Location = New System.Drawing.Point(128, 172)
        Me.btnInterrupt.Name = "_825a30d3-c3d3-4829-8627-0f5f69318439"
        Me.btnInterrupt.Size = New System.Drawing.Size(75, 23)
        Me.btnInterrupt.TabIndex = 4
        Me.btnInterrupt.Text = "Cancel"
        Me.btnInterrupt.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.ErrorImage = Nothing
        Me.PictureBox1.Image = Global.My.Resources.Resources.calbevik_transparent
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(137, -3)
        Me.PictureBox1.Name = "_4f646856-ea6a-4c4c-93d6-1abcc3499160"
        Me.PictureBox1.Size = New System.Drawing.Size(60, 60)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel
        '
        Me.Panel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel.BackColor = System.Drawing.Color.DarkCyan
        Me.Panel.Controls.Add(Me.PictureBox1)
        Me.Panel.Location = New System.Drawing.Point(-4, -1)
        Me.Panel.Name = "_20148174-f4c0-4495-954d-ef83f5c98a18"
        Me.Panel.Size = New System.Drawing.Size(336, 48)
        Me.Panel.TabIndex = 5
        '
        'DownloadProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(329, 210)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel)
        Me.Controls.Add(Me.btnInterrupt)
        Me.Controls.Add(Me.OverallProgress)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.ProgressBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "_32134dea-9d69-473f-9c79-084eda9bdd50"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Downloading..."
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public WithEvents OverallProgress As System.Windows.Forms.ProgressBar
    Public WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents btnInterrupt As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel As System.Windows.Forms.Panel
End Class
End Namespace
