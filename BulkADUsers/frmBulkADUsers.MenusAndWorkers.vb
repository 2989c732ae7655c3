' Provides the menu, toolbar and background-worker plumbing of the bulk user form. Toolbar buttons
' forward to their matching menu handlers, and menu handlers open dialogs whose accepted results
' are written back to My.Settings and saved. Acquiring and updating users run on two
' BackgroundWorkers: each DoWork picks a routine from the mode stored in getUsersInfo or
' updateInfo, both report through one ProgressChanged handler that unboxes a ProgressState, and
' each completion handler rebinds dtUsers to the grid before showing a summary built from the
' stored ProgressState. The connection comes from command-line values, the environment or a
' connection dialog, and every accepted binding passes through updateBinding.
Imports System.DirectoryServices
Imports CalbeRen
Imports SolreNo

Partial Public Class frmBulkADUsers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counters and messages for one run. Being a Structure it is copied on assignment, so a
    ''' ProgressState passed as UserState or read into a local reflects the counts at that moment
    ''' only.
    ''' </summary>
    Protected Friend Structure ProgressState
        ''' <summary>
        ''' Zero or less makes both percentage properties return 0 instead of dividing by zero.
        ''' </summary>
        Dim TotalItemCount As Integer
        Dim ItemsProcessed As Integer
        Dim StatusText As String
        Dim ErrorCount As Integer
        Dim WarningsCount As Integer
        Dim SucceededCount As Integer
        Dim NoChangeCount As Integer
        ''' <summary>
        ''' Every added message followed by CrLf; the ProgressChanged handler appends the whole
        ''' buffer to txtStatus whenever it is non-empty.
        ''' </summary>
        Dim ErrorBuffer As String
        ''' <summary>
        ''' Stays Nothing until the first AddWarning or AddError call, which each create it on
        ''' demand; ErrorText treats Nothing as no messages.
        ''' </summary>
        Dim ErrorList As List(Of String)

        ''' <summary>
        ''' Joins ErrorList with AppendLine, so each message ends with a line break: two errors "a"
        ''' and "b" give "a" newline "b" newline. Returns an empty string when nothing was ever
        ''' added, which the completion handlers test.
        ''' </summary>
        ReadOnly Property ErrorText() As String
            Get
                If ErrorList Is Nothing Then
                    ErrorText = ""
                Else
                    Dim sb As New System.Text.StringBuilder
                    For Each errorString As String In ErrorList
                        sb.AppendLine(errorString)
                    Next
                    ErrorText = sb.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Stored as "name (Warning): message" and counted in WarningsCount only, so the completion
        ''' handlers pick the warning dialog only while ErrorCount stays zero.
        ''' </summary>
        Sub AddWarning(ByVal objectName As String, ByVal message As String)
            If ErrorList Is Nothing Then
                ErrorList = New List(Of String)
            End If
            Dim warning As String = objectName & " (Warning): " & message
            Me.ErrorList.Add(warning)
            ErrorBuffer += warning & vbCrLf
            WarningsCount += 1
        End Sub
        ''' <summary>
        ''' Stored as "name (Error): message"; any error makes the password and unlock summaries use
        ''' the Failed icon regardless of warnings.
        ''' </summary>
        Sub AddError(ByVal objectName As String, ByVal message As String)
            If ErrorList Is Nothing Then
                ErrorList = New List(Of String)
            End If
            Dim errorString As String = objectName & " (Error): " & message
            ErrorList.Add(errorString)
            ErrorBuffer += errorString & vbCrLf
            ErrorCount += 1
        End Sub
        ''' <summary>
        ''' Stores the text as given, with no object name or "(Error)" prefix, yet still counts it
        ''' in ErrorCount.
        ''' </summary>
        Sub AddError(ByVal ErrorText As String)
            If ErrorList Is Nothing Then
                ErrorList = New List(Of String)
            End If
            ErrorList.Add(ErrorText)
            ErrorBuffer += ErrorText & vbCrLf
            ErrorCount += 1
        End Sub

        ''' <summary>
        ''' VB's "/" yields a Double, so there is no integer truncation: 1 of 3 gives 33.33, stored
        ''' as 33; 2 of 3 gives 66.67, rounded to 67 on conversion to Short. Reaching or passing the
        ''' total returns exactly 100.
        ''' </summary>
        ReadOnly Property PercentageComplete() As Short
            Get
                If TotalItemCount > 0 Then
                    If ItemsProcessed >= TotalItemCount Then
                        PercentageComplete = 100
                    Else
                        PercentageComplete = (ItemsProcessed / TotalItemCount) * 100
                    End If
                Else
                    PercentageComplete = 0
                End If
            End Get
        End Property

        ''' <summary>
        ''' The same calculation one item earlier: 5 of 10 gives 40 where PercentageComplete gives
        ''' 50. With 2 of 1000 and 3 of 1000 both round to 0, so the two values differ only when the
        ''' latest item moved the rounded percentage.
        ''' </summary>
        ReadOnly Property PreviousPercentageComplete() As Short
            Get
                If Me.TotalItemCount > 0 Then
                    If Me.ItemsProcessed - 1 >= Me.TotalItemCount Then
                        Return 100
                    Else
                        Return ((Me.ItemsProcessed - 1) / Me.TotalItemCount) * 100
                    End If
                Else
                    Return 0
                End If
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Parameters for one acquire run, read by bwkAcquireUsers_DoWork. Only FromGroup mode passes
    ''' fields (FromGroups and IncludeNested) directly; the other modes call their routines with no
    ''' arguments. Progress is read back by the completion handler for the summary.
    ''' </summary>
    Protected Friend Structure AcquireUserInfo
        ''' <summary>
        ''' Values are fixed explicitly, so any stored or compared number keeps its meaning if
        ''' members are reordered.
        ''' </summary>
        Enum AcquireModes
            FromGroup = 0
            FromQuery = 1
            FromList = 2
            RefreshExisting = 3
        End Enum
        Public SearchFilter As String
        Public SearchRoots As ArrayList
        Public SearchScope As SearchScope
        Public FromGroups As Hashtable
        Public IncludeNested As Boolean
        Public UserList As String
        Public AcquireMode As AcquireModes
        Public Progress As ProgressState
    End Structure

    ''' <summary>
    ''' Copies the six saved generation settings into the dialog and writes them back only on OK;
    ''' cancelling leaves settings untouched. Length is stored as a string, hence CInt going in and
    ''' CStr coming out.
    ''' </summary>
    Private Sub PasswordGenerationOptionsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PasswordGenerationOptionsToolStripMenuItem.Click
        Dim dlg As New CalbeRen.frmGenerate
        dlg.PasswordMask = My.Settings.GeneratePasswordMask
        dlg.IncludeUpperCase = My.Settings.GeneratePasswordIncludeUpperCase
        dlg.PasswordLength = CInt(My.Settings.GeneratePasswordLength)
        dlg.IncludeLowerCase = My.Settings.GeneratePasswordIncludeLowerCase
        dlg.IncludeDigit = My.Settings.GeneratePasswordIncludeDigit
        dlg.IncludeSymbols = My.Settings.GeneratePasswordIncludeSymbols
        dlg.ShowDialog()
        If dlg.DialogResult = Windows.Forms.DialogResult.OK Then
            My.Settings.GeneratePasswordMask = dlg.PasswordMask
            My.Settings.GeneratePasswordIncludeUpperCase = dlg.IncludeUpperCase
            My.Settings.GeneratePasswordLength = CStr(dlg.PasswordLength)
            My.Settings.GeneratePasswordIncludeLowerCase = dlg.IncludeLowerCase
            My.Settings.GeneratePasswordIncludeDigit = dlg.IncludeDigit
            My.Settings.GeneratePasswordIncludeSymbols = dlg.IncludeSymbols
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Opens the results dialog with the current binding and default log folder but no log file,
    ''' unlike the post-update path, which presets one.
    ''' </summary>
    Private Sub RollbackModificationsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RollbackModificationsToolStripMenuItem.Click
        Dim dlg As New frmBulkModifyResults(Me.adBinding)
        dlg.DefaultLogFileFolder = My.Settings.BulkModifyLogsPath
        dlg.ShowDialog()
    End Sub

    ''' <summary>
    ''' Passes the original sender and e through, whereas the toolbar buttons below pass Nothing, so
    ''' bttnBulkModify_Click must work with either.
    ''' </summary>
    Private Sub ModifyAttributesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyAttributesToolStripMenuItem.Click
        bttnBulkModify_Click(sender, e)
    End Sub

    Private Sub ConfigToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigToolStripMenuItem.Click
        Dim dlg As New frmBulkConfig
        dlg.ShowDialog()
    End Sub

    Private Sub PropertiesToLoadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PropertiesToLoadToolStripMenuItem.Click
        Dim dlg As New frmProperties
        dlg.PropertiesToLoad = Me.propertiesToLoad
        dlg.ShowDialog()
        ' On OK the order matters: replace the collection, persist it as XML, update the schema,
        ' then refresh so the grid is reloaded with the new property list.
        If dlg.DialogResult = Windows.Forms.DialogResult.OK Then

            Me.propertiesToLoad = dlg.PropertiesToLoad
            Dim newPropDoc As New Xml.XmlDocument
            ' LoadXml throws if the converted text is not well-formed XML, which would stop the
            ' save and refresh.
            newPropDoc.LoadXml(SolreNo.Common.NameValueCollectionToXML(propertiesToLoad))
            My.Settings.PropertiesToLoad = newPropDoc
            My.Settings.Save()
            updateSchema()
            RefreshToolStripMenuItem_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The checked state is both persisted and applied at once to pnlControls.
    ''' </summary>
    Private Sub PasswordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordToolStripMenuItem.Click
        My.Settings.DisplayBulkPasswordChanger = PasswordToolStripMenuItem.Checked
        My.Settings.Save()
        pnlControls.Visible = PasswordToolStripMenuItem.Checked
    End Sub

    ''' <summary>
    ''' Only the acquire and update workers block closing; the version-check worker is not tested.
    ''' </summary>
    Private Sub frmBulkPasswordControl_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If bwkAcquireUsers.IsBusy Or bwkUpdateUsers.IsBusy Then
            MessageBox.Show("Please wait for the current operation to complete before you close the Bulk Password Control dialog", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Each toolbar button forwards to its menu handler with Nothing for sender and e, so those
    ''' handlers must not depend on either.
    ''' </summary>
    Private Sub tsbFromOU_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbFromOU.Click
        FromOUToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbFromGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbFromGroup.Click
        FromGroupToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbFromList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbFromList.Click
        FromListToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbFromQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbFromQuery.Click
        FromQueryToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbRefresh.Click
        RefreshToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbClear.Click
        ClearListToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbExportToExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbExportToExcel.Click
        MicrosoftExcelXLSToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbExportToCSV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbExportToCSV.Click
        CSVToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbExportToTSV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbExportToTSV.Click
        TABSeperatedTXTToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbBulkModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbBulkModify.Click
        bttnBulkModify_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbAllowEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbAllowEdit.Click
        AllowModificationsToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbUndoEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbUndoEdit.Click
        CancelModificationsToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbApplyModifications_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbApplyModifications.Click
        ApplyModificationsToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbMove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbMove.Click
        MoveUsersToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbEditInExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbEditInExcel.Click
        EditInExcelToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbCSVUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbCSVUpdate.Click
        CSVUpdateToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    Private Sub tsbRollback_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbRollback.Click
        RollbackModificationsToolStripMenuItem_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Runs off the UI thread and reads the mode set in getUsersInfo before RunWorkerAsync; a mode
    ''' outside the four cases does nothing. Exceptions are caught and shown here, so
    ''' RunWorkerCompleted sees e.Error as Nothing for them.
    ''' </summary>
    Private Sub bwkAcquireUsers_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkAcquireUsers.DoWork
        Try
            Select Case Me.getUsersInfo.AcquireMode
                Case AcquireUserInfo.AcquireModes.FromGroup
                    getUsersFromGroups(getUsersInfo.FromGroups, getUsersInfo.IncludeNested)
                Case AcquireUserInfo.AcquireModes.FromQuery
                    getUsersFromQuery()
                Case AcquireUserInfo.AcquireModes.FromList
                    getUsersFromList()
                Case AcquireUserInfo.AcquireModes.RefreshExisting
                    refreshUserData()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both workers and raised on the UI thread. UserState must be a boxed ProgressState
    ''' or the CType throws, and pbStatus.Value throws ArgumentOutOfRangeException for a percentage
    ''' outside the bar's Minimum to Maximum.
    ''' </summary>
    Private Sub bwkWorkers_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwkAcquireUsers.ProgressChanged, bwkUpdateUsers.ProgressChanged
        pbStatus.Value = e.ProgressPercentage
        Dim progressData As ProgressState = CType(e.UserState, ProgressState)
        lblProgress.Text = progressData.ItemsProcessed.ToString & " / " & progressData.TotalItemCount.ToString
        ' An empty StatusText keeps the previous label, and an unchanged one skips resetting the
        ' label and tooltip.
        If (progressData.StatusText <> "" And Not progressData.StatusText = lblStatusDetail.Text) Then
            lblStatusDetail.Text = progressData.StatusText
            ToolTip1.SetToolTip(lblStatusDetail, progressData.StatusText)
        End If
        If progressData.ErrorBuffer <> "" Then
            txtStatus.AppendText(progressData.ErrorBuffer)
        End If
    End Sub


    ''' <summary>
    ''' Runs on the UI thread after the worker ends. The grid is rebound to dtUsers and bindGrid
    ''' called before any notification, so acquired rows are already shown behind the dialog.
    ''' </summary>
    Private Sub bwkAcquireUsers_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkAcquireUsers.RunWorkerCompleted
        GC.Collect()
        resetStatus()
        gvUsers.DataSource = dtUsers
        bindGrid()

        ' e.Error's message is added to the text shown, but the dialog opens only when
        ' ProgressState recorded messages; e.Error alone does not open it.
        Dim errorBuffer As String = getUsersInfo.Progress.ErrorText
        If Not e.Error Is Nothing Then
            errorBuffer = errorBuffer & vbCrLf & e.Error.Message
        End If
        If Not getUsersInfo.Progress.ErrorText = "" Then
            ' No-change count is passed as 0 and its display hidden for acquire summaries.
            Dim notificationDialog As New frmNotification(frmNotification.NotificationIcons.Warning, _
             "One or more errors occurred, please review the error log for more information", "Acquire Users", errorBuffer, getUsersInfo.Progress.SucceededCount, getUsersInfo.Progress.WarningsCount, getUsersInfo.Progress.ErrorCount, 0)
            notificationDialog.IsNoChangeVisible = False
            notificationDialog.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Requests cancellation of whichever workers are busy; CancelAsync only sets
    ''' CancellationPending, so work stops when the running routine checks it. The link is disabled
    ''' here so it cannot be clicked again.
    ''' </summary>
    Private Sub lnkCancel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCancel.LinkClicked
        If bwkAcquireUsers.IsBusy Then
            bwkAcquireUsers.CancelAsync()
        End If
        If bwkUpdateUsers.IsBusy Then
            bwkUpdateUsers.CancelAsync()
        End If
        lnkCancel.Text = "Cancellation Pending..."
        lnkCancel.Enabled = False
    End Sub

    ''' <summary>
    ''' Parameters for one update run, read by bwkUpdateUsers_DoWork and again by its completion
    ''' handler to choose what results to show.
    ''' </summary>
    Protected Friend Structure UpdateUserInfo
        ''' <summary>
        ''' ChangePasswords, UnlockUsers, DataTableUpdate and RunScript get their own routines;
        ''' EnableUsers, DisableUsers, MoveUsers and BulkModify all go through
        ''' applyBulkModifications.
        ''' </summary>
        Enum UpdateTypes
            ChangePasswords
            EnableUsers
            DisableUsers
            MoveUsers
            BulkModify
            UnlockUsers
            DataTableUpdate
            RunScript
        End Enum
        Dim BulkModifyTemplates As List(Of BulkModifyTemplate)
        Dim UpdateType As UpdateTypes
        ''' <summary>
        ''' A non-empty path makes the completion handler open frmBulkModifyResults on that log
        ''' instead of a notification.
        ''' </summary>
        Dim LogFilePath As String
        Dim NewPassword As String
        Dim UniquePassword As Boolean
        Dim UpdateAttributes As System.Collections.Specialized.StringCollection
        Dim BindingColumn As String
        Dim MultiValuedSep As String
        Dim UpdateDT As DataTable
        Dim AllowBindToMany As Boolean
        Dim ScriptPath As String
        Dim Progress As ProgressState
    End Structure

    ''' <summary>
    ''' Same pattern as the acquire worker, but the message uses ex.ToString, so it includes the
    ''' exception type and stack trace.
    ''' </summary>
    Private Sub bwkUpdateUsers_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkUpdateUsers.DoWork
        Try
            Select Case updateInfo.UpdateType
                Case UpdateUserInfo.UpdateTypes.ChangePasswords
                    changePasswords()
                Case UpdateUserInfo.UpdateTypes.UnlockUsers
                    unlockUsers()
                Case UpdateUserInfo.UpdateTypes.DataTableUpdate
                    dataTableUpdate()
                Case UpdateUserInfo.UpdateTypes.RunScript
                    runScript()
                Case Else
                    applyBulkModifications()
            End Select
        Catch ex As Exception
            MessageBox.Show("Unexpected Error:" & ex.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rebinds the grid first, then decides whether and how to show results for
    ''' updateInfo.UpdateType.
    ''' </summary>
    Private Sub bwkUpdateUsers_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkUpdateUsers.RunWorkerCompleted
        GC.Collect()
        resetStatus()
        gvUsers.DataSource = dtUsers
        bindGrid()
        Dim displayResults As Boolean = True
        ' Enable and disable results are hidden when DisplayResultsAfterAccountControl is off, and
        ' bulk modify results when DisplayResultsAfterBulkModify is off.
        ' Every other update type always shows results.
        If My.Settings.DisplayResultsAfterAccountControl = False And updateInfo.UpdateType = UpdateUserInfo.UpdateTypes.DisableUsers Then displayResults = False
        If My.Settings.DisplayResultsAfterAccountControl = False And updateInfo.UpdateType = UpdateUserInfo.UpdateTypes.EnableUsers Then displayResults = False
        If My.Settings.DisplayResultsAfterBulkModify = False And updateInfo.UpdateType = UpdateUserInfo.UpdateTypes.BulkModify Then displayResults = False
        ' DisableUsers with DisplayResultsAfterAccountControl off shows nothing even with a log
        ' file. Otherwise a log path wins and the results dialog is disposed after closing;
        ' without one, only ChangePasswords and UnlockUsers produce a notification.
        If displayResults And Not updateInfo.LogFilePath = "" Then
            Dim resultsDlg As New frmBulkModifyResults(Me.adBinding)
            resultsDlg.BulkModifyLogFile = updateInfo.LogFilePath
            resultsDlg.DefaultLogFileFolder = My.Settings.BulkModifyLogsPath
            resultsDlg.ErrorLog = updateInfo.Progress.ErrorText
            resultsDlg.ShowDialog()
            resultsDlg.Dispose()
            resultsDlg = Nothing
        ElseIf displayResults Then
            Dim progress As ProgressState
            Select Case updateInfo.UpdateType
                Case UpdateUserInfo.UpdateTypes.ChangePasswords
                    progress = updateInfo.Progress
                    ' Errors take precedence over warnings: one error and three warnings gives the
                    ' Failed icon and error text.
                    If progress.ErrorCount > 0 Then
                        Dim errorNotificationDialog As New frmNotification(frmNotification.NotificationIcons.Failed, _
                         "Finished changing passwords. One or more errors occurred, please check the 'Error Log' tab for more information.", "Change Passwords", progress.ErrorText, progress.SucceededCount, progress.WarningsCount, progress.ErrorCount, progress.NoChangeCount)
                        errorNotificationDialog.ShowDialog()
                    ElseIf progress.WarningsCount > 0 Then
                        Dim warningNotificationDialog As New frmNotification(frmNotification.NotificationIcons.Warning, _
                         "Finished changing passwords. One or more warnings occurred, please check the 'Error Log' tab for more information.", "Change Passwords", progress.ErrorText, progress.SucceededCount, progress.WarningsCount, progress.ErrorCount, progress.NoChangeCount)
                        warningNotificationDialog.ShowDialog()
                    Else
                        Dim SuccessNotificationDialog As New frmNotification(frmNotification.NotificationIcons.Succeeded, _
                         "Finished changing passwords", "Change Passwords", progress.ErrorText, progress.SucceededCount, progress.WarningsCount, progress.ErrorCount, progress.NoChangeCount)
                        SuccessNotificationDialog.ShowDialog()
                    End If
                Case UpdateUserInfo.UpdateTypes.UnlockUsers
                    progress = updateInfo.Progress
                    If progress.ErrorCount > 0 Then
                        Dim errorNotificationDialog As New frmNotification(frmNotification.NotificationIcons.Failed, _
                         "Finished unlocking user accounts. One or more errors occurred, please check the 'Error Log' tab for more information.", "Unlock Users", progress.ErrorText, progress.SucceededCount, progress.WarningsCount, progress.ErrorCount, progress.NoChangeCount)
                        errorNotificationDialog.ShowDialog()
                    ElseIf progress.WarningsCount > 0 Then
                        Dim warningNotificationDialog As New frmNotification(frmNotification.NotificationIcons.Warning, _
                         "Finished unlocking user accounts. One or more warnings occurred, please check the 'Error Log' tab for more information.", "Unlock Users", progress.ErrorText, progress.SucceededCount, progress.WarningsCount, progress.ErrorCount, progress.NoChangeCount)
                        warningNotificationDialog.ShowDialog()
                    Else
                        Dim SuccessNotificationDialog As New frmNotification(frmNotification.NotificationIcons.Succeeded, _
                         "Finished unlocking user accounts", "Unlock Users", progress.ErrorText, progress.SucceededCount, progress.WarningsCount, progress.ErrorCount, progress.NoChangeCount)
                        SuccessNotificationDialog.ShowDialog()
                    End If
                ' Any other update type without a log file shows nothing.
                Case Else

            End Select
        End If
    End Sub



    ''' <summary>
    ''' An empty string or a Port of zero or less means the value was not supplied and the binding's
    ''' own value is kept.
    ''' </summary>
    Private Structure CommandLineArguments
        Dim UserName As String
        Dim Password As String
        Dim Server As String
        Dim Port As Integer
        Dim Root As String
    End Structure

    ''' <summary>
    ''' Starts from the USERDNSDOMAIN environment value, then overrides with each supplied argument.
    ''' Any exception, including a failed VerifyConnection, falls to the catch, which opens the
    ''' connection dialog and exits the application if that is cancelled.
    ''' </summary>
    Private Sub getDefaultConnection(ByVal commandLineArgs As CommandLineArguments)
        Try
            'Gets the Default Active Directory Server
            adBinding = New CalbeRen.SyriVanLDAPBinding
            adBinding.ServerOrDomain = Environment.GetEnvironmentVariable("USERDNSDOMAIN")

            If commandLineArgs.Server <> "" Then adBinding.ServerOrDomain = commandLineArgs.Server
            If commandLineArgs.UserName <> "" Then adBinding.UserName = commandLineArgs.UserName
            If commandLineArgs.Password <> "" Then adBinding.Password = commandLineArgs.Password
            If commandLineArgs.Port > 0 Then adBinding.Port = commandLineArgs.Port
            If commandLineArgs.Root <> "" Then adBinding.RootDN = commandLineArgs.Root
            ' A user name without a password cannot bind, so the connection dialog is shown to
            ' collect it.
            If adBinding.UserName <> "" And adBinding.Password = "" Then
                'Prompt for password
                If Not promptUserForConnection() Then
                    Application.Exit()
                End If
            End If
            ' Verified before updateBinding, so on this path the minimum password length is read
            ' only from a binding that connected.
            adBinding.VerifyConnection()
            updateBinding(adBinding)
        Catch ex As Exception
            If Not promptUserForConnection() Then
                Application.Exit()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds a default binding only when none exists, so the dialog opens prefilled with the
    ''' current one. Returns False on cancel, leaving adBinding unchanged; otherwise adopts the
    ''' dialog's binding through updateBinding and returns True.
    ''' </summary>
    Private Function promptUserForConnection() As Boolean
        Dim defaultConnectionDialog As New frmSyriVanADConnect
        If adBinding Is Nothing Then
            'Gets the Default Active Directory Server
            adBinding = New CalbeRen.SyriVanLDAPBinding
            Dim DefaultDomainName As String = Environment.GetEnvironmentVariable("USERDNSDOMAIN")
            adBinding.ServerOrDomain = DefaultDomainName
        End If
        defaultConnectionDialog.SyriVanLDAPBinding = adBinding
        defaultConnectionDialog.ShowDialog()
        If defaultConnectionDialog.IsCancelled Then
            Return False
        Else
            adBinding = defaultConnectionDialog.SyriVanLDAPBinding
            updateBinding(adBinding)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Confirmation is asked only when the grid has rows, and the grid is cleared before the dialog
    ''' opens, so cancelling the dialog still leaves it cleared.
    ''' </summary>
    Private Sub ConnectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConnectToolStripMenuItem.Click
        If gvUsers.RowCount > 0 Then
            If MessageBox.Show("Changing the connection will clear existing items from the grid.  Are you sure you want to continue?", "Change Connection", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            Else
                ClearListToolStripMenuItem_Click(Nothing, Nothing)
            End If
        End If
        ' The result is ignored; a cancelled dialog keeps the previous binding.
        promptUserForConnection()
    End Sub

    ''' <summary>
    ''' Every accepted binding passes through here so MinPasswordLength always matches the current
    ''' connection. If reading it fails, 10 is used and the exception logged as an error;
    ''' resetStatus runs in both cases.
    ''' </summary>
    Private Sub updateBinding(ByRef binding As CalbeRen.SyriVanLDAPBinding)
        Me.adBinding = binding
        Try
            Me.MinPasswordLength = Me.adBinding.GetMinPasswordLength()
        Catch ex As Exception
            MinPasswordLength = 10
            Common.LogEntry("Get Minimum Password Length", "", ex.ToString, EventLogEntryType.Error)
        End Try
        resetStatus()
    End Sub

    ''' <summary>
    ''' Any failure reading the online version is swallowed so that the check never interrupts use.
    ''' The about box appears only when VersionCheck reports this version older than the online one.
    ''' </summary>
    Private Sub bwkVersionCheck_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkVersionCheck.DoWork
        Try
            ' e.Result is set only when VersionCheck reports Older; equal, newer or failed checks
            ' leave it Nothing.
            Dim onlineVersion As String = SolreNo.Common.ReadFromURL(My.Resources.LatestVersionURL)
            Dim currentVersion As String = Application.ProductVersion
            If SolreNo.Common.VersionCheck(onlineVersion, currentVersion) = SolreNo.Common.VersionCompare.Older Then
                e.Result = True
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' e.Result is Nothing unless DoWork set it, and Nothing compared with True evaluates false, so
    ''' the about box is skipped.
    ''' </summary>
    Private Sub bwkVersionCheck_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkVersionCheck.RunWorkerCompleted
        ' The about box is shown on the form's own thread.
        If e.Result = True Then showAbout()
    End Sub

    ''' <summary>
    ''' Starts the check only when the startup setting is on.
    ''' </summary>
    Private Sub versionCheck()
        If My.Settings.CheckForNewVersionOnStartup Then
            bwkVersionCheck.RunWorkerAsync()
        End If
    End Sub
    ''' <summary>
    ''' Shared by the menu item and the startup version check. After the dialog closes, the
    ''' startup-check flag is saved only if the user changed it in the about box.
    ''' </summary>
    Private Sub showAbout()
        Dim aboutBox As New SolreNo.frmAbout
        aboutBox.ApplicationName = My.Application.Info.ProductName
        aboutBox.AppIcon32x32 = My.Resources.users4_32x32
        aboutBox.CheckForNewVersionsOnStartUp = My.Settings.CheckForNewVersionOnStartup
        aboutBox.VersionCheckURL = My.Resources.LatestVersionURL
        aboutBox.Version = My.Application.Info.Version.ToString
        aboutBox.IsBetaVersion = CBool(My.Resources.IsBetaVersion)
        aboutBox.ShowDialog()
        If aboutBox.CheckForNewVersionsOnStartUp <> My.Settings.CheckForNewVersionOnStartup Then
            My.Settings.CheckForNewVersionOnStartup = CBool(aboutBox.CheckForNewVersionsOnStartUp)
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Opens the same about box used when a newer version is found.
    ''' </summary>
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        showAbout()
    End Sub
End Class
