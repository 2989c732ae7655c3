Imports System.Reflection
Imports System.DirectoryServices.ActiveDirectory

' Against the running domain controller; only hlee is changed, and put back in each Finally.
Public Class DirectoryTests

    ''' <summary>
    ''' Every binding here uses this account unless a test passes another, so it must be able to
    ''' read and change the test user, its groups and its security descriptor.
    ''' </summary>
    Private Const Admin As String = "Administrator@corp.example"
    Private Const Pwd As String = "P@ssw0rd1"

    ''' <summary>
    ''' Each call opens a new binding to the local controller under the domain root, so state a
    ''' binding remembers, such as a failed domain read, is not shared between calls.
    ''' </summary>
    Private Shared Function Bind(Optional ByVal user As String = Admin, Optional ByVal password As String = Pwd) As SyriVanLDAPBinding
        Return New SyriVanLDAPBinding("localhost", user, password, -1, "DC=corp,DC=example", AuthenticationTypes.Secure)
    End Function

    ''' <summary>
    ''' Looks the test user up afresh each time, so every Using block reads what earlier blocks
    ''' committed instead of a cached entry.
    ''' </summary>
    Private Shared Function Hlee() As SyriVanADUser
        Return SyriVanADUser.GetUser("hlee", Bind)
    End Function

    ''' <summary>
    ''' Joins the member keys in sorted order so the checks do not depend on Hashtable ordering.
    ''' </summary>
    Private Shared Function Names(ByVal members As Hashtable) As String
        Return String.Join(",", members.Keys.Cast(Of String).OrderBy(Function(s) s))
    End Function

    <Fact>
    Public Sub BindingVerifiesCredentialsAndReadsTheDomain()
        Dim b As SyriVanLDAPBinding = Bind()
        b.VerifyConnection()
        Assert.Equal(7, b.GetMinPasswordLength)
        Assert.Equal("corp.example", b.GetDomainDNSName)
        ' A wrong password still yields a binding; the failure surfaces only when the connection
        ' is verified.
        b = Bind(Admin, "wrong")
        Assert.StartsWith("Connection Failed:", Assert.Throws(Of Exception)(Sub() b.VerifyConnection()).Message)
        ' A failed domain read is reported once, then remembered as length 0.
        Assert.StartsWith("Error reading data for domain root:", Assert.Throws(Of Exception)(Function() b.GetMinPasswordLength).Message)
        Assert.Equal(0, b.GetMinPasswordLength)
    End Sub

    <Fact>
    Public Sub GetUserFindsBySamAccountNameOrUpnOnly()
        ' Lookup by account name and by user principal name lands on the same entry.
        Using byName As SyriVanADUser = Hlee(), byUpn As SyriVanADUser = SyriVanADUser.GetUser("hlee@corp.example", Bind)
            Assert.Equal("LDAP://localhost/CN=Helen Lee,CN=Users,DC=corp,DC=example", byName.Path)
            Assert.Equal(byName.Path, byUpn.Path)
            Assert.Equal("hlee", byUpn.sAMAccountName)
        End Using
        ' Filter characters are escaped, and a group is no user.
        For Each name As String In {"hle*", "Contractors", "nobody"}
            Assert.Equal("User account does not exist", Assert.Throws(Of Exception)(Function() SyriVanADUser.GetUser(name, Bind)).Message)
        Next
    End Sub

    <Fact>
    Public Sub AccountFlagsChangeOnlyTheirOwnBit()
        Try
            Using u As SyriVanADUser = Hlee()
                Assert.Equal(512, u.UserAccountControl)
                u.PasswordNeverExpires = True
                ' Setting the flag twice must leave the bit set, not toggle it off.
                u.PasswordNeverExpires = True
                u.AccountIsSensitiveAndCannotBeDelegated = True
                u.DisableUser()
                ' 512 + 65536 (password never expires) + 1048576 (not delegated) + 2 (disabled) =
                ' 1114626; each setter ORs in only its own bit.
                Assert.Equal(512 Or &H10000 Or &H100000 Or 2, u.UserAccountControl)
                u.CommitChanges()
            End Using
            Using u As SyriVanADUser = Hlee()
                Assert.True(u.PasswordNeverExpires And u.AccountIsSensitiveAndCannotBeDelegated And u.AccountIsDisabled)
                ' False means the account was already disabled.
                Assert.False(u.DisableAccount())
                u.PasswordNeverExpires = False
                ' EnableAccount commits the pending change along with its own.
                Assert.True(u.EnableAccount())
            End Using
            Using u As SyriVanADUser = Hlee()
                ' 512 + 1048576 = 1049088: the disabled and never-expires bits are cleared, and
                ' the delegation bit is kept.
                Assert.Equal(512 Or &H100000, u.UserAccountControl)
                Assert.False(u.EnableAccount())
            End Using
        Finally
            Using u As SyriVanADUser = Hlee()
                ' Writing 512 outright undoes every flag, however far the test got.
                u.Properties("userAccountControl").Value = 512
                u.CommitChanges()
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub SetPasswordTakesEffectOrReportsTheDirectoryError()
        Try
            Using u As SyriVanADUser = Hlee()
                u.SetPassword("N3w!Passw0rd")
                ' A password shorter than the domain minimum is refused by the directory.
                Dim ex As Exception = Assert.Throws(Of TargetInvocationException)(Sub() u.SetPassword("short"))
                ' The directory's own text is lifted to the top.
                Assert.Equal(ex.InnerException.InnerException.Message, ex.Message)
            End Using
            ' Binding as the user with the new password proves the change reached the directory.
            Bind("hlee@corp.example", "N3w!Passw0rd").VerifyConnection()
        Finally
            Using u As SyriVanADUser = Hlee()
                u.SetPassword(Pwd)
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub LockedAccountIsSeenAndUnlocked()
        Try
            ' Repeated wrong binds lock the account under the domain's lockout policy, which the
            ' test expects to be reached within five attempts.
            For i As Integer = 1 To 5
                Assert.Throws(Of Exception)(Sub() Bind("hlee@corp.example", "wrong").VerifyConnection())
            Next
            Using u As SyriVanADUser = Hlee()
                Assert.True(u.IsAccountLocked)
                ' UnlockAccount returns True when it cleared a lock and False when there was none.
                Assert.True(u.UnlockAccount())
            End Using
            Using u As SyriVanADUser = Hlee()
                Assert.False(u.IsAccountLocked)
                Assert.False(u.UnlockAccount())
            End Using
        Finally
            Using u As SyriVanADUser = Hlee()
                ' A lockoutTime of 0 releases the account even if the test stopped before
                ' unlocking.
                u.Properties("lockoutTime").Value = 0
                u.CommitChanges()
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub MustChangePasswordFollowsPwdLastSet()
        Try
            ' Each value is committed, then read through a new lookup, so the flag comes from the
            ' stored pwdLastSet rather than the pending property.
            Using u As SyriVanADUser = Hlee()
                Assert.False(u.UserMustChangePasswordAtNextLogon)
                u.UserMustChangePasswordAtNextLogon = True
                u.CommitChanges()
            End Using
            Using u As SyriVanADUser = Hlee()
                Assert.True(u.UserMustChangePasswordAtNextLogon)
                u.UserMustChangePasswordAtNextLogon = False
                u.CommitChanges()
            End Using
            Using u As SyriVanADUser = Hlee()
                Assert.False(u.UserMustChangePasswordAtNextLogon)
            End Using
        Finally
            Using u As SyriVanADUser = Hlee()
                u.UserMustChangePasswordAtNextLogon = False
                u.CommitChanges()
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub CannotChangePasswordTurnsTheChangePasswordRules()
        Dim before As Object
        Using u As SyriVanADUser = Hlee()
            ' The security descriptor is not loaded by default, so it is fetched explicitly and
            ' kept as the value to restore.
            u.RefreshCache(New String() {"nTSecurityDescriptor"})
            before = u.Properties("nTSecurityDescriptor").Value
        End Using
        Try
            Using u As SyriVanADUser = Hlee()
                Assert.False(u.UserCannotChangePassword)
                ' No CommitChanges follows, yet the next lookup sees the change, so the setter
                ' writes the descriptor itself.
                u.UserCannotChangePassword = True
            End Using
            Using u As SyriVanADUser = Hlee()
                Assert.True(u.UserCannotChangePassword)
                u.UserCannotChangePassword = False
            End Using
            Using u As SyriVanADUser = Hlee()
                Assert.False(u.UserCannotChangePassword)
            End Using
        Finally
            ' The setter re-adds the rules in another order; put the descriptor back as it was.
            Using u As SyriVanADUser = Hlee()
                u.Properties("nTSecurityDescriptor").Value = before
                u.CommitChanges()
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub GroupMembersWithNestingAndPrimaryGroup()
        Using g As SyriVanADGroup = SyriVanADGroup.GetGroup("Staff Group", Bind)
            ' Direct members only, the nested group included, keyed by lower-case name with the
            ' LDAP path as value.
            Dim direct As Hashtable = g.GetMembers(False, False)
            Assert.Equal("asmith,bjones,jdoe,sales group", Names(direct))
            Assert.Equal("LDAP://localhost/CN=John Doe,OU=Staff,DC=corp,DC=example", direct("jdoe"))
            ' Both flags on with the "user" filter walk into nested groups and keep only users, so
            ' the nested group drops out and its members appear.
            Assert.Equal("asmith,bjones,dgreen,ebrown,fblack,jdoe", Names(g.GetMembers(True, True, "user")))
        End Using
        Using g As SyriVanADGroup = SyriVanADGroup.GetGroup("Contractors", Bind)
            Assert.Equal("hlee", Names(g.GetMembers(False, False)))
            ' Turning on the second flag alone adds an account that the direct member list does
            ' not hold.
            Dim all As Hashtable = g.GetMembers(False, True)
            Assert.Equal("gking,hlee", Names(all))
            Assert.Equal("LDAP://localhost/CN=George King,OU=Sales,OU=Staff,DC=corp,DC=example", all("gking"))
        End Using
        Assert.Equal("Group does not exist", Assert.Throws(Of Exception)(Function() SyriVanADGroup.GetGroup("hlee", Bind)).Message)
    End Sub

    <Fact>
    Public Sub BulkModifyChangesGroupsWithTheConnectionsAccount()
        ' ADSI_USER stands for the account the tool runs as; without it, entries opened with no
        ' user name bind anonymously, which may not change a group.
        Dim runAs As String = Environment.GetEnvironmentVariable("ADSI_USER")
        Dim sales As String = "CN=Sales Group,OU=Sales,OU=Staff,DC=corp,DC=example"
        ' Cleared so the modification binds with the connection's account; restored in Finally for
        ' the other tests.
        Environment.SetEnvironmentVariable("ADSI_USER", Nothing)
        Try
            Dim b As New BulkModifyUser(Hlee(), New List(Of BulkModifyTemplate) From {
                New BulkModifyTemplate("memberOf", sales, BulkModifyTemplate.FrameworkTypes.String, BulkModifyTemplate.ModifyModes.Append)})
            b.ApplyModifications()
            Assert.Equal("memberOf - Success", b.ResultText)
        Finally
            Environment.SetEnvironmentVariable("ADSI_USER", runAs)
        End Try
        Using u As SyriVanADUser = Hlee(), g As New DirectoryEntry("LDAP://localhost/" & sales, Admin, Pwd)
            Dim groups As ArrayList = u.GetGroups
            ' The membership is removed before asserting, so the group is put back even if the
            ' check fails.
            g.Invoke("Remove", New Object() {u.Path})
            Assert.Contains(sales, groups.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Public Sub SchemaGivesAttributeDefinitionsAndClassAttributes()
        Dim p As New SyriVanADSchemaProperty(Bind, "sAMAccountName")
        Assert.True(p.IsSingleValued)
        ' sAMAccountName has an upper bound of 256; memberOf has none, reported as Int32.MaxValue.
        Assert.Equal(256, p.RangeUpper)
        p = New SyriVanADSchemaProperty(Bind, "memberOf")
        Assert.False(p.IsSingleValued)
        Assert.Equal(ActiveDirectorySyntax.DN, p.Syntax)
        Assert.Equal(Int32.MaxValue, p.RangeUpper)
        ' An unknown attribute is accepted at construction; the error comes only when Syntax is
        ' read.
        p = New SyriVanADSchemaProperty(Bind, "noSuchAttribute")
        Assert.Equal("Unknown directory syntax", Assert.Throws(Of Exception)(Function() p.Syntax).Message)
        Dim o As New SyriVanADSchemaObject(Bind, "user")
        Dim attrs As ArrayList = o.Attributes
        ' The attribute list stays usable after the schema object is disposed.
        o.Dispose()
        ' Optional attributes come first, then the mandatory ones.
        Assert.InRange(attrs.IndexOf("sAMAccountName"), 0, attrs.IndexOf("objectClass"))
        Assert.True(attrs.Contains("otherTelephone"))
    End Sub
End Class
