' Edits an LDAP query (filter text, search roots and search scope) and shows beside the raw filter
' a runnable copy in which ##...## date tokens are expanded. The constructor assigns roots, scope
' and filter through properties that also refresh the matching labels and text boxes. On load,
' named filters from LDAPFilters.xml fill a combo box. Picking one writes its filter into the text
' box, and blnSystemChange stops that write from switching the combo back to "Custom". Every
' filter edit recomputes the runnable text, and the root button adopts an OU picker's roots and
' scope only when something was chosen.
Imports System.Xml
Imports SolreNo
Imports System.DirectoryServices

Public Class frmSyriVanLDAPQuery
    Private commonFilters As Specialized.NameValueCollection
    ''' <summary>
    ''' True only while cboCommon_SelectedIndexChanged writes txtFilter, so txtFilter_TextChanged
    ''' can tell its own writes from user typing.
    ''' </summary>
    Private blnSystemChange As Boolean = False

    Public Property LDAPFilter() As String
        Get
            ' Callers get the expanded filter, not the raw text the user typed.
            Return getRunnableLDAPFilter()
        End Get
        Set(ByVal Value As String)
            txtFilter.Text = Value
            ' TextChanged does not fire when the text is unchanged, so the runnable text is
            ' refreshed here directly.
            txtRunnable.Text = getRunnableLDAPFilter()
        End Set
    End Property

    ''' <summary>
    ''' Scans for pairs of "##". The first three characters between them are the token type and the
    ''' rest is a date expression.
    ''' </summary>
    Private Function getRunnableLDAPFilter() As Object
        Dim filter As String = txtFilter.Text
        Dim strIndex As Integer = 0
        Dim strEndIndex As Integer
        Dim strToken As String
        Dim strTokenType As String
        Dim dateTokenValue As Date
        Dim intFactor As Integer
        Dim dateOffset As TimeSpan
        Dim currentZone As TimeZone
        Try

            Do
                ' Searching resumes at the start of the last replacement, which holds no "##", so
                ' each pass moves forward.
                strIndex = filter.IndexOf("##", strIndex)
                strEndIndex = filter.IndexOf("##", strIndex + 2)
                ' An unmatched "##" ends the scan and leaves the rest of the filter as it is.
                If strIndex < 0 Or strEndIndex < 0 Then Exit Do

                strToken = filter.Substring(strIndex + 2, (strEndIndex - strIndex - 2))
                ' A token shorter than three characters throws here, and the catch then returns
                ' the raw filter.
                strTokenType = strToken.Substring(0, 3)
                strToken = strToken.Substring(3)

                'Current Token Types (Format):
                '   FT:<DATE> Converts <DATE> to File Time (64-bit Integer value counting 100-nanosecond intervals since 1 January 1601 UTC)
                '   GT:<DATE> Converts <DATE> to Generalized Time at midnight with the local UTC offset (e.g. 20100916000000.0-0500)

                'Current Date Options:
                '   Now - Current Date
                '   Now+d#, Now+m#, Now+y# - Add (or subtract with -) number of days, months, or years offset to current date

                If strToken.StartsWith("Now") Then
                    dateTokenValue = Now.Date
                    If strToken.Length > 3 Then
                        ' Example: "Now-d7" gives Substring(5) = "7" and Substring(3, 2) = "-d",
                        ' so the result is seven days before today. An unlisted pair keeps today's
                        ' date, and a non-numeric count throws.
                        intFactor = CInt(strToken.Substring(5))
                        Select Case strToken.Substring(3, 2)
                            Case "+d" : dateTokenValue = dateTokenValue.AddDays(intFactor)
                            Case "+m" : dateTokenValue = dateTokenValue.AddMonths(intFactor)
                            Case "+y" : dateTokenValue = dateTokenValue.AddYears(intFactor)
                            Case "-d" : dateTokenValue = dateTokenValue.AddDays(-intFactor)
                            Case "-m" : dateTokenValue = dateTokenValue.AddMonths(-intFactor)
                            Case "-y" : dateTokenValue = dateTokenValue.AddYears(-intFactor)
                        End Select
                    End If
                Else
                    ' Parsed with the current culture's date rules.
                    dateTokenValue = CDate(strToken)
                End If

                ' With any other type, the whole ##...## span becomes the text after the
                ' three-character type.
                If strTokenType = "FT:" Then
                    ' ToFileTime treats the date as local time, so the value is local midnight
                    ' converted to UTC.
                    strToken = dateTokenValue.ToFileTime.ToString
                ElseIf strTokenType = "GT:" Then
                    currentZone = TimeZone.CurrentTimeZone
                    dateOffset = currentZone.GetUtcOffset(dateTokenValue)
                    ' Example: 16 September 2010 gives "20100916000000".
                    strToken = dateTokenValue.Year.ToString & Strings.Right("0" & dateTokenValue.Month.ToString, 2) & Strings.Right("0" & dateTokenValue.Day.ToString, 2) & "000000"
                    If dateOffset.Hours = 0 Then
                        strToken &= ".0Z"
                    Else
                        If dateOffset.Hours < 0 Or dateOffset.Minutes < 0 Then
                            strToken &= ".0-"
                        Else
                            strToken &= ".0+"
                        End If
                        ' Example: an offset of -5:00 appends "-0500", and +5:30 appends "+0530".
                        strToken &= Strings.Right("0" & Math.Abs(dateOffset.Hours).ToString, 2) & Strings.Right("00" & Math.Abs(dateOffset.Minutes), 2)
                    End If
                End If
                ' Replaces everything from the opening "##" through the closing "##".
                filter = filter.Substring(0, strIndex) & strToken & filter.Substring(strEndIndex + 2)

            Loop
        Catch ex As Exception
            ' Any failure discards every expansion, including tokens already replaced, and returns
            ' the raw text.
            filter = txtFilter.Text
        End Try

        Return filter
    End Function

    Private _searchScope As SearchScope = SearchScope.Subtree

    Public Property SearchScope() As SearchScope
        Get
            Return _searchScope
        End Get
        Set(ByVal value As SearchScope)
            If value = SearchScope.Subtree Then
                lblSearchScope.Text = "Search Scope: Subtree"
            ElseIf value = SearchScope.OneLevel Then
                lblSearchScope.Text = "Search Scope: One Level"
            Else
                ' Any scope other than Subtree or OneLevel is labelled Base.
                lblSearchScope.Text = "Search Scope: Base"
            End If
            _searchScope = value
        End Set
    End Property

    Private _searchRoots As ArrayList
    Public Property SearchRoots() As ArrayList
        Get
            Return _searchRoots
        End Get
        Set(ByVal value As ArrayList)
            _searchRoots = value
            Dim txt As New System.Text.StringBuilder
            ' Items must be strings, and each is shown on its own line. TrimEnd drops the final
            ' line break.
            For Each sRoot As String In _searchRoots
                txt.AppendLine(sRoot)
            Next
            txtRoot.Text = txt.ToString.TrimEnd()
        End Set
    End Property

    Private ADBinding As SyriVanLDAPBinding

    Public Sub New(ByVal ADBinding As SyriVanLDAPBinding, ByVal roots As ArrayList, ByVal scope As SearchScope, ByVal filter As String)

        Me.ADBinding = ADBinding
        ' This call is required by the designer.
        InitializeComponent()
        ' These run after InitializeComponent because their setters write to controls.
        SearchRoots = roots
        SearchScope = scope
        LDAPFilter = filter

    End Sub

    Private Sub frmFromQuery_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim adDoc As New XmlDocument
        ' The file is read from the application's folder, and a missing file makes Load throw.
        adDoc.Load(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "LDAPFilters.xml"))
        commonFilters = SolreNo.Common.XMLToNameValueCollection(adDoc)
        adDoc = Nothing

        For Each filterName As String In commonFilters.Keys
            cboCommon.Items.Add(filterName)
        Next
        cboCommon.Sorted = True
        ' Sorting is switched on once to order the names, then off so "Custom" can be inserted at
        ' the top.
        cboCommon.Sorted = False
        cboCommon.Items.Insert(0, "Custom")
    End Sub

    Private Sub cboCommon_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCommon.SelectedIndexChanged
        blnSystemChange = True
        If cboCommon.SelectedItem.ToString <> "Custom" Then
            txtFilter.Text = commonFilters(cboCommon.SelectedItem.ToString).Trim
        End If
        blnSystemChange = False
    End Sub

    Private Sub txtFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilter.TextChanged
        If blnSystemChange = False Then
            ' Any user edit marks the filter as custom.
            cboCommon.Text = "Custom"
        End If
        txtRunnable.Text = getRunnableLDAPFilter()
    End Sub

    Private Sub bttnChangeRoot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnChangeRoot.Click
        Dim selectOUs As New frmSyriVanSelectOU()
        selectOUs.ADBinding = ADBinding
        selectOUs.AllowMultiSelect = True
        selectOUs.ShowDialog()
        ' An empty selection leaves the current roots and scope unchanged.
        If selectOUs.SelectedOUs.Count > 0 Then
            SearchRoots = selectOUs.SelectedOUs
            SearchScope = selectOUs.Scope
        End If
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
        selectOUs.Dispose()
    End Sub

    Private Sub bttnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOK.Click
        ' The caller then reads LDAPFilter, SearchRoots and SearchScope.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub bttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
