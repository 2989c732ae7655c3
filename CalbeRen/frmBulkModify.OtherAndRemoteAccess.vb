' Drives the generic-attribute and user-feature parts of the bulk modify form. Picking a schema
' attribute in cboADProperties shows at most one editor group suited to its syntax. addOther later
' reads whichever group is visible and turns its pending change into a BulkModifyTemplate appended
' to BulkModifyTemplates. svsOther.AttributeName is set on every selection and also serves as the
' attribute name for the multi-valued and octet editors. The other handlers keep check boxes,
' options and fields enabled consistently, convert dotted IP addresses to signed integers, and
' open dialogs for static routes and multi-valued attributes.
Imports System.DirectoryServices.ActiveDirectory
Imports System.DirectoryServices

Partial Public Class frmBulkModify
    Inherits System.Windows.Forms.Form

#Region " SPECIFIC DATA CONTROLS "

    ''' <summary>
    ''' Rebuilds the attribute editor whenever a different schema attribute is chosen. Every group
    ''' is hidden and the single-value editor is cleared first, so at most one group is visible
    ''' afterwards. addOther relies on that when it checks visibility in turn. Syntaxes not listed
    ''' in the Select Case leave every group hidden, so addOther adds nothing for them.
    ''' </summary>
    Private Sub cboADProperties_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboADProperties.SelectedIndexChanged
        grpSingleValuedString.Visible = False
        grpMultivaluedEditor.Visible = False
        grpOctetStringEditor.Visible = False
        grpBlnEditor.Visible = False
        grpDNEditor.Visible = False
        grpMVDN.Visible = False
        svsOther.Value = ""
        svsOther.ModifyMode = BulkModifyTemplate.ModifyModes.None

        ' Declared outside the Try so the Finally block can dispose it; if the constructor throws,
        ' p stays Nothing and disposal is skipped.
        Dim p As SyriVanADSchemaProperty = Nothing
        Try
            p = New SyriVanADSchemaProperty(ADBinding, _
                    cboADProperties.SelectedValue)
            Select Case p.Syntax
                Case ActiveDirectorySyntax.CaseExactString, _
                        ActiveDirectorySyntax.CaseIgnoreString, _
                        ActiveDirectorySyntax.DirectoryString, _
                        ActiveDirectorySyntax.Int, ActiveDirectorySyntax.Int64, _
                        ActiveDirectorySyntax.DN, ActiveDirectorySyntax.PrintableString
                    ' Single-valued attributes use svsOther or dnOther, and multi-valued ones use
                    ' MultiValuedString1 or MultiValuedDN1. Int and Int64 share the string editors
                    ' and rely on regex validation alone.
                    If p.IsSingleValued Then
                        If p.Syntax = ActiveDirectorySyntax.Int Or _
                                p.Syntax = ActiveDirectorySyntax.Int64 Then
                            ' The pattern accepts an optional leading minus followed by digits
                            ' only, so "-42" passes while "4.2" or "" fails.
                            svsOther.RegExValidation = "^-{0,1}\d+$" ' Number or -number
                            svsOther.RegExValidationFailureNotice = "A numeric value is expected"
                            grpSingleValuedString.Visible = True
                        Else
                            If p.Syntax = ActiveDirectorySyntax.DN Then
                                grpDNEditor.Visible = True
                                dnOther.AttributeName = p.PropertyName
                            Else
                                ' Clears validation left over from a previously selected numeric
                                ' attribute, since the same svsOther control is reused for every
                                ' selection.
                                svsOther.RegExValidation = ""
                                svsOther.RegExValidationFailureNotice = ""
                                grpSingleValuedString.Visible = True
                            End If
                        End If
                    Else
                        If p.Syntax = ActiveDirectorySyntax.Int Or _
                                p.Syntax = ActiveDirectorySyntax.Int64 Then
                            MultiValuedString1.RegExValidation = "^-{0,1}\d+$" ' Number or -number
                            MultiValuedString1.RegExValidationFailureNotice = "A numeric value is expected"
                            grpMultivaluedEditor.Visible = True
                        Else
                            If p.Syntax = ActiveDirectorySyntax.DN Then
                                grpMVDN.Visible = True
                                MultiValuedDN1.AttributeName = p.PropertyName
                            Else
                                MultiValuedString1.RegExValidation = ""
                                MultiValuedString1.RegExValidationFailureNotice = ""
                                grpMultivaluedEditor.Visible = True
                            End If
                        End If
                    End If
                Case ActiveDirectorySyntax.OctetString
                    grpOctetStringEditor.Visible = True
                    ' One octet-string editor handles both cases and is told whether to allow
                    ' several values.
                    OctetString1.isMultiValued = Not p.IsSingleValued
                Case ActiveDirectorySyntax.Bool
                    grpBlnEditor.Visible = True
                    ' The label text is later read back by addOther as the attribute name for the
                    ' boolean template.
                    lblBln.Text = p.PropertyName
            End Select
            ' The schema's upper range is applied to both string editors whatever the syntax,
            ' limiting the length the user can type.
            svsOther.MaxLength = p.RangeUpper
            MultiValuedString1.MaximumLength = p.RangeUpper

            lblSyntax.Text = "Syntax:" & [Enum].GetName(GetType(ActiveDirectorySyntax), p.Syntax)

            ' Set for every syntax. addOther reads it as the attribute name for the multi-valued
            ' string and octet editors too, not only for svsOther.
            svsOther.AttributeName = p.PropertyName
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Disposed in Finally so the schema property object is released on both the success
            ' path and the error path.
            If Not p Is Nothing Then p.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Turns the pending edit in the currently visible editor group into one BulkModifyTemplate. A
    ''' ModifyMode of None, or an unchecked boolean enable box, means the user made no change, and
    ''' then nothing is added. At most one branch runs because the selection handler leaves at most
    ''' one group visible.
    ''' </summary>
    Private Sub addOther()
        If grpSingleValuedString.Visible Then
            If svsOther.ModifyMode <> BulkModifyTemplate.ModifyModes.None Then
                Dim b As New BulkModifyTemplate( _
                    svsOther.AttributeName, _
                    svsOther.Value, _
                    BulkModifyTemplate.FrameworkTypes.String, _
                    svsOther.ModifyMode, _
                    True)
                BulkModifyTemplates.Add(b)
            End If
        ElseIf grpMultivaluedEditor.Visible Then
            If MultiValuedString1.ModifyMode <> BulkModifyTemplate.ModifyModes.None Then
                ' The multi-valued forms of the constructor take no single value. The value list
                ' and any instructions are assigned separately before the template is stored.
                Dim b As New BulkModifyTemplate( _
                    svsOther.AttributeName, _
                    BulkModifyTemplate.FrameworkTypes.String, _
                    MultiValuedString1.ModifyMode, _
                    True)
                b.NewValues = MultiValuedString1.Values
                b.Instructions = MultiValuedString1.Instructions
                BulkModifyTemplates.Add(b)
            End If
        ElseIf grpOctetStringEditor.Visible Then
            If OctetString1.ModifyMode <> BulkModifyTemplate.ModifyModes.None Then
                Dim b As New BulkModifyTemplate( _
                    svsOther.AttributeName, _
                    BulkModifyTemplate.FrameworkTypes.ByteArray, _
                    OctetString1.ModifyMode, _
                    False)
                b.NewValues = OctetString1.Values
                b.Instructions = OctetString1.Instructions
                BulkModifyTemplates.Add(b)
            End If
        ElseIf grpBlnEditor.Visible Then
            ' chkBlnEnable marks that the boolean should be touched at all. True and False become
            ' Replace operations, and "not set" becomes a Clear with a Nothing value. If no option
            ' is chosen, nothing is added.
            If chkBlnEnable.Checked Then
                If optBlnTrue.Checked Then
                    Dim b As New BulkModifyTemplate( _
                            lblBln.Text, _
                            True, _
                            BulkModifyTemplate.FrameworkTypes.Boolean, _
                            BulkModifyTemplate.ModifyModes.Replace, _
                            False)
                    BulkModifyTemplates.Add(b)
                ElseIf optBlnFalse.Checked Then
                    Dim b As New BulkModifyTemplate( _
                                lblBln.Text, _
                                False, _
                                BulkModifyTemplate.FrameworkTypes.Boolean, _
                                BulkModifyTemplate.ModifyModes.Replace, _
                                False)
                    BulkModifyTemplates.Add(b)
                ElseIf optBlnNotSet.Checked Then
                    Dim b As New BulkModifyTemplate( _
                                lblBln.Text, _
                                Nothing, _
                                BulkModifyTemplate.FrameworkTypes.Boolean, _
                                BulkModifyTemplate.ModifyModes.Clear, _
                                False)
                    BulkModifyTemplates.Add(b)
                End If
            End If
        ElseIf grpMVDN.Visible Then
            ' Unlike the string and octet editors, only Values is copied here; no Instructions are
            ' assigned for multi-valued DNs.
            If MultiValuedDN1.ModifyMode <> BulkModifyTemplate.ModifyModes.None Then
                Dim b As New BulkModifyTemplate( _
                    MultiValuedDN1.AttributeName, _
                    BulkModifyTemplate.FrameworkTypes.String, _
                    MultiValuedDN1.ModifyMode, _
                    True)
                b.NewValues = MultiValuedDN1.Values
                BulkModifyTemplates.Add(b)
            End If
        ElseIf grpDNEditor.Visible Then
            If dnOther.ModifyMode <> BulkModifyTemplate.ModifyModes.None Then
                Dim b As New BulkModifyTemplate( _
                    dnOther.AttributeName, dnOther.DistinguishedName, _
                    BulkModifyTemplate.FrameworkTypes.String, _
                    dnOther.ModifyMode, _
                    True)
                BulkModifyTemplates.Add(b)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Locks the attribute chooser while the multi-valued editor holds a pending action. Changing
    ''' the attribute would otherwise reset the groups and lose that edit.
    ''' </summary>
    Private Sub MultiValuedString1_ActionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiValuedString1.ActionChanged
        cboADProperties.Enabled = MultiValuedString1.ModifyMode = BulkModifyTemplate.ModifyModes.None
    End Sub

#End Region

#Region " OTHER "

    ''' <summary>
    ''' Same locking rule as for the multi-valued editor: the chooser is usable only while svsOther
    ''' has no pending mode.
    ''' </summary>
    Private Sub svsOther_ModeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles svsOther.ModeChanged
        cboADProperties.Enabled = svsOther.ModifyMode = BulkModifyTemplate.ModifyModes.None
    End Sub

    ''' <summary>
    ''' Opens the multi-valued editor for one attribute, preloaded with any template already stored
    ''' in otherTemplates under that name. Cancelling leaves both the dictionary and the button
    ''' untouched. A returned Nothing template removes the entry and unbolds the button. Any other
    ''' template is stored or replaced and the button is shown bold, so boldness mirrors whether
    ''' otherTemplates holds an entry for the attribute.
    ''' </summary>
    Private Sub mvStringPromptEdit(ByVal prompt As String, ByVal attributeName As String, ByRef bttn As Button)
        Dim frmMVEditor As New frmMultiValuedEditor
        frmMVEditor.AttributePrompt = prompt
        frmMVEditor.AttributeName = attributeName
        If otherTemplates.ContainsKey(attributeName) Then
            frmMVEditor.Template = otherTemplates.Item(attributeName)
        End If
        frmMVEditor.ShowDialog()
        If Not frmMVEditor.IsCancelled Then
            If frmMVEditor.Template Is Nothing Then
                ' A new Font is built from the old one because a Font's style cannot be changed in
                ' place.
                bttn.Font = New System.Drawing.Font(bttn.Font, Drawing.FontStyle.Regular)
                otherTemplates.Remove(attributeName)
            Else
                bttn.Font = New System.Drawing.Font(bttn.Font, Drawing.FontStyle.Bold)
                If otherTemplates.ContainsKey(attributeName) Then
                    otherTemplates.Item(attributeName) = frmMVEditor.Template
                Else
                    otherTemplates.Add(attributeName, frmMVEditor.Template)
                End If
            End If
        End If
    End Sub

#End Region

#Region " ABOUT "

    ''' <summary>
    ''' Opens the link in the default handler. Any failure to start the process is swallowed so the
    ''' form keeps running.
    ''' </summary>
    Private Sub lnkSyriVan_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSyriVan.LinkClicked
        Try
            Process.Start("http://www.vendor.example")
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region " GRP FEATURES CONTROLS "

#Region " GRP FEATURES - BOOLEAN"

    Private Sub chkBlnEnable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBlnEnable.CheckedChanged
        ' Uses CheckState rather than Checked, so only the fully checked state enables the panel.
        pnlBln.Enabled = (chkBlnEnable.CheckState = CheckState.Checked)
    End Sub

#End Region

#Region " GRP FEATURES - DIAL-IN"

    ''' <summary>
    ''' Each dial-in setting follows the same two-level pattern. The outer "Enable" box gates the
    ''' value controls, and a dependent text field needs both the outer box and its own option
    ''' checked.
    ''' </summary>
    Private Sub chkEnableRemoteAccessPermission_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableRemoteAccessPermission.CheckedChanged
        optAllowRemoteAccess.Enabled = chkEnableRemoteAccessPermission.Checked
        optDenyRemoteAccess.Enabled = chkEnableRemoteAccessPermission.Checked
        optUseRemoteAccessPolicy.Enabled = chkEnableRemoteAccessPermission.Checked
    End Sub

    Private Sub chkEnableVerifyCallerID_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableVerifyCallerID.CheckedChanged
        chkVerifyCallerID.Enabled = chkEnableVerifyCallerID.Checked
        ' Recomputed here as well as in chkVerifyCallerID's handler, so the text box is correct
        ' whichever of the two boxes changes last.
        txtCallerID.Enabled = (chkEnableVerifyCallerID.Checked And chkVerifyCallerID.Checked)
    End Sub

    Private Sub chkVerifyCallerID_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVerifyCallerID.CheckedChanged
        txtCallerID.Enabled = (chkEnableVerifyCallerID.Checked And chkVerifyCallerID.Checked)
    End Sub
    Private Sub chkEnableCallbackOptions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableCallbackOptions.CheckedChanged
        optAlwaysCallbackTo.Enabled = chkEnableCallbackOptions.Checked
        optSetByCaller.Enabled = chkEnableCallbackOptions.Checked
        optNoCallback.Enabled = chkEnableCallbackOptions.Checked
        ' The callback number is editable only with callback options enabled and "always call back
        ' to" selected. optAlwaysCallbackTo's handler repeats the same rule.
        txtCallbackTo.Enabled = (chkEnableCallbackOptions.Checked And optAlwaysCallbackTo.Checked)
    End Sub

    Private Sub optAlwaysCallbackTo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAlwaysCallbackTo.CheckedChanged
        txtCallbackTo.Enabled = (chkEnableCallbackOptions.Checked And optAlwaysCallbackTo.Checked)
    End Sub

    ''' <summary>
    ''' Unchecking the outer box disables both the inner check box and the routes button, whatever
    ''' the inner box's state.
    ''' </summary>
    Private Sub chkEnableEnableStaticRoutes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableEnableStaticRoutes.CheckedChanged
        chkEnableStaticRoutes.Enabled = chkEnableEnableStaticRoutes.Checked
        bttnStaticRoutes.Enabled = (chkEnableEnableStaticRoutes.Checked And chkEnableStaticRoutes.Checked)
    End Sub

    Private Sub chkEnableStaticRoutes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableStaticRoutes.CheckedChanged
        bttnStaticRoutes.Enabled = (chkEnableEnableStaticRoutes.Checked And chkEnableStaticRoutes.Checked)
    End Sub

    Private Sub chkEnableAssignStaticIP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableAssignStaticIP.CheckedChanged
        chkAssignStaticIP.Enabled = chkEnableAssignStaticIP.Checked
        IpAddress1.Enabled = (chkEnableAssignStaticIP.Checked And chkAssignStaticIP.Checked)
    End Sub

    Private Sub chkAssignStaticIP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAssignStaticIP.CheckedChanged
        IpAddress1.Enabled = (chkEnableAssignStaticIP.Checked And chkAssignStaticIP.Checked)
    End Sub

    Private Function ipAddressToInteger(ByVal ipAddress As String) As Integer
        Dim temp() As String = ipAddress.Split(".")
        Dim bitString As String = ""
        ' The upper bound is 3 only when the split gives exactly four parts, so "1.2.3" and
        ' "1.2.3.4.5" are both rejected.
        If temp.GetUpperBound(0) = 3 Then
            For i As Integer = 0 To 3 Step 1
                If IsNumeric(temp(i)) Then
                    Dim value As Integer = temp(i)
                    If value <= 255 Then
                        ' Left-pads the binary text to eight digits, so 5 becomes "101" and then
                        ' "00000101". This keeps each octet in its own byte position.
                        bitString &= Microsoft.VisualBasic.Strings.Right("00000000" & Convert.ToString(value, 2), 8)
                    Else
                        Throw New Exception("Invalid IP Address")
                    End If
                Else
                    Throw New Exception("Invalid IP Address")
                End If
            Next
        Else
            Throw New Exception("Invalid IP Address")
        End If
        Dim lngAddress As Int64 = Convert.ToInt64(bitString, 2)
        ' Reinterprets an unsigned 32-bit value as its two's-complement Int32 equivalent so the
        ' Int64 fits the Integer return type.
        If lngAddress > 2147483647 Then
            lngAddress -= 4294967296
        End If
        Return lngAddress

    End Function

    ''' <summary>
    ''' The routes dialog is created once and reused, so its state carries over between openings.
    ''' </summary>
    Private Sub bttnStaticRoutes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnStaticRoutes.Click
        If frmStRoutes Is Nothing Then
            frmStRoutes = New frmStaticRoutes
        End If
        frmStRoutes.ShowDialog()
        ' A None result unchecks the outer enable box, which in turn disables the inner box and
        ' this button. A Clear result only unchecks the inner box, leaving the setting enabled so
        ' the clear can still be applied.
        If frmStRoutes.StaticRoutesModifyMode = BulkModifyTemplate.ModifyModes.None Then
            chkEnableEnableStaticRoutes.Checked = False
        ElseIf frmStRoutes.StaticRoutesModifyMode = BulkModifyTemplate.ModifyModes.Clear Then
            chkEnableStaticRoutes.Checked = False
        End If
    End Sub

#End Region

#Region " GRP FEATURES - SESSIONS "

    Private Sub chkEnableEndSession_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableEndSession.CheckedChanged
        numEndDays.Enabled = chkEnableEndSession.Checked
        numEndHours.Enabled = chkEnableEndSession.Checked
        NumEndMin.Enabled = chkEnableEndSession.Checked
        chkEndNever.Enabled = chkEnableEndSession.Checked
    End Sub

    ''' <summary>
    ''' All-zero spinners and the "never" box are kept in step. Checking "never" zeroes the three
    ''' spinners, and the box cannot be unchecked while all three are already zero. Zeroing the
    ''' spinners raises numEnd_ValueChanged, which may briefly uncheck the box. Once the last
    ''' spinner reaches zero it is checked again, so the pair settles with "never" checked.
    ''' </summary>
    Private Sub chkEndNever_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEndNever.CheckedChanged
        If chkEndNever.Checked Then
            numEndDays.Value = 0
            numEndHours.Value = 0
            NumEndMin.Value = 0
        End If
        If (numEndDays.Value = 0) And (numEndHours.Value = 0) And (NumEndMin.Value = 0) Then
            chkEndNever.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the end-session pair, applied to the active-session limit.
    ''' </summary>
    Private Sub chkActiveNever_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkActiveNever.CheckedChanged
        If chkActiveNever.Checked Then
            numActiveDays.Value = 0
            numActiveHours.Value = 0
            numActiveMin.Value = 0
        End If
        If (numActiveDays.Value = 0) And (numActiveHours.Value = 0) And (numActiveMin.Value = 0) Then
            chkActiveNever.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the end-session pair, applied to the idle-session limit.
    ''' </summary>
    Private Sub chkIdleNever_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIdleNever.CheckedChanged
        If chkIdleNever.Checked Then
            numIdleDays.Value = 0
            numIdleHours.Value = 0
            numIdleMin.Value = 0
        End If
        If (numIdleDays.Value = 0) And (numIdleHours.Value = 0) And (numIdleMin.Value = 0) Then
            chkIdleNever.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by all three spinners. Any nonzero total clears "never", and a total of exactly zero
    ''' sets it.
    ''' </summary>
    Private Sub numEnd_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numEndDays.ValueChanged, numEndHours.ValueChanged, NumEndMin.ValueChanged
        If (numEndDays.Value + numEndHours.Value + NumEndMin.Value) = 0 Then
            chkEndNever.Checked = True
        Else
            chkEndNever.Checked = False
        End If
    End Sub
    Private Sub numActive_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numActiveDays.ValueChanged, numActiveHours.ValueChanged, numActiveMin.ValueChanged
        If (numActiveDays.Value + numActiveHours.Value + numActiveMin.Value) = 0 Then
            chkActiveNever.Checked = True
        Else
            chkActiveNever.Checked = False
        End If
    End Sub

    Private Sub numIdle_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numIdleDays.ValueChanged, numIdleHours.ValueChanged, numIdleMin.ValueChanged
        If (numIdleDays.Value + numIdleHours.Value + numIdleMin.Value) = 0 Then
            chkIdleNever.Checked = True
        Else
            chkIdleNever.Checked = False
        End If
    End Sub

    Private Sub chkEnableActiveSessionLimit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableActiveSessionLimit.CheckedChanged
        chkActiveNever.Enabled = chkEnableActiveSessionLimit.Checked
        numActiveDays.Enabled = chkEnableActiveSessionLimit.Checked
        numActiveHours.Enabled = chkEnableActiveSessionLimit.Checked
        numActiveMin.Enabled = chkEnableActiveSessionLimit.Checked
    End Sub

    Private Sub chkEnableIdleSessionLimit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableIdleSessionLimit.CheckedChanged
        chkIdleNever.Enabled = chkEnableIdleSessionLimit.Checked
        numIdleDays.Enabled = chkEnableIdleSessionLimit.Checked
        numIdleHours.Enabled = chkEnableIdleSessionLimit.Checked
        numIdleMin.Enabled = chkEnableIdleSessionLimit.Checked
    End Sub

    Private Sub chkEnableSessionLimitReached_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableSessionLimitReached.CheckedChanged
        pnlSessionLimitReached.Enabled = chkEnableSessionLimitReached.Checked
    End Sub

    Private Sub chkEnableAllowReconnection_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableAllowReconnection.CheckedChanged
        pnlAllowReconnection.Enabled = chkEnableAllowReconnection.Checked
    End Sub

#End Region

#Region " GRP FEATURES - REMOTE CONTROL"

    Private Sub chkEnableRemoteControlOptions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableRemoteControlOptions.CheckedChanged
        pnlRemoteControl.Enabled = chkEnableRemoteControlOptions.Checked
    End Sub

    Private Sub chkEnableRemoteControl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableRemoteControl.CheckedChanged
        chkRequirePermission.Enabled = chkEnableRemoteControl.Checked
        grpLevelOfControl.Enabled = chkEnableRemoteControl.Checked
    End Sub

#End Region

#Region " GRP FEATURES - START PROGRAM AT LOGON"

    Private Sub chkEnableConnectDrives_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableConnectDrives.CheckedChanged
        chkConnectDrives.Enabled = chkEnableConnectDrives.Checked
    End Sub

    Private Sub chkEnableConnectPrinters_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableConnectPrinters.CheckedChanged
        chkConnectPrinters.Enabled = chkEnableConnectPrinters.Checked
    End Sub

    Private Sub chkEnableDefaultToMainPrinter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableDefaultToMainPrinter.CheckedChanged
        chkDefaultToMainPrinter.Enabled = chkEnableDefaultToMainPrinter.Checked
    End Sub

    Private Sub chkStartProgramAtLogon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStartProgramAtLogon.CheckedChanged
        txtProgramFileName.Enabled = chkStartProgramAtLogon.Checked
        txtStartIn.Enabled = chkStartProgramAtLogon.Checked
    End Sub

#End Region

#Region " GRP FEATURES - TSHOMEFOLDER"

    ''' <summary>
    ''' Handles both check boxes and makes the local path and the connect-drive choice mutually
    ''' exclusive: checking one unchecks and disables the other. Setting Checked re-enters this same
    ''' handler, which reaches the same result and stops. The path and drive fields follow their own
    ''' box.
    ''' </summary>
    Private Sub EnableTSHomeFolder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTSLocalPath.CheckedChanged, chkTSConnect.CheckedChanged
        If chkTSLocalPath.Checked Then
            chkTSConnect.Checked = False
            chkTSConnect.Enabled = False
        Else
            chkTSConnect.Enabled = True
        End If
        If chkTSConnect.Checked Then
            chkTSLocalPath.Checked = False
            chkTSLocalPath.Enabled = False
        Else
            chkTSLocalPath.Enabled = True
        End If
        txtTSLocalPath.Enabled = chkTSLocalPath.Checked
        txtTSHomeFolder.Enabled = chkTSConnect.Checked
        cboTSHomeDrive.Enabled = chkTSConnect.Checked
    End Sub

    ''' <summary>
    ''' Checking "clear" disables every home-folder control. Unchecking it restores the states that
    ''' the mutual-exclusion handler would give for the current check boxes.
    ''' </summary>
    Private Sub chkClearTSHomeFolder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkClearTSHomeFolder.CheckedChanged
        chkTSConnect.Enabled = Not chkClearTSHomeFolder.Checked And Not chkTSLocalPath.Checked
        chkTSLocalPath.Enabled = Not chkClearTSHomeFolder.Checked And Not chkTSConnect.Checked
        txtTSLocalPath.Enabled = Not chkClearTSHomeFolder.Checked And chkTSLocalPath.Checked
        txtTSHomeFolder.Enabled = Not chkClearTSHomeFolder.Checked And chkTSConnect.Checked
        cboTSHomeDrive.Enabled = Not chkClearTSHomeFolder.Checked And chkTSConnect.Checked
    End Sub

    ''' <summary>
    ''' Fills in the sample path only when the connect option is checked, because the text box is
    ''' only enabled then.
    ''' </summary>
    Private Sub lnkTSHomeFolder_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTSHomeFolder.LinkClicked
        If chkTSConnect.Checked Then
            txtTSHomeFolder.Text = "\\server\share\<attr>sAMAccountName</attr>"
        End If
    End Sub

    Private Sub lnkTSProfile_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTSProfile.LinkClicked
        ' Sets the profile path to the same sample form, without any check on other controls.
        svsTSProfilePath.Value = "\\server\share\<attr>sAMAccountName</attr>"
    End Sub

#End Region

#Region " GRP FEATURES - MISC"

    ''' <summary>
    ''' Same outer-box gating as the dial-in settings: the real value box is usable only once the
    ''' setting is enabled for change.
    ''' </summary>
    Private Sub chkEnableAllowLogon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnableAllowLogon.CheckedChanged
        chkAllowLogon.Enabled = chkEnableAllowLogon.Checked
    End Sub

#End Region

#End Region

End Class
