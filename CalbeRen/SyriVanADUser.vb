Partial Public Class SyriVanADUser

    Public Sub New(ByVal path As String, ByVal adCn As SyriVanLDAPBinding)
        MyBase.New(path, adCn)
        Me._adCn = adCn
    End Sub

    ''' <summary>
    ''' Binds the user by its objectGUID, serverless, as "LDAP://&lt;GUID=...&gt;".
    ''' </summary>
    Public Sub New(ByVal guid As Guid, ByVal adCn As SyriVanLDAPBinding)
        Me.New("LDAP://<GUID=" & guid.ToString & ">", adCn)
    End Sub
End Class
