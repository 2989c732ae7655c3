' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' The enumerations the project names. Flag values are the documented ADSI / Windows values, because
' callers store and compare them as numbers (the access mask bits go straight into ACEs).

Namespace System.DirectoryServices

    ''' <summary>How a DirectoryEntry authenticates. Only the user name and password are used here;
    ''' every bind is a simple LDAP bind (see NOTES: Samba accepts it on loopback).</summary>
    <Flags()> _
    Public Enum AuthenticationTypes
        None = 0
        Secure = 1
        Encryption = 2
        SecureSocketsLayer = 2
        ReadonlyServer = 4
        Anonymous = 16
        FastBind = 32
        Signing = 64
        Sealing = 128
        Delegation = 256
        ServerBind = 512
    End Enum

    Public Enum SearchScope
        Base = 0
        OneLevel = 1
        Subtree = 2
    End Enum

    ''' <summary>Which parts of nTSecurityDescriptor are read and written (the LDAP SD flags control).</summary>
    <Flags()> _
    Public Enum SecurityMasks
        None = 0
        Owner = 1
        Group = 2
        Dacl = 4
        Sacl = 8
    End Enum

    Public Enum SortDirection
        Ascending = 0
        Descending = 1
    End Enum

    ''' <summary>Directory access mask bits, as they appear in the ACEs of nTSecurityDescriptor.</summary>
    <Flags()> _
    Public Enum ActiveDirectoryRights
        CreateChild = &H1
        DeleteChild = &H2
        ListChildren = &H4
        Self = &H8
        ReadProperty = &H10
        WriteProperty = &H20
        DeleteTree = &H40
        ListObject = &H80
        ExtendedRight = &H100
        Delete = &H10000
        ReadControl = &H20000
        GenericExecute = &H20004
        GenericWrite = &H20028
        GenericRead = &H20094
        WriteDacl = &H40000
        WriteOwner = &H80000
        GenericAll = &HF01FF
        Synchronize = &H100000
        AccessSystemSecurity = &H1000000
    End Enum

    ''' <summary>Which objects an ACE applies to; maps onto InheritanceFlags / PropagationFlags.</summary>
    Public Enum ActiveDirectorySecurityInheritance
        None = 0
        All = 1
        Descendents = 2
        SelfAndChildren = 3
        Children = 4
    End Enum

End Namespace

Namespace System.DirectoryServices.ActiveDirectory

    ''' <summary>Attribute syntaxes of the directory schema (attributeSyntax / oMSyntax).</summary>
    Public Enum ActiveDirectorySyntax
        CaseExactString = 0
        CaseIgnoreString = 1
        NumericString = 2
        DirectoryString = 3
        OctetString = 4
        SecurityDescriptor = 5
        Int = 6
        Int64 = 7
        Bool = 8
        Oid = 9
        GeneralizedTime = 10
        UtcTime = 11
        DN = 12
        DNWithBinary = 13
        DNWithString = 14
        Enumeration = 15
        IA5String = 16
        PrintableString = 17
        Sid = 18
        AccessPointDN = 19
        ORName = 20
        PresentationAddress = 21
        ReplicaLink = 22
    End Enum

    Public Enum DirectoryContextType
        Domain = 0
        Forest = 1
        DirectoryServer = 2
        ConfigurationSet = 3
        ApplicationPartition = 4
    End Enum

End Namespace
