' A directory entry that binds with a binding object's credentials and authentication type, and
' keeps that object for callers.
Imports System.DirectoryServices

<CLSCompliant(True)> _
Public Class SyriVanDirectoryEntry
    Inherits DirectoryEntry

    Private adCn As SyriVanLDAPBinding

    Public ReadOnly Property SyriVanLDAPBinding() As SyriVanLDAPBinding
        Get
            Return adCn
        End Get
    End Property

    Public Sub New(ByVal path As String, ByVal adCn As SyriVanLDAPBinding)
        ' adCn must not be Nothing, because its members are read before the base entry is built.
        MyBase.New(path, adCn.UserName, adCn.Password, adCn.AuthenticationType)
        Me.adCn = adCn
    End Sub
End Class
