' Provides an input control for one distinguished-name value in a bulk modify, where a tri-state
' checkbox chooses between replacing the value, clearing it or leaving it alone. Verification runs
' on a BackgroundWorker. The check button locks the inputs and passes the typed text to DoWork,
' which resolves it through the AD binding by a direct bind first and a user search second.
' RunWorkerCompleted then writes the result back and unlocks the inputs. The field _dn carries the
' resolved name between these steps, and an empty value means failure. setLabel keeps at most one
' status label visible and derives IsVerified from it, while a timer animates the waiting label.
#Region " Imports "

Imports System.DirectoryServices
Imports SolreNo

#End Region

Public Class DistinguishedName

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Last distinguished name resolved by DoWork; empty means nothing was resolved, and switching
    ''' the checkbox back to Checked restores this value into the text box.
    ''' </summary>
    Dim _dn As String
    Dim _verified As Boolean
    ''' <summary>
    ''' Must be assigned before the check button is used, because DoWork builds its bind path and
    ''' search root from it.
    ''' </summary>
    Dim _adBinding As SyriVanLDAPBinding
    Dim _attributeName As String = ""
    ''' <summary>
    ''' Each "?" is replaced with the escaped search text, so "?*" becomes a prefix match on all six
    ''' attributes; typing smi yields (DisplayName=smi*), (cn=smi*) and so on, restricted to user
    ''' objects.
    ''' </summary>
    Public SearchFilter As String = "(&(objectCategory=person)(objectClass=user)(|(DisplayName=?*)(cn=?*)(sAMAccountName=?*)(userPrincipalName=?*)(sn=?*)(mail=?*)))"

    Public Property AttributeName() As String
        Get
            Return _attributeName
        End Get
        Set(ByVal Value As String)
            _attributeName = Value
        End Set
    End Property

    Public Property ADBinding() As SyriVanLDAPBinding
        Get
            Return _adBinding
        End Get
        Set(ByVal Value As SyriVanLDAPBinding)
            _adBinding = Value
        End Set
    End Property

    ''' <summary>
    ''' Maps the tri-state checkbox to a mode: Checked is Replace, Indeterminate is Clear, Unchecked
    ''' is None. Setting the mode fires CheckStateChanged, which updates the text box and enabled
    ''' state; any other mode value throws.
    ''' </summary>
    Public Property ModifyMode() As BulkModifyTemplate.ModifyModes
        Get
            'Replace when checked

            If Me.chkEnable.CheckState = CheckState.Checked Then
                Return BulkModifyTemplate.ModifyModes.Replace
            ElseIf Me.chkEnable.CheckState = CheckState.Indeterminate Then
                Return BulkModifyTemplate.ModifyModes.Clear
            Else
                Return BulkModifyTemplate.ModifyModes.None
            End If
        End Get
        Set(ByVal Value As BulkModifyTemplate.ModifyModes)
            Select Case Value
                Case BulkModifyTemplate.ModifyModes.None
                    Me.chkEnable.CheckState = CheckState.Unchecked
                Case BulkModifyTemplate.ModifyModes.Clear
                    Me.chkEnable.CheckState = CheckState.Indeterminate
                Case BulkModifyTemplate.ModifyModes.Replace
                    Me.chkEnable.CheckState = CheckState.Checked
                Case Else
                    Throw New Exception("Modify Mode specified is not supported")
            End Select
        End Set
    End Property

    Public Property DistinguishedName() As String
        Get
            Return Me.txtDN.Text
        End Get
        Set(ByVal Value As String)
            Me.txtDN.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' True only while the OK label is shown, so any later edit of the text resets it through
    ''' TextChanged.
    ''' </summary>
    Public ReadOnly Property IsVerified() As Boolean
        Get
            Return _verified
        End Get
    End Property

    ''' <summary>
    ''' Assigning txtDN.Text here fires txtDN_TextChanged first, which marks the value unverified;
    ''' the setLabel call that follows each assignment overrides that.
    ''' </summary>
    Private Sub chkEnable_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnable.CheckStateChanged
        If Me.chkEnable.CheckState = CheckState.Checked Then
            'Get the value if one already exists 
            If _dn <> "" Then
                Me.txtDN.Text = _dn
                ' Must come after the text assignment, otherwise the TextChanged handler would
                ' leave the restored value marked unverified.
                Me.setLabel(Me.lblDNOK)
            End If

        ElseIf Me.chkEnable.CheckState = CheckState.Unchecked Then
            Me.txtDN.Text = ""
            Me.setLabel(Nothing)
        Else
            ' The placeholder text makes TextChanged show the unverified label, so
            ' setLabel(Nothing) hides it again.
            Me.txtDN.Text = "<Clear Attribute>"
            Me.setLabel(Nothing)
        End If

        ' Only the Checked state allows editing and verifying; Clear and None carry no
        ' user-entered value.
        Me.txtDN.Enabled = (Me.chkEnable.CheckState = CheckState.Checked)
        Me.bttnCheckDN.Enabled = (Me.chkEnable.CheckState = CheckState.Checked)
    End Sub

    ''' <summary>
    ''' The text arrives as e.Argument rather than being read from txtDN, so this worker-thread code
    ''' reads no control.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Reset first so that every failure path below leaves _dn empty, which RunWorkerCompleted
        ' treats as an error.
        _dn = ""
        Dim dnText As String = CStr(e.Argument)

        Try
            Dim u As SyriVanADUser = Nothing

            Try
                ' First attempt: treat the input as a full DN appended to the base path, e.g. base
                ' + "/CN=x,OU=y,DC=z"; if that bind or property read throws, the search below runs
                ' instead.
                u = New SyriVanADUser(Me.ADBinding.LDAPBaseBind.ToString + "/" + dnText, ADBinding)
                _dn = u.Properties("distinguishedName").Value
            Catch ex As Exception
                'check if value provided is a unique user
                Dim userDN As String = ""
                Dim dirRoot As DirectoryEntry = Nothing

                ' Fallback: search the root entry for a user whose name attributes start with the
                ' typed text.
                Try
                    dirRoot = ADBinding.GetRootEntry

                    ' Escaping keeps characters in the input from breaking the LDAP filter syntax
                    ' before it is substituted for every "?".
                    Dim searchValue As String = Common.ReplaceSpecialChars(dnText)
                    Dim sFilter As String = Me.SearchFilter.Replace("?", searchValue)
                    userDN = SyriVanADUserSearch.FindUser(sFilter, dirRoot, SyriVanADUserSearch.MultipleMatchAction.PromptSelection, Nothing, 1000, Nothing)

                    ' An empty result means no user was found, so u stays Nothing and _dn stays
                    ' empty.
                    If userDN = "" Then
                        _dn = ""
                    Else
                        u = New SyriVanADUser(userDN, ADBinding)
                    End If
                    If Not u Is Nothing Then
                        _dn = u.Properties("distinguishedName").Value
                    End If
                Catch ex2 As Exception
                Finally
                    ' The root entry is disposed whether the search succeeded or not; a failed
                    ' dispose also counts as a failed lookup.
                    If Not dirRoot Is Nothing Then
                        Try
                            dirRoot.Dispose()
                        Catch ex3 As Exception
                            _dn = ""
                        End Try
                    End If
                End Try

            End Try
            ' Disposes the user object created by whichever attempt succeeded.
            If u IsNot Nothing Then u.Dispose()
        Catch ex As Exception
            _dn = ""
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork has finished, so reading _dn here sees the worker's final
    ''' value.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Me.Timer1.Enabled = False
        Me.lblPleaseWait.Text = "Please wait"
        If _dn = "" Then
            Me.setLabel(lblDNError)
        Else
            ' Replaces short input, such as a name found by the search, with the full resolved DN.
            If Me.txtDN.Text <> _dn Then
                'Update the text box with the full DN
                Me.txtDN.Text = _dn
            End If
            ' Called after the text update so the TextChanged handler's unverified label is
            ' replaced by the OK label.
            Me.setLabel(lblDNOK)
        End If

        Me.txtDN.Enabled = True
        Me.chkEnable.Enabled = True
        Me.bttnCheckDN.Enabled = True
    End Sub

    ''' <summary>
    ''' Disabling the inputs stops a second RunWorkerAsync while the worker is busy, which
    ''' BackgroundWorker rejects with an exception.
    ''' </summary>
    Private Sub bttnCheckDN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCheckDN.Click
        'Call back end and verify that value entered is correct
        If Me.txtDN.Text = "" Then
            MessageBox.Show("Please enter a distinguished name to verify", "Input Required", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            'Check it exists
            setLabel(Me.lblPleaseWait)
            Me.Timer1.Enabled = True
            Me.txtDN.Enabled = False
            Me.chkEnable.Enabled = False
            Me.bttnCheckDN.Enabled = False
            Me.BackgroundWorker1.RunWorkerAsync(Me.txtDN.Text)
        End If
    End Sub

    ''' <summary>
    ''' Passing Nothing hides every label; passing a label shows only that one. _verified becomes
    ''' True only for lblDNOK.
    ''' </summary>
    Private Sub setLabel(ByVal label As Label)
        'Toggles display of labels
        _verified = (label Is Me.lblDNOK)
        If label Is Nothing Then
            'Make all invisible
            Me.lblUnverified.Visible = False
            Me.lblDNOK.Visible = False
            Me.lblDNError.Visible = False
            Me.lblPleaseWait.Visible = False
        Else
            ' If the requested label is already visible, the label states are left as they are.
            If Not label.Visible Then
                'Make all invisible
                Me.lblUnverified.Visible = False
                Me.lblDNOK.Visible = False
                Me.lblDNError.Visible = False
                Me.lblPleaseWait.Visible = False
                'Make the selected label visible
                label.Visible = True
            End If
        End If

    End Sub

    Private Sub txtDN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDN.TextChanged
        'Display as unverified
        If Me.txtDN.Text = "" Then
            Me.setLabel(Nothing)
        Else
            Me.setLabel(Me.lblUnverified)
        End If
    End Sub

    ''' <summary>
    ''' "Please wait" is 11 characters, so nine dots are added one per tick until the length reaches
    ''' 20, and then the text resets.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Me.lblPleaseWait.Text.Length < 20 Then
            Me.lblPleaseWait.Text += "."
        Else
            Me.lblPleaseWait.Text = "Please wait"
        End If
    End Sub
End Class
