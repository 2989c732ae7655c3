' Holds the connection settings for one directory server or domain and turns them into LDAP paths
' and DirectoryEntry objects. ServerOrDomain and Port form the base path, and RootDN extends it to
' the root path. The RootDSE, schema and configuration paths hang off the base; the last two use
' naming contexts read once from RootDSE. Every Get…Entry call builds a new DirectoryEntry with
' the stored credentials and authentication type, which the caller must dispose. The domain DNS
' name, minimum password length and trusted domains are read only on first request and cached in
' fields whose sentinel values mean not yet loaded.
#Region " Imports "
Imports System
Imports system.io
Imports System.collections
Imports system.collections.specialized
Imports system.xml
Imports SolreNo
Imports System.DirectoryServices
Imports System.Windows.Forms
#End Region

#Region "Binding"
<System.CLSCompliant(True)> _
Public Class SyriVanLDAPBinding
    Private _serverOrDomain As String
    Private _port As Integer = DefaultPort
    Private _username As String
    Private _password As String
    Private _rootDN As String
    Private _authenticationType As AuthenticationTypes = AuthenticationTypes.Secure
    ''' <summary>
    ''' Cache for GetDomainDNSName; empty means not yet loaded.
    ''' </summary>
    Private dnsName As String = ""
    ''' <summary>
    ''' -1 means not yet loaded; a failed load sets it to 0, so later calls return 0 without
    ''' querying again.
    ''' </summary>
    Private _minPasswordLength As Integer = -1
    ''' <summary>
    ''' Nothing means not yet loaded; a failed enumeration resets it to Nothing so the next request
    ''' retries.
    ''' </summary>
    Private _trustedDomains As ArrayList
    ''' <summary>
    ''' Filled together with _configurationNamingContext by getNamingContexts.
    ''' </summary>
    Private _schemaNamingContext As String
    Private _configurationNamingContext As String
    ''' <summary>
    ''' Port value meaning no port is written into the path, leaving the LDAP provider's default.
    ''' </summary>
    Public Const DefaultPort As Integer = -1

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the properties so their rules apply: a negative port becomes -1, and an
    ''' empty user name or password becomes Nothing.
    ''' </summary>
    Public Sub New(ByVal serverOrDomain As String, ByVal username As String, _
                   ByVal password As String, ByVal port As Integer, ByVal rootDN As String, _
                   ByVal authenticationType As AuthenticationTypes)
        Me.ServerOrDomain = serverOrDomain
        Me.UserName = username
        Me.Password = password
        Me.Port = port
        Me.RootDN = rootDN
        Me.AuthenticationType = authenticationType
    End Sub

    '''<summary>
    ''' DNS name for the server or domain, when this object is constructed by the 
    '''LDAPBindingDialog it will always be a domain
    '''</summary>

    Public Property ServerOrDomain() As String
        Get
            Return _serverOrDomain
        End Get
        Set(ByVal Value As String)
            _serverOrDomain = Value
        End Set
    End Property

    '''<summary>
    ''' Port number or -1 to use the LDAP default
    '''</summary>

    Public Property Port() As Integer
        Get
            Return _port
        End Get
        Set(ByVal Value As Integer)
            ' Any negative value, e.g. -5, is normalised to DefaultPort, so LDAPBaseBind omits the
            ' port.
            If Value < 0 Then
                _port = DefaultPort
            Else
                _port = Value
            End If
        End Set
    End Property

    '''<summary>
    ''' Username to bind with, null means bind as the current user
    '''</summary>

    Public Property UserName() As String
        Get
            Return _username
        End Get
        Set(ByVal Value As String)
            ' In VB, comparing Nothing with "" is True, so both empty and Nothing are stored as
            ' Nothing, and DirectoryEntry then binds with the current security context.
            If Value = "" Then
                _username = Nothing
            Else
                _username = Value
            End If
        End Set
    End Property

    '''<summary>
    ''' Password for the user, null if UserName is null
    '''</summary>

    Public Property Password() As String
        Get
            Return _password
        End Get
        Set(ByVal Value As String)
            If Value = "" Then
                _password = Nothing
            Else
                _password = Value
            End If
        End Set
    End Property

    Public Property RootDN() As String
        Get
            Return _rootDN
        End Get
        Set(ByVal Value As String)
            _rootDN = Value
        End Set
    End Property

    Public Property AuthenticationType() As AuthenticationTypes
        Get
            Return _authenticationType
        End Get
        Set(ByVal Value As AuthenticationTypes)
            _authenticationType = Value
        End Set
    End Property

    Public ReadOnly Property LDAPBaseBind() As String
        Get
            Dim s As String = "LDAP://"
            ' With no server set, the path points at the local loopback address.
            If Me.ServerOrDomain = "" Or Me.ServerOrDomain = Nothing Then
                s = s + "127.0.0.1"
            Else
                s = s + Me.ServerOrDomain
            End If

            If _port <> DefaultPort Then
                'This is to ensure the bind is formatted correctly for non standard ports
                s = s & ":" & _port
            End If

            Return s
        End Get
    End Property

    Public ReadOnly Property LDAPRootBind() As String
        Get
            Dim s As String = Me.LDAPBaseBind
            ' With a RootDN, the path becomes the base path plus "/" plus the DN; an empty RootDN
            ' leaves the base path.
            If Me.RootDN <> "" Then
                s = s + "/" + Me.RootDN
            End If

            Return s
        End Get
    End Property

    Public ReadOnly Property LDAPRootDSEBind() As String
        Get
            Return Me.LDAPBaseBind + "/RootDSE"
        End Get
    End Property
    Public ReadOnly Property LDAPSchemaBind() As String
        Get
            ' Naming contexts are read from RootDSE on first use and reused afterwards.
            If _schemaNamingContext = "" Then
                getNamingContexts()
            End If
            Return Me.LDAPBaseBind + "/" + _schemaNamingContext
        End Get
    End Property
    Public ReadOnly Property LDAPConfigurationBind() As String
        Get
            ' Checking the schema context is enough, because getNamingContexts sets both contexts
            ' in one call.
            If _schemaNamingContext = "" Then
                getNamingContexts()
            End If
            Return Me.LDAPBaseBind + "/" + _configurationNamingContext
        End Get
    End Property

    ''' <summary>
    ''' Reads the first value of both naming-context attributes from RootDSE; any failure is
    ''' rethrown wrapped, and the entry is disposed either way.
    ''' </summary>
    Private Sub getNamingContexts()
        Dim de As DirectoryEntry = Nothing
        Try
            de = GetRootDSEEntry()
            _schemaNamingContext = de.Properties("schemaNamingContext")(0).ToString
            _configurationNamingContext = de.Properties("configurationNamingContext")(0).ToString
        Catch ex As Exception
            Throw New Exception(ex.Message, ex)
        Finally
            If Not de Is Nothing Then
                de.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reading NativeObject forces the actual bind to the root path, so a bad server, RootDN or
    ''' credentials throw here with "Connection Failed:" prefixed.
    ''' </summary>
    Public Sub VerifyConnection()
        Dim de As DirectoryEntry = Nothing
        Dim dummy As Object
        Try
            de = New DirectoryEntry(Me.LDAPRootBind, Me.UserName, Me.Password, Me.AuthenticationType)

            dummy = de.NativeObject
        Catch ex As Exception
            Throw New Exception("Connection Failed:" + ex.Message, ex)
        Finally

            If Not de Is Nothing Then
                de.Dispose()
            End If
            'Take the reference to the native object away to ensure the connection is not kept open 
            dummy = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Each call returns a new entry owned by the caller; DistinguishedName's DoWork disposes the
    ''' one it gets.
    ''' </summary>
    Public Function GetRootEntry() As DirectoryEntry
        Return New DirectoryEntry(Me.LDAPRootBind, Me.UserName, Me.Password, AuthenticationType)
    End Function

    Public Function GetBaseEntry() As DirectoryEntry
        Return New DirectoryEntry(Me.LDAPBaseBind, Me.UserName, Me.Password, AuthenticationType)
    End Function

    Public Function GetRootDSEEntry() As DirectoryEntry
        Return New DirectoryEntry(Me.LDAPRootDSEBind, Me.UserName, Me.Password, AuthenticationType)
    End Function
    Public Function GetConfigurationEntry() As DirectoryEntry
        Return New DirectoryEntry(Me.LDAPConfigurationBind, Me.UserName, Me.Password, AuthenticationType)
    End Function
    Public Function GetSchemaEntry() As DirectoryEntry
        Return New DirectoryEntry(Me.LDAPSchemaBind, Me.UserName, Me.Password, AuthenticationType)
    End Function

    ''' <summary>
    ''' The first call queries the domain; an empty dnsName after a failure causes a new query on
    ''' the next call.
    ''' </summary>
    Public Function GetDomainDNSName() As String
        If dnsName = "" Then
            getDomainProperties()
        End If
        Return dnsName
    End Function

    ''' <summary>
    ''' Binds to the base path without RootDN, which the LDAP provider resolves to the default
    ''' naming context, then converts its distinguishedName to DNS form and reads minPwdLength.
    ''' </summary>
    Private Sub getDomainProperties()
        Dim dirRoot As DirectoryEntry = Nothing
        dnsName = ""

        Try
            dirRoot = GetBaseEntry()
            'Convert dn into DNS format

            dnsName = Common.ConvertDistinguishedNameToDNS(dirRoot.Properties("distinguishedName")(0).ToString)

            'Get domain password properties
            _minPasswordLength = CType(dirRoot.Properties("minPwdLength").Value, Integer)

        Catch ex As Exception
            ' Setting 0 before rethrowing marks the password length as loaded, while dnsName
            ' remains empty.
            _minPasswordLength = 0
            Throw New Exception("Error reading data for domain root:" + ex.Message)
        Finally
            If Not dirRoot Is Nothing Then
                Try
                    dirRoot.Dispose()
                Catch ex As Exception
                End Try
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Triggers getDomainProperties only while the sentinel -1 is still set.
    ''' </summary>
    Public Function GetMinPasswordLength() As Integer
        If _minPasswordLength < 0 Then
            getDomainProperties()
        End If
        Return _minPasswordLength
    End Function

    Public Function GetTrustedDomains() As ArrayList
        If _trustedDomains Is Nothing Then
            enumTrustedDomains()
        End If
        Return _trustedDomains
    End Function

    '''<summary>
    ''' Gets an arraylist of trusted domains for the current domain, these are returned
    '''as netbios names.
    '''</summary>

    Private Sub enumTrustedDomains()
        'Get partner domains of the current domain (ie active directory domains we can process)
        Dim dirEntry As DirectoryEntry = Nothing
        Dim sysEntry As DirectoryEntry = Nothing
        ' Selects trustedDomain objects with trustType 2 and trustDirection 1 or 3.
        Dim filter = "(&(objectClass=trusteddomain)(trustType=2)(|(trustDirection=1)(trustDirection=3)))"
        Dim dSearch As DirectorySearcher = Nothing
        Dim Found As SearchResultCollection = Nothing

        ' A fresh list is created before searching, so a successful call with no matches returns
        ' an empty list rather than Nothing.
        _trustedDomains = New ArrayList

        Try

            dirEntry = Me.GetBaseEntry()

            ' Trust objects are searched for under the System container beneath the base entry.
            sysEntry = dirEntry.Children.Find("CN=System")
            If sysEntry Is Nothing Then
                Throw New Exception("System container not found")
            End If
            dSearch = New DirectorySearcher(sysEntry, filter)
            ' Only trustPartner is loaded, and the first value of each result is added to the
            ' list.
            dSearch.PropertiesToLoad.Add("trustPartner")
            Found = dSearch.FindAll()

            For Each matchDom As System.DirectoryServices.SearchResult In Found
                _trustedDomains.Add(matchDom.Properties("trustPartner")(0).ToString)
            Next

        Catch ex As Exception
            _trustedDomains = Nothing
            Throw New Exception(ex.Message, ex)

        Finally

            ' The searcher, both entries and the result collection are disposed on success and on
            ' failure.
            If Not dSearch Is Nothing Then
                dSearch.Dispose()
            End If

            If Not sysEntry Is Nothing Then
                sysEntry.Dispose()
            End If

            If Not dirEntry Is Nothing Then
                dirEntry.Dispose()
            End If

            If Not Found Is Nothing Then
                Found.Dispose()
            End If
        End Try

    End Sub


End Class
#End Region
