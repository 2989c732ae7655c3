' Applies a list of attribute-change templates to a single directory user account and records one
' outcome per template, plus one for each saved-value copy that is attempted and does not throw.
' ApplyModifications walks the templates in order, wraps each in a BulkModifyResult, and passes it
' to modify while its result is still Undefined. modify dispatches on the lowercased attribute
' name to a flag or property of the user wrapper, to rename, move or group helpers, or to generic
' multi-valued edits, and then commits once. addResult turns each finished result into counter
' increments, and UserResult ranks those counters. The domain and global catalog entries used by
' the uniqueness searches are found lazily and cached in fields.
Option Explicit On

Imports System
Imports System.Collections
Imports System.Text
Imports System.DirectoryServices
Imports System.Security.Cryptography

Imports ActiveDs
Imports ADSecurity

''' <summary>
''' Each instance works on one user and one template list. The counters and BulkModifyResults are
''' never reset, so calling ApplyModifications twice accumulates both runs.
''' </summary>
<CLSCompliant(True)> _
Public Class BulkModifyUser

    ''' <summary>
    ''' The five counters are only incremented in addResult, one per recorded result, and feed the
    ''' read-only properties and UserResult.
    ''' </summary>
    Private _failCount As Integer
    Private _warnCount As Integer
    Private _successCount As Integer
    Private _validationErrors As Integer
    Private _noChangeCount As Integer

    ''' <summary>
    ''' Domain entry found by getRoot and cached for sAMAccountName searches. getForest also reads
    ''' it to reach the global catalog.
    ''' </summary>
    Private root As DirectoryEntry = Nothing
    ''' <summary>
    ''' Global catalog entry built by getForest and cached, so each uniqueness check for
    ''' userPrincipalName searches the whole forest without rebinding.
    ''' </summary>
    Private forest As DirectoryEntry = Nothing
    ''' <summary>
    ''' Compared against group DNs in changeMemberOf so that a match is reported as a Warning
    ''' instead of being removed from the user's groups.
    ''' </summary>
    Private primaryGroupDN As String = ""

    ''' <summary>
    ''' Set by changeMemberOf when a group Add or Remove is invoked, and by changePrimaryGroup as
    ''' soon as a different ID is attempted, even if that commit later fails.
    ''' </summary>
    Private _groupMembershipModified As Boolean

    Public BulkModifyTemplates As List(Of BulkModifyTemplate)
    Public BulkModifyResults As New List(Of BulkModifyResult)
    ''' <summary>
    ''' modify can replace this field with a new wrapper bound by distinguished name, in the cn and
    ''' parentcontainer cases and through uniqueCommonName. Callers reading User afterwards see that
    ''' new instance.
    ''' </summary>
    Public User As SyriVanADUser

    Public ReadOnly Property FailCount() As Integer
        Get
            Return _failCount
        End Get
    End Property

    Public ReadOnly Property WarnCount() As Integer
        Get
            Return _warnCount
        End Get
    End Property

    Public ReadOnly Property SuccessCount() As Integer
        Get
            Return _successCount
        End Get
    End Property

    Public ReadOnly Property NoChangeCount() As Integer
        Get
            Return _noChangeCount
        End Get
    End Property

    Public ReadOnly Property ValidationErrorCount() As Integer
        Get
            Return _validationErrors
        End Get
    End Property

    ''' <summary>
    ''' Builds one line per recorded result as "attribute - ResultName" plus ": detail" when Detail
    ''' is not empty, for example "cn - Warning: Desired Common-Name ...". The line break is written
    ''' before every result except the first, so there is no trailing newline.
    ''' </summary>
    Public ReadOnly Property ResultText() As String
        Get
            Dim returnText As New StringBuilder

            For Each r As BulkModifyResult In BulkModifyResults
                If returnText.Length > 0 Then returnText.AppendLine()
                returnText.Append(r.AttributeName & " - " & System.Enum.GetName(GetType(BulkModifyResult.ResultType), r.Result))
                If r.Detail <> "" Then returnText.Append(": " & r.Detail)
            Next

            Return returnText.ToString
        End Get
    End Property

    ''' <summary>
    ''' Picks one overall outcome by precedence: Failure, then Warning, then Success, then
    ''' ValidationError, then NoChange. For example, one Success and one Failure give Failure, and
    ''' an instance with no results gives NoChange.
    ''' </summary>
    Public ReadOnly Property UserResult() As BulkModifyResult.ResultType
        Get
            If _failCount > 0 Then Return BulkModifyResult.ResultType.Failure
            If _warnCount > 0 Then Return BulkModifyResult.ResultType.Warning
            If _successCount > 0 Then Return BulkModifyResult.ResultType.Success
            If _validationErrors > 0 Then Return BulkModifyResult.ResultType.ValidationError
            Return BulkModifyResult.ResultType.NoChange
        End Get
    End Property

    Public ReadOnly Property GroupMembershipModified() As Boolean
        Get
            Return _groupMembershipModified
        End Get
    End Property


    ''' <summary>
    ''' Stores the references it is given. The ByRef parameters are not reassigned here, so the
    ''' caller's variables stay unchanged.
    ''' </summary>
    Public Sub New(ByRef user As SyriVanADUser, ByRef bulkModifyTemplates As List(Of BulkModifyTemplate))
        Me.User = user
        Me.BulkModifyTemplates = bulkModifyTemplates
    End Sub

    ''' <summary>
    ''' The only place results are counted and stored. Any result value other than the five handled
    ''' kinds, such as one still Undefined, is counted and rewritten as a Warning with a fixed
    ''' detail, so every stored result carries a known kind.
    ''' </summary>
    Private Sub addResult(ByVal r As BulkModifyResult)
        If r.Result = BulkModifyResult.ResultType.Failure Then
            _failCount += 1
        ElseIf r.Result = BulkModifyResult.ResultType.Warning Then
            _warnCount += 1
        ElseIf r.Result = BulkModifyResult.ResultType.Success Then
            _successCount += 1
        ElseIf r.Result = BulkModifyResult.ResultType.NoChange Then
            _noChangeCount += 1
        ElseIf r.Result = BulkModifyResult.ResultType.ValidationError Then
            _validationErrors += 1
        Else
            _warnCount += 1
            r.Result = BulkModifyResult.ResultType.Warning
            r.Detail = "A result was not returned for the modification."
        End If
        BulkModifyResults.Add(r)
    End Sub

    ''' <summary>
    ''' Builds a Replace template for copyTo from copyFrom's values as they are now in the user's
    ''' property cache, which after a successful modify hold the values just committed. An empty
    ''' source becomes a Clear. The template goes through modify, so it gets its own commit and its
    ''' own result entry. On an exception it sets the failure detail and rethrows without calling
    ''' addResult, so a failed copy is not counted.
    ''' </summary>
    Private Sub copyAttributeValues(ByVal copyFrom As String, ByVal copyTo As String, ByVal type As BulkModifyTemplate.FrameworkTypes)
        Dim bmt As New BulkModifyTemplate(copyTo, type, BulkModifyTemplate.ModifyModes.Replace, False)
        For i As Integer = 0 To User.Properties(copyFrom).Count - 1
            bmt.NewValues.Add(User.Properties(copyFrom)(i))
        Next
        If bmt.NewValues.Count = 0 Then bmt.ModifyMode = BulkModifyTemplate.ModifyModes.Clear
        ' The BulkModifyResult constructor can already assign a result. Only one left Undefined is
        ' run through modify, and any other is recorded unchanged.
        Dim r As New BulkModifyResult(bmt, User)
        If r.Result = BulkModifyResult.ResultType.Undefined Then
            Try
                modify(r)
            Catch ex As Exception
                r.Result = BulkModifyResult.ResultType.Failure
                r.Detail = ex.Message
                ' The copy's staged values are dropped, and the caller turns its template into a
                ' Warning.
                User.RefreshCache()
                Throw
            End Try
            addResult(r)
        Else
            addResult(r)
        End If
    End Sub

    ''' <summary>
    ''' Templates are handled strictly in list order against the same User, so a rename or move done
    ''' by one template is what later templates act on. When a copy succeeds, copyAttributeValues
    ''' records its entry before this template's own entry is added.
    ''' </summary>
    Public Sub ApplyModifications()
        For Each t As BulkModifyTemplate In BulkModifyTemplates
            Dim r As New BulkModifyResult(t, User)
            ' A result already decided when the BulkModifyResult was built skips modify and is
            ' only recorded.
            If r.Result = BulkModifyResult.ResultType.Undefined Then
                Try
                    modify(r)
                    If r.Result = BulkModifyResult.ResultType.Success Then
                        ' After a successful change to one of these remote-access attributes, its
                        ' values are copied into the matching saved attribute. A failed copy
                        ' downgrades this template's result to Warning, not Failure. A successful
                        ' copy also adds its own entry to BulkModifyResults, so the counts can
                        ' exceed the number of templates.
                        Select Case r.AttributeName.ToLower
                            Case "msradiusframedroute"
                                Try
                                    copyAttributeValues(r.AttributeName, "msRASSavedFramedRoute", BulkModifyTemplate.FrameworkTypes.String)
                                Catch ex As Exception
                                    r.Result = BulkModifyResult.ResultType.Warning
                                    r.Detail = "Error copying values to msRASSavedFramedRoute attribute: " & ex.Message
                                End Try
                            Case "msradiusframedipaddress"
                                Try
                                    ' The framed IP address is copied as Int32 values, while the
                                    ' other three saved attributes are copied as strings.
                                    copyAttributeValues(r.AttributeName, "msRASSavedFramedIPAddress", BulkModifyTemplate.FrameworkTypes.Int32)
                                Catch ex As Exception
                                    r.Result = BulkModifyResult.ResultType.Warning
                                    r.Detail = "Error copying values to msRASSavedFramedIPAddress attribute: " & ex.Message
                                End Try
                            Case "msradiuscallbacknumber"
                                Try
                                    copyAttributeValues(r.AttributeName, "msRASSavedCallbackNumber", BulkModifyTemplate.FrameworkTypes.String)
                                Catch ex As Exception
                                    r.Result = BulkModifyResult.ResultType.Warning
                                    r.Detail = "Error copying values to msRASSavedCallbackNumber attribute: " & ex.Message
                                End Try
                            Case "msnpcallingstationid"
                                Try
                                    copyAttributeValues(r.AttributeName, "msNPSavedCallingStationID", BulkModifyTemplate.FrameworkTypes.String)
                                Catch ex As Exception
                                    r.Result = BulkModifyResult.ResultType.Warning
                                    r.Detail = "Error copying values to msNPSavedCallingStationID attribute: " & ex.Message
                                End Try
                        End Select
                    End If
                Catch ex As Exception
                    ' Any exception from modify, including a failed CommitChanges, marks this
                    ' template as Failure with the exception message.
                    r.Result = BulkModifyResult.ResultType.Failure
                    r.Detail = ex.Message

                    ' Refreshing the cache discards values this template staged but did not
                    ' commit, so the next template's CommitChanges does not send them again.
                    Try
                        User.RefreshCache()
                    Catch ex2 As Exception
                        'do nothing, an error here would leave the user in a read only state 
                    End Try
                End Try
                addResult(r)
            Else
                addResult(r)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each branch records the current value or values in OldValues, then either sets a result
    ''' (NoChange, Warning or ValidationError) or stages the change on User. After the branch, one
    ''' CommitChanges writes the staged changes unless the result is NoChange, ValidationError or
    ''' Failure. A Warning is therefore still committed. Exceptions are not caught here but pass to
    ''' the caller. r is ByRef, and its fields are updated in place.
    ''' </summary>
    Private Sub modify(ByRef r As BulkModifyResult)
        ' An empty list of new values turns any mode into Clear. For example, a Replace with zero
        ' values clears the attribute in the branches that check for Clear.
        If r.NewValues.Count = 0 Then r.ModifyMode = BulkModifyTemplate.ModifyModes.Clear

        Select Case r.AttributeName.ToLower
            ' The boolean cases share one pattern: record the current flag, compare it with the
            ' first new value, and set the flag only when they differ. Here the two warnings flag
            ' option combinations that stop the forced change. The flag is still set and
            ' committed.
            Case "usermustchangepassword"
                r.OldValues.Add(User.UserMustChangePasswordAtNextLogon)
                If r.OldValues(0) = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    If r.NewValues(0) = True AndAlso User.PasswordNeverExpires Then
                        r.Result = BulkModifyResult.ResultType.Warning
                        r.Detail = "Password Never Expires Option is set.  User will not be forced to change their password at next logon."
                    End If
                    If r.NewValues(0) = True AndAlso User.UserCannotChangePassword Then
                        r.Result = BulkModifyResult.ResultType.Warning
                        ' Appends instead of assigning, so when both conflicting options are set,
                        ' Detail holds both messages.
                        r.Detail &= "User Cannot Change Password option is set.  User will not be forced to change their password at next logon"
                    End If

                    User.UserMustChangePasswordAtNextLogon = CBool(r.NewValues(0))
                End If
            ' Mirrors the warning in the usermustchangepassword case from the other side. The new
            ' flag is still written.
            Case "passwordneverexpires"
                r.OldValues.Add(User.PasswordNeverExpires)
                If r.OldValues(0) = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    If r.NewValues(0) = True AndAlso User.UserMustChangePasswordAtNextLogon Then
                        r.Result = BulkModifyResult.ResultType.Warning
                        r.Detail = "User Must Change Password Option is set. User will not be forced to change their password at next logon."
                    End If

                    User.PasswordNeverExpires = CBool(r.NewValues(0))
                End If
            Case "storepasswordusingreversibleencryption"
                r.OldValues.Add(User.StorePasswordUsingReversibleEncryption)
                If r.OldValues(0) = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.StorePasswordUsingReversibleEncryption = CBool(r.NewValues(0))
                End If
            Case "accountisdisabled"
                r.OldValues.Add(User.AccountIsDisabled)
                If r.OldValues(0) = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.AccountIsDisabled = CBool(r.NewValues(0))
                End If
            Case "smartcardisrequired"
                r.OldValues.Add(User.SmartCardIsRequiredForInteractiveLogon)
                If r.OldValues(0) = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.SmartCardIsRequiredForInteractiveLogon = CBool(r.NewValues(0))
                End If
            Case "accountistrusted"
                r.OldValues.Add(User.AccountIsTrustedForDelegation)
                If r.OldValues(0) = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.AccountIsTrustedForDelegation = CBool(r.NewValues(0))
                End If
            Case "accountissensitive"
                r.OldValues.Add(User.AccountIsSensitiveAndCannotBeDelegated)
                If r.OldValues(0) = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.AccountIsSensitiveAndCannotBeDelegated = CBool(r.NewValues(0))
                End If
            Case "usedes"
                r.OldValues.Add(User.UseDESEncryptionTypes)
                If r.OldValues(0) = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.UseDESEncryptionTypes = CBool(r.NewValues(0))
                End If
            Case "donotrequirekerberos"
                r.OldValues.Add(User.DoNotRequireKerberosPreAuthentication)
                If r.OldValues(0) = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.DoNotRequireKerberosPreAuthentication = CBool(r.NewValues(0))
                End If
            ' Same conflict check as passwordneverexpires, warning when the must-change flag is
            ' already set on the account.
            Case "usercannotchangepassword"
                r.OldValues.Add(User.UserCannotChangePassword)
                If r.OldValues(0) = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    If r.NewValues(0) = True AndAlso User.UserMustChangePasswordAtNextLogon Then
                        r.Result = BulkModifyResult.ResultType.Warning
                        r.Detail = "User Must Change Password Option is set. User will not be forced to change their password at next logon."
                    End If

                    User.UserCannotChangePassword = CBool(r.NewValues(0))
                End If
            ' The desired name is kept apart from the name actually used so that the warning can
            ' report both.
            Case "samaccountname"
                Dim desiredUserName As String = CStr(r.NewValues(0))
                Dim userName As String = CStr(r.NewValues(0))
                r.OldValues.Add(User.Properties("sAMAccountName").Value)

                If userName <> r.OldValues(0) Then
                    ' Only with the ConflictResolution instruction is the domain searched for
                    ' other accounts using the name, with a number appended until it is free. For
                    ' example, a taken "jsmith" becomes "jsmith1". Without the instruction the
                    ' name is written as given.
                    If r.Instructions = "ConflictResolution" Then
                        userName = uniqueUserName(desiredUserName, User)
                        If userName <> desiredUserName Then
                            r.Result = BulkModifyResult.ResultType.Warning
                            r.Detail = "Desired UserName '" & desiredUserName & "' already exists. Username changed to '" & userName & "' to make it unique."
                        End If
                    End If
                    ' NewValues is overwritten with the name actually used, so the recorded result
                    ' shows what was written and not what was asked for.
                    r.NewValues(0) = userName
                    'the uniqueUserName function will append a number until it finds a unique value, this could result in it returning the original value.  This will happen if the user's current value is not unique.
                    If userName = r.OldValues(0) Then
                        r.Detail &= " Username was not changed."
                    Else
                        User.Properties("sAMAccountName").Value = userName
                    End If
                Else
                    r.Result = BulkModifyResult.ResultType.NoChange
                End If

            ' Unlike sAMAccountName, the name differs from the desired one only when
            ' ConflictResolution was requested, because otherwise commonName is never changed and
            ' the warning below cannot fire.
            Case "cn"
                Dim desiredCommonName As String = CStr(r.NewValues(0))
                Dim commonName As String = CStr(r.NewValues(0))
                r.OldValues.Add(User.Properties("cn").Value)

                If commonName <> r.OldValues(0) Then
                    If r.Instructions = "ConflictResolution" Then
                        commonName = uniqueCommonName(desiredCommonName, User)
                    End If

                    If commonName <> desiredCommonName Then
                        r.Result = BulkModifyResult.ResultType.Warning
                        r.Detail = "Desired Common-Name '" & desiredCommonName & "' already exists within the container. Common-Name changed to '" & commonName & "' to make it unique."
                    End If
                    r.NewValues(0) = commonName
                    'the uniqueCommonName function will append a number until it finds a unique value, this could result in it returning the original value.  This will happen if the user's current value is not unique.
                    If commonName = r.OldValues(0) Then
                        r.Detail &= " Common-Name was not changed."
                    Else
                        ' Rename needs an entry bound by distinguished name. When the user was
                        ' opened through a <GUID=...> path, the User field is replaced with a new
                        ' wrapper that uses the same connection settings.
                        If User.Path.StartsWith("LDAP://<GUID=") Then
                            User = New SyriVanADUser("LDAP://" & User.Properties("distinguishedName").Value.ToString, User.ADCn)
                        End If

                        ' Rename takes a full RDN. For a desired name of "Smith, John",
                        ' Common.ReplaceSpecialChars is applied first, and then the comma is
                        ' backslash-escaped so that it is not read as an RDN separator.
                        commonName = "CN=" & Common.ReplaceSpecialChars(commonName).Replace(",", "\,") 'common name must be followed by the CN identifier
                        User.Rename(commonName)
                    End If
                Else
                    r.Result = BulkModifyResult.ResultType.NoChange
                End If
            ' The loop adds the property's single Value once per value present, so OldValues is
            ' empty when no UPN is set. This is what the Clear and comparison tests below check.
            Case "userprincipalname"
                For Each oldValue As String In User.Properties("userPrincipalName")
                    r.OldValues.Add(User.Properties("userPrincipalName").Value)
                Next

                If r.ModifyMode = BulkModifyTemplate.ModifyModes.Clear Then
                    If r.OldValues.Count > 0 Then
                        User.Properties("userPrincipalName").Clear()
                    Else
                        r.Result = BulkModifyResult.ResultType.NoChange
                    End If
                Else
                    Dim desiredUPN As String = CStr(r.NewValues(0))
                    Dim upn As String = CStr(r.NewValues(0))
                    If r.OldValues.Count > 0 AndAlso upn = r.OldValues(0) Then
                        r.Result = BulkModifyResult.ResultType.NoChange
                    Else
                        ' The UPN is always checked against the global catalog, excluding this
                        ' user's own entry. For example, a taken "jdoe@corp" comes back as
                        ' "jdoe1@corp". Without ConflictResolution any change becomes a
                        ' ValidationError.
                        upn = uniqueUPN(desiredUPN, User)
                        If upn <> desiredUPN Then
                            If r.Instructions <> "ConflictResolution" Then
                                r.Result = BulkModifyResult.ResultType.ValidationError
                                r.Detail = "The user principal name already exists"
                                ' Leaving here skips both the commit and the Undefined-to-Success
                                ' step, so the ValidationError stands and nothing is written.
                                Exit Sub
                            Else
                                r.Result = BulkModifyResult.ResultType.Warning
                                r.Detail = "Desired User Principal Name '" & desiredUPN & " already exists in the global catalog.  UPN changed to '" & upn & "' to make it unique."
                            End If
                        End If
                        r.NewValues(0) = upn
                        'the uniqueUPN function will append a number until it finds a unique value, this could result in it returning the original value.  This will happen if the user's current value is not unique.
                        If r.OldValues.Count > 0 AndAlso upn = r.OldValues(0) Then
                            r.Detail &= " UPN was not changed."
                        Else
                            User.Properties("userPrincipalName").Value = upn
                        End If
                    End If
                End If
            Case "memberof"
                changeMemberOf(r)
            Case "primarygroupid"
                changePrimaryGroup(r)
            ' This attribute holds one comma-separated string, so old values are split into a list
            ' and each mode rebuilds a single string. Replace compares the lists in order, so the
            ' same names in a different order still count as a change.
            Case "userworkstations"
                If User.Properties(r.AttributeName).Value IsNot Nothing Then
                    For Each oldvalue As String In User.Properties(r.AttributeName).Value.ToString.Split(CChar(","))
                        r.OldValues.Add(oldvalue)
                    Next
                End If

                Dim allValues As New StringBuilder
                If r.ModifyMode = BulkModifyTemplate.ModifyModes.Replace Then
                    If compareArrayLists(r.OldValues, r.NewValues, BulkModifyTemplate.FrameworkTypes.String) Then
                        r.Result = BulkModifyResult.ResultType.NoChange
                    Else
                        'Changes to userworkstations must be replaced as a single value.  Loop through new values to create a single value for replace.
                        For Each newValue As String In r.NewValues
                            If allValues.Length > 0 Then allValues.Append(",")
                            allValues.Append(newValue)
                        Next
                        User.Properties(r.AttributeName).Value = allValues.ToString
                    End If
                ElseIf r.ModifyMode = BulkModifyTemplate.ModifyModes.Append Then
                    ' Keeps the existing string and adds only new names not already present. For
                    ' example, "PC1,PC2" with {"PC2","PC3"} becomes "PC1,PC2,PC3" with appendCount
                    ' 1, and appendCount 0 means NoChange.
                    Dim appendCount As Integer = 0
                    If User.Properties(r.AttributeName).Value IsNot Nothing Then allValues.Append(User.Properties(r.AttributeName).Value.ToString)
                    For Each newValue As String In r.NewValues
                        If Not r.OldValues.Contains(newValue) Then
                            If allValues.Length > 0 Then allValues.Append(",")
                            allValues.Append(newValue)
                            appendCount += 1
                        End If
                    Next

                    If appendCount = 0 Then
                        r.Result = BulkModifyResult.ResultType.NoChange
                    Else
                        User.Properties(r.AttributeName).Value = allValues.ToString
                    End If
                ElseIf r.ModifyMode = BulkModifyTemplate.ModifyModes.Remove Then
                    ' Rebuilds the string from the old names that are not listed for removal. For
                    ' example, "PC1,PC2,PC3" minus {"PC2"} gives "PC1,PC3" with modifyCount 1. If
                    ' no listed name was present, the result is NoChange.
                    Dim modifyCount As Integer = 0
                    For Each oldValue As String In r.OldValues
                        If Not r.NewValues.Contains(oldValue) Then
                            If allValues.Length > 0 Then allValues.Append(",")
                            allValues.Append(oldValue)
                        Else
                            modifyCount += 1
                        End If
                    Next

                    If modifyCount = 0 Then
                        r.Result = BulkModifyResult.ResultType.NoChange
                    Else
                        User.Properties("userWorkstations").Value = allValues.ToString
                    End If
                ElseIf r.ModifyMode = BulkModifyTemplate.ModifyModes.Clear Then
                    If r.OldValues.Count > 0 Then
                        User.Properties("userWorkstations").Clear()
                    Else
                        r.Result = BulkModifyResult.ResultType.NoChange
                    End If
                End If
            ' The comparison is an exact string match of the current parent's ADsPath with the
            ' first new value, so the new value must be a full LDAP path in the same form for
            ' NoChange to be detected.
            Case "parentcontainer"
                r.OldValues.Add(User.Parent.Path)
                If r.OldValues(0).ToString = r.NewValues(0).ToString Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    ' An entry opened through a <GUID=...> path is rebound by its distinguished name before the move.
                    If User.Path.StartsWith("LDAP://<GUID=") Then
                        User = New SyriVanADUser("LDAP://" & User.Properties("distinguishedName").Value.ToString, User.ADCn)
                    End If

                    ' The target container is bound with the same credentials and authentication
                    ' type as the user's connection before the move.
                    Dim newParent As New DirectoryEntry(r.NewValues(0).ToString, User.ADCn.UserName, User.ADCn.Password, User.ADCn.AuthenticationType)
                    User.MoveTo(newParent)
                End If
            ' The numeric and remote-session cases compare the property with the Object new value
            ' through Visual Basic late-bound equality, and convert with CInt, CBool or a cast to
            ' the wrapper's enum only when writing.
            Case "maxdisconnectiontime"
                r.OldValues.Add(User.MaxDisconnectionTime)
                If User.MaxDisconnectionTime = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.MaxDisconnectionTime = CInt(r.NewValues(0))
                End If
            Case "maxconnectiontime"
                r.OldValues.Add(User.MaxConnectionTime)
                If User.MaxConnectionTime = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.MaxConnectionTime = CInt(r.NewValues(0))
                End If
            Case "maxidletime"
                r.OldValues.Add(User.MaxIdleTime)
                If User.MaxIdleTime = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.MaxIdleTime = CInt(r.NewValues(0))
                End If
            Case "brokenconnectionaction"
                r.OldValues.Add(User.BrokenConnectionAction)
                If User.BrokenConnectionAction = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.BrokenConnectionAction = CType(CInt(r.NewValues(0)), SyriVanADUser.BrokenConnectionActions)
                End If
            Case "reconnectionaction"
                r.OldValues.Add(User.ReconnectionAction)
                If User.ReconnectionAction = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.ReconnectionAction = CType(CInt(r.NewValues(0)), SyriVanADUser.ReconnectionActions)
                End If
            Case "enableremotecontrol"
                r.OldValues.Add(User.EnableRemoteControl)
                If User.EnableRemoteControl = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.EnableRemoteControl = CInt(r.NewValues(0))
                End If
            Case "connectclientdrivesatlogon"
                r.OldValues.Add(User.ConnectClientDrivesAtLogon)
                If User.ConnectClientDrivesAtLogon = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.ConnectClientDrivesAtLogon = CBool(r.NewValues(0))
                End If
            Case "connectclientprintersatlogon"
                r.OldValues.Add(User.ConnectClientPrintersAtLogon)
                If User.ConnectClientPrintersAtLogon = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.ConnectClientPrintersAtLogon = CBool(r.NewValues(0))
                End If
            Case "defaulttomainprinter"
                r.OldValues.Add(User.DefaultToMainPrinter)
                If User.DefaultToMainPrinter = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.DefaultToMainPrinter = CBool(r.NewValues(0))
                End If
            ' Clear sets the program to Nothing and is NoChange when it is already Nothing.
            ' Replace compares with the first new value.
            Case "terminalservicesinitialprogram"
                r.OldValues.Add(User.TerminalServicesInitialProgram)
                If r.ModifyMode = BulkModifyTemplate.ModifyModes.Clear Then
                    If User.TerminalServicesInitialProgram Is Nothing Then
                        r.Result = BulkModifyResult.ResultType.NoChange
                    Else
                        User.TerminalServicesInitialProgram = Nothing
                    End If
                ElseIf r.ModifyMode = BulkModifyTemplate.ModifyModes.Replace Then
                    If User.TerminalServicesInitialProgram = r.NewValues(0) Then
                        r.Result = BulkModifyResult.ResultType.NoChange
                    Else
                        User.TerminalServicesInitialProgram = CStr(r.NewValues(0))
                    End If
                End If
            Case "terminalservicesworkdirectory"
                r.OldValues.Add(User.TerminalServicesWorkDirectory)
                If r.ModifyMode = BulkModifyTemplate.ModifyModes.Clear Then
                    If User.TerminalServicesWorkDirectory Is Nothing Then
                        r.Result = BulkModifyResult.ResultType.NoChange
                    Else
                        User.TerminalServicesWorkDirectory = Nothing
                    End If
                ElseIf User.TerminalServicesWorkDirectory = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.TerminalServicesWorkDirectory = CStr(r.NewValues(0))
                End If
            Case "terminalserviceshomedirectory"
                r.OldValues.Add(User.TerminalServicesHomeDirectory)
                If r.ModifyMode = BulkModifyTemplate.ModifyModes.Replace Then
                    If User.TerminalServicesHomeDirectory = r.NewValues(0) Then
                        r.Result = BulkModifyResult.ResultType.NoChange
                    Else
                        User.TerminalServicesHomeDirectory = CStr(r.NewValues(0))
                    End If
                ElseIf r.ModifyMode = BulkModifyTemplate.ModifyModes.Clear Then
                    If User.TerminalServicesHomeDirectory Is Nothing Then
                        r.Result = BulkModifyResult.ResultType.NoChange
                    Else
                        User.TerminalServicesHomeDirectory = Nothing
                    End If
                End If
            Case "terminalserviceshomedrive"
                r.OldValues.Add(User.TerminalServicesHomeDrive)
                If r.ModifyMode = BulkModifyTemplate.ModifyModes.Replace Then
                    If User.TerminalServicesHomeDrive = r.NewValues(0) Then
                        r.Result = BulkModifyResult.ResultType.NoChange
                    Else
                        User.TerminalServicesHomeDrive = CStr(r.NewValues(0))
                    End If
                ElseIf r.ModifyMode = BulkModifyTemplate.ModifyModes.Clear Then
                    If User.TerminalServicesHomeDrive Is Nothing Then
                        r.Result = BulkModifyResult.ResultType.NoChange
                    Else
                        User.TerminalServicesHomeDrive = Nothing
                    End If
                End If
            Case "allowlogon"
                r.OldValues.Add(User.AllowLogon)
                If User.AllowLogon = r.NewValues(0) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else
                    User.AllowLogon = CBool(r.NewValues(0))
                End If
            Case "terminalservicesprofilepath"
                r.OldValues.Add(User.TerminalServicesProfilePath)
                If r.ModifyMode = BulkModifyTemplate.ModifyModes.Clear Then
                    ' Unlike the other remote-session strings, Clear here writes an empty string
                    ' and treats either Nothing or an empty string as already clear.
                    If User.TerminalServicesProfilePath Is Nothing Or User.TerminalServicesProfilePath = "" Then
                        r.Result = BulkModifyResult.ResultType.NoChange
                    Else
                        User.TerminalServicesProfilePath = ""
                    End If
                ElseIf r.ModifyMode = BulkModifyTemplate.ModifyModes.Replace Then
                    If User.TerminalServicesProfilePath = r.NewValues(0) Then
                        r.Result = BulkModifyResult.ResultType.NoChange
                    Else
                        User.TerminalServicesProfilePath = CStr(r.NewValues(0))
                    End If
                End If
            ' No old value is recorded for a password. A value of five asterisks is rejected as a
            ' ValidationError exactly like a missing one, and the password is set only otherwise.
            Case "password"
                If r.NewValues.Count = 0 Then
                    r.Result = BulkModifyResult.ResultType.ValidationError
                    r.Detail = "Password not supplied"
                ElseIf r.NewValues(0) = "*****" Then
                    r.Result = BulkModifyResult.ResultType.ValidationError
                    r.Detail = "Password not supplied"
                Else
                    User.SetPassword(r.NewValues(0).ToString)
                    r.Detail = "Password Changed. Note: Rollback is not supported."
                End If
            ' Any other attribute is read value by value in the form its FrameworkType expects.
            ' Large integers are converted to Int64 and strings are read through ToString, so they
            ' compare with new values of the same .NET type.
            Case Else
                For i As Integer = 0 To User.Properties(r.AttributeName).Count - 1
                    Select Case r.FrameworkType
                        Case BulkModifyTemplate.FrameworkTypes.IADsLargeInteger
                            r.OldValues.Add(SyriVanADUser.IADsLargeIntegerToInt64(CType(User.Properties(r.AttributeName)(i), ActiveDs.IADsLargeInteger)))
                        Case BulkModifyTemplate.FrameworkTypes.String
                            r.OldValues.Add(User.Properties(r.AttributeName)(i).ToString)
                        Case Else
                            r.OldValues.Add(User.Properties(r.AttributeName)(i))
                    End Select
                Next

                ' A Replace whose ordered old and new lists already match is NoChange, and nothing
                ' is touched.
                If r.ModifyMode = BulkModifyTemplate.ModifyModes.Replace AndAlso compareArrayLists(r.OldValues, r.NewValues, r.FrameworkType) Then
                    r.Result = BulkModifyResult.ResultType.NoChange
                Else

                    Dim modifyCount As Integer = 0

                    'clear the attribute if this is a replace or a clear
                    If r.ModifyMode = BulkModifyTemplate.ModifyModes.Replace Or r.ModifyMode = BulkModifyTemplate.ModifyModes.Clear Then
                        If r.OldValues.Count > 0 Then
                            User.Properties(r.AttributeName).Clear()
                            modifyCount += 1
                        Else
                            If r.ModifyMode = BulkModifyTemplate.ModifyModes.Clear Then
                                r.Result = BulkModifyResult.ResultType.NoChange
                            End If
                        End If
                    End If

                    If r.ModifyMode <> BulkModifyTemplate.ModifyModes.Clear Then

                        ' In Append mode a value already in OldValues is skipped. For example, old
                        ' {a, b} with new {b, c} adds only c, so modifyCount is 1. Replace adds
                        ' every new value after the clear.
                        For Each newValue As Object In r.NewValues
                            If r.ModifyMode = BulkModifyTemplate.ModifyModes.Append Or r.ModifyMode = BulkModifyTemplate.ModifyModes.Replace Then
                                Select Case r.FrameworkType
                                    Case BulkModifyTemplate.FrameworkTypes.IADsLargeInteger
                                        If r.ModifyMode = BulkModifyTemplate.ModifyModes.Append And r.OldValues.Contains(newValue) Then
                                            'do nothing, this value already exists!
                                        Else
                                            ' Int64 new values are converted back to the COM
                                            ' large-integer form before they are stored.
                                            User.Properties(r.AttributeName).Add(SyriVanADUser.Int64ToIADsLargeInteger(CLng(newValue)))
                                            modifyCount += 1
                                        End If
                                    Case Else
                                        If r.ModifyMode = BulkModifyTemplate.ModifyModes.Append And r.OldValues.Contains(newValue) Then
                                            'do nothing, this value already exists!
                                        Else
                                            User.Properties(r.AttributeName).Add(newValue)
                                            modifyCount += 1
                                        End If
                                End Select
                            ElseIf r.ModifyMode = BulkModifyTemplate.ModifyModes.Remove Then
                                ' Byte arrays are matched element by element because Contains on
                                ' arrays compares references. Only the first matching value is
                                ' removed.
                                If newValue.GetType Is GetType(Byte()) Then
                                    For i As Integer = 0 To User.Properties(r.AttributeName).Count - 1
                                        If isArrayEqual(CType(User.Properties(r.AttributeName)(i), Array), CType(newValue, Array)) Then  'only need to remove first value, should never be more than one per user
                                            User.Properties(r.AttributeName).RemoveAt(i)
                                            modifyCount += 1
                                            Exit For
                                        End If
                                    Next
                                ElseIf User.Properties(r.AttributeName).Contains(newValue) Then
                                    User.Properties(r.AttributeName).Remove(newValue)
                                    modifyCount += 1
                                End If
                            End If
                        Next
                    End If

                    ' A count of zero, such as a Remove of values that are not present or an
                    ' Append of values that all exist, gives NoChange so that no commit is made.
                    If modifyCount = 0 Then
                        r.Result = BulkModifyResult.ResultType.NoChange
                    End If
                End If
        End Select

        ' The single commit for everything the branch staged. Group membership edits and the
        ' primary group commit have already taken effect by this point.
        If Not (r.Result = BulkModifyResult.ResultType.NoChange _
          Or r.Result = BulkModifyResult.ResultType.ValidationError _
          Or r.Result = BulkModifyResult.ResultType.Failure) Then
            User.CommitChanges()
        End If

        ' Only a result that no branch set becomes Success. A Warning stays a Warning even though
        ' its change was committed.
        If r.Result = BulkModifyResult.ResultType.Undefined Then
            r.Result = BulkModifyResult.ResultType.Success
        End If
        
    End Sub

    ''' <summary>
    ''' Equal only when the lengths match and every pair of elements is equal under Visual Basic
    ''' late-bound "=". Two empty arrays are equal.
    ''' </summary>
    Private Function isArrayEqual(ByVal arr1 As Array, ByVal arr2 As Array) As Boolean
        If arr1.Length = arr2.Length Then
            For i As Long = 0 To arr2.Length - 1
                If Not arr1(i) = arr2(i) Then Return False
            Next
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Old values are the user's group DNs from GetGroups. Replace first removes the user from
    ''' every current group not listed, except the one matching primaryGroupDN. Then each listed
    ''' group is added when missing (Append or Replace) or removed when present (Remove). Each
    ''' change is made by invoking Add or Remove on the group entry itself.
    ''' </summary>
    Private Sub changeMemberOf(ByVal r As BulkModifyResult)
        Dim modified As Boolean = False

        getUserGroups(r)

        ' The shortcut needs both lists to match in the same order. The same groups in a different
        ' order fall through to the per-group loops, which then find nothing to add or remove.
        If compareArrayLists(r.OldValues, r.NewValues, BulkModifyTemplate.FrameworkTypes.String) AndAlso (r.ModifyMode = BulkModifyTemplate.ModifyModes.Append Or r.ModifyMode = BulkModifyTemplate.ModifyModes.Replace) Then
            r.Result = BulkModifyResult.ResultType.NoChange
            Exit Sub
        End If

        If r.ModifyMode = BulkModifyTemplate.ModifyModes.Replace Then
            For Each oldValue As String In r.OldValues
                If Not r.NewValues.Contains(oldValue) Then
                    If oldValue = primaryGroupDN Then
                        r.Result = BulkModifyResult.ResultType.Warning
                        r.Detail &= "Unable to remove user from it's primary group. '" & primaryGroupDN & "' was not specified in the replace.  Primary group membership must be changed to remove the user from this group."
                    Else
                        modified = True
                        Dim group As New DirectoryEntry("LDAP://" & oldValue, User.ADCn.UserName, User.ADCn.Password, User.ADCn.AuthenticationType)
                        ' Group membership is changed by calling Remove on the group entry. This
                        ' takes effect at once, outside the user's property cache, so a later
                        ' failed commit does not undo it. Group entries are bound with the
                        ' credentials in User.ADCn.
                        group.Invoke("Remove", New Object() {User.Path})
                        group.Dispose()
                    End If
                End If
            Next
        End If

        ' In Remove mode a listed group the user is not in is ignored. In Append or Replace mode a
        ' listed group the user is already in is left alone.
        For Each newValue As String In r.NewValues
            If r.OldValues.Contains(newValue) Then
                'existing member, only removed when the mode is remove
                If r.ModifyMode = BulkModifyTemplate.ModifyModes.Remove Then
                    If newValue = primaryGroupDN Then
                        r.Result = BulkModifyResult.ResultType.Warning
                        r.Detail &= "Unable to remove user from it's primary group. '" & primaryGroupDN & "' was specified to be removed.  Primary group membership must be changed to remove the user from this group."
                    Else
                        modified = True
                        Dim group As New DirectoryEntry("LDAP://" & newValue, User.ADCn.UserName, User.ADCn.Password, User.ADCn.AuthenticationType)
                        group.Invoke("Remove", New Object() {User.Path})
                        group.Dispose()
                    End If
                End If
            ElseIf r.ModifyMode = BulkModifyTemplate.ModifyModes.Append Or r.ModifyMode = BulkModifyTemplate.ModifyModes.Replace Then
                modified = True
                Dim group As New DirectoryEntry("LDAP://" & newValue, User.ADCn.UserName, User.ADCn.Password, User.ADCn.AuthenticationType)
                group.Invoke("Add", New Object() {User.Path})
                group.Dispose()
            End If
        Next

        ' With no group changed and no warning, the result is NoChange, so modify skips the user
        ' commit. A warning stays a Warning even if nothing changed.
        If Not modified And r.Result = BulkModifyResult.ResultType.Undefined Then
            r.Result = BulkModifyResult.ResultType.NoChange
        End If

        If modified Then _groupMembershipModified = True


    End Sub

    ''' <summary>
    ''' Unlike the other cases, this one commits immediately so that a refused ID can be reported
    ''' with the membership hint. A successful commit sets Success, and modify then commits again. A
    ''' Failure skips the second commit.
    ''' </summary>
    Private Sub changePrimaryGroup(ByVal r As BulkModifyResult)
        r.OldValues.Add(User.Properties("primaryGroupId").Value)

        If r.OldValues(0) = r.NewValues(0) Then
            r.Result = BulkModifyResult.ResultType.NoChange
        Else
            ' The flag is raised before the commit, so it stays set even when the directory
            ' refuses the new primary group.
            _groupMembershipModified = True
            Dim newPrimaryGroupId As Integer = CInt(r.NewValues(0))
            User.Properties(r.AttributeName).Value = newPrimaryGroupId

            Try
                User.CommitChanges()
                r.Result = BulkModifyResult.ResultType.Success
            Catch ex As Exception
                r.Result = BulkModifyResult.ResultType.Failure
                r.Detail = "Failure setting Primary GroupId.  Note: User must already be a member of the specified group. " & ex.Message
                ' The refused value is dropped from the cache, so later commits for this user do
                ' not send it again.
                User.RefreshCache()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills OldValues with the group names returned by the user wrapper's GetGroups, which
    ''' changeMemberOf compares as DN strings.
    ''' </summary>
    Private Sub getUserGroups(ByVal r As BulkModifyResult)
        For Each oldValue As String In User.GetGroups()
            r.OldValues.Add(oldValue)
        Next
    End Sub

    ''' <summary>
    ''' Walks up from the user's parent container, disposing each entry it leaves, until it reaches
    ''' an entry of class domainDNS or one with no parent. For example, a user in OU=Staff directly
    ''' under the domain stops at the domain entry. The result is cached in root.
    ''' </summary>
    Private Sub getRoot()
        If root Is Nothing Then
            Dim currentContainer As DirectoryEntry = User.Parent
            Do Until currentContainer.Parent Is Nothing
                Dim parentDE As DirectoryEntry = currentContainer
                currentContainer = currentContainer.Parent
                parentDE.Dispose()

                If currentContainer.SchemaClassName = "domainDNS" Then
                    Exit Do
                End If
            Loop
            root = currentContainer
        End If
    End Sub

    Private Sub getForest()
        'to get this value, get the root and then open the parent entry to access the Parent's Properties collection
        If forest Is Nothing Then
            If root Is Nothing Then getRoot()
            Dim ldap As String = "LDAP://" & root.Properties("fSMORoleOwner").Value
            Dim ntdsSettings As New DirectoryEntry(ldap)
            ldap = "LDAP://" & ntdsSettings.Parent.Properties("dnsHostName").Value & "/RootDSE"
            Dim rootDSE As New DirectoryEntry(ldap)
            ldap = "GC://" & rootDSE.Properties("rootDomainNamingContext").Value

            forest = New DirectoryEntry(ldap)
            rootDSE.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Searches the global catalog for the UPN, excluding this user's own GUID so that its current
    ''' value counts as free. While a match exists, an increasing number is inserted before "@", so
    ''' "jdoe@corp" becomes "jdoe1@corp", then "jdoe2@corp". A UPN without "@" makes Substring throw
    ''' once a conflict is found.
    ''' </summary>
    Private Function uniqueUPN(ByVal upn As String, ByRef user As SyriVanADUser) As String
        If forest Is Nothing Then getForest()

        Dim originalUPN As String = upn
        Dim appendNumber As Integer = 0

        Do
            Using searcher As New DirectorySearcher(forest, "(&(userPrincipalName=" & upn & ")(!objectGUID=" & user.GUIDasOctetString & "))")
                Try
                    If searcher.FindAll.Count = 0 Then
                        ' The result is returned by assigning the function name and then leaving
                        ' the loop.
                        uniqueUPN = upn
                        Exit Do
                    End If
                Catch ex As Exception
                    Throw ex
                End Try
            End Using
            appendNumber += 1
            upn = originalUPN.Substring(0, originalUPN.IndexOf("@")) & appendNumber & originalUPN.Substring(originalUPN.IndexOf("@"))
        Loop

    End Function

    ''' <summary>
    ''' Looks only one level below the user's container, since a common name only has to be unique
    ''' among siblings. The number is appended to the end of the name, so "John Smith" becomes "John
    ''' Smith1". Because user is ByRef and modify passes the User field, the rebinding below
    ''' replaces this object's User.
    ''' </summary>
    Private Function uniqueCommonName(ByVal cn As String, ByRef user As SyriVanADUser) As String
        ' An entry opened through a <GUID=...> path is rebound by its distinguished name first.
        If user.Path.StartsWith("LDAP://<GUID=") Then
            user = New SyriVanADUser("LDAP://" & user.Properties("distinguishedName").Value.ToString, user.ADCn)
        End If

        Dim parent As DirectoryEntry = user.Parent
        Dim originalCN As String = cn
        Dim appendNumber As Integer

        Do
            ' The candidate name goes through Common.ReplaceSpecialChars before it is placed in
            ' the filter, and the user's own GUID is excluded so that its current name counts as
            ' free.
            Using searcher As New DirectorySearcher(parent, "(&(cn=" & Common.ReplaceSpecialChars(cn) & ")(!objectGUID=" & user.GUIDasOctetString & "))")
                searcher.SearchScope = SearchScope.OneLevel
                Try
                    If searcher.FindAll.Count = 0 Then
                        Return cn
                    End If
                Catch ex As Exception
                    Throw ex
                End Try
            End Using
            appendNumber += 1
            cn = originalCN & appendNumber
        Loop
    End Function

    ''' <summary>
    ''' Searches the cached domain entry and everything below it for another account with the
    ''' candidate sAMAccountName, excluding this user. The number is appended to the end, so
    ''' "jsmith" becomes "jsmith1", then "jsmith2".
    ''' </summary>
    Private Function uniqueUserName(ByVal userName As String, ByRef user As SyriVanADUser) As String
        If root Is Nothing Then getRoot()

        Dim originalUserName As String = userName
        Dim appendNumber As Integer

        Do
            Dim searchText As String = "(&(sAMAccountName=" & userName & ")(!objectGUID=" & user.GUIDasOctetString & "))"
            Using searcher As New DirectorySearcher(root, searchText)
                Try
                    If searcher.FindAll().Count = 0 Then
                        Return userName
                    End If
                Catch ex As Exception
                    Throw ex
                End Try
            End Using
            appendNumber += 1
            userName = originalUserName & appendNumber.ToString
        Loop
    End Function

    ''' <summary>
    ''' An order-sensitive comparison: the counts must match and each position must be equal. Byte
    ''' arrays are compared through their Base64 text. Other values use Equals, so a boxed Int32 5
    ''' does not equal an Int64 5, and {"a","b"} does not equal {"b","a"}.
    ''' </summary>
    Private Function compareArrayLists(ByVal arrayList1 As ArrayList, ByVal arrayList2 As ArrayList, ByVal frameworkType As BulkModifyTemplate.FrameworkTypes) As Boolean
        If arrayList1.Count <> arrayList2.Count Then
            Return False
        Else
            For i As Integer = 0 To arrayList1.Count - 1
                If frameworkType = BulkModifyTemplate.FrameworkTypes.ByteArray Then
                    If Convert.ToBase64String(CType(arrayList1.Item(i), Byte())) <> Convert.ToBase64String(CType(arrayList2.Item(i), Byte())) Then
                        Return False
                    End If
                Else
                    If Not arrayList1.Item(i).Equals(arrayList2.Item(i)) Then
                        Return False
                    End If
                End If
            Next
            Return True
        End If
    End Function

End Class
