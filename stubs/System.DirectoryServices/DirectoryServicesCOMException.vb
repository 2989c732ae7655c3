' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' The exception a directory operation throws when the server reports an error. Like ADSI's, it is a
' COMException whose ErrorCode is the Win32 HRESULT, and ExtendedErrorMessage holds the server's text.
Imports System.Runtime.InteropServices

Namespace System.DirectoryServices

    <Serializable()> _
    Public Class DirectoryServicesCOMException
        Inherits COMException

        Private ReadOnly _extendedError As Integer
        Private ReadOnly _extendedErrorMessage As String

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Friend Sub New(ByVal message As String, ByVal hresult As Integer, ByVal extendedError As Integer, ByVal extendedErrorMessage As String, ByVal inner As Exception)
            MyBase.New(message, inner)
            Me.HResult = hresult
            _extendedError = extendedError
            _extendedErrorMessage = extendedErrorMessage
        End Sub

        ''' <summary>The LDAP result code the server sent.</summary>
        Public ReadOnly Property ExtendedError() As Integer
            Get
                Return _extendedError
            End Get
        End Property

        ''' <summary>The server's own diagnostic text.</summary>
        Public ReadOnly Property ExtendedErrorMessage() As String
            Get
                Return _extendedErrorMessage
            End Get
        End Property
    End Class

End Namespace
