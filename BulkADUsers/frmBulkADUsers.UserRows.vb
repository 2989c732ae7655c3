Imports CalbeRen
Imports CalbeRen.Common
Imports System.IO
Imports System.Data.OleDb
Imports System.DirectoryServices
Imports System.DirectoryServices.ActiveDirectory
Imports SolreNo


Partial Public Class frmBulkADUsers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the attribute values in updateInfo.UpdateDT to each bound user, logs every change,
    ''' and rebuilds dtUsers from the modified users. It runs on bwkUpdateUsers, and updateInfo must
    ''' be fully set before that worker starts.
    ''' </summary>
    Private Sub dataTableUpdate()

        'This method will update the users directory tree in a worker thread
        'having a dataTable to prevent locking and maximize performance
        Dim root As DirectoryEntry = adBinding.GetRootEntry

        updateInfo.Progress = New ProgressState 'initialise progress

        ' Holds the names of attributes the schema reports as single-valued. An attribute whose
        ' schema lookup throws is left out of this table and is treated as multivalued below.
        Dim singleValued As New Hashtable

        Try

            Dim ctx As New DirectoryContext(DirectoryContextType.Forest)
            For Each att As String In updateInfo.UpdateAttributes
                'test if this property is multivalued; if not, add it to the singleValued hashtable

                Try
                    Dim prop As New SyriVanADSchemaProperty(adBinding, att)
                    If prop.IsSingleValued Then
                        singleValued.Add(att, att)
                    End If
                Catch ex As Exception
                    'skip it
                End Try
            Next
        Catch ex As Exception
            'probably not Windows XP/ Server 2003  or higher
            'present a warning later
        End Try


        'temporarily clear the datatable
        dtUsers.Clear()

        'updateinfo logging initialisation
        updateInfo.Progress.TotalItemCount = updateInfo.UpdateDT.Rows.Count 'setup progress object
        'create the log file
        bmLog.CreateNew(Common.LogFileFolder(True), False)
        updateInfo.LogFilePath = bmLog.LogFilePath

        For Each r As DataRow In updateInfo.UpdateDT.Rows

            ' On cancellation the loop stops early, but the log is still closed and AcceptChanges
            ' still runs below.
            If bwkUpdateUsers.CancellationPending Then Exit For

            Dim template As New List(Of BulkModifyTemplate) 'bulk modify template

            Dim user As CalbeRen.SyriVanADUser = Nothing

            'bind to the object --> get sAMAccountname, distinguishedname (ADSPath)

            Dim bindingValue As String = r(updateInfo.BindingColumn).ToString 'get the value at the binding column (should be unique)

            'this has no effect if we are binding by ADsPath, because we'll get the directoryEntry form the ADsPath
            Dim searcher As New DirectorySearcher 'if the user is not bound by ADsPath, we need to find it
            Dim userSR As SearchResultCollection = Nothing 'the search result collection


            'bind using  the binding column and retrieve & set sAMAccountname, distinguishedname, GUID

            Try
                If updateInfo.BindingColumn.ToLower = "adspath" Then
                    'try to bind now
                    user = New CalbeRen.SyriVanADUser(bindingValue, adBinding)
                    If user.sAMAccountName = "" Then Throw New Exception("User not found")
                Else
                    'bind by searching
                    searcher.Filter = "(&(ObjectClass=User)(ObjectCategory=person)(" & updateInfo.BindingColumn.ToString & "=" & CalbeRen.Common.ReplaceSpecialChars(bindingValue) & "))"
                    searcher.SearchRoot = root
                    searcher.SearchScope = DirectoryServices.SearchScope.Subtree
                    searcher.PageSize = My.Settings.DefaultPageSize

                    Try
                        userSR = searcher.FindAll
                    Catch ex As Exception
                        Throw ex
                    Finally
                        searcher.Dispose()
                    End Try

                    ' No match is an error. More than one match is an error unless AllowBindToMany
                    ' is set, and then every matching user gets the same modifications below.
                    If userSR.Count = 0 Then
                        Throw New Exception("User not found")
                    ElseIf userSR.Count > 1 And updateInfo.AllowBindToMany = False Then
                        'test if this datatable allows for duplicates on the binding column
                        'if not it is an error
                        'If multiple bind is not allowed, throw an error
                        Throw New Exception("Multiple users found")
                    End If

                End If

            Catch ex As Exception

                'record error on the any of the bind-related (bind by x in progressState)
                updateInfo.Progress.AddError("Error binding to '" & bindingValue & "' :" & ex.Message)
                ' The logged message has "--" rewritten to "-~" and ends with "*", so the comment
                ' text never contains a double hyphen.
                bmLog.AddComment("Error binding to '" & bindingValue & "' :" & ex.Message.Replace("--", "-~") & "*")

                updateInfo.Progress.ItemsProcessed += 1
                ' Progress is reported only when the whole percentage rises, which gives about 100
                ' reports at most. Errors added on this path are not cleared here, so they are
                ' carried into the next report.
                If updateInfo.Progress.PercentageComplete > updateInfo.Progress.PreviousPercentageComplete Then
                    bwkUpdateUsers.ReportProgress(updateInfo.Progress.PercentageComplete, updateInfo.Progress)
                End If
                Continue For
            End Try

            'make a list of modify templates
            For Each att As String In updateInfo.UpdateAttributes
                Dim newVal As String = r(att).ToString

                Dim newValArr As String() 'for multiple values, when splitting the entry, this array will split them into separate fields

                Dim modTemp As BulkModifyTemplate

                ' An empty cell clears the attribute in the directory. Blanking a cell in the
                ' spreadsheet deletes that value rather than leaving it unchanged.
                If newVal = "" Then
                    'need to do Clear
                    modTemp = New BulkModifyTemplate(att, BulkModifyTemplate.FrameworkTypes.String, BulkModifyTemplate.ModifyModes.Clear, False)

                Else
                    If updateInfo.MultiValuedSep Is Nothing Then
                        modTemp = New BulkModifyTemplate(att, BulkModifyTemplate.FrameworkTypes.String, BulkModifyTemplate.ModifyModes.Replace, False)
                        modTemp.NewValues.Add(newVal) 'just add it as it is
                    Else 'we need d split operation

                        'ignore multivalued separators for single valued attributes
                        modTemp = New BulkModifyTemplate(att, BulkModifyTemplate.FrameworkTypes.String, BulkModifyTemplate.ModifyModes.Replace, False)

                        ' Single-valued attributes are never split, so a separator character
                        ' inside such a value is kept. If the schema lookup failed for an
                        ' attribute, it is missing from singleValued and its value is split. With
                        ' separator ";", "a;b" becomes the two values "a" and "b".
                        If singleValued.ContainsKey(att) Then
                            'with single valued attributes, ignore multivalued separators
                            modTemp.NewValues.Add(newVal) 'just add it as it is
                        Else
                            newValArr = newVal.Split(updateInfo.MultiValuedSep)

                            For Each o As String In newValArr
                                modTemp.NewValues.Add(o)
                            Next
                        End If

                    End If
                End If

                template.Add(modTemp)
            Next

            ' The template list is empty only when UpdateAttributes is empty. In that case the
            ' user is neither modified nor added back to the grid.
            ' A user that addUser refuses, or whose change throws, is reported like a bind error, and
            ' the remaining rows are still processed.
            Try
                If template.Count > 0 Then 'at eat one object found

                    If updateInfo.BindingColumn.ToLower = "adspath" Then
                        Dim bu As BulkModifyUser = New BulkModifyUser(user, template)
                        bu.ApplyModifications()
                        bmLog.AddUser(bu)
                        ' addUser runs after ApplyModifications, so the grid row shows the values read
                        ' back after the change.
                        addUser(user)

                        'Don't forget to close/dispose the DirEntry if you have created it in the previous code
                        user.Dispose()

                    Else

                        For Each u As SearchResult In userSR
                            user = New CalbeRen.SyriVanADUser(u.Path, adBinding)

                            Dim bu As BulkModifyUser = New BulkModifyUser(user, template)
                            bu.ApplyModifications()
                            bmLog.AddUser(bu)
                            addUser(user)

                            'Don't forget to close/dispose the DirEntry if you have created it in the previous code
                            user.Dispose()

                        Next
                        'properly dispose of the search result collection
                        userSR.Dispose()

                    End If


                End If
            Catch ex As Exception
                updateInfo.Progress.AddError("Error updating '" & bindingValue & "' :" & ex.Message)
            End Try

            updateInfo.Progress.ItemsProcessed += 1
            If updateInfo.Progress.PercentageComplete > updateInfo.Progress.PreviousPercentageComplete Then '(we want something so we don't flood the UI with too many messages)
                bwkUpdateUsers.ReportProgress(updateInfo.Progress.PercentageComplete, updateInfo.Progress) 'report on modification progress
                ' The error buffer is cleared only after a report, so errors pile up across items
                ' until the percentage next rises.
                updateInfo.Progress.ErrorBuffer = "" 'clear the error buffer - successfully transferred message and/or any errors thereof
                'don't want to re-display the same errors every ProgressChanged event
            End If

        Next
        root.Dispose()
        bmLog.Close()
        ' Marks the rebuilt rows as unchanged so they do not show up as pending edits.
        dtUsers.AcceptChanges()
    End Sub

    Private Sub EditInExcelToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditInExcelToolStripMenuItem.Click

        ' GetTempFileName creates a unique .tmp file, and only its base name is reused. For
        ' example, tmp1A2B.tmp becomes tmp1A2B.xlsx in the temp folder.
        Dim tempFile As String = Path.Combine(Path.GetTempPath, Path.GetFileNameWithoutExtension(Path.GetTempFileName) & "." & msExcelExtension)

        Dim columnMatching As New Hashtable 'the table of columns to export --- we don't want the password
        columnMatching.Add("Status", "Status")
        columnMatching.Add("GUID", "GUID")
        columnMatching.Add("Img", "Img")

        'ensure that data is updated to delay excelesque
        If My.Settings.RefreshDataBeforeExcelEdit Then
            ' This waits for the refresh worker to finish so the export holds current data.
            ' DoEvents keeps the form processing messages while it waits.
            RefreshToolStripMenuItem_Click(Nothing, Nothing)

            While bwkAcquireUsers.IsBusy
                Application.DoEvents()
            End While

        End If

        Try
            datatable2Excel(dtUsers, tempFile, columnMatching)
        Catch ex As Exception
            MessageBox.Show("Error creating Excel Spreadsheet: " & ex.Message & Chr(13) & Chr(10) & "Please check that Microsoft Excel is installed on this computer.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        If My.Settings.ShowBindingColumnWarning Then
            'display Excel warning about sAMAccountName if required
            Dim bw As New frmBindingColumnWarning
            bw.ShowDialog()
            If bw.Result = Windows.Forms.DialogResult.Cancel Then
                'do not proceed
                Exit Sub
            End If
        End If

        'open the file - this will block until it is closed
        Dim oProcess As Process = Nothing
        Try
            ' The path is quoted so that temp paths containing spaces reach Excel as one argument.
            ' WaitForExit blocks the UI thread until this process exits.
            oProcess = Process.Start("Excel.exe", Chr(34) & tempFile & Chr(34))
            oProcess.WaitForExit()
        Catch ex As Exception
            MessageBox.Show("Error starting Excel Application: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub 'We can abort safely here
        End Try


        'Now let's import teh Excel spreadsheet into the datagridview

        'To do this, we need to use the following:
        '1. pick up the Excel spreadsheet and store it in tempfile
        '2. the ADsPath binding column needs to be in the file

        Dim bindCol As String = "ADsPath"

        'if the Excel file was closed, then tempfile should exist
        If File.Exists(tempFile) Then

            Dim strConn As String

            If msExcelExtension = "xls" Then
                ' HDR=Yes makes the first sheet row the column names. The Jet provider reads .xls
                ' and the ACE provider reads .xlsx, and the matching one must be installed.
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & tempFile & ";Extended Properties='Excel 8.0;HDR=Yes;FMT=Delimited'"
            Else
                ' (.xlsx)
                strConn = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & tempFile & ";Extended Properties='Excel 12.0 Xml;HDR=YES';"
            End If

            'now we can start the business of importing the Excel spreadsheet as a data table

            Dim cn As New OleDbConnection(strConn)

            ' Only the worksheet named Sheet1 is read. Renaming that sheet in Excel makes Fill
            ' fail.
            Dim cmd As New OleDbCommand("SELECT * FROM [Sheet1$]", cn)

            Dim da As New OleDbDataAdapter(cmd)

            Dim dt As New DataTable

            Try
                da.Fill(dt)
            Catch ex As Exception
                MessageBox.Show("Error loading Excel File:" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            'From the datatable columns, lets create a string collection. This will be the collection of attributes
            'with which the Update Fields GUI will have to populate its checkbox list

            'this will also provide information as to how to match the datatable with DataGridView fields

            Dim att As New System.Collections.Specialized.StringCollection

            'see if the bind column exists

            If Not dt.Columns.Contains(bindCol) Then
                MessageBox.Show("Binding column '" & bindCol & "' is not available", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Columns.Contains matches names without regard to case, so this assignment sets the
            ' header's casing to exactly "ADsPath" for the later lookups by name.
            dt.Columns("ADsPath").ColumnName = "ADsPath"

            For Each col As DataColumn In dt.Columns
                ' The binding column and unnamed columns are never offered as attributes to
                ' update.
                If col.ColumnName <> bindCol And col.ColumnName <> "" Then
                    att.Add(col.ColumnName)
                End If
            Next

            'the attribute list is created
            'ask for user input as to the attributes to update
            'the datatable to bind to (?DGV)
            'the binding column

            'First get the collection of attributes to update from this datatable

            'now that we have the attributes to store, we can bind to the DGV to the attributes we want,
            'and then import values from the datatable into the DGV
            Dim uAtts As New frmAttributesToUpdate
            uAtts.UpdateAttributes = att
            uAtts.ShowDialog()
            If uAtts.DialogResult = Windows.Forms.DialogResult.OK Then
                att = uAtts.UpdateAttributes 'get the final list of attributes to update

                ' The user can untick every attribute. An empty list stops here, before any log is
                ' created.
                If att.Count = 0 Then
                    MessageBox.Show("Error: Nothing to update", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                'At this point, we need to transfer the datatable into the DGV
                'However, since we are working through a seperate thread, we will do this incrementally from the DT worker

                'assign updateInfo
                updateInfo = New UpdateUserInfo
                updateInfo.UpdateType = UpdateUserInfo.UpdateTypes.DataTableUpdate
                updateInfo.UpdateAttributes = att
                ' This is the same separator that setRowProperties and addUser use to join
                ' multiple values for the grid, so exported multivalued cells split back into
                ' separate values on import.
                updateInfo.MultiValuedSep = My.Settings.MultiValuedAttributeSeparator
                ' With ADsPath as the binding column, each row binds directly to one object and
                ' the search branch in dataTableUpdate is not used.
                updateInfo.AllowBindToMany = False 'we assume that the DT does not have multiple attributes to bind on
                updateInfo.BindingColumn = bindCol
                updateInfo.UpdateDT = dt

                setStatus("Updating User Attributes...", picUpdate)


                ' updateInfo must be complete before this call, because dataTableUpdate reads it on the
                ' worker thread.
                bwkUpdateUsers.RunWorkerAsync()

                'now delete the temporary file
                File.Delete(tempFile)

            ElseIf uAtts.DialogResult = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

        Else
            MessageBox.Show("Error - the update file is not available", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub EnableUsersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnableUsersToolStripMenuItem.Click
        bttnEnableAccounts_Click(sender, e)
    End Sub

    Private Sub DisableUsersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisableUsersToolStripMenuItem.Click
        bttnDisableAccounts_Click(sender, e)
    End Sub

    Private Sub UnlockUsersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnlockUsersToolStripMenuItem.Click
        bttnUnlock_Click(sender, e)
    End Sub


    ''' <summary>
    ''' Builds the set of accounts that addUser refuses. Keys are lowercase sAMAccountNames,
    ''' matching the lowercased lookups in addUser.
    ''' </summary>
    Private Sub getExcludedUsers()

        'this sub will poll the PasswordControl_Invisible group and populate the excludedUsers hashtable

        Dim outStr As String
        Try
            'check to see if the invisible "PasswordControl" group exists on this domain
            'get the members and place them on the "blacklist"

            Dim invisibleGroup As SyriVanADGroup = SyriVanADGroup.GetGroup("PasswordControl_Invisible", adBinding)

            excludedUsers = invisibleGroup.GetMembers(True, True)

        Catch ex As Exception When ex.Message = "Group does not exist"
            'the group does not exist, so initialise an empty user blacklist
            excludedUsers = New Hashtable

        End Try


        If My.Settings.ExcludeCriticalSystemObjects Then
            'add administrator to blacklist only
            If Not excludedUsers.ContainsKey("administrator") Then
                excludedUsers.Add("administrator", "") 'we don't add a sid, because admistrator does not have one
            End If
        End If

        'the CurrentUser should always be automatically excluded
        outStr = Security.Principal.WindowsIdentity.GetCurrent.Name.ToLower

        If outStr.IndexOf("\") > 0 Then
            outStr = outStr.Substring(outStr.IndexOf("\") + 1)
        End If

        If Not excludedUsers.ContainsKey(outStr) Then
            excludedUsers.Add(outStr, "")
        End If

        'add the current logon credentials to the blacklist
        If Not adBinding.UserName Is Nothing Then
            ' Lowercased like the lookups; without prefix stripping it only matches a plain
            ' sAMAccountName.
            If Not excludedUsers.ContainsKey(adBinding.UserName.ToLower) Then excludedUsers.Add(adBinding.UserName.ToLower, "")
        End If
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click

        'refresh the data in the dataGridView
        setStatus("Refreshing User Data...", picRefresh)

        getUsersInfo = New AcquireUserInfo
        getUsersInfo.AcquireMode = AcquireUserInfo.AcquireModes.RefreshExisting

        bwkAcquireUsers.RunWorkerAsync()


    End Sub

    ''' <summary>
    ''' Re-reads every row already in dtUsers from the directory and drops rows whose user can no
    ''' longer be found.
    ''' </summary>
    Private Sub refreshUserData()
        'refreshes the dataTable - so this is actually the same as getting the users

        Dim removeList As New Hashtable 'use this to remove users that are no longer in this domain/OU
        Dim pState As New ProgressState 'progress variable
        pState.TotalItemCount = dtUsers.Rows.Count

        For Each r As DataRow In dtUsers.Rows

            If bwkAcquireUsers.CancellationPending Then Exit For

            Try
                ' do the get here
                Dim user As DirectoryEntry = getUserFromRow(r) 'get the user from the row (we have to refresh everything anyway)
                If user Is Nothing Then
                    'the user was not found. Add the corresponding row to the removeList
                    removeList.Add(r, Nothing)
                    Exit Try
                End If
                ' add the other row attributes here
                setRowProperties(r, user)
            Catch ex As Exception
                'record the error
                pState.AddError(CStr(r("sAMAccountName")), ex.Message)
                ' A row that fails to refresh is kept, with the error text in its Status column.
                r("Status") = "Error:" & ex.Message
            End Try

            pState.ItemsProcessed += 1
            If pState.PercentageComplete > pState.PreviousPercentageComplete Then '(we want something so we don't flood the UI with too many messages)
                bwkAcquireUsers.ReportProgress(pState.PercentageComplete, pState) 'report on modification progress
            End If

        Next

        'remove the users from removeList
        Dim removeCount As Integer = removeList.Keys.Count

        If removeCount > 0 Then
            For Each rm As DataRow In removeList.Keys
                dtUsers.Rows.Remove(rm) 'remove the user from the dataTable
            Next

            'notify user
            If removeCount = 1 Then
                MessageBox.Show("1 user account has been removed because it no longer exists in Active Directory.", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show(removeCount & " user accounts have been removed because they no longer exist in Active Directory.", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills a row from a bound user. Password is always masked, and the fixed columns are set
    ''' before the loop, which skips them.
    ''' </summary>
    Private Sub setRowProperties(ByRef r As DataRow, ByRef user As CalbeRen.SyriVanADUser)

        'sets the row parameters for r

        'For simple properties like sAMAccountname, displayname etc get them directly from the DirectoryEntry object

        'if an attribute is not multivalued, just treat it as a normal object
        'if it is multi-valued, add the attribute value to the row using the defined multivalued separator

        'set primary columns first (sAMAccountname, GUID, ADspath, password)
        'then set all other columns

        r("sAMAccountName") = user.Properties("sAMAccountName").Value
        r("Password") = "*****"
        r("ADsPath") = user.Path
        r("GUID") = user.Guid

        'Status info
        setImage(r, user)

        'Set up the rest of the DT
        For Each dc As DataColumn In dtUsers.Columns
            Dim att As String = dc.ColumnName 'the current attribute/dc name

            Select Case att.ToLower
                Case "img"
                    'do nothing
                Case "samaccountname" 'skip
                Case "password" 'skip
                Case "status" 'skip
                Case "adspath" 'skip
                Case "guid"
                    'skip

                Case Else
                    'if the attribute is multivalued
                    If user.Properties(att).Count > 1 Then

                        'use a sb to join multivalued fields and replace them on the datarow

                        'generic code for all multivalued fields
                        Dim mvfSB As New System.Text.StringBuilder
                        Dim mvfPrefix As String = ""

                        For Each item As String In user.Properties(att)
                            mvfSB.Append(mvfPrefix & item)
                            mvfPrefix = My.Settings.MultiValuedAttributeSeparator
                        Next

                        r(att) = mvfSB.ToString

                    ElseIf user.Properties(att).Count = 1 Then
                        r(att) = user.Properties(att).Value
                    Else
                        r(att) = ""
                    End If
            End Select


        Next


    End Sub

    ''' <summary>
    ''' Refuses non-user objects, critical system objects when that setting is on, and excluded
    ''' names by throwing. It fills the exclusion list on first use.
    ''' </summary>
    Private Function addUser(ByRef user As CalbeRen.SyriVanADUser) As DataRow

        'check the user against the excluded users - unless we are populating the datatable for the first time, this will save a call to the DC

        If excludedUsers Is Nothing Then
            'get the current accounts that we need to avoid
            getExcludedUsers()
        End If

        If user.Properties("sAMAccountType").Count > 0 Then
            'if it is any other type, abort!
            If user.Properties("sAMAccountType")(0) <> &H30000000 Then
                Throw New Exception("Excluded: Object is not a user account")
            End If
        Else
            Throw New Exception("Excluded: Object is not a user account")
        End If

        If My.Settings.ExcludeCriticalSystemObjects Then
            'see if this attribute exists
            If user.Properties("isCriticalSystemObject").Count = 1 Then
                If user.Properties("isCriticalSystemObject")(0) = True Then
                    Throw New Exception("Excluded: Critical System Object")
                    'also the administrator and admin$ user are critical system objects
                End If
            End If
        End If

        If excludedUsers.ContainsKey(CStr(user.Properties("sAMAccountName").Value.ToString.ToLower)) Then

            Throw New Exception("Excluded")
        End If

        'ok add the users to the datatable
        Dim row As DataRow = dtUsers.NewRow
        setRowProperties(row, user)

        ' If the sAMAccountName is already in the table, the row is not added. The detached row is
        ' still returned.
        Try
            dtUsers.Rows.Add(row)
        Catch ex As ConstraintException When ex.Message.StartsWith("Column 'sAMAccountName' is constrained to be unique.")
            'do nothing - we could show something ??
        End Try

        'Return the corresponding datarow
        Return row

    End Function

    ''' <summary>
    ''' The search must have loaded sAMAccountType, sAMAccountName, objectGUID, ADsPath and
    ''' userAccountControl. A missing sAMAccountType is reported as not a user account.
    ''' </summary>
    Private Function addUser(ByVal sr As SearchResult) As DataRow

        'check the user against the excluded users - unless we are populating the datatable for the first time, this will save a call to the DC

        If excludedUsers Is Nothing Then
            'get the current accounts that we need to avoid
            getExcludedUsers()
        End If

        If sr.Properties("sAMAccountType").Count > 0 Then
            'if it is any other type, abort!
            If sr.Properties("sAMAccountType")(0) <> &H30000000 Then
                Throw New Exception("Excluded: Object is not a user account")
            End If
        Else
            Throw New Exception("Excluded: Object is not a user account")
        End If


        If My.Settings.ExcludeCriticalSystemObjects Then
            'see if this attribute exists
            If sr.Properties("isCriticalSystemObject").Count = 1 Then
                If CBool(sr.Properties("isCriticalSystemObject")(0)) Then
                    Throw New Exception("Excluded: Critical System Object")
                    'also the administrator and admin$ user are critical system objects
                End If
            End If

        End If
        If excludedUsers.ContainsKey(sr.Properties("sAMAccountName")(0).ToString.ToLower) Then
            'user is excluded
            Throw New Exception("Excluded")
        End If

        'ok add the users to the datatable
        Dim row As DataRow = dtUsers.NewRow

        '1. get the common fields

        row("sAMAccountName") = sr.Properties("sAMAccountName")(0).ToString

        ' objectGUID comes back as a byte array and is converted to a Guid for the GUID column.
        row("GUID") = New Guid(CType(sr.Properties("objectGUID")(0), Byte()))

        row("ADsPath") = sr.Properties("ADsPath")(0).ToString

        Dim userAC As Integer = CType(sr.Properties("userAccountControl")(0), Integer)

        ' Bit &H2 set means the account is disabled, and that is checked before lockout. A
        ' disabled account that is also locked shows the disabled image.
        If (userAC And SyriVanADUser.ADS_UF_ACCOUNTDISABLE) = 0 Then
            'user account is not disabled 

            'if the user is not disabled, but locked
            If sr.Properties("lockouttime").Count > 0 Then
                ' A lockoutTime greater than 0 means the account is locked. A value of 0 or no
                ' value means it is enabled.
                If CType(sr.Properties("lockouttime")(0), Long) > 0 Then
                    'account is locked
                    row("Img") = imgGrid.Images(2)
                Else
                    'account is enabled
                    row("Img") = imgGrid.Images(0)
                End If
            Else
                'account is enabled
                row("Img") = imgGrid.Images(0)
            End If


        Else
            'account is disabled
            row("Img") = imgGrid.Images(1)
        End If


        For Each dc As DataColumn In dtUsers.Columns
            ' Column names are lowercased for the property lookup. row(att) still works because
            ' DataRow column names are matched without regard to case.
            Dim att As String = dc.ColumnName.ToLower

            Dim mvfSB As New System.Text.StringBuilder

            Select Case att
                Case "img"
                    'do nothing
                Case "samaccountname" 'skip
                Case "password" 'skip
                Case "status" 'skip
                Case "adspath" 'skip
                Case "guid"
                    'skip

                Case Else


                    'cycle through a variable count of the number of attribute values

                    For i As Integer = 0 To sr.Properties(att).Count - 1

                        If mvfSB.Length > 0 Then  'use the prefix here
                            mvfSB.Append(My.Settings.MultiValuedAttributeSeparator)
                            mvfSB.Append(sr.Properties(att)(i).ToString)
                        Else
                            mvfSB.Append(sr.Properties(att)(i).ToString)
                        End If

                    Next

                    row(att) = mvfSB.ToString

            End Select

        Next

        Try
            dtUsers.Rows.Add(row)
        Catch ex As ConstraintException When ex.Message.StartsWith("Column 'sAMAccountName' is constrained to be unique.")
            'do nothing - we could show something ??
        End Try

        'Return the corresponding datarow
        Return row


    End Function


    ''' <summary>
    ''' Image indexes are 0 for enabled, 1 for disabled and 2 for locked, the same as in
    ''' addUser(SearchResult). Disabled takes priority over locked.
    ''' </summary>
    Private Sub setImage(ByRef row As DataRow, ByRef user As CalbeRen.SyriVanADUser)
        'set the row image to for impending datagridview
        If user.AccountIsDisabled Then
            row("Img") = imgGrid.Images(1)
        ElseIf user.IsAccountLocked Then
            row("Img") = imgGrid.Images(2)
        Else
            row("Img") = imgGrid.Images(0)
        End If
    End Sub


    Private Sub FromListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FromListToolStripMenuItem.Click

        'AFAIK we have to instantiate this each time due to window resize events
        Dim frmFromList As New frmFromList

        frmFromList.ShowDialog()
        Dim resp As String = frmFromList.UserList


        ' An empty list means nothing was entered or the dialog was dismissed, and no acquire run
        ' is started.
        If resp = "" Then
            Exit Sub
        End If

        getUsersInfo = New AcquireUserInfo
        getUsersInfo.AcquireMode = AcquireUserInfo.AcquireModes.FromList
        getUsersInfo.UserList = resp
        setStatus("Acquiring Users...")

        bwkAcquireUsers.RunWorkerAsync()

    End Sub
End Class
