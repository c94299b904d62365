Namespace CalbeVik_Config
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReleaseNotesForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.webVersionHistory = New System.Windows.Forms.WebBrowser()
        Me.txtCurrentVersion = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnOpenUpdateLink = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "NOVĚJŠÍ PŘÍZNAM:"
        '
        'webVersionHistory
        '
        Me.webVersionHistory.AllowNavigation = False
        Me.webVersionHistory.AllowWebBrowserDrop = False
        Me.webVersionHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.webVersionHistory.IsWebBrowserContextMenuEnabled = False
        Me.webVersionHistory.Location = New System.Drawing.Point(12, 92)
        Me.webVersionHistory.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webVersionHistory.Name = "웹브라우저"
        Me.webVersionHistory.ScriptErrorsSuppressed = True
        Me.webVersionHistory.Size = New System.Drawing.Size(726, 379)
        Me.webVersionHistory.TabIndex = 2
        Me.webVersionHistory.WebBrowserShortcutsEnabled = False
        '
        'txtCurrentVersion
        '
        Me.txtCurrentVersion.Location = New System.Drawing.Point(169, 18)
        Me.txtCurrentVersion.Name = "텍스트현재버전"
        Me.txtCurrentVersion.ReadOnly = True
        Me.txtCurrentVersion.Size = New System.Drawing.Size(100, 20)
        Me.txtCurrentVersion.TabIndex = 3
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(335, 480)
        Me.btnClose.Name = "버튼닫기"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Zavřít"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnOpenUpdateLink
        '
        Me.btnOpenUpdateLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnOpenUpdateLink.Location = New System.Drawing.Point(275, 16)
        Me.btnOpenUpdateLink.Name = "버튼업데이트하기"
        Me.btnOpenUpdateLink.Size = New System.Drawing.Size(136, 23)
        Me.btnOpenUpdateLink.TabIndex = 6
        Me.btnOpenUpdateLink.Text = "Stáhnout aktualizaci"
        Me.btnOpenUpdateLink.UseVisualStyleBackColor = True
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.Green
        Me.lblMessage.Location = New System.Drawing.Point(21, 49)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(227, 13)
        Me.lblMessage.TabIndex = 7
        Me.lblMessage.Text = "Máte nejnovější verzi CalbeVik Konfigu"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(276, 16)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(321, 22)
        Me.ProgressBar.TabIndex = 8
        Me.ProgressBar.Visible = False
        '
        'ReleaseNotesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(750, 515)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.btnOpenUpdateLink)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtCurrentVersion)
        Me.Controls.Add(Me.webVersionHistory)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ProgressBar)
        Me.MinimumSize = New System.Drawing.Size(766, 554)
        Me.Name = "닞"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Poznámky vydání"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents webVersionHistory As System.Windows.Forms.WebBrowser
    Friend WithEvents txtCurrentVersion As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOpenUpdateLink As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
End Class
End Namespace
