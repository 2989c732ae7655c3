' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' Turns LDAP failures into the exceptions ADSI callers expect: DirectoryServicesCOMException with a
' Win32 HRESULT for server errors, COMException when the server can't be reached, and
' UnauthorizedAccessException for access denied (the CLR maps ADSI's E_ACCESSDENIED to it).
Imports System.Runtime.InteropServices
Imports Novell.Directory.Ldap

Namespace System.DirectoryServices.Internal

    Friend NotInheritable Class AdsErrors

        Private Sub New()
        End Sub

        Public Const E_ADS_BAD_PATHNAME As Integer = &H80005000
        Public Const E_ADS_PROPERTY_NOT_FOUND As Integer = &H8000500D
        Public Const DISP_E_UNKNOWNNAME As Integer = &H80020006
        Public Const SERVER_NOT_OPERATIONAL As Integer = &H8007203A
        Public Const LOGON_FAILURE As Integer = &H8007052E
        Public Const NO_SUCH_OBJECT As Integer = &H80072030

        Public Shared Function BadPathName(ByVal path As String) As Exception
            Return New COMException("Unknown error (0x80005000): an invalid directory pathname was passed: '" & path & "'", E_ADS_BAD_PATHNAME)
        End Function

        Public Shared Function PropertyNotFound(ByVal name As String) As Exception
            Return New COMException("The directory property cannot be found in the cache. (" & name & ")", E_ADS_PROPERTY_NOT_FOUND)
        End Function

        Public Shared Function UnknownName(ByVal name As String) As Exception
            Return New COMException("Unknown name. (Exception from HRESULT: 0x80020006 (DISP_E_UNKNOWNNAME)) '" & name & "'", DISP_E_UNKNOWNNAME)
        End Function

        Public Shared Function ServerDown(ByVal host As String, ByVal inner As Exception) As Exception
            Dim detail As String = ""
            If inner IsNot Nothing Then detail = " " & inner.Message
            Return New COMException("The server is not operational. (" & host & ")" & detail, SERVER_NOT_OPERATIONAL)
        End Function

        Public Shared Function NoSuchObject(ByVal what As String) As Exception
            ' Here ExtendedErrorMessage holds the caller's text naming the object, not anything
            ' the server sent, and ExtendedError is the fixed LDAP code 32. Under ADSI both come
            ' from the server's last-error report.
            Return New DirectoryServicesCOMException("There is no such object on the server.", NO_SUCH_OBJECT, 32, what, Nothing)
        End Function

        Public Shared Function LogonFailure(ByVal serverText As String) As Exception
            Return New DirectoryServicesCOMException("The user name or password is incorrect.", LOGON_FAILURE, 49, serverText, Nothing)
        End Function

        ''' <summary>True when the connection itself failed (so a fresh connection may succeed).</summary>
        Public Shared Function IsConnectionLost(ByVal ex As LdapException) As Boolean
            Select Case ex.ResultCode
                Case LdapException.SERVER_DOWN, LdapException.CONNECT_ERROR, LdapException.LOCAL_ERROR, LdapException.Ldap_TIMEOUT
                    Return True
            End Select
            Return False
        End Function

        Public Shared Function FromLdap(ByVal ex As LdapException, ByVal host As String) As Exception
            Dim code As Integer = ex.ResultCode
            Dim serverText As String = ex.LdapErrorMessage
            If serverText IsNot Nothing Then serverText = serverText.Trim(ChrW(0), " "c, ControlChars.Cr, ControlChars.Lf)

            If IsConnectionLost(ex) Then
                Return ServerDown(host, ex)
            End If

            Dim hr As Integer
            Dim text As String
            Select Case code
                Case 1 : hr = &H80072020 : text = "An operations error occurred."
                Case 2 : hr = &H80072021 : text = "A protocol error occurred."
                Case 3 : hr = &H80072022 : text = "The time limit for this request was exceeded."
                Case 4 : hr = &H80072023 : text = "The size limit for this request was exceeded."
                Case 7, 8 : hr = &H80072028 : text = "A more secure authentication method is required for this server."
                Case 11 : hr = &H80072024 : text = "The administrative limit for this request was exceeded."
                Case 12 : hr = &H8007202C : text = "The critical extension is unavailable."
                Case 16 : hr = &H8007200A : text = "The specified directory service attribute or value does not exist."
                Case 17 : hr = &H8007200C : text = "The attribute type specified to the directory service is not defined."
                Case 18 : hr = &H80072033 : text = "An inappropriate matching occurred."
                Case 19 : hr = &H8007202F : text = "A constraint violation occurred."
                Case 20 : hr = &H8007200D : text = "The specified directory service attribute or value already exists."
                Case 21 : hr = &H8007200B : text = "The attribute syntax specified to the directory service is invalid."
                Case 32 : hr = NO_SUCH_OBJECT : text = "There is no such object on the server."
                Case 34 : hr = &H80072032 : text = "An invalid dn syntax has been specified."
                Case 48, 49 : hr = LOGON_FAILURE : text = "The user name or password is incorrect."
                Case 50
                    Return New UnauthorizedAccessException("General access denied error" & If(String.IsNullOrEmpty(serverText), "", " (" & serverText & ")"), _
                        New DirectoryServicesCOMException("Access is denied.", &H80070005, code, serverText, ex))
                Case 51 : hr = &H80072034 : text = "The server is busy."
                Case 52 : hr = SERVER_NOT_OPERATIONAL : text = "The server is unavailable."
                Case 53 : hr = &H80072035 : text = "The server is unwilling to process the request."
                Case 54 : hr = &H80072036 : text = "A loop has been detected."
                Case 64 : hr = &H80072037 : text = "A naming violation occurred."
                Case 65 : hr = &H80072014 : text = "The requested operation did not satisfy one or more constraints associated with the class of the object."
                Case 66 : hr = &H80072015 : text = "The directory service can perform the requested operation only on a leaf object."
                Case 67 : hr = &H80072016 : text = "The directory service cannot perform the requested operation on the RDN attribute of an object."
                Case 68 : hr = &H80071392 : text = "The object already exists."
                Case 69 : hr = &H80072017 : text = "The directory service detected an attempt to modify the object class of an object."
                Case 87 : hr = &H80072038 : text = "The search filter is incorrect."
                Case Else : hr = &H80072095 : text = "A directory service error has occurred."
            End Select
            If Not String.IsNullOrEmpty(serverText) Then
                text &= " (" & serverText & ")"
            End If
            ' ExtendedError here is the raw LDAP result code, for example 32 or 53. Under ADSI it
            ' is a Win32 error code, such as 8333 for a missing object, and the server's
            ' diagnostic string goes in ExtendedErrorMessage.
            Return New DirectoryServicesCOMException(text, hr, code, serverText, ex)
        End Function

    End Class

End Namespace
