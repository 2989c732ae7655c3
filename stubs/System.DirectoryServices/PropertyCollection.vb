' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' The property cache of a DirectoryEntry, keyed by attribute name (case-insensitive). The first use
' reads the object's attributes from the server; an attribute the object lacks reads as an empty
' collection (which can be written to). "ADsPath" reads as the entry's current path.
Imports System.DirectoryServices.Internal

Namespace System.DirectoryServices

    Public Class PropertyCollection
        Implements IDictionary

        Private ReadOnly _entry As DirectoryEntry
        Private ReadOnly _values As New Dictionary(Of String, PropertyValueCollection)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal entry As DirectoryEntry)
            _entry = entry
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As PropertyValueCollection
            Get
                If propertyName Is Nothing Then Throw New ArgumentNullException("propertyName")
                If String.Equals(propertyName, "ADsPath", StringComparison.OrdinalIgnoreCase) Then
                    Dim p As New PropertyValueCollection("ADsPath", True)
                    p.LoadValues(New Object() {_entry.CurrentAdsPath()})
                    Return p
                End If
                _entry.EnsureLoaded()
                Dim pvc As PropertyValueCollection = Nothing
                If Not _values.TryGetValue(propertyName, pvc) Then
                    pvc = New PropertyValueCollection(propertyName)
                    _values.Add(propertyName, pvc)
                End If
                Return pvc
            End Get
        End Property

        ''' <summary>True when the attribute has at least one value in the cache.</summary>
        Public Function Contains(ByVal propertyName As String) As Boolean
            If String.Equals(propertyName, "ADsPath", StringComparison.OrdinalIgnoreCase) Then Return True
            _entry.EnsureLoaded()
            Dim pvc As PropertyValueCollection = Nothing
            Return _values.TryGetValue(propertyName, pvc) AndAlso pvc.Count > 0
        End Function

        Public ReadOnly Property Count() As Integer Implements ICollection.Count
            Get
                Return PresentNames().Count
            End Get
        End Property

        Public ReadOnly Property PropertyNames() As ICollection
            Get
                Return PresentNames()
            End Get
        End Property

        Public ReadOnly Property Values() As ICollection
            Get
                Dim list As New List(Of PropertyValueCollection)
                For Each n As String In PresentNames()
                    list.Add(_values(n))
                Next
                Return list
            End Get
        End Property

        Public Sub CopyTo(ByVal array As PropertyValueCollection(), ByVal index As Integer)
            CType(Values, ICollection).CopyTo(array, index)
        End Sub

        Private Function PresentNames() As List(Of String)
            _entry.EnsureLoaded()
            Dim names As New List(Of String)
            For Each kv As KeyValuePair(Of String, PropertyValueCollection) In _values
                If kv.Value.Count > 0 Then names.Add(kv.Key)
            Next
            Return names
        End Function

#Region "Used by DirectoryEntry"

        ''' <summary>
        ''' Puts what the server sent into the cache. full: a complete read (attributes not sent are
        ''' emptied, except those in keep, which were read by name earlier); otherwise only the listed
        ''' names are set (and emptied when the server sent none).
        ''' </summary>
        Friend Sub Fill(ByVal entry As RawEntry, ByVal schema As SchemaCache, ByVal full As Boolean, ByVal names As IEnumerable(Of String), ByVal keep As ICollection(Of String))
            If full Then
                For Each kv As KeyValuePair(Of String, PropertyValueCollection) In _values
                    If Not entry.Attributes.ContainsKey(kv.Key) AndAlso (keep Is Nothing OrElse Not keep.Contains(kv.Key)) Then
                        kv.Value.LoadValues(Nothing)
                    End If
                Next
                For Each a As RawAttribute In entry.Attributes.Values
                    SetFromRaw(a.Name, a, schema)
                Next
            Else
                For Each n As String In names
                    Dim a As RawAttribute = Nothing
                    entry.Attributes.TryGetValue(n, a)
                    SetFromRaw(n, a, schema)
                Next
            End If
        End Sub

        Private Sub SetFromRaw(ByVal name As String, ByVal raw As RawAttribute, ByVal schema As SchemaCache)
            Dim pvc As PropertyValueCollection = Nothing
            If Not _values.TryGetValue(name, pvc) Then
                pvc = New PropertyValueCollection(name)
                _values.Add(name, pvc)
            End If
            If raw Is Nothing Then
                pvc.LoadValues(Nothing)
                Return
            End If
            Dim info As AttributeInfo = If(schema IsNot Nothing, schema.GetAttribute(name), Nothing)
            Dim list As New List(Of Object)(raw.Values.Count)
            For Each v As Byte() In raw.Values
                list.Add(ValueConverter.ToDotNet(v, info, False))
            Next
            pvc.LoadValues(list)
        End Sub

        Friend Function ChangedProperties() As List(Of PropertyValueCollection)
            Dim list As New List(Of PropertyValueCollection)
            For Each pvc As PropertyValueCollection In _values.Values
                If pvc.IsChanged Then list.Add(pvc)
            Next
            Return list
        End Function

        Friend Function HasChanges() As Boolean
            For Each pvc As PropertyValueCollection In _values.Values
                If pvc.IsChanged Then Return True
            Next
            Return False
        End Function

        Friend Sub Reset()
            _values.Clear()
        End Sub

        ''' <summary>The cached values without reading the server (Nothing when not cached).</summary>
        Friend Function Peek(ByVal propertyName As String) As PropertyValueCollection
            Dim pvc As PropertyValueCollection = Nothing
            _values.TryGetValue(propertyName, pvc)
            Return pvc
        End Function

#End Region

#Region "IDictionary"

        Private Property IDictionary_Item(ByVal key As Object) As Object Implements IDictionary.Item
            Get
                Return Me.Item(CStr(key))
            End Get
            Set(ByVal value As Object)
                Throw New NotSupportedException()
            End Set
        End Property

        Private ReadOnly Property IDictionary_Keys() As ICollection Implements IDictionary.Keys
            Get
                Return PropertyNames
            End Get
        End Property

        Private ReadOnly Property IDictionary_Values() As ICollection Implements IDictionary.Values
            Get
                Return Values
            End Get
        End Property

        Private ReadOnly Property IsReadOnly() As Boolean Implements IDictionary.IsReadOnly
            Get
                Return True
            End Get
        End Property

        Private ReadOnly Property IsFixedSize() As Boolean Implements IDictionary.IsFixedSize
            Get
                Return True
            End Get
        End Property

        Private Function IDictionary_Contains(ByVal key As Object) As Boolean Implements IDictionary.Contains
            Return Contains(CStr(key))
        End Function

        Private Sub IDictionary_Add(ByVal key As Object, ByVal value As Object) Implements IDictionary.Add
            Throw New NotSupportedException()
        End Sub

        Private Sub IDictionary_Clear() Implements IDictionary.Clear
            Throw New NotSupportedException()
        End Sub

        Private Sub IDictionary_Remove(ByVal key As Object) Implements IDictionary.Remove
            Throw New NotSupportedException()
        End Sub

        Private Function IDictionary_GetEnumerator() As IDictionaryEnumerator Implements IDictionary.GetEnumerator
            Dim h As New Hashtable(StringComparer.OrdinalIgnoreCase)
            For Each n As String In PresentNames()
                h.Add(n, _values(n))
            Next
            Return h.GetEnumerator()
        End Function

        Private Function IEnumerable_GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return IDictionary_GetEnumerator()
        End Function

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

        ''' <summary>
        ''' Unlike the .NET class, this does not check for a null or multi-dimensional array, a
        ''' negative index or a target that is too small. Such arguments surface as whatever
        ''' Array.SetValue throws, possibly after some elements were already written.
        ''' </summary>
        Private Sub ICollection_CopyTo(ByVal array As Array, ByVal index As Integer) Implements ICollection.CopyTo
            For Each pvc As PropertyValueCollection In Values
                array.SetValue(pvc, index)
                index += 1
            Next
        End Sub

#End Region

    End Class

End Namespace
