' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' A directory object addressed by an ADsPath (forms: see Internal/AdsPath.vb), worked on over LDAP.
' As with ADSI, constructing one doesn't contact the server; the first use of Properties, Guid,
' NativeObject, ... binds and reads the object, and changes to Properties are written by
' CommitChanges. Paths without a server and entries without a user name use the domain controller
' and account from the settings (Internal/Settings.vb).
Imports System.ComponentModel
Imports System.DirectoryServices.Internal
Imports System.Reflection
Imports System.Text
Imports Novell.Directory.Ldap

Namespace System.DirectoryServices

    Public Class DirectoryEntry
        Inherits Component

        ''' <summary>The Terminal Services names ADSI serves through the extension TsUserEx.dll (a Windows DLL).</summary>
        Private Shared ReadOnly TerminalServicesNames As New HashSet(Of String)(New String() { _
            "TerminalServicesProfilePath", "TerminalServicesHomeDirectory", "TerminalServicesHomeDrive", _
            "TerminalServicesWorkDirectory", "TerminalServicesInitialProgram", "AllowLogon", "EnableRemoteControl", _
            "MaxDisconnectionTime", "MaxConnectionTime", "MaxIdleTime", "ReconnectionAction", "BrokenConnectionAction", _
            "ConnectClientDrivesAtLogon", "ConnectClientPrintersAtLogon", "DefaultToMainPrinter"}, StringComparer.OrdinalIgnoreCase)

        Private _path As String = ""
        Private _userName As String
        Private _password As String
        Private _authenticationType As AuthenticationTypes = AuthenticationTypes.Secure

        Private _parsed As AdsPath
        Private _target As LdapTarget
        ''' <summary>The object's DN as the server reported it (Nothing until read).</summary>
        Private _dn As String
        Private _properties As PropertyCollection
        Private _loaded As Boolean
        Private ReadOnly _readByName As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Private _options As DirectoryEntryConfiguration
        Private _security As ActiveDirectorySecurity
        Private _schemaClassChecked As Boolean

#Region "Constructors"

        Public Sub New()
        End Sub

        Public Sub New(ByVal path As String)
            Me.Path = path
        End Sub

        Public Sub New(ByVal path As String, ByVal username As String, ByVal password As String)
            Me.New(path, username, password, AuthenticationTypes.Secure)
        End Sub

        Public Sub New(ByVal path As String, ByVal username As String, ByVal password As String, ByVal authenticationType As AuthenticationTypes)
            Me.Path = path
            _userName = username
            _password = password
            _authenticationType = authenticationType
        End Sub

#End Region

#Region "Identity and path"

        Public Property Path() As String
            Get
                Return _path
            End Get
            Set(ByVal value As String)
                _path = If(value, "")
                _parsed = Nothing
                ResetBinding()
            End Set
        End Property

        Public Property Username() As String
            Get
                Return _userName
            End Get
            Set(ByVal value As String)
                _userName = value
                ResetBinding()
            End Set
        End Property

        Public WriteOnly Property Password() As String
            Set(ByVal value As String)
                _password = value
                ResetBinding()
            End Set
        End Property

        Public Property AuthenticationType() As AuthenticationTypes
            Get
                Return _authenticationType
            End Get
            Set(ByVal value As AuthenticationTypes)
                _authenticationType = value
                ResetBinding()
            End Set
        End Property

        Public ReadOnly Property Options() As DirectoryEntryConfiguration
            Get
                If _options Is Nothing Then _options = New DirectoryEntryConfiguration()
                Return _options
            End Get
        End Property

        Private Sub ResetBinding()
            _target = Nothing
            _dn = Nothing
            _loaded = False
            _readByName.Clear()
            _security = Nothing
            _schemaClassChecked = False
            If _properties IsNot Nothing Then _properties.Reset()
        End Sub

        Friend ReadOnly Property Parsed() As AdsPath
            Get
                If _parsed Is Nothing Then _parsed = AdsPath.Parse(_path)
                Return _parsed
            End Get
        End Property

        Friend ReadOnly Property Target() As LdapTarget
            Get
                If _target Is Nothing Then _target = LdapTarget.ForPath(Parsed, _userName, _password, _authenticationType)
                Return _target
            End Get
        End Property

        Friend ReadOnly Property PasswordValue() As String
            Get
                Return _password
            End Get
        End Property

        ''' <summary>The DN used as LDAP base for this object (may be a &lt;GUID=..&gt; form before the first read).</summary>
        Friend Function BaseDn() As String
            Dim p As AdsPath = Parsed
            Select Case p.Kind
                Case AdsPathKind.RootDse
                    Return ""
                Case AdsPathKind.DomainRoot, AdsPathKind.ServerRoot
                    If _dn IsNot Nothing Then Return _dn
                    Return Target.Info.DefaultNamingContext
                Case AdsPathKind.SchemaClass
                    Throw New NotSupportedException("The schema class object '" & _path & "' is not a directory entry.")
                Case Else
                    If _dn IsNot Nothing Then Return _dn
                    Return p.Dn
            End Select
        End Function

        ''' <summary>The object's real DN (reads the object when not known yet).</summary>
        Friend Function RealDn() As String
            If _dn Is Nothing Then LoadAll()
            Return _dn
        End Function

        ''' <summary>The path by DN, on the same server as this entry's path ("ADsPath" property).</summary>
        Friend Function CurrentAdsPath() As String
            Select Case Parsed.Kind
                Case AdsPathKind.RootDse, AdsPathKind.SchemaClass
                    Return _path
            End Select
            Return Parsed.BuildPath(RealDn())
        End Function

#End Region

#Region "Reading"

        Public ReadOnly Property Properties() As PropertyCollection
            Get
                If _properties Is Nothing Then _properties = New PropertyCollection(Me)
                Return _properties
            End Get
        End Property

        ''' <summary>Reads the object once (ADSI's implicit GetInfo).</summary>
        Friend Sub EnsureLoaded()
            If _loaded Then Return
            LoadAll()
        End Sub

        Private Sub LoadAll()
            If Parsed.Kind = AdsPathKind.SchemaClass Then
                CheckSchemaClass()
                _loaded = True
                Return
            End If
            Dim t As LdapTarget = Target
            Dim e As RawEntry = t.Read(BaseDn(), New String() {"*"})
            If e Is Nothing Then Throw AdsErrors.NoSuchObject(_path)
            _dn = e.Dn
            If _properties Is Nothing Then _properties = New PropertyCollection(Me)
            _properties.Fill(e, t.Schema, True, Nothing, _readByName)
            _loaded = True
        End Sub

        Public Sub RefreshCache()
            _security = Nothing
            _loaded = False
            _readByName.Clear()
            If _properties IsNot Nothing Then _properties.Reset()
            LoadAll()
        End Sub

        ''' <summary>Reads the named attributes (constructed ones such as tokenGroups must be named).</summary>
        Public Sub RefreshCache(ByVal propertyNames As String())
            If propertyNames Is Nothing Then Throw New ArgumentNullException("propertyNames")
            If Parsed.Kind = AdsPathKind.SchemaClass Then Return
            Dim names As New List(Of String)
            For Each n As String In propertyNames
                If Not String.IsNullOrEmpty(n) AndAlso Not String.Equals(n, "ADsPath", StringComparison.OrdinalIgnoreCase) Then names.Add(n)
            Next
            If names.Count = 0 Then Return
            Dim t As LdapTarget = Target
            Dim e As RawEntry = t.Read(BaseDn(), names.ToArray())
            If e Is Nothing Then Throw AdsErrors.NoSuchObject(_path)
            _dn = e.Dn
            If _properties Is Nothing Then _properties = New PropertyCollection(Me)
            _properties.Fill(e, t.Schema, False, names, Nothing)
            For Each n As String In names
                _readByName.Add(n)
            Next
        End Sub

        Public ReadOnly Property Guid() As System.Guid
            Get
                Dim b As Byte() = TryCast(CachedValue("objectGUID"), Byte())
                If b Is Nothing OrElse b.Length <> 16 Then Return System.Guid.Empty
                Return New System.Guid(b)
            End Get
        End Property

        Public ReadOnly Property NativeGuid() As String
            Get
                Dim b As Byte() = TryCast(CachedValue("objectGUID"), Byte())
                If b Is Nothing Then Return Nothing
                Dim sb As New StringBuilder()
                For Each x As Byte In b
                    sb.Append(x.ToString("x2"))
                Next
                Return sb.ToString()
            End Get
        End Property

        Private Function CachedValue(ByVal name As String) As Object
            Return Properties(name).Value
        End Function

        ''' <summary>The relative name, e.g. "CN=John Doe".</summary>
        Public ReadOnly Property Name() As String
            Get
                Select Case Parsed.Kind
                    Case AdsPathKind.RootDse
                        Return "RootDSE"
                    Case AdsPathKind.SchemaClass
                        Return Parsed.SchemaClassName
                End Select
                Return AdsPath.FirstRdn(RealDn())
            End Get
        End Property

        ''' <summary>The most specific object class (the last value of objectClass).</summary>
        Public ReadOnly Property SchemaClassName() As String
            Get
                Select Case Parsed.Kind
                    Case AdsPathKind.SchemaClass
                        Return "Class"
                    Case AdsPathKind.RootDse
                        Return "RootDSE"
                End Select
                Dim pvc As PropertyValueCollection = Properties("objectClass")
                If pvc.Count = 0 Then Return ""
                Return CStr(pvc(pvc.Count - 1))
            End Get
        End Property

        Public ReadOnly Property SchemaEntry() As DirectoryEntry
            Get
                Dim p As AdsPath = Parsed
                Dim server As String = If(p.HasServer, p.Server, Target.HostAndPort)
                Return New DirectoryEntry(p.Provider & "://" & server & "/schema/" & SchemaClassName, _userName, _password, _authenticationType)
            End Get
        End Property

        ''' <summary>The container of this object, with the same credentials; Nothing at the top.</summary>
        Public ReadOnly Property Parent() As DirectoryEntry
            Get
                Dim p As AdsPath = Parsed
                If p.Kind = AdsPathKind.RootDse Then Return Nothing
                If p.Kind = AdsPathKind.SchemaClass Then
                    Dim server As String = If(p.HasServer, p.Server, Target.HostAndPort)
                    Return New DirectoryEntry(p.Provider & "://" & server & "/schema", _userName, _password, _authenticationType)
                End If
                Dim parentDn As String = AdsPath.ParentDn(RealDn())
                If parentDn = "" Then Return Nothing
                Return New DirectoryEntry(p.BuildPath(parentDn), _userName, _password, _authenticationType)
            End Get
        End Property

        Public ReadOnly Property Children() As DirectoryEntries
            Get
                Return New DirectoryEntries(Me)
            End Get
        End Property

        ''' <summary>Binds now (a wrong password or an unreachable server throws here) and returns the
        ''' ADSI-style object that callers use late-bound.</summary>
        Public ReadOnly Property NativeObject() As Object
            Get
                If Parsed.Kind = AdsPathKind.SchemaClass Then
                    Return New AdsSchemaClass(Me)
                End If
                Target.EnsureBound()
                EnsureLoaded()
                Return New AdsObject(Me)
            End Get
        End Property

        Private Sub CheckSchemaClass()
            If _schemaClassChecked Then Return
            Target.EnsureBound()
            If Target.Schema.GetClass(Target, Parsed.SchemaClassName) Is Nothing Then
                Throw AdsErrors.NoSuchObject(_path)
            End If
            _schemaClassChecked = True
        End Sub

        ''' <summary>Mandatory and optional attributes of the class a schema path names.</summary>
        Friend Sub GetSchemaClassAttributes(ByRef mandatory As List(Of String), ByRef optional_ As List(Of String))
            CheckSchemaClass()
            If Not Target.Schema.ClassAttributes(Target, Parsed.SchemaClassName, mandatory, optional_) Then
                Throw AdsErrors.NoSuchObject(_path)
            End If
        End Sub

#End Region

#Region "Security descriptor"

        Private Function SdFlags() As Integer
            Dim masks As SecurityMasks = Options.SecurityMasks
            If masks = SecurityMasks.None Then masks = SecurityMasks.Owner Or SecurityMasks.Group Or SecurityMasks.Dacl
            Return CInt(masks)
        End Function

        ''' <summary>nTSecurityDescriptor (the parts Options.SecurityMasks selects; owner, group and DACL
        ''' when None), written back by CommitChanges when changed.</summary>
        Public Property ObjectSecurity() As ActiveDirectorySecurity
            Get
                If _security Is Nothing Then
                    Dim e As RawEntry = Target.Read(BaseDn(), New String() {"nTSecurityDescriptor"}, SdFlags())
                    If e Is Nothing Then Throw AdsErrors.NoSuchObject(_path)
                    If _dn Is Nothing Then _dn = e.Dn
                    Dim a As RawAttribute = Nothing
                    If e.Attributes.TryGetValue("nTSecurityDescriptor", a) AndAlso a.Values.Count > 0 Then
                        _security = New ActiveDirectorySecurity(a.Values(0))
                    Else
                        _security = New ActiveDirectorySecurity()
                    End If
                End If
                Return _security
            End Get
            Set(ByVal value As ActiveDirectorySecurity)
                If value Is Nothing Then Throw New ArgumentNullException("value")
                _security = value
                _security.MarkModified()
            End Set
        End Property

#End Region

#Region "Writing"

        ''' <summary>Writes the changed attributes (and a changed security descriptor) in one modify request.</summary>
        Public Sub CommitChanges()
            ' RootDSE and schema class paths return here without writing anything, so changes put
            ' into their Properties are never sent. The framework instead passes such changes to
            ' the ADSI object's SetInfo; writing RootDSE operational attributes such as
            ' schemaUpdateNow relies on that.
            If Parsed.Kind = AdsPathKind.SchemaClass OrElse Parsed.Kind = AdsPathKind.RootDse Then Return
            Dim mods As New List(Of LdapModification)
            Dim changed As List(Of PropertyValueCollection) = Nothing
            If _properties IsNot Nothing Then
                changed = _properties.ChangedProperties()
                If changed.Count > 0 Then
                    Dim schema As SchemaCache = Target.Schema
                    For Each pvc As PropertyValueCollection In changed
                        mods.AddRange(pvc.GetModifications(schema.GetAttribute(pvc.PropertyName)))
                    Next
                End If
            End If
            Dim sdFlagsValue As Integer = 0
            Dim writeSecurity As Boolean = _security IsNot Nothing AndAlso _security.IsModified
            If writeSecurity Then
                sdFlagsValue = SdFlags()
                Dim sdAttr As New LdapAttribute("nTSecurityDescriptor")
                sdAttr.addValue(RawEntry.ToSBytes(_security.GetSecurityDescriptorBinaryForm()))
                mods.Add(New LdapModification(LdapModification.REPLACE, sdAttr))
            End If
            If mods.Count = 0 Then Return
            Target.Modify(BaseDn(), mods.ToArray(), sdFlagsValue)
            ' As ADSI: the cache is dropped, so the next read comes back typed by the schema.
            _loaded = False
            _readByName.Clear()
            If _properties IsNot Nothing Then _properties.Reset()
            If writeSecurity Then _security = Nothing
        End Sub

        ''' <summary>Renames the object now, e.g. Rename("CN=New Name").</summary>
        Public Sub Rename(ByVal newName As String)
            If String.IsNullOrEmpty(newName) Then Throw New ArgumentException("newName")
            Dim dn As String = RealDn()
            Target.Rename(dn, newName, Nothing)
            Dim parentDn As String = AdsPath.ParentDn(dn)
            MovedTo(If(parentDn = "", newName, newName & "," & parentDn))
        End Sub

        Public Sub MoveTo(ByVal newParent As DirectoryEntry)
            MoveTo(newParent, Nothing)
        End Sub

        ''' <summary>Moves the object now under newParent (optionally with a new relative name).</summary>
        Public Sub MoveTo(ByVal newParent As DirectoryEntry, ByVal newName As String)
            If newParent Is Nothing Then Throw New ArgumentNullException("newParent")
            Dim dn As String = RealDn()
            Dim parentDn As String = newParent.RealDn()
            Dim rdn As String = If(String.IsNullOrEmpty(newName), AdsPath.FirstRdn(dn), newName)
            Target.Rename(dn, rdn, parentDn)
            MovedTo(rdn & "," & parentDn)
        End Sub

        ''' <summary>After a rename or move: the path follows the object and the cache is read again on next use.</summary>
        Private Sub MovedTo(ByVal newDn As String)
            Dim p As AdsPath = Parsed
            If p.Kind = AdsPathKind.Dn AndAlso Not p.IsBoundByKey Then
                Dim target As LdapTarget = _target
                _path = p.BuildPath(newDn)
                _parsed = Nothing
                _target = target
            End If
            _dn = newDn
            _loaded = False
            _readByName.Clear()
            _security = Nothing
            If _properties IsNot Nothing Then _properties.Reset()
        End Sub

#End Region

#Region "Invoke"

        ''' <summary>
        ''' ADSI methods: SetPassword(new), ChangePassword(old, new) on users; Add(ADsPath) and
        ''' Remove(ADsPath) on groups. They act at once. Failures arrive wrapped in a
        ''' TargetInvocationException, as from ADSI.
        ''' </summary>
        Public Function Invoke(ByVal methodName As String, ByVal ParamArray args As Object()) As Object
            Try
                Return InvokeMethod(methodName, args)
            Catch ex As TargetInvocationException
                Throw
            Catch ex As Exception
                Throw New TargetInvocationException(ex)
            End Try
        End Function

        Friend Function InvokeMethod(ByVal methodName As String, ByVal args As Object()) As Object
            If args Is Nothing Then args = New Object() {}
            ' This stub serves only SetPassword, ChangePassword, Add, Remove and IsMember, matched
            ' case-insensitively, and any other name throws the unknown-name error. In the
            ' framework, Invoke calls whatever method the native ADSI object has.
            Select Case If(methodName, "").ToLowerInvariant()
                Case "setpassword"
                    RequireArgs(methodName, args, 1)
                    SetPasswordNow(CStr(args(0)))
                    Return Nothing
                Case "changepassword"
                    RequireArgs(methodName, args, 2)
                    Dim del As New LdapAttribute("unicodePwd")
                    del.addValue(RawEntry.ToSBytes(QuotedPassword(CStr(args(0)))))
                    Dim add As New LdapAttribute("unicodePwd")
                    add.addValue(RawEntry.ToSBytes(QuotedPassword(CStr(args(1)))))
                    Target.Modify(RealDn(), New LdapModification() { _
                        New LdapModification(LdapModification.DELETE, del), New LdapModification(LdapModification.ADD, add)})
                    Return Nothing
                Case "add", "remove"
                    RequireArgs(methodName, args, 1)
                    ChangeMember(CStr(args(0)), methodName.ToLowerInvariant() = "add")
                    Return Nothing
                Case "ismember"
                    RequireArgs(methodName, args, 1)
                    Dim memberDn As String = MemberDnOf(CStr(args(0)))
                    RefreshCache(New String() {"member"})
                    For Each v As Object In Properties("member")
                        If String.Equals(CStr(v), memberDn, StringComparison.OrdinalIgnoreCase) Then Return True
                    Next
                    Return False
                Case Else
                    Throw AdsErrors.UnknownName(methodName)
            End Select
        End Function

        Private Shared Sub RequireArgs(ByVal name As String, ByVal args As Object(), ByVal count As Integer)
            If args.Length < count Then Throw New ArgumentException(name & " takes " & count & " argument(s).")
        End Sub

        ''' <summary>unicodePwd takes the password in double quotes, UTF-16LE.</summary>
        Private Shared Function QuotedPassword(ByVal password As String) As Byte()
            Return Encoding.Unicode.GetBytes("""" & If(password, "") & """")
        End Function

        Private Sub SetPasswordNow(ByVal password As String)
            Dim a As New LdapAttribute("unicodePwd")
            a.addValue(RawEntry.ToSBytes(QuotedPassword(password)))
            Target.Modify(RealDn(), New LdapModification() {New LdapModification(LdapModification.REPLACE, a)})
        End Sub

        Private Function MemberDnOf(ByVal memberPath As String) As String
            If String.IsNullOrEmpty(memberPath) Then Throw AdsErrors.BadPathName("")
            Dim m As New DirectoryEntry(memberPath, _userName, _password, _authenticationType)
            Try
                Return m.RealDn()
            Finally
                m.Dispose()
            End Try
        End Function

        Private Sub ChangeMember(ByVal memberPath As String, ByVal add As Boolean)
            Dim memberDn As String = MemberDnOf(memberPath)
            Dim a As New LdapAttribute("member", memberDn)
            Target.Modify(RealDn(), New LdapModification() {New LdapModification(If(add, LdapModification.ADD, LdapModification.DELETE), a)})
            Dim cached As PropertyValueCollection = If(_properties IsNot Nothing AndAlso _loaded, _properties.Peek("member"), Nothing)
            If cached IsNot Nothing Then
                ' Keep the cache in step, as ADSI's group object does after Add/Remove.
                Dim values As New List(Of Object)
                For Each v As Object In cached
                    If Not String.Equals(CStr(v), memberDn, StringComparison.OrdinalIgnoreCase) Then values.Add(v)
                Next
                If add Then values.Add(memberDn)
                cached.LoadValues(values)
            End If
        End Sub

        ''' <summary>
        ''' A property of the ADSI object. The Terminal Services names need the ADSI extension
        ''' TsUserEx.dll, which isn't here: they throw the COMException ADSI throws without it.
        ''' </summary>
        Public Function InvokeGet(ByVal propertyName As String) As Object
            If TerminalServicesNames.Contains(If(propertyName, "")) Then Throw AdsErrors.UnknownName(propertyName)
            Select Case If(propertyName, "").ToLowerInvariant()
                Case "adspath" : Return _path
                Case "name" : Return Name
                Case "class" : Return SchemaClassName
                Case "parent"
                    Dim p As DirectoryEntry = Parent
                    Return If(p Is Nothing, Nothing, p.Path)
                Case "guid" : Return NativeGuid
            End Select
            Dim pvc As PropertyValueCollection = Properties(propertyName)
            If pvc.Count = 0 Then Throw AdsErrors.PropertyNotFound(propertyName)
            Return pvc.Value
        End Function

        Public Sub InvokeSet(ByVal propertyName As String, ByVal ParamArray args As Object())
            If TerminalServicesNames.Contains(If(propertyName, "")) Then Throw AdsErrors.UnknownName(propertyName)
            If args Is Nothing OrElse args.Length = 0 Then
                Properties(propertyName).Value = Nothing
            ElseIf args.Length = 1 Then
                Properties(propertyName).Value = args(0)
            Else
                Properties(propertyName).Value = args
            End If
        End Sub

#End Region

#Region "Lifetime"

        ''' <summary>Releases the entry; the shared connection stays open for other entries.</summary>
        Public Sub Close()
            ResetBinding()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                _properties = Nothing
                _security = Nothing
                _target = Nothing
                _loaded = False
            End If
            MyBase.Dispose(disposing)
        End Sub

#End Region

    End Class

    ''' <summary>Settings of a DirectoryEntry; only SecurityMasks is used.</summary>
    Public Class DirectoryEntryConfiguration
        Private _securityMasks As SecurityMasks = SecurityMasks.None

        Friend Sub New()
        End Sub

        Public Property SecurityMasks() As SecurityMasks
            Get
                Return _securityMasks
            End Get
            Set(ByVal value As SecurityMasks)
                If value < SecurityMasks.None OrElse value > (SecurityMasks.Owner Or SecurityMasks.Group Or SecurityMasks.Dacl Or SecurityMasks.Sacl) Then
                    Throw New InvalidEnumArgumentException("value", CInt(value), GetType(SecurityMasks))
                End If
                _securityMasks = value
            End Set
        End Property
    End Class

End Namespace
