' Reads the start-up options into a CommandLineArguments object and handles two user actions that
' queue bulk changes for the accounts in dtUsers. Both handlers describe the change as a list of
' BulkModifyTemplate entries inside a new UpdateUserInfo. They store it in the shared updateInfo
' field and then start bwkUpdateUsers, so that field must be set before RunWorkerAsync is called.
Imports CalbeRen
Imports System.DirectoryServices
Imports System.DirectoryServices.ActiveDirectory
Imports System.Deployment.Application
Imports System.Security.Principal

Partial Public Class frmBulkADUsers
    Inherits System.Windows.Forms.Form

    Private Function parseCommandLine() As CommandLineArguments
        Dim bCommandLineInvalid As Boolean = False
        parseCommandLine = New CommandLineArguments
        Try
            ' Options that take a value read the next argument. If an option is repeated, the last
            ' value wins.
            For n As Integer = 0 To My.Application.CommandLineArgs.Count - 1
                Select Case My.Application.CommandLineArgs(n)
                    Case "-u", "/u", "u"
                        ' Moving n past the value lets the For step land on the next option. For
                        ' example, with "-s dc1 -port 636", n goes 0→1 to read "dc1", and the loop
                        ' then continues at 2.
                        n = n + 1
                        parseCommandLine.UserName = My.Application.CommandLineArgs(n)
                    Case "-p", "/p", "p"
                        n = n + 1
                        parseCommandLine.Password = My.Application.CommandLineArgs(n)
                    Case "-s", "/s", "s"
                        n = n + 1
                        parseCommandLine.Server = My.Application.CommandLineArgs(n)
                    Case "-port", "/port", "port"
                        n = n + 1
                        parseCommandLine.Port = CInt(My.Application.CommandLineArgs(n))
                    Case "-root", "/root", "root"
                        n = n + 1
                        parseCommandLine.Root = My.Application.CommandLineArgs(n)
                    ' Any unknown token stops parsing at once, so later options are ignored.
                    Case Else
                        bCommandLineInvalid = True
                        Exit For
                End Select
            Next
        Catch ex As Exception
            ' A missing value after an option makes the index run past Count, and a non-numeric
            ' port makes CInt fail. Both land here.
            bCommandLineInvalid = True
        End Try
        ' Shows the usage text from resources. Application.Exit asks the application to close, but
        ' the function still returns its object.
        If bCommandLineInvalid Then
            MessageBox.Show(My.Resources.CommandLine.ToString, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Application.Exit()
        End If
    End Function

    Private Sub bttnBulkModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If dtUsers.Rows.Count = 0 Then
            MessageBox.Show("No user accounts have been selected", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' Commits pending row edits so that later change tracking on dtUsers starts from the
            ' current values.
            dtUsers.AcceptChanges()
            Dim bulkModify As New frmBulkModify
            Dim bulkModifyTemplates As List(Of BulkModifyTemplate)
            bulkModify.ADBinding = adBinding
            bulkModify.ShowDialog()
            bulkModifyTemplates = bulkModify.BulkModifyTemplates
            ' The update is only queued when the dialog returned at least one template.
            If bulkModifyTemplates.Count > 0 Then
                setStatus("Bulk Modify...", picUpdate)
                updateInfo = New UpdateUserInfo
                updateInfo.UpdateType = UpdateUserInfo.UpdateTypes.BulkModify
                updateInfo.BulkModifyTemplates = bulkModifyTemplates
                bwkUpdateUsers.RunWorkerAsync()
            End If
        End If
    End Sub

    Private Sub MoveUsersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveUsersToolStripMenuItem.Click
        Dim ouPicker As New frmSyriVanSelectOU
        ouPicker.ScopeOptionsVisible = False
        ouPicker.CanSelectDomain = False
        ouPicker.ADBinding = adBinding
        ouPicker.Text = "Select OU"
        ouPicker.ShowDialog()
        ' An empty SelectedOU means no OU was chosen, so nothing runs.
        If ouPicker.SelectedOU <> "" Then
            setStatus("Move Users...", picMove)
            Dim updateTemplates As New List(Of BulkModifyTemplate), updateTemplate As BulkModifyTemplate
            ' A move is expressed as a single Replace of "ParentContainer" with the chosen OU.
            updateTemplate = New BulkModifyTemplate("ParentContainer", ouPicker.SelectedOU, BulkModifyTemplate.FrameworkTypes.NotApplicable, BulkModifyTemplate.ModifyModes.Replace, False)
            updateTemplates.Add(updateTemplate)
            updateInfo = New UpdateUserInfo
            updateInfo.BulkModifyTemplates = updateTemplates
            updateInfo.UpdateType = UpdateUserInfo.UpdateTypes.MoveUsers
            bwkUpdateUsers.RunWorkerAsync()
        End If
    End Sub

End Class
