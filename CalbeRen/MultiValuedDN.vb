''' <summary>
''' Lets a user build a list of distinguished names for one multi-valued attribute and choose how a
''' bulk change applies them. The Check button verifies a typed name off the UI thread. It disables
''' the entry panel and starts a timer and a background worker. The worker leaves its result in _dn,
''' and the completion handler reads _dn, shows one of four status labels and re-enables the panel.
''' Names reach the list box through the Add button, and getValues returns them unless the None or
''' Clear option is selected.
''' </summary>
Public Class MultiValuedDN
#Region " Module level variables "
    Private _adBinding As SyriVanLDAPBinding
    Private _dn As String
    Private _attributeName As String = ""
    ''' <summary>
    ''' Each "?" is replaced with the processed input in DoWork, so one typed value is tried against
    ''' six attributes as a prefix match; for example, input smith turns "(sn=?*)" into
    ''' "(sn=smith*)".
    ''' </summary>
    Public SearchFilter As String = "(&(objectCategory=person)(objectClass=user)(|(DisplayName=?*)(cn=?*)(sAMAccountName=?*)(userPrincipalName=?*)(sn=?*)(mail=?*)))"
#End Region
#Region "Properties"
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
    ''' The getter tests the radio buttons in a fixed order and returns the first one checked. The
    ''' setter leaves the buttons unchanged for any value outside the five listed cases.
    ''' </summary>
    Public Property ModifyMode() As BulkModifyTemplate.ModifyModes
        Get
            If optNone.Checked Then
                Return BulkModifyTemplate.ModifyModes.None
            ElseIf optReplace.Checked Then
                Return BulkModifyTemplate.ModifyModes.Replace
            ElseIf optRemove.Checked Then
                Return BulkModifyTemplate.ModifyModes.Remove
            ElseIf optClear.Checked Then
                Return BulkModifyTemplate.ModifyModes.Clear
            ElseIf optAppend.Checked Then
                Return BulkModifyTemplate.ModifyModes.Append
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As BulkModifyTemplate.ModifyModes)
            Select Case Value
                Case BulkModifyTemplate.ModifyModes.Append
                    optAppend.Checked = True
                Case BulkModifyTemplate.ModifyModes.Clear
                    optClear.Checked = True
                Case BulkModifyTemplate.ModifyModes.None
                    optNone.Checked = True
                Case BulkModifyTemplate.ModifyModes.Remove
                    optRemove.Checked = True
                Case BulkModifyTemplate.ModifyModes.Replace
                    optReplace.Checked = True
            End Select
        End Set
    End Property
    ''' <summary>
    ''' The getter delegates to getValues, so it also honours the selected mode. The setter appends
    ''' to the items already in the list box without clearing them.
    ''' </summary>
    Public Property Values() As ArrayList
        Get
            Return Me.getValues
        End Get
        Set(ByVal Value As ArrayList)
            Dim value1 As String
            For Each value1 In Value
                lbDN.Items.Add(value1)
            Next value1
        End Set
    End Property

    Public Function getValues() As ArrayList
        Dim lValues As New ArrayList
        Dim value As String
        ' For None and Clear the list box items are ignored and an empty list is returned, even
        ' when the list box still holds names.
        If optNone.Checked = False And optClear.Checked = False Then
            For Each value In lbDN.Items
                lValues.Add(value)
            Next value
        End If
        Return lValues
    End Function
#End Region
    Private Sub bttnCheckDN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCheckDN.Click
        If txtDN.Text = "" Then
            MessageBox.Show("Please enter a distinguished name to verify", "Input Required", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' The wait label is shown and the timer started before the worker runs. The panel
            ' stays disabled until RunWorkerCompleted re-enables it.
            Me.setLabel(lblPleaseWait)
            Me.Timer1.Enabled = True
            pnlMVString.Enabled = False
            Me.BackgroundWorker1.RunWorkerAsync(txtDN.Text)
        End If
    End Sub

    ''' <summary>
    ''' Shows at most one of the four status labels, and Nothing hides all of them. If the requested
    ''' label is already visible, nothing changes.
    ''' </summary>
    Private Sub setLabel(ByVal label As Label)
        If label Is Nothing Then
            lblUnverified.Visible = False
            lblDNOK.Visible = False
            lblDNError.Visible = False
            lblPleaseWait.Visible = False
        Else
            If Not label.Visible Then
                lblUnverified.Visible = False
                lblDNOK.Visible = False
                lblDNError.Visible = False
                lblPleaseWait.Visible = False
                label.Visible = True
            End If
        End If
    End Sub

    Private Sub txtDN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDN.TextChanged
        If txtDN.Text = "" Then
            setLabel(Nothing)
        Else
            setLabel(lblUnverified)
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' "Please wait" has 11 characters, so dots are added one per tick until the text reaches
        ' 20 characters, which is nine dots, and then it resets.
        If lblPleaseWait.Text.Length < 20 Then
            lblPleaseWait.Text = lblPleaseWait.Text & "."
        Else
            lblPleaseWait.Text = "Please wait"
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' _dn is cleared first, so any path that fails leaves "", which RunWorkerCompleted treats
        ' as invalid. The text arrives through e.Argument rather than from the control.
        _dn = ""
        Dim dnText As String = CStr(e.Argument)
        Try
            Dim user As DirectoryServices.DirectoryEntry = Nothing
            Try
                user = New DirectoryServices.DirectoryEntry("LDAP://" & dnText)
                ' Reading distinguishedName forces the bind, so input that is not a reachable DN
                ' throws here and falls through to the search below.
                _dn = user.Properties.Item("distinguishedName").Value
                user.Dispose()
            Catch ex As Exception
                'Check if dn is a smaccountname
                If Not user Is Nothing Then user.Dispose()
                Dim rootentry As DirectoryServices.DirectoryEntry = Nothing
                Try
                    rootentry = ADBinding.GetRootEntry
                    ' The input passes through Common.ReplaceSpecialChars before it fills every
                    ' "?" of SearchFilter.
                    Dim cn As String = Common.ReplaceSpecialChars(dnText)
                    Dim userFilter As String = Me.SearchFilter.Replace("?", cn)
                    Dim userPath As String = ""
                    ' Any exception thrown by the search or by opening the found entry goes to the
                    ' catch below, which leaves _dn empty.
                    userPath = SyriVanADUserSearch.FindUser(userFilter, rootentry, SyriVanADUserSearch.MultipleMatchAction.PromptSelection, Nothing, 1000, Nothing)
                    user = New SyriVanADUser(userPath, ADBinding)
                    If Not user Is Nothing Then
                        _dn = user.Properties.Item("distinguishedName").Value
                        user.Dispose()
                    End If
                    rootentry.Dispose()
                Catch exb As Exception
                    If Not rootentry Is Nothing Then
                        ' The Dispose call has its own Try so that a failure while cleaning up
                        ' cannot escape the handler.
                        Try
                            rootentry.Dispose()
                        Catch exc As Exception

                        End Try
                    End If
                    _dn = ""
                End Try
            End Try
        Catch ex As Exception
            'text is not DN
            _dn = ""
        End Try
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Timer1.Enabled = False
        ' The text is reset so the next check starts the dot animation from the base text.
        lblPleaseWait.Text = "Please wait"
        If _dn = "" Then
            'dn is invalid
            Me.setLabel(Me.lblDNError)
        Else
            If txtDN.Text <> _dn Then
                ' Setting Text raises TextChanged, which shows lblUnverified. setLabel(lblDNOK)
                ' must come after it, or the verified state would be lost.
                txtDN.Text = _dn
            End If
            Me.setLabel(Me.lblDNOK)
        End If
        txtDN.Enabled = True
        ' The panel is re-enabled only when the selected mode takes values.
        pnlMVString.Enabled = Not (optNone.Checked Or optClear.Checked)
    End Sub

    Private Sub bttnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnAdd.Click
        ' Empty text does nothing. The duplicate and unverified prompts can each cancel the add.
        ' Verified means lblDNOK is visible, and any edit to the text hides it through
        ' TextChanged.
        If txtDN.Text <> "" Then
            If lbDN.Items.Contains(txtDN.Text) Then
                If MessageBox.Show("The has already been added to the list.  Are you sure you want to add a duplicate value?", "Confirm Duplicate", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            If Me.lblDNOK.Visible = False Then
                If MessageBox.Show("The Distinguished Name entered has not been verified. Are you sure you want to add this value?" & vbCrLf & vbCrLf & "It’s recommended to use the 'Check Name' feature before adding the distinguished name to the list.", "DN not verified", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            lbDN.Items.Add(txtDN.Text)
            ' Clearing the text raises TextChanged, which hides every status label, ready for the
            ' next entry.
            txtDN.Text = ""
        End If
    End Sub

    Private Sub bttnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnRemove.Click
        ' Removes the first list item equal to the selection. With duplicates, that is an earlier
        ' copy holding the same value.
        lbDN.Items.Remove(lbDN.SelectedItem)
    End Sub

    Private Sub opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNone.CheckedChanged, optRemove.CheckedChanged, optReplace.CheckedChanged, optAppend.CheckedChanged
        ' Keeps the panel enabled only for modes that use the list of names.
        pnlMVString.Enabled = Not (optNone.Checked Or optClear.Checked)
    End Sub
End Class
