' Edits the bulk-modify settings: Load copies the saved values into the controls, the folder
' button fills the path box, and OK writes them back. OK saves only if the path, with any
' %mydocuments% token expanded, names an existing folder; otherwise it shows an error and the form
' stays open. Cancel closes without saving anything.
Imports System.IO

Public Class frmBulkConfig

    Private Sub bttnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOpen.Click
        Dim fb As New FolderBrowserDialog
        ' If the documents folder cannot be read, the failure is ignored and the dialog opens at
        ' its own default.
        Try
            Dim defaultPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            fb.SelectedPath = defaultPath
        Catch ex As Exception
        End Try
        ' A cancelled or empty selection leaves the current path text unchanged.
        If fb.ShowDialog() = DialogResult.OK AndAlso Not (fb.SelectedPath = "") Then
            txtPath.Text = fb.SelectedPath
        End If
    End Sub

    Private Sub bttnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOK.Click
        Dim pth As String = ""
        Try
            ' The %mydocuments% token matches in any case; the expanded path is used only for the
            ' existence check below.
            pth = Replace(txtPath.Text, "%mydocuments%", My.Computer.FileSystem.SpecialDirectories.MyDocuments, , , CompareMethod.Text)
        Catch ex As Exception
            ' If expansion throws, the raw text is checked as typed.
            pth = txtPath.Text
        End Try
        If (Directory.Exists(pth)) Then
            ' The unexpanded text is stored, so a %mydocuments% token is kept in the setting.
            My.Settings.BulkModifyLogsPath = txtPath.Text
            My.Settings.DisplayResultsAfterAccountControl = chkAutoShowAccountControl.Checked
            My.Settings.DisplayResultsAfterBulkModify = chkAutoShowBulkModify.Checked
            My.Settings.BulkModifyAutoRefresh = chkAutoRefresh.Checked
            My.Settings.MultiValuedAttributeSeparator = txtMVSep.Text
            My.Settings.Save()
            Me.Close()
        Else
            MessageBox.Show("Error verifying the selected folder.  Please check that the folder exists.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If

    End Sub

    Private Sub bttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Mirrors the five settings that OK saves.
    ''' </summary>
    Private Sub frmBulkConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtPath.Text = My.Settings.BulkModifyLogsPath
        chkAutoShowAccountControl.Checked = My.Settings.DisplayResultsAfterAccountControl
        chkAutoShowBulkModify.Checked = My.Settings.DisplayResultsAfterBulkModify
        chkAutoRefresh.Checked = My.Settings.BulkModifyAutoRefresh
        txtMVSep.Text = My.Settings.MultiValuedAttributeSeparator
    End Sub
End Class
