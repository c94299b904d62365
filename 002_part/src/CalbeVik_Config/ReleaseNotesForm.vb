Imports CalbeVik_Config.Wspolne
Imports System.Net

Namespace CalbeVik_Config
Public Class ReleaseNotesForm

    Dim updateFilePath As String = ""

    Public Sub New()
        '' This call is required by the designer.
        InitializeComponent()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnOpenUpdateLink_Click(sender As Object, e As EventArgs) Handles btnOpenUpdateLink.Click
        Try
            If Wspolne.늳닜.닌.Contains(".zip") Then
                updateFilePath = IO.Path.GetTempPath() & Guid.NewGuid().ToString & ".zip"

                Dim frm As New WebClient

                AddHandler frm.DownloadProgressChanged, AddressOf WebClient_DownloadProgressChanged
                AddHandler frm.DownloadFileCompleted, AddressOf WebClient_DownloadFileCompleted

                frm.DownloadFileAsync(New Uri(Wspolne.늳닜.닌), updateFilePath)

                Me.btnOpenUpdateLink.Visible = False
                Me.ProgressBar.Visible = True
                Me.Cursor = Cursors.WaitCursor
            Else
                Process.Start(Wspolne.늳닜.닌)
            End If
        Catch ex As Exception
            MsgBox("Chyba při stahování aktualizace: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub WebClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
        Dim weiter As Double = Double.Parse(e.BytesReceived.ToString)
        Dim total As Double = Double.Parse(e.TotalBytesToReceive.ToString)
        If total <= 0 Then Return
        Dim percentage As Double = weiter / total * 100

        Me.ProgressBar.Value = Integer.Parse(Math.Truncate(percentage).ToString)
    End Sub

    Private Sub WebClient_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        Me.btnOpenUpdateLink.Visible = True
        Me.ProgressBar.Visible = False
        Me.Cursor = Cursors.Default
        If e.Error IsNot Nothing Then
            MsgBox("Chyba při stahování aktualizace: " & e.Error.Message, MsgBoxStyle.Critical)
            Return
        End If

        Process.Start(updateFilePath)
        Application.Exit()
    End Sub

    Public Function GetRandomNumber(ByVal lowerBound As Integer, ByVal upperBound As Integer)
        Randomize()
        Return CInt(Int((upperBound - lowerBound + 1) * Rnd() + lowerBound))
    End Function

    Private Sub ReleaseNotesForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.txtCurrentVersion.Text = GetVersion()
        Dim randomId As Integer = GetRandomNumber(1, 100)

        webVersionHistory.Navigate("https://archive.example/versions/notes.php?id=" & randomId)
        webVersionHistory.Refresh(WebBrowserRefreshOption.Completely)

        If Wspolne.늳닜.뉷 Then
            Me.lblMessage.Text = "Dostupná aktualizace! (verze " & Wspolne.늳닜.뉸 & ")"
            Me.lblMessage.ForeColor = Color.OrangeRed
        Else
            Me.btnOpenUpdateLink.Enabled = False
        End If
    End Sub
End Class
End Namespace
