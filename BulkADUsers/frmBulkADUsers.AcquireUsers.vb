' Gathers Active Directory user accounts into the dtUsers table and keeps the form's controls in
' step with that table. Three menu handlers show a picker (groups, OUs or a raw LDAP query), fill
' the shared getUsersInfo settings and start bwkAcquireUsers. The worker routines (from a pasted
' list, from group membership, or from directory searches) pass each account to addUser and record
' successes, warnings and errors on progress objects sent through ReportProgress. setStatus hides
' and unbinds the grid while work runs, and resetStatus and bindGrid bring it back. At load,
' getSchema builds the table columns from propertiesToLoad before bindGrid, which needs the
' ADsPath, GUID and Img columns to exist.
Option Explicit On

Imports System.IO
Imports System.DirectoryServices
Imports System.Collections.Specialized
Imports Microsoft.Win32
Imports CalbeRen

Partial Public Class frmBulkADUsers
    Inherits System.Windows.Forms.Form


#Region "PublicMethods"

    ''' <summary>
    ''' Fires when the From Group menu item is selected
    ''' </summary>
    ''' <param name="sender">Not used</param>
    ''' <param name="e">Not used</param>
    ''' <remarks>
    ''' Shows the group selection dialog, then kicks off the getUsers process with
    ''' the groups selected in the dialog.
    ''' </remarks>
    Private Sub FromGroupToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FromGroupToolStripMenuItem.Click
        ' The picker gets the form's current directory binding, so its group list comes from the
        ' same connection the acquire will use.
        Dim groupPicker As New CalbeRen.frmSyriVanADGroupPicker(Me.adBinding)
        groupPicker.ShowDialog()

        ' Both OK and at least one selected group are required before an acquire starts.
        If groupPicker.DialogResult = System.Windows.Forms.DialogResult.OK AndAlso
            groupPicker.SelectedGroups.Count > 0 Then
            ' Assigning Nothing puts every field of getUsersInfo back to its default before the
            ' new settings go in, so a filter, root list or user list from an earlier acquire does
            ' not carry into this run.
            getUsersInfo = Nothing
            getUsersInfo.FromGroups = groupPicker.SelectedGroups
            getUsersInfo.IncludeNested = groupPicker.IncludeNested
            getUsersInfo.AcquireMode = AcquireUserInfo.AcquireModes.FromGroup
            setStatus("Acquiring Users...", Me.picUsers)
            ' Every setting has to be in getUsersInfo before RunWorkerAsync, because the acquire
            ' runs on the worker thread after this handler has returned.
            bwkAcquireUsers.RunWorkerAsync()
        End If

        groupPicker.Dispose()
        groupPicker = Nothing

        GC.Collect()
    End Sub

    ''' <summary>
    ''' Fires when the From OU menu item is selected.
    ''' </summary>
    ''' <param name="sender">not used</param>
    ''' <param name="e">not used</param>
    ''' <remarks>
    ''' Selects OU UI is displayed, then returns users based on selection
    ''' </remarks>
    Private Sub FromOUToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FromOUToolStripMenuItem.Click
        Dim ouPicker As New CalbeRen.frmSyriVanSelectOU()
        ouPicker.ADBinding = Me.adBinding
        ' Several OUs can be picked, and each one becomes a separate search root that is searched
        ' in turn at the picker's chosen scope.
        ouPicker.AllowMultiSelect = True
        ouPicker.ShowDialog()

        If ouPicker.DialogResult = System.Windows.Forms.DialogResult.OK AndAlso
            ouPicker.SelectedOUs.Count > 0 Then
            getUsersInfo = Nothing
            getUsersInfo.SearchRoots = ouPicker.SelectedOUs
            ' OU selection has no filter UI, so the standard person-and-user filter keeps groups,
            ' computers and contacts in those OUs out of the list.
            getUsersInfo.SearchFilter = "(&(objectCategory=person)(objectClass=user))"
            getUsersInfo.SearchScope = ouPicker.Scope
            getUsersInfo.AcquireMode = AcquireUserInfo.AcquireModes.FromQuery
            setStatus("Acquiring Users...", Me.picUsers)
            bwkAcquireUsers.RunWorkerAsync()
        End If

        ouPicker.Dispose()
    End Sub

    ''' <summary>
    ''' Executes an arbitrary LDAP Query
    ''' </summary>
    ''' <param name="sender">Not used</param>
    ''' <param name="e">Not used</param>
    ''' <remarks>Shows the LDAP Query selection UI, then executes the LDAP query selected</remarks>
    Private Sub FromQueryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FromQueryToolStripMenuItem.Click
        ' The dialog starts with the bound domain root as its only search root, at subtree scope,
        ' with the person-and-user filter; the user may change any of these.
        Dim moduleSearchRoots As ArrayList = New ArrayList()
        moduleSearchRoots.Add(Me.adBinding.LDAPRootBind)

        Dim queryForm As frmSyriVanLDAPQuery = New CalbeRen.frmSyriVanLDAPQuery(adBinding, moduleSearchRoots, SearchScope.Subtree, "(&(objectCategory=person)(objectClass=user))")

        queryForm.ShowDialog()

        ' Unlike the other two pickers there is no count check here: the roots, filter and scope
        ' are taken from the dialog as they stand, and an empty filter is handled in
        ' getUsersFromQuery_fast.
        If queryForm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            getUsersInfo = Nothing
            getUsersInfo.AcquireMode = AcquireUserInfo.AcquireModes.FromQuery
            getUsersInfo.SearchFilter = queryForm.LDAPFilter
            getUsersInfo.SearchRoots = queryForm.SearchRoots
            getUsersInfo.SearchScope = queryForm.SearchScope

            setStatus("Acquiring Users...", Me.picUsers)
            bwkAcquireUsers.RunWorkerAsync()
        End If

        queryForm.Dispose()
    End Sub


#End Region

#Region "PrivateMethods"

    ''' <summary>
    ''' Looks up each name in getUsersInfo.UserList, adds each account found to the table, and
    ''' reports progress on getUsersInfo.Progress. It stops early on cancel.
    ''' </summary>
    Private Sub getUsersFromList()
        Dim userList As String = getUsersInfo.UserList
        Dim excludedUserNames As String = ""

        ' Entries are split on CR and on LF, so CR LF, CR-only and LF-only lines all work. For
        ' "alice\r\nbob\r\n" the parts are "alice", "", "bob", "" and "": five items are counted,
        ' two lookups run and the blank ones are still counted as processed.
        Dim Users() As String = userList.Split(New Char() {vbCr, vbLf})
        ' The total counts blank entries too, so PercentageComplete reaches 100 only after the
        ' blank ones have also passed ItemsProcessed.
        getUsersInfo.Progress.TotalItemCount = Users.Length

        For Each userName As String In Users
            ' Cancel is checked before each entry, so the lookup already running always finishes
            ' and its row is kept.
            If bwkAcquireUsers.CancellationPending Then
                Exit For
            End If

            userName = userName.Trim()
            If userName <> "" Then
                Try
                    Dim moduleuser As SyriVanADUser = CalbeRen.SyriVanADUser.GetUser(userName, adBinding)
                    addUser(moduleuser)

                    moduleuser.Dispose()

                    getUsersInfo.Progress.SucceededCount += 1
                Catch ex As Exception
                    ' Exceptions whose message starts with "Excluded" are recorded as warnings and
                    ' all others as errors. In both cases the loop goes on to the next name.
                    If ex.Message.StartsWith("Excluded") Then
                        getUsersInfo.Progress.AddWarning(userName, ex.Message)
                    Else
                        getUsersInfo.Progress.AddError(userName, ex.Message)
                    End If
                End Try
            End If

            getUsersInfo.Progress.ItemsProcessed += 1

            ' Progress is reported only when the percentage has risen past the last reported
            ' value, so not every entry raises a progress event.
            If getUsersInfo.Progress.PercentageComplete > getUsersInfo.Progress.PreviousPercentageComplete Then
                bwkAcquireUsers.ReportProgress(CInt(getUsersInfo.Progress.PercentageComplete), getUsersInfo.Progress)
            End If
        Next
    End Sub

#Region "GetFromGroup"

    ''' <summary>
    ''' groupList is keyed by group name. For each group, its user members (nested ones if
    ''' includeNested is set) are fetched, and each member string is used to build a SyriVanADUser
    ''' for addUser.
    ''' </summary>
    Private Sub getUsersFromGroups(ByVal groupList As Hashtable, ByVal includeNested As Boolean)
        Dim progress As New ProgressState

        Dim totalItemCount As Integer = groupList.Count
        Dim itemsProcessed As Integer = 0

        For Each groupName As String In groupList.Keys
            ' With three groups the second reads "Adding users from 'X' group (2 of 3)..."; with a
            ' single group the counter is left out.
            If totalItemCount > 1 Then
                progress.StatusText = "Adding users from '" & groupName & "' group (" & (itemsProcessed + 1).ToString & " of " & totalItemCount.ToString & ")..."
            Else
                progress.StatusText = "Adding users from '" & groupName & "' group..."
            End If
            ' The counts are reset per group, so the bar restarts for each group. TotalItemCount
            ' is zeroed before the first report because the member count is not known until
            ' GetMembers returns.
            progress.ItemsProcessed = 0
            progress.TotalItemCount = 0
            bwkAcquireUsers.ReportProgress(CInt(progress.PercentageComplete), progress)

            Dim ADGroup As SyriVanADGroup = SyriVanADGroup.GetGroup(groupName, adBinding)

            Dim Users As Hashtable = ADGroup.GetMembers(includeNested, True, "user")
            ' The group object is disposed as soon as its members are read, so it is not held open
            ' while the members are added.
            ADGroup.Dispose()

            progress.TotalItemCount = Users.Keys.Count

            For Each member As String In Users.Values
                If bwkAcquireUsers.CancellationPending Then
                    Exit For
                End If

                ' The user object is built outside the Try, so the catch can read its
                ' sAMAccountName for the warning or error entry.
                Dim moduleuser As New SyriVanADUser(member, adBinding)
                Try
                    addUser(moduleuser)
                    getUsersInfo.Progress.SucceededCount += 1
                Catch ex As Exception
                    If ex.Message.StartsWith("Excluded") Then
                        getUsersInfo.Progress.AddWarning(moduleuser.Properties("sAMAccountName")(0).ToString, ex.Message)
                    Else
                        getUsersInfo.Progress.AddError(moduleuser.Properties("sAMAccountName")(0).ToString, ex.Message)
                    End If
                End Try

                ' Disposed after the Try so each member's object is released whether addUser
                ' succeeded or threw.
                moduleuser.Dispose()

                If progress.PercentageComplete > progress.PreviousPercentageComplete Then
                    bwkAcquireUsers.ReportProgress(CInt(progress.PercentageComplete), progress)
                End If

                progress.ItemsProcessed += 1
            Next
            itemsProcessed += 1
        Next
    End Sub

#End Region

#Region "GetFromQuery"

    ''' <summary>
    ''' Runs the search in getUsersInfo once for each search root, in order, with the same filter
    ''' and scope. It posts a status line naming the root before each search.
    ''' </summary>
    Private Sub getUsersFromQuery()
        Dim progress As New ProgressState()
        Dim ctr As Integer = 0

        For Each searchRoot As String In getUsersInfo.SearchRoots
            ' With three roots the first reads "Adding users from 'root' (1 of 3)..."; with one
            ' root the counter is left out.
            If getUsersInfo.SearchRoots.Count > 1 Then
                progress.StatusText = "Adding users from '" & searchRoot & "' (" &
                    (ctr + 1).ToString() & " of " & getUsersInfo.SearchRoots.Count().ToString() & ")..."
            Else
                progress.StatusText = "Adding users from '" & searchRoot & "'..."
            End If

            progress.ItemsProcessed = 0
            progress.TotalItemCount = 0
            bwkAcquireUsers.ReportProgress(CInt(progress.PercentageComplete), progress)

            ' Each root's search adds its results straight to the table, so users from earlier
            ' roots stay in the table while later roots are searched.
            getUsersFromQuery_fast(searchRoot, getUsersInfo.SearchScope, getUsersInfo.SearchFilter)

            ctr += 1
        Next
    End Sub

    ''' <summary>
    ''' Searches one root but loads only ADsPath, then builds a SyriVanADUser from each result's
    ''' path and passes it to addUser. Its progress lives on a local ProgressState, not on
    ''' getUsersInfo.Progress.
    ''' </summary>
    Private Sub getUsersFromQuery_slow(searchRoot As String,
                                       searchScope As SearchScope,
                                       searchFilter As String)

        Dim searchResult As SearchResultCollection = Nothing

        Dim objDirEntry As DirectoryEntry = Nothing
        Dim dsObjSearcher As DirectorySearcher = Nothing
        searchResult = Nothing

        Try
            objDirEntry = New DirectoryEntry(searchRoot, adBinding.UserName, adBinding.Password, adBinding.AuthenticationType)
            dsObjSearcher = New DirectorySearcher(objDirEntry, searchFilter)
            dsObjSearcher.SearchScope = searchScope
            ' A non-zero PageSize makes the search paged, so the server can return result sets
            ' larger than its per-query size limit.
            dsObjSearcher.PageSize = My.Settings.DefaultPageSize

            dsObjSearcher.PropertiesToLoad.Add("ADsPath")

            dsObjSearcher.CacheResults = True
            searchResult = dsObjSearcher.FindAll()

            Dim progress As New ProgressState

            Try
                ' Reading Count walks the whole result set, so a failed search can surface here.
                ' The total is then set to -1 and the error is reported before the loop tries the
                ' results.
                progress.TotalItemCount = searchResult.Count
            Catch ex As Exception
                progress.TotalItemCount = -1
                progress.AddError("Error getting object count")
                bwkAcquireUsers.ReportProgress(CInt(progress.PercentageComplete), progress)
            End Try

            For Each objResult As SearchResult In searchResult
                If bwkAcquireUsers.CancellationPending Then
                    Exit For
                End If

                Dim newUser As SyriVanADUser = New SyriVanADUser(objResult.Path, adBinding)
                addUser(newUser)
                newUser.Dispose()

                progress.ItemsProcessed += 1
                If progress.PercentageComplete > progress.PreviousPercentageComplete Then
                    bwkAcquireUsers.ReportProgress(CInt(progress.PercentageComplete), progress)
                End If
            Next
        Catch ex As Exception
            ' Any failure, including one from addUser, ends the whole search and is rethrown
            ' wrapped with a general message.
            Throw New Exception("Error returning user accounts from Active Directory", ex)
        Finally
            If objDirEntry IsNot Nothing Then
                objDirEntry.Dispose()
            End If

            If searchResult IsNot Nothing Then
                searchResult.Dispose()
            End If

            If dsObjSearcher IsNot Nothing Then
                dsObjSearcher.Dispose()
            End If

            searchResult = Nothing
            dsObjSearcher = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Searches one root and asks the search for the attributes the table needs, then passes each
    ''' SearchResult straight to addUser, so row values come from the search results. Progress goes
    ''' on getUsersInfo.Progress.
    ''' </summary>
    Private Sub getUsersFromQuery_fast(searchRoot As String, searchScope As SearchScope, searchFilter As String)

        Dim searchResult As SearchResultCollection = Nothing

        Dim objDirEntry As DirectoryEntry = Nothing
        Dim dsObjSearcher As DirectorySearcher = Nothing
        searchResult = Nothing

        Try
            ' An empty filter becomes Nothing, so DirectorySearcher uses its default filter,
            ' (objectClass=*), and the search is not sent an empty filter string.
            If searchFilter = "" Then
                searchFilter = Nothing
            End If

            objDirEntry = New DirectoryEntry(searchRoot, adBinding.UserName, adBinding.Password, adBinding.AuthenticationType)
            dsObjSearcher = New DirectorySearcher(objDirEntry, searchFilter)
            dsObjSearcher.SearchScope = searchScope
            dsObjSearcher.PageSize = My.Settings.DefaultPageSize

            ' These fixed attributes are always loaded whatever the user configured, since addUser
            ' may read them from the result.
            dsObjSearcher.PropertiesToLoad.Add("ADsPath")
            dsObjSearcher.PropertiesToLoad.Add("objectGUID")
            dsObjSearcher.PropertiesToLoad.Add("userAccountControl")
            dsObjSearcher.PropertiesToLoad.Add("sAMAccountName")
            dsObjSearcher.PropertiesToLoad.Add("lockouttime")
            dsObjSearcher.PropertiesToLoad.Add("sAMAccountType")
            dsObjSearcher.PropertiesToLoad.Add("isCriticalSystemObject")
            ' Configured columns are added only if not already present, so an attribute both fixed
            ' and configured (such as sAMAccountName) is requested once.
            For Each prop As String In propertiesToLoad.Keys
                If Not dsObjSearcher.PropertiesToLoad.Contains(prop) Then
                    dsObjSearcher.PropertiesToLoad.Add(prop)
                End If
            Next
            dsObjSearcher.CacheResults = True
            searchResult = dsObjSearcher.FindAll()

            Try
                getUsersInfo.Progress.TotalItemCount = searchResult.Count
            Catch ex As Exception
                getUsersInfo.Progress.TotalItemCount = -1
                getUsersInfo.Progress.AddError(ex.Message)
                bwkAcquireUsers.ReportProgress(CInt(getUsersInfo.Progress.PercentageComplete), getUsersInfo.Progress)
            End Try

            For Each objResult As SearchResult In searchResult
                If bwkAcquireUsers.CancellationPending Then
                    Exit For
                End If

                ' A failure on one result is logged against its path and the loop moves on. Only
                ' errors outside this inner Try end the search.
                Try
                    addUser(objResult)
                    getUsersInfo.Progress.SucceededCount += 1
                Catch ex As Exception
                    If ex.Message.StartsWith("Excluded") Then
                        getUsersInfo.Progress.AddWarning(objResult.Path, ex.Message)
                    Else
                        getUsersInfo.Progress.AddError(objResult.Path, ex.Message)
                    End If
                End Try

                getUsersInfo.Progress.ItemsProcessed += 1
                If getUsersInfo.Progress.PercentageComplete > getUsersInfo.Progress.PreviousPercentageComplete Then
                    bwkAcquireUsers.ReportProgress(CInt(getUsersInfo.Progress.PercentageComplete), getUsersInfo.Progress)
                End If
            Next
        Catch ex As Exception
            ' The inner message goes into the new message so it reaches the user even where only
            ' the outer message is shown.
            Throw New Exception("Error returning user accounts from Active Directory:" & ex.Message, ex)
        Finally
            ' The entry, result collection and searcher are each disposed only if created, so a
            ' failure partway through setup still releases what exists.
            If objDirEntry IsNot Nothing Then
                objDirEntry.Dispose()
            End If

            If searchResult IsNot Nothing Then
                searchResult.Dispose()
            End If

            If dsObjSearcher IsNot Nothing Then
                dsObjSearcher.Dispose()
            End If

            searchResult = Nothing
            dsObjSearcher = Nothing
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Shows a busy status without revealing any action icon.
    ''' </summary>
    Private Sub setStatus(ByVal text As String)
        setStatus(text, Nothing)
    End Sub

    ''' <summary>
    ''' Switches the form to its busy layout: clears every row's Status, disables the controls,
    ''' hides the grid, shows the status panel with the bar at zero, and reveals pic if given.
    ''' </summary>
    Private Sub setStatus(ByVal text As String, ByRef pic As PictureBox)
        For Each row As DataRow In dtUsers.Rows
            row.Item("Status") = ""
        Next

        lblProgress.Text = ""

        tsStatus.Text = text

        setControlStatus(False)
        gvUsers.Visible = False
        pnlStatus.Visible = True

        pbStatus.Value = 0
        lblStatus.Text = text

        If pic IsNot Nothing Then
            pic.Visible = True
        End If

        ' The grid is detached from dtUsers while work runs, and bindGrid attaches it again
        ' afterwards.
        unBindGrid()

        setStatusCenter()
    End Sub


    ''' <summary>
    ''' Enables each user action only when the table has rows, and also only when the matching
    ''' Disable setting is off.
    ''' </summary>
    Private Sub userActionsEnableDisable()
        Dim haveUsers As Boolean

        If dtUsers.Rows.Count > 0 Then
            haveUsers = True
        Else
            haveUsers = False
        End If

        If haveUsers Then
            ' Below MinPasswordLength, Change Password is allowed only when unique passwords are
            ' chosen, since the typed password is then not used.
            If txtPassword.Text.Length < MinPasswordLength Then
                bttnChangePassword.Enabled = chkUnique.Checked
            Else
                bttnChangePassword.Enabled = True
            End If
        Else
            bttnChangePassword.Enabled = False
        End If

        ScriptsMenuItem.Enabled = haveUsers

        bttnDisableAccounts.Enabled = haveUsers And Not My.Settings.DisableAccountDisable
        bttnEnableAccounts.Enabled = haveUsers And Not My.Settings.DisableAccountEnable
        bttnUnlock.Enabled = haveUsers

        tsbBulkModify.Enabled = haveUsers And Not My.Settings.DisableBulkModify
        tsbAllowEdit.Enabled = haveUsers And Not My.Settings.DisableGridViewEdit
        tsbClear.Enabled = haveUsers
        tsbEditInExcel.Enabled = haveUsers And Not My.Settings.DisableEditInExcel
        tsbExportToCSV.Enabled = haveUsers
        tsbExportToExcel.Enabled = haveUsers
        tsbExportToTSV.Enabled = haveUsers
        tsbMove.Enabled = haveUsers And Not My.Settings.DisableMoveUser
        tsbRefresh.Enabled = haveUsers

        EditInExcelToolStripMenuItem.Enabled = haveUsers And Not My.Settings.DisableEditInExcel
        EnableUsersToolStripMenuItem.Enabled = haveUsers And Not My.Settings.DisableAccountEnable
        DisableUsersToolStripMenuItem.Enabled = haveUsers And Not My.Settings.DisableAccountDisable
        ModifyAttributesToolStripMenuItem.Enabled = haveUsers And Not My.Settings.DisableBulkModify
        MoveUsersToolStripMenuItem.Enabled = haveUsers And Not My.Settings.DisableMoveUser
        UnlockUsersToolStripMenuItem.Enabled = haveUsers
        RefreshToolStripMenuItem.Enabled = haveUsers
        ClearListToolStripMenuItem.Enabled = haveUsers
        ExportListToolStripMenuItem.Enabled = haveUsers
        ' CSV Update does not depend on rows already loaded, so only its setting controls it.
        tsbCSVUpdate.Enabled = Not My.Settings.DisableCSVUpdate
        CSVUpdateToolStripMenuItem.Enabled = Not My.Settings.DisableCSVUpdate
    End Sub

    ''' <summary>
    ''' Undoes setStatus: re-enables the controls, swaps the status panel back for the grid, hides
    ''' every action icon and restores the Cancel link.
    ''' </summary>
    Private Sub resetStatus()
        Me.Cursor = Cursors.Default

        setControlStatus(True)
        pnlStatus.Visible = False
        gvUsers.Visible = True

        pbStatus.Value = 0
        lblStatus.Text = ""

        picDisable.Visible = False
        picEnable.Visible = False
        picUnlock.Visible = False
        picUpdate.Visible = False
        picUsers.Visible = False
        picMove.Visible = False
        picPasswords.Visible = False
        picScript.Visible = False

        lnkCancel.Text = "Cancel"
        lnkCancel.Enabled = True

        txtStatus.Text = ""
        lblStatusDetail.Text = ""

        If dtUsers.Rows.Count > 0 Then
            ' For example, a table with 42 rows shows "42 Users".
            tsStatus.Text = dtUsers.Rows.Count.ToString & " Users"
        Else
            tsStatus.Text = "Ready"
        End If

        tsDomain.Text = "Connected to: " & Me.adBinding.LDAPRootBind

        userActionsEnableDisable()
    End Sub

    ''' <summary>
    ''' Binds dtUsers to the grid, hides the path and GUID columns, and gives the image column a
    ''' narrow blank header. It then applies the name and attribute display options.
    ''' </summary>
    Private Sub bindGrid()
        gvUsers.DataSource = dtUsers

        gvUsers.Columns("ADsPath").Visible = False
        gvUsers.Columns("GUID").Visible = False
        gvUsers.Columns("Img").Width = 30
        gvUsers.Columns("Img").HeaderText = ""

        If Me.UseFriendlyNamesInGridToolStripMenuItem.Checked = True Then
            showFriendlyNames(True)
        End If
        showHideUserAttributes()

        Dim dgvColumn As DataGridViewColumn

        ' Column widths are set last, after the display options have changed headers and
        ' visibility, so each fits its current header and shown cells.
        For Each dgvColumn In gvUsers.Columns
            dgvColumn.Width = dgvColumn.GetPreferredWidth(DataGridViewAutoSizeColumnMode.DisplayedCells, True)
        Next
    End Sub

    Private Sub unBindGrid()
        gvUsers.DataSource = Nothing
    End Sub

    Private Sub setControlStatus(ByVal isEnabled As Boolean)
        pnlControls.Enabled = isEnabled
        MenuStrip1.Enabled = isEnabled
        ToolStrip1.Enabled = isEnabled
    End Sub

    Private Sub disableFeatures()
        ' The bulk-modify label and separator stay visible only while at least one of their four
        ' buttons is visible, so an empty group leaves no stray divider.
        tslBulkModify.Visible = (tsbRollback.Visible Or tsbMove.Visible _
        Or tsbBulkModify.Visible Or tsbCSVUpdate.Visible)
        tssBulkModify.Visible = (tsbRollback.Visible Or tsbMove.Visible _
        Or tsbBulkModify.Visible Or tsbCSVUpdate.Visible)

        ' If the Excel check throws, the exception text is shown and both Excel items stay
        ' visible.
        Try
            If Not IsExcelInstalled() Then
                EditInExcelToolStripMenuItem.Visible = False
                MicrosoftExcelXLSToolStripMenuItem.Visible = False
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the saved toolbar and panel settings, loads the script menu, then builds the table
    ''' schema through getSchema.
    ''' </summary>
    Private Sub setDefaults()
        Me.ToolbarToolStripMenuItem.Checked = My.Settings.DisplayBulkPasswordControlToolbar
        Me.ToolStrip1.Visible = My.Settings.DisplayBulkPasswordControlToolbar
        Me.pnlControls.Visible = My.Settings.DisplayBulkPasswordChanger
        Me.PasswordToolStripMenuItem.Checked = My.Settings.DisplayBulkPasswordChanger

        loadTools()
        Me.chkForceChange.Checked = My.Settings.ForcePasswordChangeAtLogonDefault
        Me.txtPassword.PasswordChar = CChar(My.Settings.PasswordChar)

        ' getSchema reads propertiesToLoad, so it must run after that field is set during form
        ' load.
        getSchema()

        Me.UserAttributesInGridToolStripMenuItem.Checked = My.Settings.DisplayUserAttributesInGrid
    End Sub

    ''' <summary>
    ''' Order matters here: propertiesToLoad is read before setDefaults builds the schema, and
    ''' bindGrid runs after it because bindGrid needs the ADsPath, GUID and Img columns.
    ''' </summary>
    Private Sub BulkPasswordControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim commandLine As CommandLineArguments = parseCommandLine()

        Dim licenseKeyPath As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "SyriVan.lic")
        Dim syriVanReg As SolreNo.SyriVanReg = New SolreNo.SyriVanReg(licenseKeyPath)
        ' Validation runs before any connection is made.
        syriVanReg.Validate()

        getDefaultConnection(commandLine)
        Me.UseFriendlyNamesInGridToolStripMenuItem.Checked = My.Settings.UseFriendlyNamesInGrid
        Me.propertiesToLoad = SolreNo.Common.XMLToNameValueCollection(My.Settings.PropertiesToLoad)

        disableFeatures()
        setDefaults()
        bindGrid()
        showHideUserAttributes()

        Me.tsDomain.Text = "Connected to: " & Me.adBinding.LDAPRootBind

        userActionsEnableDisable()

        versionCheck()
    End Sub

    ''' <summary>
    ''' Adds one Scripts menu item for each .vbs file in the configured folder, with %apppath%
    ''' replaced by the program's folder.
    ''' </summary>
    Private Sub loadTools()
        Dim scriptsDir As String = My.Settings.ScriptsPath
        scriptsDir = scriptsDir.Replace("%apppath%", My.Application.Info.DirectoryPath)

        Try
            Dim scriptFiles() As String = Directory.GetFiles(scriptsDir, "*.vbs")

            For Each sf As String In scriptFiles
                Dim scriptMenuItem As New ToolStripMenuItem()
                ' Name holds the full script path while Text shows only the file name without
                ' extension. Every item shares the runScript handler.
                scriptMenuItem.Name = sf
                scriptMenuItem.Text = Path.GetFileNameWithoutExtension(sf)
                scriptMenuItem.Image = Me.imgGrid.Images(3)
                AddHandler scriptMenuItem.Click, AddressOf runScript
                ScriptsMenuItem.DropDownItems.Add(scriptMenuItem)
            Next
        Catch ex As Exception

        End Try

        ' The Scripts menu is hidden when no script items were added.
        If ScriptsMenuItem.DropDownItems.Count = 0 Then
            ScriptsMenuItem.Visible = False
        Else
            ScriptsMenuItem.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Creates the fixed columns and then one text column for each configured property.
    ''' sAMAccountName is the primary key, so the table cannot hold two rows with the same account
    ''' name.
    ''' </summary>
    Private Sub getSchema()
        dtUsers.Columns.Add("ADsPath")
        dtUsers.Columns.Add("GUID")
        dtUsers.Columns.Add("Img", GetType(System.Drawing.Image))

        Dim samAccount As DataColumn
        samAccount = dtUsers.Columns.Add("sAMAccountName")
        dtUsers.Columns.Add("Password")
        dtUsers.Columns.Add("Status")

        dtUsers.PrimaryKey = New DataColumn() {samAccount}

        Dim prop As String

        For Each prop In propertiesToLoad.Keys
            ' Configured names that match a fixed column, in any letter case, are skipped so they
            ' are not added a second time.
            Select Case prop.ToLower()
                Case "img"
                Case "samaccountname"
                Case "password"
                Case "status"
                Case "adspath"
                Case "guid"
                Case Else
                    dtUsers.Columns.Add(prop)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the configurable part of the table after propertiesToLoad changes. It removes every
    ''' column outside the fixed six and then adds the configured ones.
    ''' </summary>
    Private Sub updateSchema()
        Dim removeColumns As New StringCollection()
        Dim column As DataColumn

        For Each column In dtUsers.Columns
            Select Case column.Caption.ToLower
                Case "img"
                Case "samaccountname"
                Case "password"
                Case "status"
                Case "adspath"
                Case "guid"
                Case Else
                    ' Columns are collected first and removed afterwards, because removing from
                    ' dtUsers.Columns during the For Each would break the enumeration.
                    removeColumns.Add(column.Caption)
            End Select
        Next

        Dim colToRemove As String

        For Each colToRemove In removeColumns
            dtUsers.Columns.Remove(colToRemove)
        Next

        Dim prop As String

        For Each prop In propertiesToLoad.Keys
            ' A configured name matching a fixed column that was kept is not added again.
            If Not dtUsers.Columns.Contains(prop) Then
                dtUsers.Columns.Add(prop)
            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' When unique passwords are on, the shared password box is disabled, and the change button
    ''' follows the same length rule as userActionsEnableDisable.
    ''' </summary>
    Private Sub chkUnique_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUnique.CheckedChanged
        txtPassword.Enabled = Not chkUnique.Checked
        If txtPassword.Text.Length < MinPasswordLength Then
            bttnChangePassword.Enabled = chkUnique.Checked
        Else
            bttnChangePassword.Enabled = True
        End If
    End Sub
End Class
