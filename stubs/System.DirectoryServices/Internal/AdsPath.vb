' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' Parses and builds ADsPath strings:
'   LDAP://srv[:port]                the domain head of srv (its defaultNamingContext)
'   LDAP://srv[:port]/DN             an object by distinguished name ("/" inside the DN escaped as "\/")
'   LDAP://srv/RootDSE, LDAP://RootDSE
'   LDAP://DN                        serverless: the DC of the configured domain (see Settings)
'   LDAP://[srv/]<GUID=...>, LDAP://[srv/]<SID=...>
'   LDAP://srv/schema/<class>        the abstract schema class object
'   GC://...                         the same forms against the global catalog (port 3268)
Imports System.Text

Namespace System.DirectoryServices.Internal

    Friend Enum AdsPathKind
        ''' <summary>"LDAP://" alone or an empty path: the domain head of the configured server.</summary>
        DomainRoot
        ''' <summary>"LDAP://srv": the domain head of that server.</summary>
        ServerRoot
        RootDse
        Dn
        SchemaClass
    End Enum

    Friend NotInheritable Class AdsPath
        Public Provider As String = "LDAP"
        ''' <summary>"host" or "host:port" as written in the path; Nothing when serverless.</summary>
        Public Server As String
        Public Kind As AdsPathKind = AdsPathKind.DomainRoot
        ''' <summary>The LDAP form of the DN ("\/" unescaped), or "&lt;GUID=..&gt;" / "&lt;SID=..&gt;".</summary>
        Public Dn As String = ""
        Public SchemaClassName As String

        Public ReadOnly Property IsGlobalCatalog() As Boolean
            Get
                Return String.Equals(Provider, "GC", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        Public ReadOnly Property HasServer() As Boolean
            Get
                Return Not String.IsNullOrEmpty(Server)
            End Get
        End Property

        ''' <summary>Parses an ADsPath; an unknown provider throws like ADSI's bad path name error.</summary>
        Public Shared Function Parse(ByVal path As String) As AdsPath
            Dim p As New AdsPath()
            If path Is Nothing OrElse path = "" Then
                Return p
            End If

            Dim rest As String
            If path.StartsWith("LDAP://", StringComparison.OrdinalIgnoreCase) Then
                p.Provider = "LDAP"
                rest = path.Substring(7)
            ElseIf path.StartsWith("GC://", StringComparison.OrdinalIgnoreCase) Then
                p.Provider = "GC"
                rest = path.Substring(5)
            ElseIf String.Equals(path, "LDAP:", StringComparison.OrdinalIgnoreCase) Then
                Return p
            Else
                Throw AdsErrors.BadPathName(path)
            End If

            If rest = "" Then
                Return p
            End If

            Dim slash As Integer = FirstUnescapedSlash(rest)
            If slash >= 0 Then
                Dim before As String = rest.Substring(0, slash)
                If before.Contains("=") OrElse before.StartsWith("<") Then
                    ' No server: the whole rest is a distinguished name.
                    p.Kind = AdsPathKind.Dn
                    p.Dn = UnescapeDn(rest)
                    Return p
                End If
                If before = "" Then
                    Throw AdsErrors.BadPathName(path)
                End If
                p.Server = before
                Dim after As String = rest.Substring(slash + 1)
                If after = "" Then
                    p.Kind = AdsPathKind.ServerRoot
                ElseIf String.Equals(after, "RootDSE", StringComparison.OrdinalIgnoreCase) Then
                    p.Kind = AdsPathKind.RootDse
                ElseIf after.StartsWith("schema/", StringComparison.OrdinalIgnoreCase) AndAlso Not after.Contains("=") Then
                    p.Kind = AdsPathKind.SchemaClass
                    p.SchemaClassName = after.Substring(7)
                Else
                    p.Kind = AdsPathKind.Dn
                    p.Dn = UnescapeDn(after)
                End If
                Return p
            End If

            If String.Equals(rest, "RootDSE", StringComparison.OrdinalIgnoreCase) Then
                p.Kind = AdsPathKind.RootDse
            ElseIf rest.Contains("=") OrElse rest.StartsWith("<") Then
                p.Kind = AdsPathKind.Dn
                p.Dn = UnescapeDn(rest)
            Else
                p.Server = rest
                p.Kind = AdsPathKind.ServerRoot
            End If
            Return p
        End Function

        ''' <summary>True for the "&lt;GUID=...&gt;" and "&lt;SID=...&gt;" forms.</summary>
        Public ReadOnly Property IsBoundByKey() As Boolean
            Get
                Return Kind = AdsPathKind.Dn AndAlso Dn.StartsWith("<")
            End Get
        End Property

        ''' <summary>The ADsPath of another object reached the same way (same provider and server).</summary>
        Public Function BuildPath(ByVal dn As String) As String
            Dim sb As New StringBuilder()
            sb.Append(Provider).Append("://")
            If HasServer Then
                sb.Append(Server)
                If Not String.IsNullOrEmpty(dn) Then sb.Append("/")
            End If
            If Not String.IsNullOrEmpty(dn) Then sb.Append(EscapeDn(dn))
            Return sb.ToString()
        End Function

        Private Shared Function FirstUnescapedSlash(ByVal s As String) As Integer
            Dim i As Integer = 0
            While i < s.Length
                Dim c As Char = s(i)
                If c = "\"c Then
                    i += 2
                    Continue While
                End If
                If c = "/"c Then Return i
                i += 1
            End While
            Return -1
        End Function

        ''' <summary>ADsPath DN to LDAP DN: "\/" becomes "/".</summary>
        Public Shared Function UnescapeDn(ByVal dn As String) As String
            Return dn.Replace("\/", "/")
        End Function

        ''' <summary>LDAP DN to the ADsPath form: "/" becomes "\/".</summary>
        Public Shared Function EscapeDn(ByVal dn As String) As String
            Dim sb As New StringBuilder(dn.Length + 4)
            For i As Integer = 0 To dn.Length - 1
                Dim c As Char = dn(i)
                If c = "\"c AndAlso i + 1 < dn.Length Then
                    sb.Append(c).Append(dn(i + 1))
                    i += 1
                ElseIf c = "/"c Then
                    sb.Append("\/")
                Else
                    sb.Append(c)
                End If
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Splits a DN into its RDNs, honouring backslash escapes and quoted values.</summary>
        Public Shared Function SplitDn(ByVal dn As String) As List(Of String)
            Dim parts As New List(Of String)
            If String.IsNullOrEmpty(dn) Then Return parts
            Dim sb As New StringBuilder()
            Dim quoted As Boolean = False
            Dim i As Integer = 0
            While i < dn.Length
                Dim c As Char = dn(i)
                If c = "\"c AndAlso i + 1 < dn.Length Then
                    sb.Append(c).Append(dn(i + 1))
                    i += 2
                    Continue While
                End If
                If c = """"c Then quoted = Not quoted
                If (c = ","c OrElse c = ";"c) AndAlso Not quoted Then
                    parts.Add(sb.ToString().Trim())
                    sb.Length = 0
                Else
                    sb.Append(c)
                End If
                i += 1
            End While
            parts.Add(sb.ToString().Trim())
            Return parts
        End Function

        ''' <summary>The DN of the parent, or "" when the DN has a single RDN.</summary>
        Public Shared Function ParentDn(ByVal dn As String) As String
            Dim parts As List(Of String) = SplitDn(dn)
            If parts.Count <= 1 Then Return ""
            parts.RemoveAt(0)
            Return String.Join(",", parts.ToArray())
        End Function

        Public Shared Function FirstRdn(ByVal dn As String) As String
            Dim parts As List(Of String) = SplitDn(dn)
            If parts.Count = 0 Then Return ""
            Return parts(0)
        End Function

        ''' <summary>"DC=corp,DC=example" to "corp.example".</summary>
        Public Shared Function DnToDnsName(ByVal dn As String) As String
            Dim labels As New List(Of String)
            For Each rdn As String In SplitDn(dn)
                If rdn.StartsWith("DC=", StringComparison.OrdinalIgnoreCase) Then
                    labels.Add(rdn.Substring(3))
                End If
            Next
            Return String.Join(".", labels.ToArray())
        End Function
    End Class

End Namespace
