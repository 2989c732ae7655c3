#Region " Imports "

Imports CalbeRen
Imports SolreNo
Imports System.DirectoryServices

#End Region

Partial Public Class frmBulkADUsers
    Inherits System.Windows.Forms.Form

#Region " Private Variables "

    'users

#End Region

#Region " Background Processing functions "

    ''' <summary>
    ''' Applies the Bulk Modification operations for each user selected
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub applyBulkModifications()
        Dim adObject As SyriVanADUser
        Dim currentUser As BulkModifyUser

        'Set up new progress report
        updateInfo.Progress = New ProgressState
        updateInfo.Progress.TotalItemCount = dtUsers.Rows.Count

        Dim refreshImages As Boolean = False

        'for each attribute check whether the 'AccountIsDisabled' property is included - will affect row status update
        If updateInfo.BulkModifyTemplates Is Nothing Then
            MessageBox.Show("Nothing to update", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        For Each bmt As BulkModifyTemplate In updateInfo.BulkModifyTemplates
            ' When any template targets AccountIsDisabled, each row's image is refreshed below,
            ' because its enabled state may have changed.
            If bmt.Attribute = "AccountIsDisabled" Then refreshImages = True
        Next

        'Create log file
        bmLog.CreateNew(Common.LogFileFolder(True), False)

        For Each dr As DataRow In dtUsers.Rows

            'check for requested cancellation
            If bwkUpdateUsers.CancellationPending Then
                bmLog.AddComment("Update aborted - user cancelled")
                Exit For
            End If

            Try
                adObject = getUserFromRow(dr)
                If adObject Is Nothing OrElse adObject.sAMAccountName = "" Then
                    Throw New Exception("Error binding to user account:" & dr("sAMAccountName"))
                End If
            Catch ex As Exception
                updateInfo.Progress.AddError(dr("sAMAccountName"), ex.Message)
                dr("Status") = ex.Message
                updateInfo.Progress.ItemsProcessed += 1
                ' A failed bind is always reported, not throttled, so the error reaches the UI
                ' straight away.
                bwkUpdateUsers.ReportProgress(updateInfo.Progress.PercentageComplete, updateInfo.Progress)
                updateInfo.Progress.ErrorBuffer = ""
                Continue For
            End Try

            currentUser = New BulkModifyUser(adObject, updateInfo.BulkModifyTemplates)
            bmLog.AddComment("Modify: " & adObject.Properties("sAMAccountName").Value)
            currentUser.ApplyModifications()

            'Refresh properties 
            If My.Settings.BulkModifyAutoRefresh Then
                ' Re-reading attributes costs extra directory traffic, so it depends on a user
                ' setting.
                setRowProperties(dr, adObject)
            End If

            ' Status starts as the result enum's name, for example "Failure", and failures and
            ' warnings then get a pointer to the log added.
            dr("Status") = System.Enum.GetName(GetType(BulkModifyResult.ResultType), currentUser.UserResult)
            If refreshImages Then setImage(dr, adObject)

            Select Case currentUser.UserResult
                Case BulkModifyResult.ResultType.Failure
                    dr("Status") &= ": (See log for more information)"
                    updateInfo.Progress.AddError(adObject.Properties("sAMAccountName").Value, currentUser.ResultText)
                ' Validation errors and no change count as warnings, not errors, so only Failure
                ' results raise the error count.
                Case BulkModifyResult.ResultType.Warning, BulkModifyResult.ResultType.ValidationError, BulkModifyResult.ResultType.NoChange
                    dr("Status") &= ": (See log for more information)"
                    updateInfo.Progress.AddWarning(adObject.Properties("sAMAccountName").Value, currentUser.ResultText)
                Case BulkModifyResult.ResultType.Success
                    'do nothing
            End Select

            'add the user to the log, increment, update status, check for refresh
            bmLog.AddUser(currentUser)
            updateInfo.Progress.ItemsProcessed += 1
            ' Progress is reported only when the whole percentage rises, so there are at most
            ' about 100 reports whatever the row count; with 1000 users that is one report every
            ' 10 rows.
            If updateInfo.Progress.PercentageComplete > updateInfo.Progress.PreviousPercentageComplete Then
                bwkUpdateUsers.ReportProgress(updateInfo.Progress.PercentageComplete, updateInfo.Progress)
                ' ErrorBuffer is cleared after each report so the next report carries only errors
                ' and warnings added since.
                updateInfo.Progress.ErrorBuffer = ""
            End If

            'Clean up
            If adObject IsNot Nothing Then adObject.Dispose()
        Next

        ' The path is read before Close so the caller can show it once the run ends.
        updateInfo.LogFilePath = bmLog.LogFilePath
        bmLog.Close()
    End Sub


#End Region

#Region " Main Form Functions "

    ''' <summary>
    ''' Searches the active directory for the original user account using the values in the datatable row table
    ''' </summary>
    ''' <param name="row">reference to the row to search for</param>
    ''' <returns>the user object if the search was successful, null if the search was failed, but did not result in an exception.</returns>
    ''' <exception cref="Exception">Exceptions that may be encountered include CalbeRen.ObjectNotFoundException if the ADsPath could not be bound to and the GUID search resulted in zero or multiple matches in the active directory.  If an exceptions was encountered the bind was also failed, therefore no reference is passed back and it is the responsibility of the calling function to dispose of the user account reference if one is returned.</exception>
    ''' <remarks>The object reference should be disposed of by the calling function app</remarks>
    Private Function getUserFromRow(ByRef row As DataRow) As SyriVanADUser
        Dim adEntry As DirectoryEntry
        Try
            adEntry = New SyriVanADUser(row("ADsPath").ToString, adBinding)
            ' A stored ADsPath can resolve to a different object after an account is moved or
            ' renamed, so the bind only counts if its GUID matches the GUID captured for the row.
            If adEntry.Guid.ToString <> row("GUID").ToString Then
                Throw New Exception("GUID does not match: Expected " & row("GUID").ToString & ", returned " & adEntry.Guid.ToString)
            End If
            Return adEntry
        Catch ex As Exception
            If adEntry IsNot Nothing Then adEntry.Dispose()
            ' The GUID form of the path finds the account wherever it now sits in the directory,
            ' independent of its name or container.
            Dim guidADsPath As String = adBinding.LDAPBaseBind & "/<GUID=" & row("GUID").ToString & ">"
            Try
                adEntry = New SyriVanADUser(guidADsPath, adBinding)
                ' The row keeps the account's current path, so later operations on this row bind
                ' directly instead of falling back to the GUID again.
                row("ADsPath") = adEntry.Properties("ADsPath").Value
                Return adEntry
            Catch ex2 As Exception
                'user account does not exist
                row("Status") = "Failed: User account does not exist"
                ' Returns Nothing instead of throwing, so callers must test for Nothing; the row
                ' Status already explains the failure.
                Return Nothing
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Starts running a vb or vbs script for each of the selected user accounts.
    ''' </summary>
    ''' <param name="sender">Used to cast the script path</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub runScript(ByVal sender As Object, ByVal e As EventArgs)
        Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' The menu item's Name holds the full path of the script it runs.
        Dim scriptPath As String = menuItem.Name

        'check that there is something to apply modifications too
        If dtUsers.Rows.Count = 0 Then
            MessageBox.Show("No user accounts selected", "Bulk Password Control", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'Check if the app is configured to ask for confirmation
        If My.Settings.ConfirmBulkPasswordScripts Then
            If MessageBox.Show("Are you sure you want to run the """ & IO.Path.GetFileName(scriptPath) & """ script for all of the selected user accounts?", "Confirm Script Execution", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
        End If

        setStatus("Running User Script...", picScript)

        updateInfo = New UpdateUserInfo
        updateInfo.UpdateType = UpdateUserInfo.UpdateTypes.RunScript
        updateInfo.ScriptPath = scriptPath

        bwkUpdateUsers.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs a script for each user in the bulk update dataset
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub runScript()
        Dim scriptPath As String = updateInfo.ScriptPath
        Dim row As DataRow
        Dim ptWorkDir As String
        Dim Progress As ProgressState = New ProgressState
        Dim result As String

        'populate total item count and start progress
        Progress.TotalItemCount = dtUsers.Rows.Count

        For Each row In dtUsers.Rows
            ' Cancelling stops at the next row, and rows already processed keep the status they
            ' were given.
            If bwkUpdateUsers.CancellationPending Then Exit Sub

            'run the script from the script's folder
            ptWorkDir = System.IO.Path.GetDirectoryName(scriptPath)

            ' Each argument is wrapped in double quotes so paths and account names with spaces
            ' arrive as single values; only the file name is passed because the working directory
            ' is the script's folder.
            result = SolreNo.Common.RunCScriptVBS("""" & IO.Path.GetFileName(scriptPath) & """ /ADsPath:""" & row("ADsPath") & """ /sAMAccountName:""" & row("sAMAccountName") & """", ptWorkDir)

            'check results and update
            If Not result.StartsWith("Script Result: Succeeded") Then Progress.AddError(result)

            'pass back result
            row("Status") = result

            'increment progress
            Progress.ItemsProcessed += 1
            If Progress.PercentageComplete > Progress.PreviousPercentageComplete Then
                bwkUpdateUsers.ReportProgress(Progress.PercentageComplete, Progress)
                Progress.ErrorBuffer = ""
            End If
        Next
    End Sub

    Private Sub bttnEnableAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnEnableAccounts.Click
        'Check for nothing selected: this check is done by the update function

        setStatus("Enabling User Accounts...", picEnable)

        'Update each account
        Dim TemplateEnabled As New BulkModifyTemplate("AccountIsDisabled", False, BulkModifyTemplate.FrameworkTypes.Boolean, BulkModifyTemplate.ModifyModes.Replace, False)
        Dim Templates As New List(Of BulkModifyTemplate)
        Templates.Add(TemplateEnabled)
        ' A new UpdateUserInfo is built for each run so settings from an earlier operation cannot
        ' carry over.
        updateInfo = New UpdateUserInfo()
        updateInfo.UpdateType = UpdateUserInfo.UpdateTypes.EnableUsers
        updateInfo.BulkModifyTemplates = Templates

        ' RunWorkerAsync throws InvalidOperationException if the worker is still busy with an
        ' earlier run.
        bwkUpdateUsers.RunWorkerAsync()
    End Sub

    Private Sub bttnDisableAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnDisableAccounts.Click
        'Check for nothing selected: this check is done by the update function

        setStatus("Disabling User Accounts...", picDisable)

        'Update each account
        Dim TemplateDisabled As New BulkModifyTemplate("AccountIsDisabled", True, BulkModifyTemplate.FrameworkTypes.Boolean, BulkModifyTemplate.ModifyModes.Replace, False)
        Dim templates As New List(Of BulkModifyTemplate)
        templates.Add(TemplateDisabled)
        updateInfo = New UpdateUserInfo
        updateInfo.UpdateType = UpdateUserInfo.UpdateTypes.DisableUsers
        updateInfo.BulkModifyTemplates = templates

        bwkUpdateUsers.RunWorkerAsync()
    End Sub

#Region " Change Passwords "

    Private Sub bttnChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnChangePassword.Click
        Dim newPassword As String = txtPassword.Text

        'check that the password is not too short.  (unless generate unique passwords is selected)
        If (newPassword.Length < MinPasswordLength) And (chkUnique.Checked = False) Then
            Exit Sub
        End If

        'Change the passwords
        setStatus("Changing Passwords...", picPasswords)

        updateInfo = New UpdateUserInfo
        updateInfo.UpdateType = UpdateUserInfo.UpdateTypes.ChangePasswords
        updateInfo.NewPassword = txtPassword.Text
        updateInfo.UniquePassword = chkUnique.Checked

        bwkUpdateUsers.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Sets the password of each user in the users datatable
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function changePasswords() As ProgressState
        Dim userRow As DataRow
        Dim adObject As SyriVanADUser
        Dim newPassword As String = updateInfo.NewPassword
        Dim pwMask As String
        Dim pwLength As Integer

        updateInfo.Progress = New ProgressState
        updateInfo.Progress.TotalItemCount = dtUsers.Rows.Count

        'determine password length
        pwLength = My.Settings.GeneratePasswordLength
        ' The generated length is never below the minimum; with a setting of 8 and a minimum of
        ' 10, passwords are 10 characters long.
        If pwLength < MinPasswordLength Then pwLength = MinPasswordLength

        'changes the password
        For Each userRow In dtUsers.Rows
            If bwkUpdateUsers.CancellationPending Then Exit For

            'generate password if necessary
            If updateInfo.UniquePassword Then
                pwMask = My.Settings.GeneratePasswordMask
                ' A new password is generated for each account and kept in the Password column so
                ' it can be handed out; a shared password is shown only as asterisks.
                newPassword = passwordGen.GeneratePassword(userRow("sAMAccountName"), pwLength, My.Settings.GeneratePasswordIncludeLowerCase, My.Settings.GeneratePasswordIncludeDigit, My.Settings.GeneratePasswordIncludeUpperCase, My.Settings.GeneratePasswordIncludeSymbols, pwMask)
                userRow("Password") = newPassword
            Else
                userRow("Password") = "*****"
            End If

            'get user
            adObject = getUserFromRow(userRow)
            If adObject IsNot Nothing Then
                Try
                    'set password
                    adObject.SetPassword(newPassword)
                    Common.LogEntry("Password Change", adObject.sAMAccountName, "Succeeded", EventLogEntryType.SuccessAudit)

                    'set force change
                    If chkForceChange.Checked Then
                        ' With either of these flags set, the user would not be made to change the
                        ' password at logon, so a warning is written and the flag is left
                        ' unchanged.
                        If adObject.UserCannotChangePassword = True Then
                            userRow("Status") &= "Warning: User cannot change password option is set - the user will not be forced to change their password at logon" & vbCrLf
                            updateInfo.Progress.AddWarning(userRow("sAMAccountName"), "User cannot change password option is set - the user will not be forced to change their password at logon")
                        ElseIf adObject.PasswordNeverExpires = True Then
                            userRow("Status") &= "Warning: Password Never Expires option is set - the user will not be forced to change their password at logon" & vbCrLf
                            updateInfo.Progress.AddWarning(userRow("sAMAccountName"), "Password Never Expires option is set - the user will not be forced to change their password at logon")
                        Else
                            Try
                                'set the 'User must change password at next logon' to force change at logon
                                adObject.UserMustChangePasswordAtNextLogon = True
                                ' The must-change flag needs its own commit, and failing to set it
                                ' is only a warning because the password has already been changed.
                                adObject.CommitChanges()
                                Common.LogEntry("Set 'User must change password at next logon':True", adObject.sAMAccountName, "Succeeded", EventLogEntryType.SuccessAudit)
                            Catch ex3 As Exception
                                updateInfo.Progress.AddWarning(userRow("sAMAccountName"), "Unable to set 'User must change password at next logon':" & ex3.Message)
                                userRow("Status") &= "Warning: Unable to set 'User must change password at next logon':" & ex3.Message & vbCrLf
                                Common.LogEntry("Set 'User must change password at next logon':True", adObject.sAMAccountName, ex3.Message, EventLogEntryType.FailureAudit)
                            End Try
                        End If
                    End If

                    'unlock the account
                    Try
                        ' A failed unlock is also a warning, because the password change before it
                        ' went through.
                        If adObject.IsAccountLocked Then
                            adObject.UnlockAccount()
                            Common.LogEntry("Unlock Account", adObject.sAMAccountName, "Succeeded", EventLogEntryType.SuccessAudit)
                        End If
                    Catch ex2 As Exception
                        updateInfo.Progress.AddWarning(userRow("sAMAccountName"), "Error unlocking account:" & ex2.Message)
                        userRow("Status") &= "Error unlocking account:" & ex2.Message & vbCrLf
                        Common.LogEntry("Unlock Account", adObject.sAMAccountName, ex2.Message, EventLogEntryType.FailureAudit)
                    End Try

                    ' An empty Status means no warning or error text was added for this row, so
                    ' the row is counted as succeeded.
                    If userRow("Status").ToString.Length = 0 Then
                        updateInfo.Progress.SucceededCount += 1
                        userRow("Status") = "Succeeded"
                    End If
                Catch ex As Exception
                    ' When SetPassword fails, the force-change and unlock steps for this account
                    ' are skipped.
                    Common.LogEntry("Password Change", adObject.sAMAccountName, ex.Message, EventLogEntryType.FailureAudit)
                    updateInfo.Progress.AddError(userRow("sAMAccountName"), ex.Message)
                    userRow("Status") &= ex.Message & vbCrLf
                End Try
            Else
                userRow("Status") &= "User not found" & vbCrLf
                updateInfo.Progress.AddError(userRow("sAMAccountName"), "User not found")
            End If

            'clean up
            If adObject IsNot Nothing Then adObject.Dispose()

            ' Each message ends with a line break, so the last one is trimmed off.
            userRow("Status") = userRow("Status").ToString.TrimEnd()

            updateInfo.Progress.ItemsProcessed += 1
            If updateInfo.Progress.PercentageComplete > updateInfo.Progress.PreviousPercentageComplete Then
                bwkUpdateUsers.ReportProgress(updateInfo.Progress.PercentageComplete, updateInfo.Progress)
                updateInfo.Progress.ErrorBuffer = ""
            End If
        Next

        Return updateInfo.Progress
    End Function

#End Region

#Region " Unlock Account "

    Private Sub bttnUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnUnlock.Click
        'update the status notification
        setStatus("Unlocking User Accounts...", picUnlock)

        updateInfo = New UpdateUserInfo
        updateInfo.UpdateType = UpdateUserInfo.UpdateTypes.UnlockUsers

        bwkUpdateUsers.RunWorkerAsync()
    End Sub

    Private Function unlockUsers() As ProgressState
        Dim userRow As DataRow
        Dim adObject As SyriVanADUser = Nothing

        updateInfo.Progress.TotalItemCount = dtUsers.Rows.Count

        For Each userRow In dtUsers.Rows
            If bwkUpdateUsers.CancellationPending Then Exit For

            Try
                adObject = getUserFromRow(userRow)

                If adObject IsNot Nothing Then
                    If adObject.IsAccountLocked Then
                        adObject.UnlockAccount()
                        updateInfo.Progress.SucceededCount += 1
                        userRow("Status") = "Succeeded"
                    Else
                        updateInfo.Progress.NoChangeCount += 1
                        ' An account that was not locked is counted as unchanged rather than
                        ' succeeded.
                        userRow("Status") = "NoChange"
                    End If

                    'set the image
                    setImage(userRow, adObject)

                Else
                    updateInfo.Progress.AddError(userRow("sAMAccountName"), "User not found")
                    userRow("Status") = "User not found"
                End If

            Catch ex As Exception
                updateInfo.Progress.AddError(userRow("sAMAccountName"), ex.Message)
                userRow("Status") = ex.Message
            Finally
                ' The user object is disposed in Finally, so it is released even when the unlock
                ' throws.
                If adObject IsNot Nothing Then adObject.Dispose()
            End Try


            updateInfo.Progress.ItemsProcessed += 1
            If updateInfo.Progress.PercentageComplete > updateInfo.Progress.PreviousPercentageComplete Then
                bwkUpdateUsers.ReportProgress(updateInfo.Progress.PercentageComplete, updateInfo.Progress)
                updateInfo.Progress.ErrorBuffer = ""
            End If
        Next

        Return updateInfo.Progress
    End Function

#End Region

#Region " Import CSV "

    Private Sub CSVUpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSVUpdateToolStripMenuItem.Click

        Dim sf As New frmCSVUpdate
        sf.ShowDialog()

        'Check for cancel
        If sf.IsCancelled Then Exit Sub

        'Asks for confirmation if there is anything in the user selection
        If dtUsers.Rows.Count > 0 Then
            ' The grid is about to be cleared, so the user is asked to confirm before any
            ' selection is lost.
            If MessageBox.Show("A CSV Update will clear the current user selection in the grid.  Do you want to continue?", "CSV Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
        End If

        'Start the update
        csvUpdate(sf.FileName, sf.updateAttributes, sf.BindingColumn, sf.AllowMultiple, sf.MultiValuedSeparatorChar)
    End Sub

    Private Sub csvUpdate(ByVal fullpath As String, ByVal updAttr As System.Collections.Specialized.StringCollection, ByVal bindingCol As String, ByVal allowMultiple As Boolean, ByVal mvChar As String)
        If fullpath = "" Then Exit Sub
        If Not IO.File.Exists(fullpath) Then Exit Sub

        Dim f As String = IO.Path.GetDirectoryName(fullpath)
        Dim fn As String = IO.Path.GetFileName(fullpath)

        ' The Jet text driver treats the folder as the database and the file as a table; HDR=Yes
        ' takes column names from the first line.
        Dim conn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & f & _
        ";Extended Properties='text;HDR=Yes;FMT=Delimited;'")
        ' The file name is bracketed because it contains a dot and may contain spaces.
        Dim cmd As New System.Data.OleDb.OleDbCommand("SELECT * FROM [" & fn & "]", conn)
        Dim adapter As New System.Data.OleDb.OleDbDataAdapter(cmd)
        Dim dt As New DataTable

        'add the records to the datatable
        Try
            adapter.Fill(dt)
        Catch ex As Exception
            ' A read error is only reported here, and the row count check below decides whether to
            ' continue.
            MessageBox.Show("Error reading from CSV File: " & ex.Message, "CSV read error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Dim csvItemCount As Integer = dt.Rows.Count
        If csvItemCount = 0 Then
            MessageBox.Show("This csv file does not contain data to update", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'Clear the current datatable selection
        dtUsers.Clear()

        'Update the user information from CSV
        setStatus("Updating User Attributes...", picUpdate)

        updateInfo = New UpdateUserInfo
        updateInfo.UpdateType = UpdateUserInfo.UpdateTypes.DataTableUpdate
        updateInfo.UpdateDT = dt
        updateInfo.UpdateAttributes = updAttr
        updateInfo.BindingColumn = bindingCol
        updateInfo.AllowBindToMany = allowMultiple
        updateInfo.MultiValuedSep = mvChar

        bwkUpdateUsers.RunWorkerAsync()
    End Sub

#End Region

#End Region

End Class
