' Lists, deletes and renames profiles in a grid filled from Wspolne.Foldery.GetInstances(True)
' when the form loads. Delete and rename read the name from column 0 of the first selected row,
' and both refuse the same protected name and the active instance. After Foldery reports success,
' each handles any task flagged in column 3, rebinds the grid and updates the matching item in
' MainForm's profile menu.
Imports System.Text.RegularExpressions

Namespace CalbeVik_Config
Public Class ProfilesForm
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub
    ''' <summary>
    ''' Runs on form load and again after each successful delete or rename. If the SQL connection
    ''' check fails, it shows a message and closes the form before binding anything.
    ''' AutoGenerateColumns is off, so only the designer's columns appear, and the handlers read
    ''' cells 0 and 3 from them.
    ''' </summary>
    Private Sub LoadProfiles(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not Wspolne.PolaczenieSql() Then
            MessageBox.Show(Global.Resources.StringTable.닓())
            Close()
            Return
        End If

        Dim profiles As DataTable = Wspolne.Foldery.GetInstances(True)
        Me.dgProfiles.AutoGenerateColumns = False
        Me.dgProfiles.DataSource = profiles
    End Sub
    ''' <summary>
    ''' On Error Resume Next lets every later step run even if one throws, so the grid and menu
    ''' still refresh if the task update fails. A failed delete of the profile itself ends it.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        On Error Resume Next
        If Me.dgProfiles.SelectedRows.Count = 0 Then Return
        Dim profileName As String = Me.dgProfiles.SelectedRows(0).Cells(0).Value.ToString()

        If profileName = Global.Resources.StringTable.늅늩() Then
            MsgBox(Global.Resources.StringTable.늅늈(), vbExclamation)
            Return
        ElseIf Wspolne.Foldery.InstanceName = profileName Then
            MsgBox(Global.Resources.StringTable.늅닰(), vbExclamation)
            Return
        End If

        Dim answer As DialogResult = MessageBox.Show(Global.Resources.StringTable.늅늞() & profileName & Global.Resources.StringTable.늅닎(), Global.Resources.StringTable.늅닗(), MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If answer = DialogResult.Yes Then
            ' A profile that could not be deleted keeps its task and menu entry.
            If Not Wspolne.Foldery.DeleteInstance(profileName) Then Return
            ' The task is deleted only when cell 3 differs from the table string and converts to
            ' True. The cell must be read before LoadProfiles rebinds the grid and replaces the
            ' selected row.
            If (Me.dgProfiles.SelectedRows(0).Cells(3).Value.ToString() <> Global.Resources.StringTable.닟()) Then
                If (CBool(Me.dgProfiles.SelectedRows(0).Cells(3).Value.ToString())) Then
                    CalbeVik_Config.Helper.DeleteTask(profileName)
                End If
            End If
            LoadProfiles(Nothing, Nothing)
            ' Scanning starts at index 3, so the first three menu items are never compared. Exit
            ' For stops after the first match, so RemoveAt never shifts an index the loop still
            ' uses.
            For index As Integer = 3 To My.Forms.MainForm.mnuProfile.DropDownItems.Count - 1
                Dim menuItem As ToolStripMenuItem = My.Forms.MainForm.mnuProfile.DropDownItems(index)
                If menuItem.Text = profileName Then
                    My.Forms.MainForm.mnuProfile.DropDownItems.RemoveAt(index)
                    Exit For
                End If
            Next
        End If
    End Sub
    Private Sub btnRename_Click(sender As Object, e As EventArgs) Handles btnRename.Click
        On Error Resume Next
        If Me.dgProfiles.SelectedRows.Count = 0 Then Return
        Dim profileName As String = Me.dgProfiles.SelectedRows(0).Cells(0).Value.ToString()

        If profileName = Global.Resources.StringTable.늅늩() Then
            MsgBox(Global.Resources.StringTable.늅늎(), vbExclamation)
            Return
        ElseIf Wspolne.Foldery.InstanceName = profileName Then
            MsgBox(Global.Resources.StringTable.늅닰(), vbExclamation)
            Return
        End If

        Dim newName As String = InputBox(Global.Resources.StringTable.늅닓() & profileName, Global.Resources.StringTable.늅닅(), Global.Resources.StringTable.닟())

        ' When the input equals this table string, the rename ends with no change.
        If newName = Global.Resources.StringTable.닟() Then Return

        If Not Regex.IsMatch(newName, Global.Resources.StringTable.늅늷()) Then
            MsgBox(Global.Resources.StringTable.늅닃(), vbExclamation)
            Return
        End If

        ' The new name must match the table's pattern and must not already exist before
        ' RenameInstance is called.
        If Wspolne.Foldery.InstanceExists(newName) Then
            MsgBox(Global.Resources.StringTable.늅뉴(), vbExclamation)
            Return
        End If

        ' When RenameInstance returns False, the task, grid and menu stay as they were.
        If Not Wspolne.Foldery.RenameInstance(profileName, newName) Then Return
        If (Me.dgProfiles.SelectedRows(0).Cells(3).Value.ToString() <> Global.Resources.StringTable.닟()) Then
            If (CBool(Me.dgProfiles.SelectedRows(0).Cells(3).Value.ToString())) Then
                ' The old name's task is removed. Then the same executable is started through the
                ' shell, with a verb and arguments from the table placed around the new name.
                ' Process.Start does not wait for that process.
                CalbeVik_Config.Helper.DeleteTask(profileName)
                Dim startInfo As New ProcessStartInfo()
                startInfo.UseShellExecute = True
                startInfo.WorkingDirectory = Environment.CurrentDirectory
                startInfo.FileName = Application.ExecutablePath
                startInfo.Verb = Global.Resources.StringTable.늅늣()
                startInfo.Arguments = Global.Resources.StringTable.늅닜() & newName & Global.Resources.StringTable.늅닞()
                Process.Start(startInfo)
            End If
        End If
        LoadProfiles(Nothing, Nothing)
        ' Unlike delete, this keeps the matching menu item and only sets its Text to the new name.
        For index As Integer = 3 To My.Forms.MainForm.mnuProfile.DropDownItems.Count - 1
            Dim menuItem As ToolStripMenuItem = My.Forms.MainForm.mnuProfile.DropDownItems(index)
            If menuItem.Text = profileName Then
                My.Forms.MainForm.mnuProfile.DropDownItems(index).Text = newName
                Exit For
            End If
        Next
    End Sub
End Class
End Namespace
