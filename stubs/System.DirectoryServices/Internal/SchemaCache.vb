' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' The server's schema as far as values need it: each attribute's syntax (attributeSyntax, oMSyntax)
' and single-valuedness, read once per server from the attributeSchema objects; and classSchema
' objects for the abstract schema ("LDAP://srv/schema/<class>"), read on demand.
Namespace System.DirectoryServices.Internal

    Friend NotInheritable Class AttributeInfo
        Public ReadOnly Name As String
        Public ReadOnly Syntax As String
        Public ReadOnly OmSyntax As Integer
        Public ReadOnly IsSingleValued As Boolean

        Public Sub New(ByVal name As String, ByVal syntax As String, ByVal omSyntax As Integer, ByVal singleValued As Boolean)
            Me.Name = name
            Me.Syntax = syntax
            Me.OmSyntax = omSyntax
            Me.IsSingleValued = singleValued
        End Sub
    End Class

    Friend NotInheritable Class ClassInfo
        Public Name As String
        Public SubClassOf As String
        Public ReadOnly Must As New List(Of String)
        Public ReadOnly May As New List(Of String)
        Public ReadOnly Auxiliary As New List(Of String)
    End Class

    Friend NotInheritable Class SchemaCache

        Private Shared ReadOnly Caches As New Dictionary(Of String, SchemaCache)(StringComparer.OrdinalIgnoreCase)

        Private ReadOnly _attributes As New Dictionary(Of String, AttributeInfo)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _classes As New Dictionary(Of String, ClassInfo)(StringComparer.OrdinalIgnoreCase)
        Private _loaded As Boolean

        ''' <summary>
        ''' Attributes whose values are binary whatever the schema says; used only while the schema
        ''' can't be read (e.g. an anonymous bind), so binary values never turn into text.
        ''' </summary>
        Private Shared ReadOnly FallbackBinary As New HashSet(Of String)(New String() { _
            "objectGUID", "objectSid", "tokenGroups", "tokenGroupsGlobalAndUniversal", "tokenGroupsNoGCAcceptable", _
            "nTSecurityDescriptor", "logonHours", "sIDHistory", "userParameters", "thumbnailPhoto", "jpegPhoto", _
            "userCertificate", "schemaIDGUID", "attributeSecurityGUID", "msExchMailboxGuid", "unicodePwd"}, StringComparer.OrdinalIgnoreCase)

        ''' <summary>One cache per host: the LDAP port and the global catalog of a DC share its schema.</summary>
        Public Shared Function ForTarget(ByVal target As LdapTarget) As SchemaCache
            Dim sc As SchemaCache = Nothing
            SyncLock Caches
                If Not Caches.TryGetValue(target.Host, sc) Then
                    sc = New SchemaCache()
                    Caches.Add(target.Host, sc)
                End If
            End SyncLock
            sc.EnsureLoaded(target)
            Return sc
        End Function

        Private Sub EnsureLoaded(ByVal target As LdapTarget)
            SyncLock Me
                If _loaded Then Return
                Try
                    Dim schemaNc As String = target.Info.SchemaNamingContext
                    If schemaNc = "" Then Return
                    Dim list As List(Of RawEntry) = target.Search(schemaNc, SearchScope.OneLevel, "(objectClass=attributeSchema)", _
                        New String() {"lDAPDisplayName", "attributeSyntax", "oMSyntax", "isSingleValued"}, 1000)
                    For Each e As RawEntry In list
                        Dim name As String = e.GetString("lDAPDisplayName")
                        If String.IsNullOrEmpty(name) Then Continue For
                        Dim om As Integer = 0
                        Integer.TryParse(e.GetString("oMSyntax"), om)
                        Dim singleValued As Boolean = String.Equals(e.GetString("isSingleValued"), "TRUE", StringComparison.OrdinalIgnoreCase)
                        _attributes(name) = New AttributeInfo(name, e.GetString("attributeSyntax"), om, singleValued)
                    Next
                    _loaded = _attributes.Count > 0
                Catch ex As Exception
                    ' Not readable with this identity: values stay untyped text until a later load works.
                End Try
            End SyncLock
        End Sub

        ''' <summary>Nothing for a name the schema doesn't define (RootDSE attributes, "ADsPath").</summary>
        Public Function GetAttribute(ByVal name As String) As AttributeInfo
            Dim ai As AttributeInfo = Nothing
            SyncLock Me
                If _attributes.TryGetValue(name, ai) Then Return ai
            End SyncLock
            If FallbackBinary.Contains(name) Then Return New AttributeInfo(name, "2.5.5.10", 4, False)
            Return Nothing
        End Function

        ''' <summary>A classSchema object by lDAPDisplayName; Nothing when there is none.</summary>
        Public Function GetClass(ByVal target As LdapTarget, ByVal name As String) As ClassInfo
            SyncLock Me
                Dim ci As ClassInfo = Nothing
                If _classes.TryGetValue(name, ci) Then Return ci
            End SyncLock
            Dim schemaNc As String = target.Info.SchemaNamingContext
            Dim list As List(Of RawEntry) = target.Search(schemaNc, SearchScope.OneLevel, _
                "(&(objectClass=classSchema)(lDAPDisplayName=" & FilterText.EscapeValue(name) & "))", _
                New String() {"lDAPDisplayName", "subClassOf", "mustContain", "systemMustContain", "mayContain", "systemMayContain", "auxiliaryClass", "systemAuxiliaryClass"})
            If list.Count = 0 Then Return Nothing
            Dim e As RawEntry = list(0)
            Dim c As New ClassInfo()
            c.Name = e.GetString("lDAPDisplayName")
            c.SubClassOf = e.GetString("subClassOf")
            c.Must.AddRange(e.GetStrings("mustContain"))
            c.Must.AddRange(e.GetStrings("systemMustContain"))
            c.May.AddRange(e.GetStrings("mayContain"))
            c.May.AddRange(e.GetStrings("systemMayContain"))
            c.Auxiliary.AddRange(e.GetStrings("auxiliaryClass"))
            c.Auxiliary.AddRange(e.GetStrings("systemAuxiliaryClass"))
            SyncLock Me
                _classes(name) = c
            End SyncLock
            Return c
        End Function

        ''' <summary>
        ''' Mandatory and optional attributes of a class as the abstract schema reports them: its own,
        ''' those of every superclass, and those of the auxiliary classes (and their superclasses).
        ''' </summary>
        Public Function ClassAttributes(ByVal target As LdapTarget, ByVal className As String, ByRef mandatory As List(Of String), ByRef optional_ As List(Of String)) As Boolean
            Dim must As New List(Of String)
            Dim may As New List(Of String)
            Dim seenMust As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Dim seenMay As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Dim visited As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Dim pending As New Queue(Of String)
            Dim first As ClassInfo = GetClass(target, className)
            If first Is Nothing Then Return False
            pending.Enqueue(first.Name)
            While pending.Count > 0
                Dim name As String = pending.Dequeue()
                If Not visited.Add(name) Then Continue While
                Dim c As ClassInfo = GetClass(target, name)
                If c Is Nothing Then Continue While
                For Each a As String In c.Must
                    If seenMust.Add(a) Then must.Add(a)
                Next
                For Each a As String In c.May
                    If seenMay.Add(a) Then may.Add(a)
                Next
                If Not String.IsNullOrEmpty(c.SubClassOf) AndAlso Not String.Equals(c.SubClassOf, c.Name, StringComparison.OrdinalIgnoreCase) Then
                    pending.Enqueue(c.SubClassOf)
                End If
                For Each aux As String In c.Auxiliary
                    pending.Enqueue(aux)
                Next
            End While
            ' An attribute that some class makes mandatory is not also listed as optional.
            may.RemoveAll(Function(a) seenMust.Contains(a))
            mandatory = must
            optional_ = may
            Return True
        End Function
    End Class

End Namespace
