' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' One server plus one identity to bind as, and the LDAP operations done there. Connections are
' kept open and shared per (server, identity), as ADSI keeps one per bound credential set; a
' connection that dropped is replaced once per operation.
Imports Novell.Directory.Ldap
Imports System.Net

Namespace System.DirectoryServices.Internal

    Friend NotInheritable Class LdapTarget

        Public Const PagedResultsOid As String = "1.2.840.113556.1.4.319"
        Public Const SdFlagsOid As String = "1.2.840.113556.1.4.801"
        ''' <summary>Server-side sort (built here: Novell's LdapSortControl sends no value).</summary>
        Public Const SortRequestOid As String = "1.2.840.113556.1.4.473"
        ''' <summary>Client-side wait for one server answer (ms).</summary>
        Private Const OperationTimeout As Integer = 120000

        Public ReadOnly Host As String
        Public ReadOnly Port As Integer
        Public ReadOnly IsGlobalCatalog As Boolean
        Private ReadOnly _bindName As String
        Private ReadOnly _password As String
        Private ReadOnly _key As String

        Private Shared ReadOnly Pool As New Dictionary(Of String, LdapConnection)(StringComparer.Ordinal)
        Private Shared ReadOnly PoolLock As New Object()
        Private Shared ReadOnly ConnectLocks As New Dictionary(Of String, Object)(StringComparer.Ordinal)

        Private Sub New(ByVal host As String, ByVal port As Integer, ByVal isGc As Boolean, ByVal bindName As String, ByVal password As String)
            Me.Host = host
            Me.Port = port
            Me.IsGlobalCatalog = isGc
            _bindName = If(bindName, "")
            _password = If(password, "")
            _key = host.ToLowerInvariant() & ":" & port & "|" & _bindName & "|" & _password
        End Sub

        Public ReadOnly Property ServerKey() As String
            Get
                Return Host.ToLowerInvariant() & ":" & Port
            End Get
        End Property

        ''' <summary>The "server" part a path built from this target should carry when the path had none.</summary>
        Public ReadOnly Property HostAndPort() As String
            Get
                Return Host & ":" & Port
            End Get
        End Property

#Region "Locating the server and the identity"

        ''' <summary>Finds the server and identity for a parsed path and the credentials of an entry.</summary>
        Public Shared Function ForPath(ByVal path As AdsPath, ByVal userName As String, ByVal password As String, ByVal auth As AuthenticationTypes) As LdapTarget
            Dim isGc As Boolean = path.IsGlobalCatalog
            Dim host As String = Nothing
            Dim port As Integer = -1
            If path.HasServer Then
                Settings.SplitHostPort(path.Server, host, port)
                host = Locate(host)
            Else
                host = Settings.ServerHost
            End If
            If port = -1 Then
                If isGc Then
                    port = Settings.DefaultGcPort
                ElseIf String.Equals(host, Settings.ServerHost, StringComparison.OrdinalIgnoreCase) AndAlso Settings.ServerPort > 0 Then
                    port = Settings.ServerPort
                Else
                    port = Settings.DefaultLdapPort
                End If
            End If

            Dim bindName As String
            Dim bindPassword As String
            ' Of the auth flags, only Anonymous is read. Secure, SecureSocketsLayer, Signing and
            ' Sealing change nothing, so Connect always makes an LDAP simple bind over an
            ' unencrypted connection. In System.DirectoryServices, Secure authenticates through
            ' Windows SSPI (Negotiate), and SecureSocketsLayer connects over SSL.
            If (auth And AuthenticationTypes.Anonymous) <> 0 Then
                bindName = ""
                bindPassword = ""
            ElseIf String.IsNullOrEmpty(userName) Then
                ' "Connect as the signed-in user": the account from the settings.
                bindName = Settings.UserName
                bindPassword = Settings.Password
            Else
                bindName = userName
                bindPassword = If(password, "")
            End If
            Dim t As New LdapTarget(host, port, isGc, bindName, bindPassword)
            If bindName <> "" Then
                Dim mapped As String = t.MapBindName(bindName)
                If mapped <> bindName Then t = New LdapTarget(host, port, isGc, mapped, bindPassword)
            End If
            Return t
        End Function

        Private Shared ReadOnly DomainNamesLock As New Object()
        Private Shared _domainNames As HashSet(Of String)

        ''' <summary>
        ''' The DC locator: a domain name (DNS or NetBIOS), the DC's own host name, or this machine's name
        ''' stands for the configured domain controller. Any other name is used as it is.
        ''' </summary>
        Private Shared Function Locate(ByVal host As String) As String
            Dim configured As String = Settings.ServerHost
            If String.Equals(host, configured, StringComparison.OrdinalIgnoreCase) Then Return configured
            If Settings.IsIpAddress(host) OrElse String.Equals(host, "localhost", StringComparison.OrdinalIgnoreCase) Then Return host
            If DomainNames().Contains(host) Then Return configured
            Return host
        End Function

        Private Shared Function DomainNames() As HashSet(Of String)
            SyncLock DomainNamesLock
                If _domainNames IsNot Nothing Then Return _domainNames
                Dim names As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                names.Add(Environment.MachineName)
                Try
                    names.Add(Dns.GetHostName())
                Catch ex As Exception
                End Try
                Try
                    names.Add(Environment.UserDomainName)
                Catch ex As Exception
                End Try
                Dim complete As Boolean = False
                Try
                    Dim t As LdapTarget = ForPath(AdsPath.Parse("LDAP://RootDSE"), Nothing, Nothing, AuthenticationTypes.Secure)
                    Dim info As ServerInfo = t.Info
                    Dim dnsDomain As String = AdsPath.DnToDnsName(info.DefaultNamingContext)
                    If dnsDomain <> "" Then names.Add(dnsDomain)
                    If Not String.IsNullOrEmpty(info.DnsHostName) Then
                        names.Add(info.DnsHostName)
                        names.Add(info.DnsHostName.Split("."c)(0))
                    End If
                    complete = True
                    Try
                        Dim netbios As String = info.NetBiosName(t)
                        If Not String.IsNullOrEmpty(netbios) Then names.Add(netbios)
                    Catch ex As Exception
                        ' Not readable without an account (ADSI_USER); the other names still apply.
                    End Try
                Catch ex As Exception
                    ' The configured server can't be asked now; try again on the next lookup.
                End Try
                If complete Then _domainNames = names
                Return names
            End SyncLock
        End Function

        ''' <summary>
        ''' Samba's simple bind takes a DN, user@domain or NETBIOS\user. A bare account name (which ADSI
        ''' resolves in the user's domain) becomes user@dnsdomain, and dns.domain\user becomes user@dns.domain.
        ''' </summary>
        Private Function MapBindName(ByVal name As String) As String
            If name.Contains("=") OrElse name.Contains("@") Then Return name
            Dim slash As Integer = name.IndexOf("\"c)
            If slash > 0 Then
                Dim domain As String = name.Substring(0, slash)
                If domain.Contains(".") Then Return name.Substring(slash + 1) & "@" & domain
                Return name
            End If
            Try
                Dim dnsDomain As String = AdsPath.DnToDnsName(AnonymousRootDseDefaultNc())
                If dnsDomain <> "" Then Return name & "@" & dnsDomain
            Catch ex As Exception
            End Try
            Return name
        End Function

        Private Function AnonymousRootDseDefaultNc() As String
            Dim anon As New LdapTarget(Host, Port, IsGlobalCatalog, "", "")
            Return anon.Info.DefaultNamingContext
        End Function

#End Region

#Region "Connections"

        Private Function GetConnection() As LdapConnection
            Dim conn As LdapConnection = Nothing
            Dim connectLock As Object = Nothing
            SyncLock PoolLock
                If Pool.TryGetValue(_key, conn) AndAlso conn.Connected Then Return conn
                If Not ConnectLocks.TryGetValue(_key, connectLock) Then
                    connectLock = New Object()
                    ConnectLocks.Add(_key, connectLock)
                End If
            End SyncLock
            SyncLock connectLock
                SyncLock PoolLock
                    If Pool.TryGetValue(_key, conn) AndAlso conn.Connected Then Return conn
                End SyncLock
                conn = Connect()
                SyncLock PoolLock
                    Pool(_key) = conn
                End SyncLock
                Return conn
            End SyncLock
        End Function

        Private Function Connect() As LdapConnection
            If _bindName <> "" AndAlso _password = "" Then
                ' A simple bind with a name and no password would be an unauthenticated (anonymous)
                ' bind; ADSI would have refused the credentials.
                Throw AdsErrors.LogonFailure("empty password for " & _bindName)
            End If
            Dim conn As New LdapConnection()
            Try
                conn.Connect(Host, Port)
            Catch ex As LdapException
                Throw AdsErrors.ServerDown(HostAndPort, ex)
            Catch ex As Exception
                Throw AdsErrors.ServerDown(HostAndPort, ex)
            End Try
            Try
                Dim cons As New LdapConstraints()
                cons.TimeLimit = OperationTimeout
                If _bindName <> "" Then
                    conn.Bind(LdapConnection.Ldap_V3, _bindName, _password, cons)
                End If
            Catch ex As LdapException
                Try
                    conn.Disconnect()
                Catch ex2 As Exception
                End Try
                Throw AdsErrors.FromLdap(ex, HostAndPort)
            End Try
            Return conn
        End Function

        Private Sub Evict(ByVal conn As LdapConnection)
            SyncLock PoolLock
                Dim current As LdapConnection = Nothing
                If Pool.TryGetValue(_key, current) AndAlso current Is conn Then Pool.Remove(_key)
            End SyncLock
            Try
                conn.Disconnect()
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>Connects and binds now (the bind check of NativeObject). The shared connection is
        ''' bound again, so a password changed since it was opened is checked again.</summary>
        Public Sub EnsureBound()
            Execute(Of Boolean)(Function(c)
                                    If _bindName <> "" Then c.Bind(LdapConnection.Ldap_V3, _bindName, _password)
                                    Return True
                                End Function)
        End Sub

        ''' <summary>Runs an operation on the shared connection, one thread at a time (Novell's
        ''' connection is not safe for several threads at once); LDAP failures become ADSI-style
        ''' exceptions.</summary>
        Public Function Execute(Of T)(ByVal op As Func(Of LdapConnection, T)) As T
            For attempt As Integer = 0 To 1
                Dim conn As LdapConnection = GetConnection()
                Try
                    SyncLock conn
                        Return op(conn)
                    End SyncLock
                Catch ex As LdapException When AdsErrors.IsConnectionLost(ex) AndAlso attempt = 0
                    Evict(conn)
                Catch ex As LdapException
                    If AdsErrors.IsConnectionLost(ex) Then Evict(conn)
                    Throw AdsErrors.FromLdap(ex, HostAndPort)
                Catch ex As IO.IOException When attempt = 0
                    Evict(conn)
                Catch ex As IO.IOException
                    Evict(conn)
                    Throw AdsErrors.ServerDown(HostAndPort, ex)
                End Try
            Next
            Throw AdsErrors.ServerDown(HostAndPort, Nothing)
        End Function

#End Region

#Region "Operations"

        Private Shared Function NewSearchConstraints(ByVal sizeLimit As Integer, ByVal controls As List(Of LdapControl)) As LdapSearchConstraints
            Dim cons As New LdapSearchConstraints()
            cons.MaxResults = Math.Max(0, sizeLimit)
            cons.TimeLimit = OperationTimeout
            cons.ReferralFollowing = False
            cons.BatchSize = 1
            If controls IsNot Nothing AndAlso controls.Count > 0 Then cons.setControls(controls.ToArray())
            Return cons
        End Function

        ''' <summary>
        ''' A search. pageSize &gt; 0 pages with the paged-results control; sizeLimit &gt; 0 stops after that
        ''' many entries; sortKey asks for server-side sorting; sdFlags &gt; 0 adds the SD flags control.
        ''' Continuation references are skipped (ADSI's searches here chase none).
        ''' </summary>
        Public Function Search(ByVal baseDn As String, ByVal scope As SearchScope, ByVal filter As String, ByVal attrs As String(), _
                               Optional ByVal pageSize As Integer = 0, Optional ByVal sizeLimit As Integer = 0, _
                               Optional ByVal sortKey As String = Nothing, Optional ByVal sdFlags As Integer = 0, _
                               Optional ByVal sortReverse As Boolean = False) As List(Of RawEntry)
            Dim ldapFilter As String = FilterText.Normalize(filter)
            Dim ldapScope As Integer
            Select Case scope
                Case SearchScope.Base : ldapScope = LdapConnection.SCOPE_BASE
                Case SearchScope.OneLevel : ldapScope = LdapConnection.SCOPE_ONE
                Case Else : ldapScope = LdapConnection.SCOPE_SUB
            End Select
            Return Execute(Of List(Of RawEntry))( _
                Function(conn As LdapConnection) As List(Of RawEntry)
                    Dim results As New List(Of RawEntry)
                    Dim cookie As Byte() = Nothing
                    Do
                        Dim controls As New List(Of LdapControl)
                        If pageSize > 0 Then controls.Add(New LdapControl(PagedResultsOid, False, RawEntry.ToSBytes(Ber.PagedRequest(pageSize, cookie))))
                        If Not String.IsNullOrEmpty(sortKey) Then controls.Add(New LdapControl(SortRequestOid, False, RawEntry.ToSBytes(Ber.SortRequest(sortKey, sortReverse))))
                        If sdFlags > 0 Then controls.Add(New LdapControl(SdFlagsOid, False, RawEntry.ToSBytes(Ber.IntegerSequence(sdFlags))))
                        Dim remaining As Integer = 0
                        If sizeLimit > 0 Then remaining = sizeLimit - results.Count
                        Dim res As LdapSearchResults = conn.Search(baseDn, ldapScope, ldapFilter, attrs, False, NewSearchConstraints(remaining, controls))
                        Try
                            While res.hasMore()
                                Dim e As LdapEntry
                                Try
                                    e = res.next()
                                Catch refEx As LdapReferralException
                                    Continue While
                                End Try
                                results.Add(RawEntry.FromLdap(e))
                                If sizeLimit > 0 AndAlso results.Count >= sizeLimit Then
                                    Try
                                        conn.Abandon(res)
                                    Catch ex As Exception
                                    End Try
                                    Return results
                                End If
                            End While
                        Catch ex As LdapException When ex.ResultCode = LdapException.SIZE_LIMIT_EXCEEDED AndAlso sizeLimit > 0
                            Return results
                        End Try
                        If pageSize <= 0 Then Exit Do
                        cookie = Nothing
                        Dim respControls As LdapControl() = res.ResponseControls
                        If respControls IsNot Nothing Then
                            For Each c As LdapControl In respControls
                                If c.ID = PagedResultsOid Then cookie = Ber.PagedResponseCookie(RawEntry.ToBytes(c.getValue()))
                            Next
                        End If
                        If cookie Is Nothing OrElse cookie.Length = 0 Then Exit Do
                    Loop
                    Return results
                End Function)
        End Function

        ''' <summary>Reads one entry (base search); Nothing when it doesn't exist.</summary>
        Public Function Read(ByVal dn As String, ByVal attrs As String(), Optional ByVal sdFlags As Integer = 0) As RawEntry
            Try
                Dim list As List(Of RawEntry) = Search(dn, SearchScope.Base, "(objectClass=*)", attrs, 0, 0, Nothing, sdFlags)
                If list.Count = 0 Then Return Nothing
                Return list(0)
            Catch ex As DirectoryServicesCOMException When ex.ExtendedError = 32
                Return Nothing
            End Try
        End Function

        Public Sub Modify(ByVal dn As String, ByVal mods As LdapModification(), Optional ByVal sdFlags As Integer = 0)
            If mods Is Nothing OrElse mods.Length = 0 Then Return
            Execute(Of Boolean)( _
                Function(conn As LdapConnection) As Boolean
                    Dim cons As New LdapConstraints()
                    cons.TimeLimit = OperationTimeout
                    If sdFlags > 0 Then cons.setControls(New LdapControl(SdFlagsOid, False, RawEntry.ToSBytes(Ber.IntegerSequence(sdFlags))))
                    conn.Modify(dn, mods, cons)
                    Return True
                End Function)
        End Sub

        ''' <summary>ModifyDN: new RDN and (when not Nothing) new parent; the old RDN value is removed.</summary>
        Public Sub Rename(ByVal dn As String, ByVal newRdn As String, ByVal newParentDn As String)
            Execute(Of Boolean)( _
                Function(conn As LdapConnection) As Boolean
                    Dim cons As New LdapConstraints()
                    cons.TimeLimit = OperationTimeout
                    If newParentDn Is Nothing Then
                        conn.Rename(dn, newRdn, True, cons)
                    Else
                        conn.Rename(dn, newRdn, newParentDn, True, cons)
                    End If
                    Return True
                End Function)
        End Sub

#End Region

#Region "Server information and schema"

        Private Shared ReadOnly InfoCache As New Dictionary(Of String, ServerInfo)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>RootDSE facts of this server, read once per server.</summary>
        Public ReadOnly Property Info() As ServerInfo
            Get
                Dim si As ServerInfo = Nothing
                SyncLock InfoCache
                    If InfoCache.TryGetValue(ServerKey, si) Then Return si
                End SyncLock
                Dim e As RawEntry = Read("", New String() {"defaultNamingContext", "schemaNamingContext", "configurationNamingContext", "rootDomainNamingContext", "dnsHostName", "serverName"})
                If e Is Nothing Then Throw AdsErrors.NoSuchObject("RootDSE")
                si = New ServerInfo(e)
                SyncLock InfoCache
                    InfoCache(ServerKey) = si
                End SyncLock
                Return si
            End Get
        End Property

        ''' <summary>The attribute and class definitions, read once per host.</summary>
        Public ReadOnly Property Schema() As SchemaCache
            Get
                Return SchemaCache.ForTarget(Me)
            End Get
        End Property

#End Region

    End Class

    ''' <summary>The naming contexts and host name a server announces in its RootDSE.</summary>
    Friend NotInheritable Class ServerInfo
        Public ReadOnly DefaultNamingContext As String
        Public ReadOnly SchemaNamingContext As String
        Public ReadOnly ConfigurationNamingContext As String
        Public ReadOnly RootDomainNamingContext As String
        Public ReadOnly DnsHostName As String
        Private _netBiosName As String
        Private _netBiosRead As Boolean

        Public Sub New(ByVal rootDse As RawEntry)
            DefaultNamingContext = If(rootDse.GetString("defaultNamingContext"), "")
            SchemaNamingContext = If(rootDse.GetString("schemaNamingContext"), "")
            ConfigurationNamingContext = If(rootDse.GetString("configurationNamingContext"), "")
            RootDomainNamingContext = If(rootDse.GetString("rootDomainNamingContext"), DefaultNamingContext)
            DnsHostName = If(rootDse.GetString("dnsHostName"), "")
        End Sub

        ''' <summary>The domain's NetBIOS name from its crossRef in CN=Partitions (needs a bound identity).</summary>
        Public Function NetBiosName(ByVal target As LdapTarget) As String
            If _netBiosRead Then Return _netBiosName
            If ConfigurationNamingContext <> "" AndAlso DefaultNamingContext <> "" Then
                Dim list As List(Of RawEntry) = target.Search("CN=Partitions," & ConfigurationNamingContext, SearchScope.OneLevel, _
                    "(&(objectClass=crossRef)(nCName=" & FilterText.EscapeValue(DefaultNamingContext) & "))", New String() {"nETBIOSName"})
                If list.Count > 0 Then _netBiosName = list(0).GetString("nETBIOSName")
            End If
            _netBiosRead = True
            Return _netBiosName
        End Function
    End Class

End Namespace
