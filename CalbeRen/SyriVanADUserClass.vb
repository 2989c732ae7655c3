' Wraps a directory user object as a SyriVanDirectoryEntry subclass, exposing account settings,
' password and lockout operations, Terminal Services attributes and group membership. Most flag
' properties read and toggle bits of the cached userAccountControl value and leave committing to
' the caller. DisableAccount, EnableAccount, UnlockAccount, the UserCannotChangePassword setter
' and SetPassword write to the directory themselves. Large-integer attributes pass through
' IADsLargeIntegerToInt64 and Int64ToIADsLargeInteger. GetUser finds an account by escaped
' sAMAccountName or userPrincipalName and builds an instance from the binding, whose credentials
' GetPrimaryGroup reuses, while membership tests go through a lazily built, lower-cased name cache
' that Dispose clears.
Imports System.DirectoryServices
Imports System.Security.AccessControl

<CLSCompliant(True)> _
Partial Public Class SyriVanADUser
    Inherits SyriVanDirectoryEntry

#Region "uv Constants"
    ' From ADS_USER_FLAG_ENUM in ADS.H - used for the USERACCOUNTCONTROL attribute
    Public Const ADS_UF_DONT_EXPIRE_PASSWD As Integer = &H10000
    ''' <summary>
    ''' Each constant is a single bit, so several settings share one integer; for example a value of
    ''' &amp;H10002 has both ADS_UF_DONT_EXPIRE_PASSWD and ADS_UF_ACCOUNTDISABLE set, and each
    ''' getter below tests only its own bit with And.
    ''' </summary>
    Public Const ADS_UF_ENCRYPTED_TEXT_PASSWD As Integer = &H80
    Public Const ADS_UF_ACCOUNTDISABLE As Integer = &H2
    Public Const ADS_UF_SMARTCARD_REQUIRED As Integer = &H40000
    Public Const ADS_UF_ACCOUNT_TRUSTED As Integer = &H80000
    Public Const ADS_UF_ACCOUNT_SENSITIVE As Integer = &H100000
    Public Const ADS_UF_DES_ENCRYPTION As Integer = &H200000
    Public Const ADS_UF_KERBEROS_PREAUTH As Integer = &H400000

#End Region

#Region "uv Variables"
    ''' <summary>
    ''' Compared against each access rule's ObjectType in the UserCannotChangePassword getter; the
    ''' setter builds an equal Guid of its own, so a change here must be made in both places.
    ''' </summary>
    Private CHANGE_PASSWORD_GUID As New System.Guid("{AB721A53-1E2F-11D0-9819-00AA0040529B}")
    ''' <summary>
    ''' Binding returned by ADCn; GetPrimaryGroup takes its user name, password and authentication
    ''' type to open the group entry.
    ''' </summary>
    Private _adCn As SyriVanLDAPBinding
    ''' <summary>
    ''' Maps lower-cased group name to the name as stored; Nothing until the first IsMember call
    ''' fills it, and set back to Nothing when a fill fails and on Dispose.
    ''' </summary>
    Private hGroups As Hashtable

    #End Region


#Region "uv Properties"

    Public ReadOnly Property UserAccountControl() As Integer
        Get
            ' Reads the cached attribute value, converted implicitly to Integer; the flag
            ' properties below all go through this, so they see edits already made to the property
            ' cache but not yet committed.
            Return Properties("userAccountControl").Value
        End Get
    End Property

    Public ReadOnly Property ADCn() As SyriVanLDAPBinding
        Get
            Return Me._adCn
        End Get
    End Property


#Region "STATE_USERACCOUNTCONTROL"

    ''' <summary>
    ''' Values are passed unchanged to InvokeSet by BrokenConnectionAction and come back from
    ''' InvokeGet cast to this enum.
    ''' </summary>
    Public Enum BrokenConnectionActions
        TS_SESSION_DISCONNECT = 0
        TS_SESSION_END = 1
    End Enum

    ''' <summary>
    ''' Values are passed unchanged to InvokeSet by ReconnectionAction and come back from InvokeGet
    ''' cast to this enum.
    ''' </summary>
    Public Enum ReconnectionActions
        TS_SESSION_ANY_CLIENT = 0
        TS_SESSION_ORIGINATING = 1
    End Enum

    Public Property PasswordNeverExpires() As Boolean
        Get
            ' A nonzero result of And means the bit is set; every userAccountControl flag property
            ' in this class uses the same test.
            If (Me.UserAccountControl And ADS_UF_DONT_EXPIRE_PASSWD) = 0 Then
                Return False
            Else
                Return True
            End If
        End Get

        Set(ByVal Value As Boolean)
            ' Xor flips the bit, so it is applied only when the requested state differs from the
            ' current one; for a value of &H200, setting True gives &H200 Xor &H10000 = &H10200.
            ' The change stays in the property cache until CommitChanges is called.
            If (Value <> Me.PasswordNeverExpires) Then Me.Properties("userAccountControl").Value = Me.UserAccountControl Xor ADS_UF_DONT_EXPIRE_PASSWD
        End Set
    End Property

    Public Property sAMAccountName() As String
        Get
            Return Me.Properties("sAMAccountName").Value()
        End Get
        Set(ByVal Value As String)
            Me.Properties("sAMAccountName").Value() = Value
        End Set
    End Property

    Public Property UserMustChangePasswordAtNextLogon() As Boolean
        Get
            Dim iVal As Long
            ' A missing pwdLastSet reads as Nothing, which IADsLargeIntegerToInt64 turns into 0,
            ' so that case also reports True.
            iVal = IADsLargeIntegerToInt64(Me.Properties("pwdlastset").Value())
            If iVal = 0 Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            Dim iVal As Long

            ' Writing 0 demands a password change at next logon; writing -1 makes the directory
            ' stamp the current time, which clears the demand. Nothing is committed here.
            If Value = True Then
                iVal = 0
            Else
                iVal = -1
            End If

            ' Int64ToIADsLargeInteger(-1) yields HighPart -1 and LowPart -1, the large-integer
            ' form of -1.
            Me.Properties("pwdlastset").Value() = Int64ToIADsLargeInteger(iVal)
        End Set
    End Property

    Public Property StorePasswordUsingReversibleEncryption() As Boolean
        Get
            If (Me.UserAccountControl And ADS_UF_ENCRYPTED_TEXT_PASSWD) = 0 Then
                Return False
            Else
                Return True
            End If
        End Get

        Set(ByVal Value As Boolean)
            If (Me.StorePasswordUsingReversibleEncryption <> Value) Then Me.Properties("userAccountControl").Value = Me.UserAccountControl Xor ADS_UF_ENCRYPTED_TEXT_PASSWD
        End Set
    End Property

    Public Property AccountIsDisabled() As Boolean
        Get
            If (Me.UserAccountControl And ADS_UF_ACCOUNTDISABLE) = 0 Then
                Return False
            Else
                Return True
            End If
        End Get

        Set(ByVal Value As Boolean)
            ' This setter is what EnableUser and DisableUser use; like the other flag setters it
            ' only edits the cache.
            If Me.AccountIsDisabled <> Value Then Me.Properties("userAccountControl").Value = Me.UserAccountControl Xor ADS_UF_ACCOUNTDISABLE
        End Set
    End Property

    ''' <summary>
    ''' Reads userAccountControl directly, sets the disable bit only when it is clear and commits
    ''' immediately; returns True only when it made a change, False when the account was already
    ''' disabled. Failures are rethrown with the original as InnerException.
    ''' </summary>
    Public Function DisableAccount() As Boolean
        Dim csFunc As String = "Disable Account"
        Dim iFlags As Integer
        Dim csError As String
        DisableAccount = False
        Dim aUser As String = Me.Properties("sAMAccountName").Value.ToString
        Try
            iFlags = Me.Properties("userAccountControl").Value    'userAccountControl attribute is an integer which stores multiple account settings
            ' Not binds tighter than And, so this is (Not iFlags) And ADS_UF_ACCOUNTDISABLE,
            ' nonzero exactly when the disable bit is clear; iFlags &H200 gives &H2, iFlags &H202
            ' gives 0.
            If Not iFlags And ADS_UF_ACCOUNTDISABLE Then    'Do we really need to disable the account?
                iFlags = iFlags Xor ADS_UF_ACCOUNTDISABLE    'ADS_UF_ACCOUNTDISABLE is a flag that can be toggled using an "Xor"    
                Me.Properties("userAccountControl").Value = iFlags
                Me.CommitChanges()
                Return True
            End If

        Catch ex As System.Exception When ex.Message.StartsWith("General access denied error")
            ' The access-denied case is recognised only by the start of the message text, so any
            ' other wording falls to the general branch below.
            csError = "Insufficient permissions to disable user account"
            Throw New System.Exception(csError, ex)
        Catch ex As System.Exception
            csError = "Error disabling user account: " & ex.Message
            Throw New System.Exception(csError, ex)
        End Try

    End Function

    ''' <summary>
    ''' Mirror of DisableAccount: clears the bit only if it is set, commits, and returns True on a
    ''' change and False when the account was already enabled.
    ''' </summary>
    Public Function EnableAccount() As Boolean
        Dim csFunc As String = "Enable Account"
        Dim iFlags As Integer
        Dim csError As String
        Dim aUser As String = Me.Properties("sAMAccountName").Value.ToString
        EnableAccount = False
        Try
            iFlags = Me.Properties("userAccountControl").Value    'userAccountControl attribute is an integer which stores multiple account settings
            ' The Integer result of And is treated as a Boolean, so any nonzero value, here &H2,
            ' counts as set.
            If (iFlags And ADS_UF_ACCOUNTDISABLE) Then    'Do we really need to enable the account?
                iFlags = iFlags Xor ADS_UF_ACCOUNTDISABLE    'ADS_UF_ACCOUNTDISABLE is a flag that can be toggled using an "Xor"    
                Me.Properties("userAccountControl").Value = iFlags
                Me.CommitChanges()
                Return True
            End If

        Catch ex As System.Exception When ex.Message.StartsWith("General access denied error")
            csError = "Insufficient permissions to enable user account"
            Throw New System.Exception(csError, ex)
        Catch ex As System.Exception
            csError = "Error enabling user account: " & ex.Message
            Throw New System.Exception(csError, ex)
        End Try
    End Function


    Public Property SmartCardIsRequiredForInteractiveLogon() As Boolean
        Get
            If (Me.UserAccountControl And ADS_UF_SMARTCARD_REQUIRED) = 0 Then
                Return False
            Else
                Return True
            End If
        End Get

        Set(ByVal Value As Boolean)
            If Me.SmartCardIsRequiredForInteractiveLogon <> Value Then _
                Me.Properties("userAccountControl").Value = Me.UserAccountControl Xor ADS_UF_SMARTCARD_REQUIRED
        End Set
    End Property

    Public Property AccountIsTrustedForDelegation() As Boolean
        Get
            If (Me.UserAccountControl And ADS_UF_ACCOUNT_TRUSTED) = 0 Then
                Return False
            Else
                Return True
            End If
        End Get

        Set(ByVal Value As Boolean)
            If Me.AccountIsTrustedForDelegation <> Value Then _
                Me.Properties("userAccountControl").Value = Me.UserAccountControl Xor ADS_UF_ACCOUNT_TRUSTED
        End Set
    End Property

    Public Property AccountIsSensitiveAndCannotBeDelegated() As Boolean
        Get
            If (Me.UserAccountControl And ADS_UF_ACCOUNT_SENSITIVE) = 0 Then
                Return False
            Else
                Return True
            End If
        End Get

        Set(ByVal Value As Boolean)
            If Me.AccountIsSensitiveAndCannotBeDelegated <> Value Then _
                Me.Properties("userAccountControl").Value = Me.UserAccountControl Xor ADS_UF_ACCOUNT_SENSITIVE
        End Set
    End Property

    Public Property UseDESEncryptionTypes() As Boolean
        Get
            If (Me.UserAccountControl And ADS_UF_DES_ENCRYPTION) = 0 Then
                Return False
            Else
                Return True
            End If
        End Get

        Set(ByVal Value As Boolean)
            If Me.UseDESEncryptionTypes <> Value Then _
                Me.Properties("userAccountControl").Value = Me.UserAccountControl Xor ADS_UF_DES_ENCRYPTION
        End Set
    End Property

    Public Property DoNotRequireKerberosPreAuthentication() As Boolean
        Get
            If (Me.UserAccountControl And ADS_UF_KERBEROS_PREAUTH) = 0 Then
                Return False
            Else
                Return True
            End If
        End Get

        Set(ByVal Value As Boolean)
            If Me.DoNotRequireKerberosPreAuthentication <> Value Then _
                Me.Properties("userAccountControl").Value = Me.UserAccountControl Xor ADS_UF_KERBEROS_PREAUTH
        End Set
    End Property

    Public ReadOnly Property IsAccountLocked() As Boolean
        Get
            ' lockoutTime may be absent from the cache, which counts as unlocked.
            If Me.Properties.Contains("lockouttime") Then
                Dim objLockout As Object = Me.Properties("lockouttime").Value
                ' The value is a COM large-integer object read late-bound through its LowPart and
                ' HighPart members; the account counts as locked when either half is nonzero.
                If objLockout.lowpart = 0 And objLockout.highpart = 0 Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Writes 0 to lockoutTime and commits only when IsAccountLocked reports a lock, returning
    ''' False otherwise. An UnauthorizedAccessException is rethrown as the same type, with the
    ''' message taken from its inner exception unless that is itself an UnauthorizedAccessException;
    ''' anything else is wrapped in a plain Exception.
    ''' </summary>
    Public Function UnlockAccount() As Boolean
        Dim message As String = ""
        Dim iFlags As Integer
        Dim csError As String = "Unlock Account"
        Dim aUser As String = Me.Properties("sAMAccountName").Value.ToString
        UnlockAccount = False
        Try
            If Me.IsAccountLocked Then
                Me.Properties("lockoutTime").Value = 0    'If "0" then account is unlocked    
                Me.CommitChanges()
                Return True
            End If
        Catch ex As System.UnauthorizedAccessException
            message = "Insufficient permissions to unlock user account"
            If ex.InnerException IsNot Nothing Then
                If ex.InnerException.GetType.ToString = "System.UnauthorizedAccessException" Then
                    message = "Insufficient permissions to unlock user account"
                Else
                    message = "Unable to unlock user account:" & ex.InnerException.Message
                End If
            Else
                message = "Unable to unlock user account:" & ex.Message
            End If
            Dim uaEx As New UnauthorizedAccessException(message, ex)

            Throw uaEx
        Catch ex As System.Exception
            message = "Unable to unlock user account:" & ex.Message
            Throw New System.Exception(message, ex)
        End Try
    End Function

#End Region

#End Region

    ''' <summary>
    ''' Only clears the disable bit in the cache through AccountIsDisabled; unlike EnableAccount it
    ''' does not commit, so the caller must call CommitChanges.
    ''' </summary>
    Public Sub EnableUser()
        Me.AccountIsDisabled = False
    End Sub

    Public Sub DisableUser()
        Me.AccountIsDisabled = True
    End Sub

    ''' <summary>
    ''' Searches below the binding's root entry for a user whose sAMAccountName or userPrincipalName
    ''' equals userName, and returns a new instance for the first hit's path with the same binding.
    ''' Throws if the search fails or finds nothing.
    ''' </summary>
    Public Shared Function GetUser(ByVal userName As String, ByVal adBinding As SyriVanLDAPBinding) As SyriVanADUser
        Dim de As DirectoryEntry = adBinding.GetRootEntry()
        Dim ds As New DirectorySearcher(de)
        ' Backslash is escaped first so the backslashes added by the later escapes are not escaped
        ' again; "a*b" becomes "a\2ab" and "x\y" becomes "x\5cy".
        userName = userName.Replace("\", "\5c")
        userName = userName.Replace("*", "\2a")
        userName = userName.Replace("(", "\28")
        userName = userName.Replace(")", "\29")
        userName = userName.Replace("/", "\2f")

        ' Both alternatives carry the objectCategory=user term, so a name match alone is not
        ' enough for an entry to qualify.
        ds.Filter = "(|(&(sAMAccountName=" & userName & ")(objectCategory=user))(&(userPrincipalName=" & userName & ")(objectCategory=user)))" 'QUERY FILTER HERE
        Dim result As SearchResult   'If .findone suceeds then search was succesfull        
        Try
            result = ds.FindOne()    'FINDONE METHOD 
        Catch ex As Exception
            Throw New Exception("Error finding user account:" & ex.Message)
        Finally
            ' The searcher is disposed whether or not FindOne throws; only the path of the result
            ' is used afterwards.
            If Not ds Is Nothing Then ds.Dispose()
        End Try
        If result Is Nothing Then Throw New Exception("User account does not exist")

        Return New SyriVanADUser(result.Path, adBinding)
    End Function

    Public Property UserCannotChangePassword() As Boolean
        Get
            Dim ReturnValue As Boolean
            Dim Arr As AuthorizationRuleCollection
            Dim CurrentRule As ActiveDirectoryAccessRule
            Dim R As System.Security.Principal.SecurityIdentifier
            R = New System.Security.Principal.SecurityIdentifier(CType(Me.Properties("objectSid").Value, Byte()), 0)
            ' Passing the SecurityIdentifier type makes identity references come back as SIDs, so
            ' IdentityReference.Value can be compared with SID strings; R is built from objectSid
            ' only to supply that type. Both explicit and inherited rules are returned.
            Arr = Me.ObjectSecurity.GetAccessRules(True, True, R.GetType)

            For Each CurrentRule In Arr
                ' Among rules for CHANGE_PASSWORD_GUID held by either of the two listed SIDs, the
                ' last one enumerated decides: Allow sets ReturnValue True, any other type sets it
                ' False.
                If CurrentRule.ObjectType = Me.CHANGE_PASSWORD_GUID AndAlso _
                   (CurrentRule.IdentityReference.Value = "S-1-1-0" Or _
                   CurrentRule.IdentityReference.Value = "S-1-5-10") Then

                    Select Case CurrentRule.AccessControlType
                        Case System.Security.AccessControl.AccessControlType.Allow
                            ReturnValue = True
                        Case Else
                            ReturnValue = False
                    End Select
                End If
            Next

            ' The result is inverted, so with no matching rule at all ReturnValue stays False and
            ' the property reports True.
            Return Not ReturnValue
        End Get

        Set(ByVal value As Boolean)
            Dim ChangePasswordRight As New System.Guid("{AB721A53-1E2F-11D0-9819-00AA0040529B}")
            Dim Arr As AuthorizationRuleCollection
            Dim CurrentRule, AddRule As ActiveDirectoryAccessRule
            Dim R As System.Security.Principal.SecurityIdentifier
            ' Limits the security descriptor written on commit to the DACL; it is set back to None
            ' after CommitChanges.
            Options.SecurityMasks = SecurityMasks.Dacl
            R = New System.Security.Principal.SecurityIdentifier(CType(Me.Properties("objectSid").Value, Byte()), 0)
            Arr = Me.ObjectSecurity.GetAccessRules(True, True, R.GetType)

            For Each CurrentRule In Arr
                If CurrentRule.ObjectType = ChangePasswordRight AndAlso _
                   (CurrentRule.IdentityReference.Value = "S-1-1-0" Or _
                   CurrentRule.IdentityReference.Value = "S-1-5-10") Then

                    ' False, meaning the user may change the password, rewrites the rule as Allow
                    ' and True rewrites it as Deny; rights, object type and inheritance settings
                    ' are copied unchanged from the existing rule.
                    If value = False Then
                        AddRule = New ActiveDirectoryAccessRule(CurrentRule.IdentityReference, _
                                                                CurrentRule.ActiveDirectoryRights, _
                                                                System.Security.AccessControl.AccessControlType.Allow, _
                                                                CurrentRule.ObjectType, _
                                                                CurrentRule.InheritanceType, _
                                                                CurrentRule.InheritedObjectType)
                    Else
                        AddRule = New ActiveDirectoryAccessRule(CurrentRule.IdentityReference, _
                                                                CurrentRule.ActiveDirectoryRights, _
                                                                System.Security.AccessControl.AccessControlType.Deny, _
                                                                CurrentRule.ObjectType, _
                                                                CurrentRule.InheritanceType, _
                                                                CurrentRule.InheritedObjectType)
                    End If

                    ' Each matching rule is swapped rather than a new one added, so when no
                    ' matching rule exists the descriptor is left as it was, yet CommitChanges
                    ' still runs.
                    Me.ObjectSecurity.RemoveAccessRuleSpecific(CurrentRule)
                    Me.ObjectSecurity.AddAccessRule(AddRule)
                End If
            Next

            Me.CommitChanges()
            Options.SecurityMasks = SecurityMasks.None
        End Set
    End Property

    ''' <summary>
    ''' Calls the native SetPassword method through Invoke, which acts at once without
    ''' CommitChanges. An access denial gets a fixed message. A TargetInvocationException from
    ''' Invoke surfaces its inner exception's message. Any other exception gets the fixed message
    ''' when its inner exception is an UnauthorizedAccessException, or else its own and its inner
    ''' message joined by a line break.
    ''' </summary>
    Public Sub SetPassword(ByVal Password As String)
        Dim csError As String = ""
        Dim aUser As String = Me.Properties("sAMAccountName").Value.ToString

        Try
            Me.Invoke("SetPassword", New Object() {Password})
        Catch ex As UnauthorizedAccessException
            csError = "Insufficient permissions to change user password"
            Throw New UnauthorizedAccessException(csError, ex)
        Catch ex As System.Reflection.TargetInvocationException
            If ex.InnerException IsNot Nothing Then
                csError = ex.InnerException.Message
            Else
                csError = ex.Message
            End If
            Throw New System.Reflection.TargetInvocationException(csError, ex)
        Catch ex As System.Exception
            If ex.InnerException IsNot Nothing Then
                If ex.InnerException.GetType.ToString = "System.UnauthorizedAccessException" Then
                    csError = "Insufficient permissions to change user password"
                Else
                    csError = ex.Message & vbCrLf & ex.InnerException.Message
                End If
            Else
                csError = ex.Message
            End If
            Throw New Exception(csError, ex)
        End Try
    End Sub

#Region "uv Terminal Services Attributes"

    ''' <summary>
    ''' Formats Me.Guid through ConvertGuidToOctetString, giving the backslash-escaped byte form an
    ''' LDAP filter can match.
    ''' </summary>
    Public ReadOnly Property GUIDasOctetString() As String
        Get
            Return ConvertGuidToOctetString(Me.Guid)
        End Get
    End Property

    ''' <summary>
    ''' The Terminal Services properties read and write through InvokeGet and InvokeSet by attribute
    ''' name; any failure goes to throwTSException, which always throws, so a getter never returns
    ''' after it.
    ''' </summary>
    Public Property MaxDisconnectionTime() As Integer
        Get
            Try
                Return Me.InvokeGet("MaxDisconnectionTime")
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Get
        Set(ByVal Value As Integer)
            Try
                Me.InvokeSet("MaxDisconnectionTime", New Object() {Value})
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Set
    End Property
    Public Property MaxIdleTime() As Integer
        Get
            Try
                Return Me.InvokeGet("MaxIdleTime")
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Get
        Set(ByVal Value As Integer)
            Try
                Me.InvokeSet("MaxIdleTime", New Object() {Value})
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Set
    End Property
    Public Property MaxConnectionTime() As Integer
        Get
            Try
                Return Me.InvokeGet("MaxConnectionTime")
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Get
        Set(ByVal Value As Integer)
            Try
                Me.InvokeSet("MaxConnectionTime", New Object() {Value})
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Set
    End Property
    Public Property BrokenConnectionAction() As BrokenConnectionActions
        Get
            Try
                Return Me.InvokeGet("BrokenConnectionAction")
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Get
        Set(ByVal Value As BrokenConnectionActions)
            Try
                Me.InvokeSet("BrokenConnectionAction", New Object() {Value})
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Set
    End Property
    Public Property ReconnectionAction() As ReconnectionActions
        Get
            Try
                Return Me.InvokeGet("ReconnectionAction")
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Get
        Set(ByVal Value As ReconnectionActions)
            Try
                Me.InvokeSet("ReconnectionAction", New Object() {Value})
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Set
    End Property
    Public Property EnableRemoteControl() As Integer
        Get
            Try
                Return Me.InvokeGet("EnableRemoteControl")
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Get
        Set(ByVal Value As Integer)
            Try
                Me.InvokeSet("EnableRemoteControl", New Object() {Value})
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Set
    End Property
    Public Property ConnectClientDrivesAtLogon() As Boolean
        Get
            Try
                ' The flag is stored as 1 or 0; the getter treats only exactly 1 as True, and the
                ' same holds for the two printer properties below.
                If Me.InvokeGet("ConnectClientDrivesAtLogon") = 1 Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Get
        Set(ByVal Value As Boolean)
            Try
                If Value Then
                    Me.InvokeSet("ConnectClientDrivesAtLogon", New Object() {1})
                Else
                    Me.InvokeSet("ConnectClientDrivesAtLogon", New Object() {0})
                End If

            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Set
    End Property
    Public Property ConnectClientPrintersAtLogon() As Boolean
        Get
            Try
                If Me.InvokeGet("ConnectClientPrintersAtLogon") = 1 Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Get
        Set(ByVal Value As Boolean)
            Try
                If Value Then
                    Me.InvokeSet("ConnectClientPrintersAtLogon", New Object() {1})
                Else
                    Me.InvokeSet("ConnectClientPrintersAtLogon", New Object() {0})
                End If
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Set
    End Property
    Public Property DefaultToMainPrinter() As Boolean
        Get
            Try
                If Me.InvokeGet("DefaultToMainPrinter") = 1 Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Get
        Set(ByVal Value As Boolean)
            Try
                If Value Then
                    Me.InvokeSet("DefaultToMainPrinter", New Object() {1})
                Else
                    Me.InvokeSet("DefaultToMainPrinter", New Object() {0})
                End If
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Set
    End Property
    Public Property TerminalServicesWorkDirectory() As String
        Get
            Try
                Return Me.InvokeGet("TerminalServicesWorkDirectory")
            Catch ex As System.Exception
                throwTSException(ex)
                ' Never reached because throwTSException always throws; the string getters carry
                ' it while the others rely on the implicit default return.
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Me.InvokeSet("TerminalServicesWorkDirectory", New Object() {Value})
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Set
    End Property

    Public Property TerminalServicesInitialProgram() As String
        Get
            Try
                Return Me.InvokeGet("TerminalServicesInitialProgram")
            Catch ex As System.Exception
                throwTSException(ex)
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Me.InvokeSet("TerminalServicesInitialProgram", New Object() {Value})
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Set
    End Property

    Public Property AllowLogon() As Boolean
        Get
            Try
                ' Unlike the other on/off properties, the raw value is converted straight to
                ' Boolean, so any nonzero value reads True; the setter still writes 1 or 0.
                Return Me.InvokeGet("AllowLogon")
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Get
        Set(ByVal Value As Boolean)
            Try
                If Value Then
                    Me.InvokeSet("AllowLogon", New Object() {1})
                Else
                    Me.InvokeSet("AllowLogon", New Object() {0})
                End If
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Set
    End Property

    Public Property TerminalServicesProfilePath() As String
        Get
            Try
                Return Me.InvokeGet("TerminalServicesProfilePath")
            Catch ex As System.Exception
                throwTSException(ex)
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Me.InvokeSet("TerminalServicesProfilePath", New Object() {Value})
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Set
    End Property
    Public Property TerminalServicesHomeDirectory() As String
        Get
            Try
                Return Me.InvokeGet("TerminalServicesHomeDirectory")
            Catch ex As System.Exception
                throwTSException(ex)
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Me.InvokeSet("TerminalServicesHomeDirectory", New Object() {Value})
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Set
    End Property
    Public Property TerminalServicesHomeDrive() As String
        Get
            Try
                Return Me.InvokeGet("TerminalServicesHomeDrive")
            Catch ex As System.Exception
                throwTSException(ex)
                Return Nothing
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                Me.InvokeSet("TerminalServicesHomeDrive", New Object() {Value})
            Catch ex As System.Exception
                throwTSException(ex)
            End Try
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Replaces every Terminal Services failure with a plain Exception whose message names
    ''' TsUserEx.dll and appends the original message; the original exception is not kept as
    ''' InnerException.
    ''' </summary>
    Private Sub throwTSException(ByVal ex As System.Exception)
        Throw New System.Exception("TsUserEx.dll is required to read/modify terminal services attributes.  You might need to install the Windows 2003 Administrative Tools Pack." & vbCrLf & ex.Message.ToString)
    End Sub

    '	This function converts the value of an IADsLargeInteger object into its Int64 (signed long) value.
    <CLSCompliant(False)> _
    Public Shared Function IADsLargeIntegerToInt64(ByVal value As ActiveDs.IADsLargeInteger) As Long
        Dim retVal As Long
        ' A value of Nothing leaves retVal at 0.
        If Not IsNothing(value) Then
            ' HighPart supplies the upper 32 bits; LowPart is masked with &HFFFFFFFFL because a
            ' negative Int32 would otherwise sign-extend into them. HighPart 1 and LowPart -1 give
            ' 4294967296 + 4294967295 = 8589934591.
            retVal = value.HighPart
            retVal <<= 32
            retVal += (CLng(value.LowPart) And &HFFFFFFFFL)
        End If

        Return retVal
    End Function

    ' This function converts a signed long value into an IADsLargeInteger object.
    <CLSCompliant(False)> _
    Public Shared Function Int64ToIADsLargeInteger(ByVal value As Long) As ActiveDs.IADsLargeInteger
        Dim retVal As New ActiveDs.LargeIntegerClass()
        ' >> on Long is arithmetic, so the top half keeps its sign; 8589934591 gives HighPart 1
        ' and -1 gives HighPart -1.
        retVal.HighPart = CInt(value >> 32)
        ' Shifting left then right by 32 sign-extends the low 32 bits, so the result fits in Int32
        ' and Convert.ToInt32 cannot overflow; 8589934591 leaves -1, so LowPart is -1, the inverse
        ' of the example in IADsLargeIntegerToInt64.
        value <<= 32
        value >>= 32
        retVal.LowPart = Convert.ToInt32(value)

        Return retVal
    End Function

    Public Shared Function ConvertGuidToOctetString(ByVal objectGuid As System.Guid) As String
        ' ToByteArray puts the first three Guid fields in little-endian order; each of the 16
        ' bytes becomes a backslash and two lower-case hex digits, 48 characters in all.
        Dim byteGuid As Byte() = objectGuid.ToByteArray()
        Dim queryGuid As String = ""
        Dim b As Byte


        For Each b In byteGuid
            queryGuid = queryGuid & "\" & b.ToString("x2")
        Next

        Return queryGuid
    End Function

    ''' <summary>
    ''' Loads tokenGroups, which RefreshCache must request by name before it can be read, builds one
    ''' OR filter matching each listed SID by objectSid, and fills hGroups with the sAMAccountName
    ''' of every group found.
    ''' </summary>
    Private Sub enumerateGroups()
        Me.RefreshCache(New String() {"tokenGroups"})
        Dim fb As New System.Text.StringBuilder()
        For Each sid As Object In Me.Properties("tokenGroups")
            fb.Append("(objectSid=")
            For Each b As Byte In CType(sid, Byte())
                ' Each SID byte is written as a \xx escape so the binary SID can be matched inside
                ' a string filter.
                fb.AppendFormat("\{0:x2}", b)
            Next
            fb.Append(")")
        Next
        hGroups = New Hashtable
        ' With no SIDs, hGroups is left as an empty table rather than Nothing, so later IsMember
        ' calls do not retry and return False.
        If fb.Length = 0 Then
            MsgBox("Error?")
            Exit Sub
        End If
        ' Wraps the clauses as (|(objectSid=...)(objectSid=...)); the third argument is a repeat
        ' count of 1.
        fb.Insert(0, "(|", 1)
        fb.Append(")")
        Dim de As New DirectoryEntry("LDAP://" & Me.Path.Substring(Me.Path.IndexOf("DC=")))
        Dim ds As New DirectorySearcher(de, fb.ToString, New String() {"sAMAccountName"})
        ds.PageSize = My.Settings.DefaultPageSize
        Dim results As SearchResultCollection = Nothing

        Try
            results = ds.FindAll()
            For Each sr As SearchResult In results
                Dim aGroupName As String = CType(sr.Properties("sAMAccountName")(0), String)
                ' Keys are lower-cased for case-insensitive lookup; Hashtable.Add throws on a
                ' repeated key, which like any search error sets hGroups to Nothing and rethrows.
                hGroups.Add(aGroupName.ToLower, aGroupName)
            Next
        Catch ex As Exception
            hGroups = Nothing
            Throw ex
        Finally
            ' The results, searcher and entry are disposed on both success and failure.
            If results IsNot Nothing Then results.Dispose()
            ds.Dispose()
            ds = Nothing
            de.Dispose()
            de = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns the distinguished names in memberOf followed by the primary group's
    ''' distinguishedName, since memberOf does not list the primary group; the entry GetPrimaryGroup
    ''' opens is disposed here. A user with no memberOf values yields just the primary group.
    ''' </summary>
    Public Function GetGroups() As ArrayList
        Dim result As New ArrayList
        For i As Integer = 0 To Me.Properties("MemberOf").Count - 1
            result.Add(Me.Properties("MemberOf").Item(i))
        Next

        Dim primaryGroup As DirectoryEntry = Me.GetPrimaryGroup
        result.Add(primaryGroup.Properties("distinguishedName").Value)
        primaryGroup.Dispose()
        Return result
    End Function

    Public Function GetPrimaryGroup() As System.DirectoryServices.DirectoryEntry

        ' The group SID is the user's domain SID with primaryGroupID appended as the last part;
        ' for user SID S-1-5-21-1-2-3-1105 and primaryGroupID 1200 the string is
        ' S-1-5-21-1-2-3-1200.
        Dim intPrimaryGroupID As Integer = CType(Me.Properties("primaryGroupID").Value, Integer)
        Dim objectSID As Byte() = CType(Me.Properties("objectSid").Value, Byte())
        Dim Account As System.Security.Principal.SecurityIdentifier _
           = New System.Security.Principal.SecurityIdentifier(objectSID, 0)

        Dim strSIDAccountDomain As String = Account.AccountDomainSid.ToString
        Dim PrimaryGroupIDString As String = strSIDAccountDomain & "-" & intPrimaryGroupID.ToString

        ' The <SID=...> form binds by SID wherever the group sits, with the credentials in ADCn.
        ' The caller owns this entry and must dispose it.
        Dim primaryGroupDirectoryEntry As DirectoryEntry = New System.DirectoryServices.DirectoryEntry("LDAP://<SID=" & PrimaryGroupIDString & ">", ADCn.UserName, ADCn.Password, ADCn.AuthenticationType)

        Return primaryGroupDirectoryEntry

    End Function

    ''' <summary>
    ''' Builds the cache on first use, so later calls answer from it, even after membership changes
    ''' in the directory, until Dispose; comparison is case-insensitive through ToLower. If
    ''' enumerateGroups throws, hGroups stays Nothing and the next call tries again.
    ''' </summary>
    Public Function IsMember(ByVal groupName As String) As Boolean
        If hGroups Is Nothing Then enumerateGroups()
        Return hGroups.ContainsKey(groupName.ToLower)
    End Function

    ''' <summary>
    ''' Drops the group cache before the base class releases the entry.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Me.hGroups = Nothing
        MyBase.Dispose(disposing)
    End Sub
End Class
