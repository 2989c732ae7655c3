' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' Where "the signed-in user's domain" is on this machine. ADSI finds a domain controller of the
' user's domain and binds as the signed-in user; here both come from environment variables:
'   ADSI_SERVER    host[:port] of the domain controller (default "localhost"; LDAP port 389,
'                  the global catalog on 3268 of the same host)
'   ADSI_USER      account for paths opened without a user name (e.g. Administrator@corp.example)
'   ADSI_PASSWORD  its password
' Without ADSI_USER such paths bind anonymously.
Imports System.Net

Namespace System.DirectoryServices.Internal

    Friend NotInheritable Class Settings

        Private Sub New()
        End Sub

        Public Const DefaultLdapPort As Integer = 389
        Public Const DefaultGcPort As Integer = 3268

        Private Shared Function Env(ByVal name As String) As String
            Dim v As String = Environment.GetEnvironmentVariable(name)
            If v Is Nothing Then Return ""
            Return v.Trim()
        End Function

        ''' <summary>Host of the configured domain controller.</summary>
        Public Shared ReadOnly Property ServerHost() As String
            Get
                Dim host As String = Nothing, port As Integer
                SplitHostPort(ServerSetting(), host, port)
                Return host
            End Get
        End Property

        ''' <summary>LDAP port of the configured domain controller (-1 when the setting names none).</summary>
        Public Shared ReadOnly Property ServerPort() As Integer
            Get
                Dim host As String = Nothing, port As Integer
                SplitHostPort(ServerSetting(), host, port)
                Return port
            End Get
        End Property

        Private Shared Function ServerSetting() As String
            Dim s As String = Env("ADSI_SERVER")
            If s = "" Then s = "localhost"
            Return s
        End Function

        Public Shared ReadOnly Property UserName() As String
            Get
                Return Env("ADSI_USER")
            End Get
        End Property

        Public Shared ReadOnly Property Password() As String
            Get
                Dim v As String = Environment.GetEnvironmentVariable("ADSI_PASSWORD")
                If v Is Nothing Then Return ""
                Return v
            End Get
        End Property

        ''' <summary>Splits "host[:port]"; port is -1 when absent. A port that is not a number throws.</summary>
        Public Shared Sub SplitHostPort(ByVal server As String, ByRef host As String, ByRef port As Integer)
            port = -1
            host = server
            If server Is Nothing Then Return
            Dim i As Integer = server.LastIndexOf(":"c)
            If i >= 0 AndAlso server.IndexOf(":"c) = i Then
                host = server.Substring(0, i)
                Dim p As String = server.Substring(i + 1)
                If Not Integer.TryParse(p, Globalization.NumberStyles.None, Globalization.CultureInfo.InvariantCulture, port) OrElse port <= 0 OrElse port > 65535 Then
                    Throw AdsErrors.BadPathName(server)
                End If
            End If
            If host = "" Then Throw AdsErrors.BadPathName(server)
        End Sub

        Public Shared Function IsIpAddress(ByVal host As String) As Boolean
            Dim ip As IPAddress = Nothing
            Return IPAddress.TryParse(host, ip)
        End Function
    End Class

End Namespace
