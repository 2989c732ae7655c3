' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' The values of one attribute in a DirectoryEntry's property cache. Changes stay here until the
' entry's CommitChanges: setting Value / an item, Clear or RemoveAt replace the whole attribute (an
' empty replace deletes it); Add and Remove on an untouched attribute send just those values
' (LDAP add / delete of values), so other values on the server are left alone.
Imports System.DirectoryServices.Internal
Imports Novell.Directory.Ldap

Namespace System.DirectoryServices

    Public Class PropertyValueCollection
        Inherits CollectionBase

        Private Enum ChangeMode
            None
            Replace
            Incremental
        End Enum

        Private ReadOnly _name As String
        Private ReadOnly _readOnly As Boolean
        Private _mode As ChangeMode = ChangeMode.None
        Private ReadOnly _added As New List(Of Object)
        Private ReadOnly _removed As New List(Of Object)

        Friend Sub New(ByVal propertyName As String, Optional ByVal isReadOnly As Boolean = False)
            _name = propertyName
            _readOnly = isReadOnly
        End Sub

        Public ReadOnly Property PropertyName() As String
            Get
                Return _name
            End Get
        End Property

        ''' <summary>Nothing when empty, the value when single, an Object() when several.</summary>
        Public Property Value() As Object
            Get
                If InnerList.Count = 0 Then Return Nothing
                If InnerList.Count = 1 Then Return InnerList(0)
                Return InnerList.ToArray()
            End Get
            Set(ByVal value As Object)
                CheckWritable()
                InnerList.Clear()
                If value IsNot Nothing Then
                    If TypeOf value Is Array AndAlso Not TypeOf value Is Byte() Then
                        For Each v As Object In CType(value, Array)
                            If v IsNot Nothing Then InnerList.Add(v)
                        Next
                    Else
                        InnerList.Add(value)
                    End If
                End If
                MarkReplace()
            End Set
        End Property

        Default Public Property Item(ByVal index As Integer) As Object
            Get
                Return List(index)
            End Get
            Set(ByVal value As Object)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As Object) As Integer
            Return List.Add(value)
        End Function

        Public Sub AddRange(ByVal value As Object())
            If value Is Nothing Then Throw New ArgumentNullException("value")
            For Each v As Object In value
                List.Add(v)
            Next
        End Sub

        Public Sub AddRange(ByVal value As PropertyValueCollection)
            If value Is Nothing Then Throw New ArgumentNullException("value")
            For Each v As Object In value.InnerList.ToArray()
                List.Add(v)
            Next
        End Sub

        Public Function Contains(ByVal value As Object) As Boolean
            Return List.Contains(value)
        End Function

        Public Function IndexOf(ByVal value As Object) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Object)
            List.Insert(index, value)
            MarkReplace()
        End Sub

        Public Sub Remove(ByVal value As Object)
            List.Remove(value)
        End Sub

        Public Sub CopyTo(ByVal array As Object(), ByVal index As Integer)
            List.CopyTo(array, index)
        End Sub

        Protected Overrides Sub OnValidate(ByVal value As Object)
            If value Is Nothing Then Throw New ArgumentNullException("value")
        End Sub

        Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
            CheckWritable()
        End Sub

        Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
            CheckWritable()
        End Sub

        Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
            CheckWritable()
        End Sub

        Protected Overrides Sub OnClear()
            CheckWritable()
        End Sub

        Protected Overrides Sub OnInsertComplete(ByVal index As Integer, ByVal value As Object)
            If _mode = ChangeMode.Replace Then Return
            _mode = ChangeMode.Incremental
            Dim i As Integer = _removed.IndexOf(value)
            If i >= 0 Then
                _removed.RemoveAt(i)
            Else
                _added.Add(value)
            End If
        End Sub

        Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
            If _mode = ChangeMode.Replace Then Return
            _mode = ChangeMode.Incremental
            Dim i As Integer = _added.IndexOf(value)
            If i >= 0 Then
                _added.RemoveAt(i)
            Else
                _removed.Add(value)
            End If
        End Sub

        Protected Overrides Sub OnSetComplete(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
            MarkReplace()
        End Sub

        Protected Overrides Sub OnClearComplete()
            MarkReplace()
        End Sub

        Private Sub CheckWritable()
            If _readOnly Then Throw New NotSupportedException("The property '" & _name & "' can't be changed.")
        End Sub

        Private Sub MarkReplace()
            _mode = ChangeMode.Replace
            _added.Clear()
            _removed.Clear()
        End Sub

#Region "Used by the property cache"

        Friend ReadOnly Property IsChanged() As Boolean
            Get
                If _mode = ChangeMode.Replace Then Return True
                Return _mode = ChangeMode.Incremental AndAlso (_added.Count > 0 OrElse _removed.Count > 0)
            End Get
        End Property

        ''' <summary>Replaces the values with what the server sent and forgets pending changes.</summary>
        Friend Sub LoadValues(ByVal values As IEnumerable)
            InnerList.Clear()
            If values IsNot Nothing Then
                For Each v As Object In values
                    InnerList.Add(v)
                Next
            End If
            AcceptChanges()
        End Sub

        Friend Sub AcceptChanges()
            _mode = ChangeMode.None
            _added.Clear()
            _removed.Clear()
        End Sub

        ''' <summary>The LDAP modifications that write the pending changes (none when unchanged).</summary>
        Friend Function GetModifications(ByVal info As AttributeInfo) As List(Of LdapModification)
            Dim mods As New List(Of LdapModification)
            Dim ldapName As String = If(info IsNot Nothing, info.Name, _name)
            Select Case _mode
                Case ChangeMode.Replace
                    mods.Add(New LdapModification(LdapModification.REPLACE, MakeAttribute(ldapName, InnerList, info)))
                Case ChangeMode.Incremental
                    If _removed.Count > 0 Then mods.Add(New LdapModification(LdapModification.DELETE, MakeAttribute(ldapName, _removed, info)))
                    If _added.Count > 0 Then mods.Add(New LdapModification(LdapModification.ADD, MakeAttribute(ldapName, _added, info)))
            End Select
            Return mods
        End Function

        Private Shared Function MakeAttribute(ByVal name As String, ByVal values As IEnumerable, ByVal info As AttributeInfo) As LdapAttribute
            Dim a As New LdapAttribute(name)
            For Each v As Object In values
                a.addValue(RawEntry.ToSBytes(ValueConverter.ToLdap(v, info)))
            Next
            Return a
        End Function

#End Region

    End Class

End Namespace
