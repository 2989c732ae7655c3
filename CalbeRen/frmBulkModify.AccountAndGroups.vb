' Handles the account and group options of the bulk-modify form. Checkbox handlers keep the
' password options consistent with each other and enable each value box only while its matching
' enable box is ticked. The group section switches between membership actions and a primary-group
' change. On load, two background workers start: one queries the directory for groups and fills
' primaryGrpList, which the completion handler then binds to cboPrimaryGroup on the UI thread.
' addTemplates walks the controls recursively to turn edited single-valued fields into
' BulkModifyTemplates, and FormClosing clears that list unless okClicked is set.
Imports System.DirectoryServices

Partial Public Class frmBulkModify
    Inherits System.Windows.Forms.Form

    Private Sub chkUserMustChangePassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUserMustChangePassword.CheckedChanged

        ' Must-change excludes the other two options. Clearing them re-enters their handlers,
        ' which then do nothing because their boxes are now unchecked.
        If chkUserMustChangePassword.Checked Then
            chkUserCannotChangePassword.Checked = False
            chkPasswordNeverExpires.Checked = False
        End If
    End Sub

    Private Sub chkUserCannotChangePassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUserCannotChangePassword.CheckedChanged

        ' Only must-change is cleared here, so cannot-change and never-expires may both stay
        ' ticked together.
        If chkUserCannotChangePassword.Checked Then
            chkUserMustChangePassword.Checked = False
        End If
    End Sub

    Private Sub chkPasswordNeverExpires_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPasswordNeverExpires.CheckedChanged
        If chkPasswordNeverExpires.Checked Then
            chkUserMustChangePassword.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all ten enable boxes and recomputes every value checkbox, so a new option
    ''' must be added both to the Handles list and to the body.
    ''' </summary>
    Private Sub AccountOptions_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkEnableUserMustChangePassword.CheckedChanged, chkEnableUserCannotChangePassword.CheckedChanged, chkEnablePasswordNeverExpires.CheckedChanged, chkEnableReversibleEncryption.CheckedChanged, chkEnableAccountIsDisabled.CheckedChanged, chkEnableSmartCardIsRequired.CheckedChanged, chkEnableAccountIsTrusted.CheckedChanged, chkEnableAccountIsSensitive.CheckedChanged, chkEnableUseDES.CheckedChanged, chkEnableDoNotRequireKerberos.CheckedChanged
        chkUserMustChangePassword.Enabled = chkEnableUserMustChangePassword.Checked
        chkUserCannotChangePassword.Enabled = chkEnableUserCannotChangePassword.Checked
        chkPasswordNeverExpires.Enabled = chkEnablePasswordNeverExpires.Checked
        chkReversibleEncryption.Enabled = chkEnableReversibleEncryption.Checked
        chkAccountIsDisabled.Enabled = chkEnableAccountIsDisabled.Checked
        chkSmartCardIsRequired.Enabled = chkEnableSmartCardIsRequired.Checked
        chkAccountIsTrusted.Enabled = chkEnableAccountIsTrusted.Checked
        chkAccountIsSensitive.Enabled = chkEnableAccountIsSensitive.Checked
        chkUseDES.Enabled = chkEnableUseDES.Checked
        chkDoNotRequireKerberos.Enabled = chkEnableDoNotRequireKerberos.Checked
    End Sub

    Private Sub chkEnableAccountExpires_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkEnableAccountExpires.CheckedChanged
        grpAccountExpires.Enabled = chkEnableAccountExpires.Checked
    End Sub

    Private Sub optExpireEndOf_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optExpireEndOf.CheckedChanged
        dtmAccountExpires.Enabled = optExpireEndOf.Checked
    End Sub

    Private Sub chkLogonHoursEnabled_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkLogonHoursEnabled.CheckedChanged
        LogonHours1.Enabled = chkLogonHoursEnabled.Checked
    End Sub

    Private Sub bttnLogonHours_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnLogonHours.Click
        TabC.SelectedTab = tabLogonHours
    End Sub

    Private Sub bttnLogonWorkstations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnLogonWorkstations.Click
        Call mvStringPromptEdit("Log On To", "userWorkstations", bttnLogonWorkstations)
    End Sub

    Private Sub lnkUPN_sAMAccountName_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkUPN_sAMAccountName.LinkClicked
        ' Builds a value from an attribute name wrapped in <attr> tags, followed by @ and the
        ' domain DNS name taken from ADBinding.
        svsUPN.Value = "<attr>sAMAccountName</attr>@" & ADBinding.GetDomainDNSName
    End Sub

    Private Sub lnksAMAccountName_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnksAMAccountName.LinkClicked
        svsUserName.Value = "<attr>givenName</attr>.<attr>sn</attr>"
    End Sub

    Private Sub MemberOfActions_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optNone.CheckedChanged, optRemove.CheckedChanged, optAppend.CheckedChanged, optReplace.CheckedChanged
        lblmoNone.Visible = optNone.Checked
        lblmoAppend.Visible = optAppend.Checked
        lblmoRemove.Visible = optRemove.Checked
        lblmoReplace.Visible = optReplace.Checked
        ' The group add and remove buttons are usable only while some membership action other than
        ' none is chosen.
        bttnRemoveGroup.Enabled = Not optNone.Checked
        bttnAddGroup.Enabled = Not optNone.Checked

        ' Replace and remove conflict with a primary-group change, so that option is switched off.
        ' Its handler then re-enables grpAction.
        If optReplace.Checked Or optRemove.Checked Then
            chkEnablePrimaryGroup.Checked = False
        End If
    End Sub

    Private Sub bwkPrimaryGroupList_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkPrimaryGroupList.DoWork
        ' Runs on the worker thread, and any exception thrown here reaches RunWorkerCompleted
        ' through e.Error.
        getPrimaryGroupList()
    End Sub

    Private Sub bwkPrimaryGroupList_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkPrimaryGroupList.RunWorkerCompleted
        ' On error the message is shown and the combo box stays unbound.
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message)
            Exit Sub
        End If
        ' Binding happens only after the worker has finished, so primaryGrpList is not read while
        ' it is still being filled. Text is cleared so that no group appears selected at first.
        Me.cboPrimaryGroup.DataSource = New BindingSource(primaryGrpList, Nothing)
        Me.cboPrimaryGroup.DisplayMember = "Key"
        Me.cboPrimaryGroup.ValueMember = "Value"
        Me.cboPrimaryGroup.Text = ""
    End Sub

    Private Sub getPrimaryGroupList()
        Dim results As SearchResult
        Dim search As New DirectorySearcher()
        Dim rootEntry As DirectoryEntry
        Dim searchFilter As String

        Try
            rootEntry = ADBinding.GetRootEntry()
            ' Uses the LDAP bitwise-AND matching rule on groupType. A group matches if its
            ' groupType has every bit of either of the two values set.
            searchFilter = "(&(objectcategory=group)(|(grouptype:1.2.840.113556.1.4.803:=-2147483640)(grouptype:1.2.840.113556.1.4.803:=-2147483646)))"
            search = New DirectorySearcher(rootEntry, searchFilter)
            search.PropertiesToLoad.Add("sAMAccountName")
            search.PropertiesToLoad.Add("primaryGroupToken")
            search.Sort.PropertyName = "sAMAccountName"
            ' A nonzero PageSize makes FindAll page through results beyond the server's size
            ' limit. CInt throws if the setting is not numeric.
            search.PageSize = CInt(My.Settings.DefaultPageSize)

            Using resultsColl As SearchResultCollection = search.FindAll()
                For Each results In resultsColl
                    ' Each entry maps a group name to its primaryGroupToken. A result lacking
                    ' either property throws here on index 0.
                    Me.primaryGrpList.Add(results.Properties("sAMAccountName")(0).ToString, results.Properties("primaryGroupToken")(0).ToString)
                Next
            End Using

        Catch ex As Exception
            Throw ex
        Finally
            ' Disposes the searcher whether or not the search failed.
            If search IsNot Nothing Then
                search.Dispose()
            End If
        End Try
    End Sub

    Private Sub chkEnablePrimaryGroup_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkEnablePrimaryGroup.CheckedChanged
        cboPrimaryGroup.Enabled = chkEnablePrimaryGroup.Checked
        ' Enabling a primary-group change disables the membership actions and resets them to none,
        ' so a run changes either the primary group or the memberships, not both.
        grpAction.Enabled = Not chkEnablePrimaryGroup.Checked
        lblPrimaryGroupNote.Visible = chkEnablePrimaryGroup.Checked
        If chkEnablePrimaryGroup.Checked Then
            optNone.Checked = True
        End If
    End Sub

    Private Sub bttnAddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnAddGroup.Click
        Using picker As New frmSyriVanADGroupPicker(_adBinding)
            Dim dr As DataRow
            Dim selectedGroup As String
            picker.Title = "Select Groups"
            picker.DisplayNestedGroupsOption = False
            picker.ShowDialog()
            ' SelectedGroups is read after the dialog closes. Each key is a group name and its
            ' value is the distinguishedName.
            For Each selectedGroup In picker.SelectedGroups.Keys
                dr = dtGroups.NewRow
                dr("Group") = selectedGroup
                dr("distinguishedName") = picker.SelectedGroups.Item(selectedGroup).ToString
                ' Group is the table's primary key, so a group that is already listed raises
                ' ConstraintException and is skipped.
                Try
                    dtGroups.Rows.Add(dr)
                Catch ex As ConstraintException
                End Try
            Next
        End Using

        gvGroups.Sort(gvGroups.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    Private Sub bttnRemoveGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnRemoveGroup.Click
        Dim deleteGroup As DataGridViewRow
        For Each deleteGroup In gvGroups.SelectedRows
            gvGroups.Rows.Remove(deleteGroup)
        Next
        MsgBox(dtGroups.Rows.Count)
    End Sub

    Private Sub frmBulkModify_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Without OK, the gathered templates are discarded and the caller sees an empty list.
        ' After OK, the flag is reset, so a later close of the same instance counts as cancelled
        ' unless OK is clicked again.
        If Not okClicked Then
            BulkModifyTemplates.Clear()
        Else
            okClicked = False
        End If
    End Sub

    Private Sub frmBulkModify_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadAttributeWait1.Dock = DockStyle.Fill
        ' Both workers start before the table setup below, and each one reports back on its own
        ' completion event.
        bwkSchema.RunWorkerAsync()
        bwkPrimaryGroupList.RunWorkerAsync()

        'Setup the DataTable used by the GroupsView
        Dim col As DataColumn = dtGroups.Columns.Add("Group")
        dtGroups.Columns.Add("distinguishedName")
        Dim pk(0) As DataColumn
        pk(0) = col
        ' The single-column key on Group enforces the uniqueness that bttnAddGroup_Click relies
        ' on.
        dtGroups.PrimaryKey = pk

        gvGroups.DataSource = dtGroups

        Me.dnManager.ADBinding = Me.ADBinding
        Me.dnOther.ADBinding = Me._adBinding
        Me.MultiValuedDN1.ADBinding = Me.ADBinding
    End Sub

    Private Sub addTemplates(ByRef parentCtrl As Control)
        Dim ctrl As Control
        Dim currCtrl As SingleValuedString
        Dim currTemp As BulkModifyTemplate

        ' Only direct children of parentCtrl are examined here; GroupBox and Panel children are
        ' handled by recursion.
        For Each ctrl In parentCtrl.Controls
            ' Types are compared exactly, so subclasses of these types and other containers, such
            ' as tab pages, are neither matched nor searched.
            If ctrl.GetType Is GetType(SingleValuedString) Then
                currCtrl = ctrl
                ' Fields in mode None are skipped, and so are svsOther and svsManager, even when
                ' they have a mode.
                If Not (currCtrl.ModifyMode = BulkModifyTemplate.ModifyModes.None) And _
                    Not (currCtrl.Name = "svsOther") And Not (currCtrl.Name = "svsManager") Then
                    currTemp = New BulkModifyTemplate(currCtrl.AttributeName, currCtrl.Value, BulkModifyTemplate.FrameworkTypes.String, currCtrl.ModifyMode, True)
                    ' ConflictResolution is flagged only for sAMAccountName, userPrincipalName and
                    ' cn, each only when its own checkbox is ticked.
                    If (currTemp.Attribute = "sAMAccountName" And chksAMAccountNameConflictResolution.Checked) Or _
                        (currTemp.Attribute = "userPrincipalName" And chkUPNConflictResolution.Checked) Or _
                    (currTemp.Attribute = "cn" And chkCN_ConflictResolution.Checked) Then
                        currTemp.Instructions = "ConflictResolution"
                    End If
                    ' A field that fails validation still produces a template. validationErrors
                    ' only counts failures, and it accumulates across every recursive call without
                    ' being reset here.
                    If Not currCtrl.ValidationOK Then
                        validationErrors += 1
                    End If
                    BulkModifyTemplates.Add(currTemp)
                End If
            ElseIf ctrl.GetType Is GetType(GroupBox) Then
                addTemplates(ctrl)
            ElseIf ctrl.GetType Is GetType(Panel) Then
                addTemplates(ctrl)
            End If
        Next
    End Sub

End Class
