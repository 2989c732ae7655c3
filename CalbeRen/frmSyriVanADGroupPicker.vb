' Lets the user search Active Directory for groups and pick one or more of them, returning each
' pick as a name mapped to its distinguished name. The type checkboxes and the search box feed
' getGroups, which builds an LDAP filter into groupTypeFilter, clears the grid and starts
' BackgroundWorker1. DoWork reads that filter, queries through the injected binding's root entry
' and fills dtGroups off the UI thread, reporting progress as it goes. RunWorkerCompleted then
' binds dtGroups to the grid, and OK copies the selected rows into SelectedGroups. The form cannot
' close while a search is running.
Imports System.DirectoryServices
Public Class frmSyriVanADGroupPicker
    Public Property IncludeNested() As Boolean
        Get
            Return chkNested.Checked
        End Get
        Set(ByVal value As Boolean)
            chkNested.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Keys are sAMAccountName values and values are distinguished names. OK rebuilds it from the
    ''' selected rows and Cancel replaces it with an empty table, so a cancelled dialog reports no
    ''' groups.
    ''' </summary>
    Private _selectedGroups As Hashtable = New Hashtable
    Public ReadOnly Property SelectedGroups() As Hashtable
        Get
            Return _selectedGroups
        End Get
    End Property

    Public Property Title() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    Public Property DisplayNestedGroupsOption() As Boolean
        Get
            Return chkNested.Visible
        End Get
        Set(ByVal value As Boolean)
            chkNested.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Built on the UI thread by getGroups and read by DoWork on the worker thread. It is only
    ''' rewritten before RunWorkerAsync is called.
    ''' </summary>
    Private groupTypeFilter As String = ""
    ''' <summary>
    ''' Filled by DoWork and bound to the grid only after the worker completes, so the grid never
    ''' shows a table that is still being written.
    ''' </summary>
    Private dtGroups As DataTable

    Private adBinding As SyriVanLDAPBinding

    ''' <summary>
    ''' The binding is kept for DoWork, which opens a new root entry from it on every search.
    ''' </summary>
    Public Sub New(ByVal adBinding As SyriVanLDAPBinding)

        Me.adBinding = adBinding

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Its column order and names are the schema that DoWork's rows fill. unBindGrid also uses it
    ''' to produce an empty table with the same columns.
    ''' </summary>
    Private Function buildDT()

        Dim dt As New DataTable
        With dt.Columns
            .Add("Img", GetType(Image))
            .Add("Name", GetType(String))
            .Add("Description", GetType(String))
            .Add("DistinguishedName", GetType(String))
        End With

        buildDT = dt

    End Function

    ''' <summary>
    ''' The six *Enabled properties decide whether the user can change each type checkbox. The six
    ''' Checked-backed properties below set the initial type selection, which the first search on
    ''' Load already uses.
    ''' </summary>
    Public Property DomainLocalSecurityGroupsEnabled() As Boolean
        Get
            Return chkSDomainLocal.Enabled
        End Get
        Set(ByVal value As Boolean)
            chkSDomainLocal.Enabled = value
        End Set
    End Property

    Public Property GlobalSecurityGroupsEnabled() As Boolean
        Get
            Return chkSGlobal.Enabled
        End Get
        Set(ByVal value As Boolean)
            chkSGlobal.Enabled = value
        End Set
    End Property

    Public Property UniversalSecurityGroupsEnabled() As Boolean
        Get
            Return chkSUniversal.Enabled
        End Get
        Set(ByVal value As Boolean)
            chkSUniversal.Enabled = value
        End Set
    End Property

    Public Property DomainLocalDistributionGroupsEnabled() As Boolean
        Get
            Return chkDDomainLocal.Enabled
        End Get
        Set(ByVal value As Boolean)
            chkDDomainLocal.Enabled = value
        End Set
    End Property

    Public Property GlobalDistributionGroupsEnabled() As Boolean
        Get
            Return chkDGlobal.Enabled
        End Get
        Set(ByVal value As Boolean)
            chkDGlobal.Enabled = value
        End Set
    End Property

    Public Property UniversalDistributionGroupsEnabled() As Boolean
        Get
            Return chkDUniversal.Enabled
        End Get
        Set(ByVal value As Boolean)
            chkDUniversal.Enabled = value
        End Set
    End Property

    Public Property DomainLocalDistributionGroups() As Boolean
        Get
            Return chkDDomainLocal.Checked
        End Get
        Set(ByVal value As Boolean)
            chkDDomainLocal.Checked = value
        End Set
    End Property

    Public Property GlobalDistributionGroups() As Boolean
        Get
            Return chkDGlobal.Checked
        End Get
        Set(ByVal value As Boolean)
            chkDGlobal.Checked = value
        End Set
    End Property

    Public Property UniversalDistributionGroups() As Boolean
        Get
            Return chkDUniversal.Checked
        End Get
        Set(ByVal value As Boolean)
            chkDUniversal.Checked = value
        End Set
    End Property

    Public Property DomainLocalSecurityGroups() As Boolean
        Get
            Return chkSDomainLocal.Checked
        End Get
        Set(ByVal value As Boolean)
            chkSDomainLocal.Checked = value
        End Set
    End Property

    Public Property GlobalSecurityGroups() As Boolean
        Get
            Return chkSGlobal.Checked
        End Get
        Set(ByVal value As Boolean)
            chkSGlobal.Checked = value
        End Set
    End Property

    Public Property UniversalSecurityGroups() As Boolean
        Get
            Return chkSUniversal.Checked
        End Get
        Set(ByVal value As Boolean)
            chkSUniversal.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Backslash is escaped first; otherwise the backslashes added for parentheses and slashes
    ''' would be escaped again. For example, "a(b)" becomes "a\28b\29". Asterisks are left alone, so
    ''' one typed by the user still acts as a wildcard.
    ''' </summary>
    Private Function searchEncode(ByVal value As String) As String

        value = value.Replace("\", "\5c")
        value = value.Replace("(", "\28")
        value = value.Replace(")", "\29")
        value = value.Replace("/", "\2f")

        searchEncode = value

    End Function

    ''' <summary>
    ''' Hides the search tabs behind the progress panel for the whole run. resetStatus undoes this
    ''' when the worker completes.
    ''' </summary>
    Private Sub setstatus()
        Me.ProgressBar1.Value = 0
        Me.lblLoading.Text = "Loading..."
        Me.lblLoading.Enabled = True
        Me.tabSearch.Visible = False
        Me.pnlProgress.Visible = True
    End Sub

    Private Sub updateStatus(ByVal value As Integer)
        Me.ProgressBar1.Value = value
    End Sub

    Private Sub resetStatus()
        Me.tabSearch.Visible = True
        Me.pnlProgress.Visible = False
    End Sub

    Private Sub getGroups()

        ' Cleared on each call because the multi-type branch below appends to it.
        groupTypeFilter = ""

        Dim searchstring As String = searchEncode(Me.txtSearch.Text)
        Dim nameFilter As String = ""
        Dim groupType As Integer
        Dim grParts As ArrayList
        Dim grPart As String

        ' With an empty search box nameFilter stays empty, so only the group-type parts restrict
        ' the query. With text, the match type wraps the value in wildcards; for example, "sales"
        ' with Contains becomes "*sales*". Either sAMAccountName or description may match.
        If searchstring <> "" Then
            Select Case Me.cboSearchType.Text
                Case "Begins With"
                    searchstring &= "*"
                Case "Ends With"
                    searchstring = "*" & searchstring
                Case "Contains"
                    searchstring = "*" & searchstring & "*"
            End Select

            nameFilter = "(|(sAMAccountName=" & searchstring & ")(description=" & searchstring & "))"
        End If

        groupType = 0
        grParts = New ArrayList

        ' Each checked type adds one filter part. The security-type constants in the ORs, such as
        ' &H80000002, are the same 32-bit values as the negative decimals in the filter strings,
        ' such as -2147483646.
        If Me.chkDGlobal.Checked Then
            'distribution & global
            groupType = groupType Or &H2
            grParts.Add("(&(grouptype:1.2.840.113556.1.4.803:=2)(sAMAccountType=268435457))")
        End If
        If Me.chkDDomainLocal.Checked Then
            'distribution & local
            groupType = groupType Or &H4
            grParts.Add("(&(grouptype:1.2.840.113556.1.4.803:=4)(sAMAccountType=536870913))")
        End If
        If Me.chkDUniversal.Checked Then
            'distribution & universal
            groupType = groupType Or &H8
            grParts.Add("(&(grouptype:1.2.840.113556.1.4.803:=8)(sAMAccountType=268435457))")
        End If
        If Me.chkSGlobal.Checked Then
            'security & global
            groupType = groupType Or &H80000002
            grParts.Add("(grouptype:1.2.840.113556.1.4.803:=-2147483646)")

        End If
        If Me.chkSDomainLocal.Checked Then
            'security & local
            groupType = groupType Or &H80000004
            grParts.Add("(grouptype:1.2.840.113556.1.4.803:=-2147483644)")
        End If

        If Me.chkSUniversal.Checked Then
            'security & universal
            groupType = groupType Or &H80000008
            grParts.Add("(grouptype:1.2.840.113556.1.4.803:=-2147483640)")
        End If

        ' With all six types checked the type parts are dropped and every group is matched. Two to
        ' five parts are ORed together, and a single part is used as-is.
        If grParts.Count = 6 Then
            groupTypeFilter = "(&(objectcategory=group)" & nameFilter & ")"
        ElseIf grParts.Count > 1 Then
            For Each grPart In grParts
                groupTypeFilter &= grPart
            Next

            groupTypeFilter = "(&(objectcategory=group)(|" & groupTypeFilter & ")" & nameFilter & ")"
        ElseIf grParts.Count = 1 Then
            groupTypeFilter = "(&(objectcategory=group)" & grParts(0).ToString & nameFilter & ")"
        End If

        ' Reached only when no type is checked. The user can either search all groups or be sent
        ' back to the group types tab, in which case no search starts.
        If groupTypeFilter = "" Then
            If MessageBox.Show("No group types have been selected.  Do you want to return all groups?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                groupTypeFilter = "(&(objectcategory=group)" & nameFilter & ")"
            Else
                MessageBox.Show("Please select group types to return", "Group Types", MessageBoxButtons.OK, MessageBoxIcon.Information)
                tabSearch.SelectedTab = tpGroupTypes
                Exit Sub
            End If
        Else
            groupTypeFilter = "(|" & groupTypeFilter & ")"
        End If

        ' The grid is switched to an empty table before the worker starts rebuilding dtGroups, so
        ' the old table is no longer bound while DoWork replaces it.
        Me.unBindGrid()

        Me.setstatus()

        Me.BackgroundWorker1.RunWorkerAsync()

    End Sub

    Private Sub bttnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnSearch.Click
        Me.getGroups()
    End Sub

    Private Sub bttnCancelSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.BackgroundWorker1.CancelAsync()
    End Sub

    ''' <summary>
    ''' Only requests cancellation. DoWork stops at the next result, and the loaded rows are still
    ''' bound when the worker completes.
    ''' </summary>
    Private Sub lnkCancel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCancel.LinkClicked
        Me.lblLoading.Text = "Cancellation Pending - Please Wait..."
        Me.lblLoading.Enabled = False
        Me.BackgroundWorker1.CancelAsync()
    End Sub

    ''' <summary>
    ''' The busy check keeps the dialog open while DoWork is still writing dtGroups.
    ''' </summary>
    Private Sub bttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCancel.Click
        If Me.BackgroundWorker1.IsBusy() Then
            MessageBox.Show("Busy loading groups. Please wait.", "Loading Groups", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            _selectedGroups = New Hashtable
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Covers every way of closing the form, including the title bar and the Close calls in the OK
    ''' and Cancel handlers. A close is refused while a search is running.
    ''' </summary>
    Private Sub frmGroupPicker_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.BackgroundWorker1.IsBusy() Then
            MessageBox.Show("Busy loading groups. Please wait.", "Loading Groups", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' A search runs as soon as the form loads, so the type and nested properties must be set
    ''' before the form is shown.
    ''' </summary>
    Private Sub frmFromGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.getGroups()
    End Sub

    Private Sub bttnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOK.Click
        _selectedGroups = New Hashtable
        Dim dr As DataGridViewRow
        ' Hashtable.Add throws if two selected rows share a sAMAccountName.
        For Each dr In Me.gvGroups.SelectedRows
            _selectedGroups.Add(dr.Cells("colName").Value, dr.Cells("colDistinguishedName").Value)
        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on a worker thread and must not touch controls. It shares state with the UI only
    ''' through groupTypeFilter, dtGroups and ReportProgress.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        dtGroups = buildDT()

        Dim recordsDone As Integer = 0
        Dim progressThresh As Integer = 0

        Dim rootEntry As DirectoryEntry = Nothing
        Dim results As SearchResultCollection = Nothing
        Dim dSearch As DirectorySearcher = Nothing

        Try
            rootEntry = Me.adBinding.GetRootEntry()

            dSearch = New DirectorySearcher(rootEntry, groupTypeFilter)
            dSearch.PropertiesToLoad.Add("sAMAccountName")
            dSearch.PropertiesToLoad.Add("distinguishedName")
            dSearch.PropertiesToLoad.Add("groupType")
            dSearch.PropertiesToLoad.Add("description")
            ' Setting a page size makes the searcher page through large directories rather than
            ' stop at a single server result limit.
            dSearch.PageSize = 1000
            dSearch.CacheResults = True

            results = dSearch.FindAll()

            ' When there are no results the loop body never runs, so the division below never sees
            ' a zero total.
            Dim totalRecords As Integer = results.Count

            Dim result As SearchResult
            Dim row As DataRow
            Dim progressPercent As Integer
            For Each result In results
                If Me.BackgroundWorker1.CancellationPending Then Exit For

                row = dtGroups.NewRow
                ' The security-type values used in the filters are negative as Int32 and the
                ' distribution ones are positive, so the sign of groupType selects the image.
                If CType(result.Properties("groupType")(0), Integer) > 0 Then
                    row("Img") = ImageList1.Images(1)
                Else
                    row("Img") = ImageList1.Images(0)
                End If
                row("Name") = result.Properties("sAMAccountName")(0).ToString
                ' Description is optional on groups, so the cell stays empty when the attribute is
                ' absent. sAMAccountName and distinguishedName are read at index 0 without a
                ' check.
                If result.Properties("description").Count > 0 Then
                    row("Description") = result.Properties("description")(0).ToString
                End If
                row("DistinguishedName") = result.Properties("distinguishedName")(0).ToString
                dtGroups.Rows.Add(row)

                recordsDone += 1

                ' VB's / yields a Double that is rounded on assignment; for example, 3 of 200
                ' gives 1.5, which becomes 2. Progress is reported only when the percentage rises,
                ' so at most about 100 reports are sent however many groups are returned.
                progressPercent = recordsDone / totalRecords * 100
                If progressPercent > progressThresh Then
                    Me.BackgroundWorker1.ReportProgress(progressPercent, New Integer() {recordsDone, totalRecords})
                End If
                progressThresh = progressPercent
            Next

        Catch ex As Exception
            ' Any exception escapes DoWork and reaches RunWorkerCompleted as e.Error.
            Throw ex

        Finally
            ' The result collection, searcher and root entry are disposed on success, failure and
            ' cancellation alike.
            If Not results Is Nothing Then results.Dispose()
            If Not dSearch Is Nothing Then dSearch.Dispose()
            If Not rootEntry Is Nothing Then rootEntry.Dispose()
        End Try

    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Me.updateStatus(e.ProgressPercentage)
        ' UserState is the two-element array sent by DoWork: records done, then total.
        Dim userState() As Integer = DirectCast(e.UserState, Integer())
        Me.lblLoading.Text = "Loading " & userState(0) & "/" & userState(1) & " groups..."
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        ' A cancelled run has no error, so the rows loaded before cancellation are still bound.
        If e.Error IsNot Nothing Then
            MessageBox.Show("Unable to load groups: " & e.Error.Message, "Loading Groups", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Me.bindGrid()
        End If
        Me.resetStatus()
        Me.BackgroundWorker1.Dispose()

    End Sub

    Private Sub unBindGrid()
        Me.gvGroups.DataSource = buildDT()
    End Sub

    Private Sub bindGrid()
        Me.gvGroups.DataSource = dtGroups
        ' The grid is sorted ascending on its second column after each bind.
        Me.gvGroups.Sort(Me.gvGroups.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
    End Sub
End Class
