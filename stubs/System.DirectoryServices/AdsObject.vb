' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' What DirectoryEntry.NativeObject returns. ADSI hands out a COM object (IADs, IADsGroup, IADsUser,
' IADsClass) that callers use late-bound; these classes give the same names to Visual Basic's late
' binder: the IADs members (ADsPath, Name, Class, Parent, GUID, Schema, Get, GetEx, Put, SetInfo,
' GetInfo), a group's Members / IsMember / Add / Remove, a user's SetPassword, and any attribute
' by its name (o.sAMAccountName), as ADSI's IDispatch does. A schema class path gives an
' AdsSchemaClass with MandatoryProperties and OptionalProperties.
Imports System.Dynamic
Imports System.DirectoryServices.Internal

Namespace System.DirectoryServices

    Public Class AdsObject
        Inherits DynamicObject

        Private ReadOnly _entry As DirectoryEntry

        Friend Sub New(ByVal entry As DirectoryEntry)
            _entry = entry
        End Sub

        Public ReadOnly Property ADsPath() As String
            Get
                Return _entry.Path
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return _entry.Name
            End Get
        End Property

        Public ReadOnly Property [Class]() As String
            Get
                Return _entry.SchemaClassName
            End Get
        End Property

        Public ReadOnly Property GUID() As String
            Get
                Return _entry.NativeGuid
            End Get
        End Property

        Public ReadOnly Property Parent() As String
            Get
                Dim p As DirectoryEntry = _entry.Parent
                Return If(p Is Nothing, Nothing, p.Path)
            End Get
        End Property

        Public ReadOnly Property Schema() As String
            Get
                Return _entry.SchemaEntry.Path
            End Get
        End Property

        ''' <summary>An attribute's value (an Object() when it has several); throws when the object has none.</summary>
        Public Function [Get](ByVal name As String) As Object
            Dim pvc As PropertyValueCollection = _entry.Properties(name)
            If pvc.Count = 0 Then Throw AdsErrors.PropertyNotFound(name)
            Return pvc.Value
        End Function

        Public Function GetEx(ByVal name As String) As Object
            Dim pvc As PropertyValueCollection = _entry.Properties(name)
            If pvc.Count = 0 Then Throw AdsErrors.PropertyNotFound(name)
            Dim values(pvc.Count - 1) As Object
            pvc.CopyTo(values, 0)
            Return values
        End Function

        Public Sub Put(ByVal name As String, ByVal value As Object)
            _entry.Properties(name).Value = value
        End Sub

        Public Sub SetInfo()
            _entry.CommitChanges()
        End Sub

        Public Sub GetInfo()
            _entry.RefreshCache()
        End Sub

        Public Sub GetInfoEx(ByVal names As Object, ByVal reserved As Integer)
            Dim list As New List(Of String)
            If TypeOf names Is String Then
                list.Add(CStr(names))
            Else
                For Each n As Object In CType(names, IEnumerable)
                    list.Add(CStr(n))
                Next
            End If
            _entry.RefreshCache(list.ToArray())
        End Sub

        ''' <summary>The members of a group (IADsGroup.Members), each again an AdsObject.</summary>
        Public ReadOnly Property Members() As AdsMembers
            Get
                Return New AdsMembers(_entry)
            End Get
        End Property

        Public Function IsMember(ByVal memberPath As String) As Boolean
            Return CBool(_entry.InvokeMethod("IsMember", New Object() {memberPath}))
        End Function

        Public Sub Add(ByVal memberPath As String)
            _entry.InvokeMethod("Add", New Object() {memberPath})
        End Sub

        Public Sub Remove(ByVal memberPath As String)
            _entry.InvokeMethod("Remove", New Object() {memberPath})
        End Sub

        Public Sub SetPassword(ByVal password As String)
            _entry.InvokeMethod("SetPassword", New Object() {password})
        End Sub

        Public Sub ChangePassword(ByVal oldPassword As String, ByVal newPassword As String)
            _entry.InvokeMethod("ChangePassword", New Object() {oldPassword, newPassword})
        End Sub

        ''' <summary>Any other name is an attribute, as with ADSI's IDispatch.</summary>
        Public Overrides Function TryGetMember(ByVal binder As GetMemberBinder, ByRef result As Object) As Boolean
            result = [Get](binder.Name)
            Return True
        End Function

        Public Overrides Function TrySetMember(ByVal binder As SetMemberBinder, ByVal value As Object) As Boolean
            Put(binder.Name, value)
            Return True
        End Function
    End Class

    ''' <summary>IADsMembers: the objects named by a group's member attribute.</summary>
    Public Class AdsMembers
        Implements IEnumerable

        Private ReadOnly _group As DirectoryEntry

        Friend Sub New(ByVal group As DirectoryEntry)
            _group = group
        End Sub

        Private Function MemberDns() As List(Of String)
            Dim list As New List(Of String)
            For Each v As Object In _group.Properties("member")
                list.Add(CStr(v))
            Next
            Return list
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return MemberDns().Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim objects As New List(Of AdsObject)
            For Each dn As String In MemberDns()
                Dim e As New DirectoryEntry(_group.Parsed.BuildPath(dn), _group.Username, _group.PasswordValue, _group.AuthenticationType)
                objects.Add(New AdsObject(e))
            Next
            Return objects.GetEnumerator()
        End Function
    End Class

    ''' <summary>IADsClass of the abstract schema ("LDAP://srv/schema/user").</summary>
    Public Class AdsSchemaClass
        Private ReadOnly _entry As DirectoryEntry
        Private _mandatory As List(Of String)
        Private _optional As List(Of String)

        Friend Sub New(ByVal entry As DirectoryEntry)
            _entry = entry
            entry.GetSchemaClassAttributes(_mandatory, _optional)
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return _entry.Name
            End Get
        End Property

        Public ReadOnly Property ADsPath() As String
            Get
                Return _entry.Path
            End Get
        End Property

        Public ReadOnly Property [Class]() As String
            Get
                Return "Class"
            End Get
        End Property

        ''' <summary>Attribute names every object of the class must have (own and inherited).</summary>
        Public ReadOnly Property MandatoryProperties() As Object
            Get
                Return ToObjects(_mandatory)
            End Get
        End Property

        ''' <summary>Attribute names objects of the class may have (own and inherited).</summary>
        Public ReadOnly Property OptionalProperties() As Object
            Get
                Return ToObjects(_optional)
            End Get
        End Property

        Private Shared Function ToObjects(ByVal names As List(Of String)) As Object()
            Dim result(names.Count - 1) As Object
            For i As Integer = 0 To names.Count - 1
                result(i) = names(i)
            Next
            Return result
        End Function
    End Class

End Namespace
