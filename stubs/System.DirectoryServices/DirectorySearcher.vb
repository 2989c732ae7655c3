' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' An LDAP search below SearchRoot. The filter goes to the server as written (Internal/FilterText.vb
' only adds parentheses ADSI would accept without). PageSize > 0 pages with the paged-results
' control; SizeLimit caps the number of results; Sort.PropertyName asks the server to sort.
' Results carry the ADsPath built on the search root's server, and "adspath" among their properties.
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.DirectoryServices.Internal

Namespace System.DirectoryServices

    Public Class DirectorySearcher
        Inherits Component

        Private _searchRoot As DirectoryEntry
        Private _filter As String = FilterText.DefaultFilter
        Private ReadOnly _propertiesToLoad As New StringCollection()
        Private _searchScope As SearchScope = SearchScope.Subtree
        Private _pageSize As Integer
        Private _sizeLimit As Integer
        Private _cacheResults As Boolean = True
        Private _sort As New SortOption()

#Region "Constructors"

        Public Sub New()
            Me.New(Nothing, Nothing, Nothing, SearchScope.Subtree)
        End Sub

        Public Sub New(ByVal searchRoot As DirectoryEntry)
            Me.New(searchRoot, Nothing, Nothing, SearchScope.Subtree)
        End Sub

        Public Sub New(ByVal searchRoot As DirectoryEntry, ByVal filter As String)
            Me.New(searchRoot, filter, Nothing, SearchScope.Subtree)
        End Sub

        Public Sub New(ByVal searchRoot As DirectoryEntry, ByVal filter As String, ByVal propertiesToLoad As String())
            Me.New(searchRoot, filter, propertiesToLoad, SearchScope.Subtree)
        End Sub

        Public Sub New(ByVal filter As String)
            Me.New(Nothing, filter, Nothing, SearchScope.Subtree)
        End Sub

        Public Sub New(ByVal filter As String, ByVal propertiesToLoad As String())
            Me.New(Nothing, filter, propertiesToLoad, SearchScope.Subtree)
        End Sub

        Public Sub New(ByVal filter As String, ByVal propertiesToLoad As String(), ByVal scope As SearchScope)
            Me.New(Nothing, filter, propertiesToLoad, scope)
        End Sub

        Public Sub New(ByVal searchRoot As DirectoryEntry, ByVal filter As String, ByVal propertiesToLoad As String(), ByVal scope As SearchScope)
            _searchRoot = searchRoot
            Me.Filter = filter
            If propertiesToLoad IsNot Nothing Then _propertiesToLoad.AddRange(propertiesToLoad)
            Me.SearchScope = scope
        End Sub

#End Region

#Region "Settings"

        ''' <summary>The search base; when none is set, the domain head of the configured domain.</summary>
        Public Property SearchRoot() As DirectoryEntry
            Get
                If _searchRoot Is Nothing Then _searchRoot = New DirectoryEntry("LDAP://")
                Return _searchRoot
            End Get
            Set(ByVal value As DirectoryEntry)
                _searchRoot = value
            End Set
        End Property

        ''' <summary>Nothing or "" means "(objectClass=*)".</summary>
        Public Property Filter() As String
            Get
                Return _filter
            End Get
            Set(ByVal value As String)
                If value Is Nothing OrElse value.Trim() = "" Then
                    _filter = FilterText.DefaultFilter
                Else
                    _filter = value
                End If
            End Set
        End Property

        Public ReadOnly Property PropertiesToLoad() As StringCollection
            Get
                Return _propertiesToLoad
            End Get
        End Property

        Public Property SearchScope() As SearchScope
            Get
                Return _searchScope
            End Get
            Set(ByVal value As SearchScope)
                If value < SearchScope.Base OrElse value > SearchScope.Subtree Then
                    Throw New InvalidEnumArgumentException("value", CInt(value), GetType(SearchScope))
                End If
                _searchScope = value
            End Set
        End Property

        Public Property PageSize() As Integer
            Get
                Return _pageSize
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then Throw New ArgumentException("PageSize can't be negative.")
                _pageSize = value
            End Set
        End Property

        Public Property SizeLimit() As Integer
            Get
                Return _sizeLimit
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then Throw New ArgumentException("SizeLimit can't be negative.")
                _sizeLimit = value
            End Set
        End Property

        ''' <summary>Kept for callers; results are always held in memory here.</summary>
        Public Property CacheResults() As Boolean
            Get
                Return _cacheResults
            End Get
            Set(ByVal value As Boolean)
                _cacheResults = value
            End Set
        End Property

        Public Property Sort() As SortOption
            Get
                Return _sort
            End Get
            Set(ByVal value As SortOption)
                If value Is Nothing Then Throw New ArgumentNullException("value")
                _sort = value
            End Set
        End Property

#End Region

#Region "Searching"

        ''' <summary>All matches (an empty collection when none).</summary>
        Public Function FindAll() As SearchResultCollection
            Return Run(_sizeLimit)
        End Function

        ''' <summary>The first match, or Nothing.</summary>
        Public Function FindOne() As SearchResult
            Dim results As SearchResultCollection = Run(1)
            If results.Count = 0 Then Return Nothing
            Return results(0)
        End Function

        Private Function Run(ByVal sizeLimit As Integer) As SearchResultCollection
            Dim root As DirectoryEntry = SearchRoot
            Dim target As LdapTarget = root.Target
            Dim baseDn As String = root.BaseDn()

            Dim wantsAdsPath As Boolean = True
            Dim attrs As String() = Nothing
            Dim loaded As New List(Of String)
            For Each p As String In _propertiesToLoad
                If String.IsNullOrEmpty(p) Then Continue For
                loaded.Add(p)
            Next
            If loaded.Count > 0 Then
                Dim requested As New List(Of String)
                For Each p As String In loaded
                    If Not String.Equals(p, "ADsPath", StringComparison.OrdinalIgnoreCase) Then requested.Add(p)
                Next
                If requested.Count = 0 Then requested.Add("1.1")
                attrs = requested.ToArray()
            End If

            Dim sortKey As String = Nothing
            If _sort IsNot Nothing AndAlso Not String.IsNullOrEmpty(_sort.PropertyName) Then sortKey = _sort.PropertyName

            Dim pageSize As Integer = _pageSize
            If sizeLimit > 0 AndAlso pageSize > 0 AndAlso sizeLimit <= pageSize Then pageSize = 0
            Dim raw As List(Of RawEntry) = target.Search(baseDn, _searchScope, _filter, attrs, pageSize, sizeLimit, sortKey, 0, _
                                                         _sort IsNot Nothing AndAlso _sort.Direction = SortDirection.Descending)
            Dim schema As SchemaCache = target.Schema
            Dim results As New List(Of SearchResult)(raw.Count)
            For Each e As RawEntry In raw
                Dim path As String = root.Parsed.BuildPath(e.Dn)
                results.Add(New SearchResult(path, e, schema, wantsAdsPath, root))
            Next
            Return New SearchResultCollection(results, loaded.ToArray())
        End Function

#End Region

    End Class

    ''' <summary>Server-side sorting of a search.</summary>
    Public Class SortOption
        Private _propertyName As String
        Private _direction As SortDirection = SortDirection.Ascending

        Public Sub New()
        End Sub

        Public Sub New(ByVal propertyName As String, ByVal direction As SortDirection)
            Me.PropertyName = propertyName
            Me.Direction = direction
        End Sub

        Public Property PropertyName() As String
            Get
                Return _propertyName
            End Get
            Set(ByVal value As String)
                If value Is Nothing Then Throw New ArgumentNullException("value")
                _propertyName = value
            End Set
        End Property

        Public Property Direction() As SortDirection
            Get
                Return _direction
            End Get
            Set(ByVal value As SortDirection)
                ' This stub stores any value without a range check, whereas the framework throws
                ' InvalidEnumArgumentException for a value other than Ascending or Descending.
                _direction = value
            End Set
        End Property
    End Class

End Namespace
