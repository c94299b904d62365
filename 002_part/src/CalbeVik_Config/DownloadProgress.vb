' Shows a topmost progress window whose interrupt button, after a Yes/No confirmation, asks one of
' the main form's two background workers to cancel. DownloadType is read in Load, so the caller
' sets it before showing the form; left at its default, the button stays disabled.
Imports Resources

Namespace CalbeVik_Config
Public Class DownloadProgress
    Public DownloadType As String = StringTable.닟()

    Private Sub DownloadProgress_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        TopMost = True
        If DownloadType = StringTable.닟() Then
            btnInterrupt.Enabled = False
        Else
            btnInterrupt.Enabled = True
        End If
    End Sub

    Private Sub btnInterrupt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInterrupt.Click
        ' An unrecognised non-default type still disables the button and changes the label, but
        ' cancels no worker.
        If MessageBox.Show(StringTable.닇닦(), "CalbeVik", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes And DownloadType <> StringTable.닟() Then
            If DownloadType = StringTable.닇닐() Then
                My.Forms.MainForm.BackgroundWorker1.CancelAsync()
            ElseIf DownloadType = StringTable.닇늙() Then
                My.Forms.MainForm.BackgroundWorker2.CancelAsync()
            End If
            btnInterrupt.Enabled = False
            lblDescription.Text = StringTable.닇닩()
        End If
    End Sub

    Private Sub DownloadProgress_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Color.Gray, ButtonBorderStyle.Solid)
    End Sub

End Class
End Namespace
