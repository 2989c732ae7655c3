' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' Search results. Values are typed by the attribute's syntax as in a DirectoryEntry, except large
' integers, which come as Long (as ADSI's search interface gives them). Property names are
' case-insensitive; a name the result lacks gives an empty collection. "adspath" is always there.
Imports System.DirectoryServices.Internal

Namespace System.DirectoryServices

    Public Class SearchResult
        Private ReadOnly _path As String
        Private ReadOnly _properties As ResultPropertyCollection
        Private ReadOnly _root As DirectoryEntry

        Friend Sub New(ByVal path As String, ByVal entry As RawEntry, ByVal schema As SchemaCache, ByVal addAdsPath As Boolean, ByVal root As DirectoryEntry)
            _path = path
            _root = root
            _properties = New ResultPropertyCollection()
            For Each a As RawAttribute In entry.Attributes.Values
                Dim info As AttributeInfo = If(schema IsNot Nothing, schema.GetAttribute(a.Name), Nothing)
                Dim values(a.Values.Count - 1) As Object
                For i As Integer = 0 To a.Values.Count - 1
                    values(i) = ValueConverter.ToDotNet(a.Values(i), info, True)
                Next
                _properties.Put(a.Name, values)
            Next
            If addAdsPath Then _properties.Put("adspath", New Object() {path})
        End Sub

        Public ReadOnly Property Path() As String
            Get
                Return _path
            End Get
        End Property

        Public ReadOnly Property Properties() As ResultPropertyCollection
            Get
                Return _properties
            End Get
        End Property

        ''' <summary>The found object, opened with the search root's credentials.</summary>
        Public Function GetDirectoryEntry() As DirectoryEntry
            If _root Is Nothing Then Return New DirectoryEntry(_path)
            Return New DirectoryEntry(_path, _root.Username, _root.PasswordValue, _root.AuthenticationType)
        End Function
    End Class

    Public Class ResultPropertyCollection
        Inherits DictionaryBase

        Friend Sub New()
        End Sub

        Friend Sub Put(ByVal name As String, ByVal values As Object())
            Dictionary(name.ToLowerInvariant()) = New ResultPropertyValueCollection(values)
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As ResultPropertyValueCollection
            Get
                ' A null name throws ArgumentNullException in this stub, while the .NET Framework
                ' class lowercases the name first and so throws NullReferenceException.
                If name Is Nothing Then Throw New ArgumentNullException("name")
                Dim v As Object = Dictionary(name.ToLowerInvariant())
                If v Is Nothing Then Return New ResultPropertyValueCollection(New Object() {})
                Return CType(v, ResultPropertyValueCollection)
            End Get
        End Property

        Public ReadOnly Property PropertyNames() As ICollection
            Get
                Return Dictionary.Keys
            End Get
        End Property

        Public ReadOnly Property Values() As ICollection
            Get
                Return Dictionary.Values
            End Get
        End Property

        Public Function Contains(ByVal propertyName As String) As Boolean
            ' Null gives False in this stub, while the .NET Framework class throws
            ' NullReferenceException when it lowercases the name.
            If propertyName Is Nothing Then Return False
            Return Dictionary.Contains(propertyName.ToLowerInvariant())
        End Function

        Public Overloads Sub CopyTo(ByVal array As ResultPropertyValueCollection(), ByVal index As Integer)
            Dictionary.Values.CopyTo(array, index)
        End Sub
    End Class

    Public Class ResultPropertyValueCollection
        Inherits ReadOnlyCollectionBase

        Friend Sub New(ByVal values As Object())
            InnerList.AddRange(values)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return InnerList(index)
            End Get
        End Property

        Public Function Contains(ByVal value As Object) As Boolean
            Return InnerList.Contains(value)
        End Function

        Public Function IndexOf(ByVal value As Object) As Integer
            Return InnerList.IndexOf(value)
        End Function

        Public Sub CopyTo(ByVal values As Object(), ByVal index As Integer)
            InnerList.CopyTo(values, index)
        End Sub
    End Class

    ''' <summary>The results of FindAll, held in memory.</summary>
    Public Class SearchResultCollection
        Inherits MarshalByRefObject
        Implements ICollection, IDisposable

        Private _results As List(Of SearchResult)
        Private ReadOnly _propertiesLoaded As String()

        Friend Sub New(ByVal results As List(Of SearchResult), ByVal propertiesLoaded As String())
            _results = results
            _propertiesLoaded = propertiesLoaded
        End Sub

        Private Function Results() As List(Of SearchResult)
            If _results Is Nothing Then Throw New ObjectDisposedException(GetType(SearchResultCollection).Name)
            Return _results
        End Function

        Public ReadOnly Property Count() As Integer Implements ICollection.Count
            Get
                Return Results().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As SearchResult
            Get
                Return Results()(index)
            End Get
        End Property

        Public ReadOnly Property PropertiesLoaded() As String()
            Get
                Return _propertiesLoaded
            End Get
        End Property

        Public Function Contains(ByVal result As SearchResult) As Boolean
            Return Results().Contains(result)
        End Function

        Public Function IndexOf(ByVal result As SearchResult) As Integer
            Return Results().IndexOf(result)
        End Function

        Public Sub CopyTo(ByVal results As SearchResult(), ByVal index As Integer)
            Me.Results().CopyTo(results, index)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Results().GetEnumerator()
        End Function

        Private Sub ICollection_CopyTo(ByVal array As Array, ByVal index As Integer) Implements ICollection.CopyTo
            CType(Results(), ICollection).CopyTo(array, index)
        End Sub

        Private ReadOnly Property IsSynchronized() As Boolean Implements ICollection.IsSynchronized
            Get
                Return False
            End Get
        End Property

        Private ReadOnly Property SyncRoot() As Object Implements ICollection.SyncRoot
            Get
                Return Me
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            _results = Nothing
            GC.SuppressFinalize(Me)
        End Sub
    End Class

End Namespace
