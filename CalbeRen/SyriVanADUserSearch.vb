' Resolves a caller-supplied LDAP filter to one Active Directory user's ADsPath. A single match is
' returned directly, and no match throws. Several matches either throw or are loaded into a
' DataTable from getUserDatatable and shown in a selection dialog, whose chosen path is returned.
' The caller's NameValueCollection maps attribute names (keys) to extra column headers (values),
' so the same keys control which properties load, which columns exist and how cells are filled.
' Every failure leaves FindUser as a new Exception wrapping the original.
Imports System
Imports System.DirectoryServices
Imports System.Windows.Forms

Imports SolreNo

Public Class SyriVanADUserSearch
#Region " Public Members "
    ''' <summary>
    ''' PromptSelection shows the selection dialog when several users match; Exception makes
    ''' FindUser throw instead.
    ''' </summary>
    Public Enum MultipleMatchAction
        PromptSelection
        Exception
    End Enum
#End Region
    ''' <summary>
    ''' Searches the directory with the given LDAP filter and returns the ADsPath
    ''' of the matching user, prompting for a selection when several users match
    ''' </summary>
    Public Shared Function FindUser(ByVal strLDAPFilter As String, ByRef rootDE As DirectoryEntry, ByVal multipleResultsAction As MultipleMatchAction, ByVal excludedUsers As Hashtable, ByVal maxResults As Integer, ByVal propertiesToLoad As Collections.Specialized.NameValueCollection) As String
        Dim searchResults As System.DirectoryServices.SearchResultCollection = Nothing
        Dim adsPath As String = ""
        Dim resultsCount As Integer = 0
        Dim intUserAccountControl As Integer

        'build search
        Dim dsSearcher As New DirectorySearcher(rootDE, strLDAPFilter)
        dsSearcher.CacheResults = True
        Dim pName As String
        Dim intResultCount As Integer

        ' list of properties to load from AD
        With dsSearcher.PropertiesToLoad
            ' These four attributes are always loaded because the row-building code reads them for
            ' the status icon, user name and path columns.
            .Add("sAMAccountName")
            .Add("distinguishedName")
            .Add("userAccountControl")
            .Add("lockouttime")
            If propertiesToLoad Is Nothing = False Then
                For Each pName In propertiesToLoad.Keys
                    ' The Contains check skips attributes already listed, so a caller asking for
                    ' one of the fixed four does not add it twice.
                    If (dsSearcher.PropertiesToLoad.Contains(pName) = False) Then .Add(pName)
                Next
            End If
        End With


        ' Requesting one more than maxResults lets the loop detect an exceeded limit. For example,
        ' maxResults 50 fetches up to 51, and reaching the 51st shows the message. Zero or less
        ' keeps the searcher's defaults.
        If maxResults > 0 Then
            dsSearcher.PageSize = maxResults + 1
            dsSearcher.SizeLimit = maxResults + 1
        End If
        Try
            searchResults = dsSearcher.FindAll()
            intResultCount = searchResults.Count
            ' This check runs before the zero-match check, so in Exception mode several matches
            ' throw even if a selection would have been possible.
            If multipleResultsAction = MultipleMatchAction.Exception And intResultCount > 1 Then
                Throw New Exception("The query returned multiple matches")
            End If
            If intResultCount = 0 Then
                Throw New Exception("User account not found")
            ElseIf intResultCount = 1 Then
                adsPath = searchResults.Item(0).Path
            Else
                'build the datatable for selected item form
                Dim myDatatable As DataTable = getUserDatatable(propertiesToLoad)

                Dim newRow As DataRow

                'resultCount tallies the number of records handled

                Dim searchResult As SearchResult

                For Each searchResult In searchResults
                    ' The check runs before each result is handled, so at most maxResults results
                    ' are examined. Excluded accounts still count toward that limit because
                    ' resultsCount rises for them too.
                    If maxResults > 0 AndAlso resultsCount >= maxResults Then
                        MessageBox.Show("The search limit of " & _
                        maxResults.ToString & " user accounts has been exceeded.  The first " & _
                        maxResults.ToString & " user accounts will be displayed.", "User Limit Exceeded", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit For
                    End If
                    newRow = myDatatable.NewRow


                    ' Exclusion compares the lower-cased sAMAccountName against the Hashtable
                    ' keys, so those keys must be lower-case to match. A row is created for an
                    ' excluded user but never added.
                    If (excludedUsers Is Nothing) OrElse (excludedUsers.Contains(searchResult.Properties("sAMAccountName")(0).ToString.ToLower) = False) Then
                        intUserAccountControl = searchResult.Properties("userAccountControl")(0)

                        ' A non-zero bitwise And with the disable flag marks the account disabled,
                        ' and disabled takes precedence over locked. An account counts as locked
                        ' only when lockouttime is present and greater than zero.
                        If intUserAccountControl And SyriVanADUser.ADS_UF_ACCOUNTDISABLE Then
                            'The account is disabled
                            newRow.Item("Img") = My.Resources.disableduser
                        ElseIf searchResult.Properties("lockouttime").Count > 0 AndAlso CLng(searchResult.Properties("lockouttime")(0)) > 0 Then
                            'The account is locked
                            newRow.Item("Img") = My.Resources.lockeduser
                        Else
                            'The user is good to go
                            newRow.Item("Img") = My.Resources.enableduser
                        End If

                        newRow.Item("_ADsPath") = searchResult.Path

                        newRow.Item("UserName") = searchResult.Properties("sAMAccountName")(0).ToString
                        newRow.Item("Path") = Common.GetFriendlyPath(searchResult.Properties("distinguishedName")(0).ToString)

                        'populate the custom properties from the form
                        If propertiesToLoad Is Nothing = False Then

                            Dim adsIndex As String
                            Dim propertyValue As String
                            Dim singleValue As String

                            ' Each value of a multi-valued attribute gets a trailing semicolon
                            ' unless it is empty, so values "a" and "b" become "a;b;". An
                            ' attribute with no values leaves its cell unset.
                            For Each adsIndex In propertiesToLoad.Keys
                                propertyValue = ""
                                If searchResult.Properties(adsIndex).Count > 0 Then
                                    For Each singleValue In searchResult.Properties(adsIndex)
                                        If singleValue = "" = False Then
                                            singleValue &= ";"
                                        End If
                                        propertyValue &= singleValue
                                    Next

                                    newRow.Item(propertiesToLoad.Item(adsIndex)) = propertyValue
                                End If
                            Next
                        End If
                        ''add new row if not an excluded account
                        myDatatable.Rows.Add(newRow)

                    End If

                    resultsCount += 1

                Next

                ' An empty SelectedADsPath after the dialog closes is treated as no selection and
                ' throws.
                Dim myFindOne As New frmSyriVanSelectADUser(myDatatable)
                myFindOne.ShowDialog()
                adsPath = myFindOne.SelectedADsPath
                myFindOne.Dispose()
                If adsPath = "" Then Throw New Exception("No user selected")
            End If
        Catch ex As Exception
            ' This also re-wraps the exceptions thrown above, keeping their message and placing
            ' the original in InnerException.
            Throw New Exception(ex.Message, ex)
        Finally
            'Dispose of the search object and results
            If dsSearcher Is Nothing = False Then dsSearcher.Dispose()
            ' The Finally block disposes both the searcher and the results whether the search
            ' succeeded or threw.
            If searchResults Is Nothing = False Then searchResults.Dispose()
        End Try

        Return adsPath

    End Function
#Region " Private Functions "
    ''' <summary>
    ''' Assembles a DataTable for the display of selected users {Img, UserName, Path, _ADsPath, custom properties}
    ''' </summary>
    Private Shared Function getUserDatatable(ByRef propertiesToLoad As Collections.Specialized.NameValueCollection) As DataTable
        Dim userData As New DataTable
        With userData.Columns
            ' Only Img is typed, as an Image for the status icon; the other columns default to
            ' String. Custom header values must differ from each other and from these four names,
            ' because DataTable rejects duplicate column names.
            .Add("Img", GetType(System.Drawing.Image), "")
            .Add("UserName")
            .Add("Path")
            .Add("_ADsPath")
            If propertiesToLoad Is Nothing = False Then
                Dim columns As Object
                For Each columns In propertiesToLoad.Keys
                    .Add(propertiesToLoad.Item(columns), GetType(System.String))
                Next
            End If
        End With
        Return userData
    End Function
#End Region
End Class
    
