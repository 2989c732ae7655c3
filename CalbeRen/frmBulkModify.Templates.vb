Imports System.Xml

Partial Public Class frmBulkModify
    Inherits System.Windows.Forms.Form

    'Called when user selects OK button to start modify users
    Private Sub bttnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOK.Click

        'Create a new template and add to collection for each attribute selected
        Dim newTemplate As BulkModifyTemplate  'BulkModifyTemplate object
        Dim newIPAddress As Integer 'IP Address for msRADIUSFramedIP Address
        Dim tab As TabPage 'Individual TabPage
        Dim dr As DataRow   'Individual Group
        Dim stroute As DataRow  'Individual Static Route
        Dim newLogonHours As BulkModifyTemplate 'Logonhours Template
        Dim otherTemplate As BulkModifyTemplate 'Otherattribute template
        Dim memberof As BulkModifyTemplate  'Groups template
        Dim routestring As String   'Formatted string with static route data
        Dim staticRouteIP, staticRouteMask, staticRouteMetric As String  'Individual components of static route
        Dim maskOctets As Integer   'Number of octets contained in mask
        Dim thisOctet As String 'Individual Octets of IP Address
        Dim convertOctet As Integer 'Number of 1's/0's in an octet
        Dim totalDisconnect As Integer  'Value to write to maxdisconnection time
        Dim totalActive As Integer  'Value to write to maxConnection time
        Dim totalIdle As Integer    'Value to write to maxidle time
        Dim brokenAction As SyriVanADUser.BrokenConnectionActions   'Value to write to brokenconnectionaction
        Dim reconnectAction As SyriVanADUser.ReconnectionActions    'Value to write to Reconnectionaction

        ' Cleared on every OK click because the validation branches below leave with Exit Sub
        ' after adding some templates. A second click then starts empty instead of adding the same
        ' attribute twice.
        BulkModifyTemplates.Clear()
        ' Reset together with the templates so that the warning prompt near the end counts only
        ' warnings raised during this click.
        validationErrors = 0

        'Perform parsing of other attributes basethis was added as validation of the other attributes format
        addOther()

        'Add General Tab attributes
        For Each tab In TabC.TabPages
            ' Runs once for each tab page, in the order of TabC.TabPages, before any of the
            ' templates that follow.
            Call addTemplates(tab)
        Next

        '*** Handle the  Ad Property ***
        'If a changemode has been specified a template needs to be created
        If dnManager.ModifyMode <> BulkModifyTemplate.ModifyModes.None Then
            'Create the new template
            newTemplate = New BulkModifyTemplate(dnManager.AttributeName, _
                                    dnManager.DistinguishedName, _
                                    BulkModifyTemplate.FrameworkTypes.String, _
                                    dnManager.ModifyMode, True)

            BulkModifyTemplates.Add(newTemplate)
        End If

        'Add other attributes template(s)
        For Each otherTemplate In otherTemplates.Values
            ' These templates depend on addOther having run at the top of this method, where the
            ' other-attribute input is parsed.
            BulkModifyTemplates.Add(otherTemplate)
        Next

        'Add logonHours template
        If chkLogonHoursEnabled.Checked = True Then
            ' The logon hours value is passed as a byte array, and it always replaces the current
            ' value.
            newLogonHours = New BulkModifyTemplate("LogonHours", LogonHours1.LogonHours, _
                                        BulkModifyTemplate.FrameworkTypes.ByteArray, _
                                        BulkModifyTemplate.ModifyModes.Replace)

            BulkModifyTemplates.Add(newLogonHours)
        End If

        '*** Handle the UserMustChangePassword and  - control linked to ChkUserMustChangePassword ***

        'If control has been enabled assume need to add template to collection
        If chkEnableUserMustChangePassword.Checked = True Then
            ' Each account flag below uses two check boxes. The Enable box decides whether the
            ' attribute is touched at all, and the inner box supplies the value, so an enabled but
            ' unticked inner box writes False.
            newTemplate = New BulkModifyTemplate("UserMustChangePassword", chkUserMustChangePassword.Checked, _
                                                    BulkModifyTemplate.FrameworkTypes.Boolean, _
                                                    BulkModifyTemplate.ModifyModes.Replace)
            BulkModifyTemplates.Add(newTemplate)

        End If

        '*** Handle the  userCannotChangePassword - control linked to chkUserCannotChangePassword ***

        'If control has been enabled assume need to add template to collection
        If chkEnableUserCannotChangePassword.Checked = True Then
            newTemplate = New BulkModifyTemplate("UserCannotChangePassword", chkUserCannotChangePassword.Checked, _
                                                    BulkModifyTemplate.FrameworkTypes.Boolean, _
                                                    BulkModifyTemplate.ModifyModes.Replace)
            BulkModifyTemplates.Add(newTemplate)
        End If

        '*** Handle the chkEnablePasswordNeverExpires -  control linked to ChkPasswordNeverExpires ***

        'If control has been enabled assume need to add template to collection
        If chkEnablePasswordNeverExpires.Checked = True Then
            newTemplate = New BulkModifyTemplate("PasswordNeverExpires", chkPasswordNeverExpires.Checked, _
                                                    BulkModifyTemplate.FrameworkTypes.Boolean, _
                                                    BulkModifyTemplate.ModifyModes.Replace)
            BulkModifyTemplates.Add(newTemplate)
        End If

        '*** Handle the  chkEnableReversibleEncryption - control linked to chkReversibleEncryption ***

        'If control has been enabled assume need to add template to collection
        If chkEnableReversibleEncryption.Checked = True Then
            newTemplate = New BulkModifyTemplate("StorePasswordUsingReversibleEncryption", chkReversibleEncryption.Checked, _
                                                    BulkModifyTemplate.FrameworkTypes.Boolean, _
                                                    BulkModifyTemplate.ModifyModes.Replace)
            BulkModifyTemplates.Add(newTemplate)
        End If

        '*** Handle the  chkEnableAccountIsDisabled -  control linked to ChkAccountIsDisabled ***

        'If control has been enabled assume need to add template to collection
        If chkEnableAccountIsDisabled.Checked = True Then
            newTemplate = New BulkModifyTemplate("AccountIsDisabled", chkAccountIsDisabled.Checked, _
                                                    BulkModifyTemplate.FrameworkTypes.Boolean, _
                                                    BulkModifyTemplate.ModifyModes.Replace)
            BulkModifyTemplates.Add(newTemplate)

        End If

        '*** Handle the chkEnableSmartCardIsRequired -  control linked to ChkSmartCardIsRequired ***

        'If control has been enabled assume need to add template to collection
        If chkEnableSmartCardIsRequired.Checked = True Then
            newTemplate = New BulkModifyTemplate("SmartCardIsRequired", chkSmartCardIsRequired.Checked, _
                                                    BulkModifyTemplate.FrameworkTypes.Boolean, _
                                                    BulkModifyTemplate.ModifyModes.Replace)
            BulkModifyTemplates.Add(newTemplate)

        End If

        '*** Handle the  chkEnableAccountIsTrusted - control linked to chkAccountIsTrusted ***

        'If control has been enabled assume need to add template to collection
        If chkEnableAccountIsTrusted.Checked = True Then
            newTemplate = New BulkModifyTemplate("AccountIsTrusted", chkAccountIsTrusted.Checked, _
                                                    BulkModifyTemplate.FrameworkTypes.Boolean, _
                                                    BulkModifyTemplate.ModifyModes.Replace)
            BulkModifyTemplates.Add(newTemplate)

        End If

        '*** Handle the chkEnableAccountIsSensitive -  control linked to ChkAccountIsSensitive ***

        'If control has been enabled assume need to add template to collection
        If chkEnableAccountIsSensitive.Checked = True Then
            newTemplate = New BulkModifyTemplate("AccountIsSensitive", chkAccountIsSensitive.Checked, _
                                                    BulkModifyTemplate.FrameworkTypes.Boolean, _
                                                    BulkModifyTemplate.ModifyModes.Replace)
            BulkModifyTemplates.Add(newTemplate)

        End If

        '*** Handle the  chkEnableUseDES -  control linked to ChkUseDES ***

        'If control has been enabled assume need to add template to collection
        If chkEnableUseDES.Checked = True Then
            newTemplate = New BulkModifyTemplate("UseDES", chkUseDES.Checked, _
                                                    BulkModifyTemplate.FrameworkTypes.Boolean, _
                                                    BulkModifyTemplate.ModifyModes.Replace)
            BulkModifyTemplates.Add(newTemplate)

        End If

        '*** Handle the  chkEnableDoNotRequireKerberos -  control linked to ChkDoNotRequireKerberos ***

        'If control has been enabled assume need to add template to collection
        If chkEnableDoNotRequireKerberos.Checked = True Then
            newTemplate = New BulkModifyTemplate("DoNotRequireKerberos", chkDoNotRequireKerberos.Checked, _
                                                    BulkModifyTemplate.FrameworkTypes.Boolean, _
                                                    BulkModifyTemplate.ModifyModes.Replace)
            BulkModifyTemplates.Add(newTemplate)

        End If

        '*** Enable Account Expires ***

        'If control has been enabled assume need to add template to collection
        If chkEnableAccountExpires.Checked = True Then

            'If "Never Expire" radio button has been selected add account expires attribute with value of 0 (ie Never Expire).  
            'Otherwise convert datetime value of dtmAccountExpires to Large Integer.

            If optNeverExpire.Checked = True Then
                ' Zero is written to mean the account never expires. The dated branch converts
                ' with ToFileTime, which turns the local picker value into UTC 100-nanosecond file
                ' time ticks after adding one day.
                newTemplate = New BulkModifyTemplate("accountExpires", 0, _
                                                     BulkModifyTemplate.FrameworkTypes.IADsLargeInteger, _
                                                     BulkModifyTemplate.ModifyModes.Replace)
            Else
                'ADSM stores expiration time+ 1 day, so bmt must add a day before converting to largeInt
                newTemplate = New BulkModifyTemplate("accountExpires", dtmAccountExpires.Value.AddDays(1).ToFileTime, _
                                                     BulkModifyTemplate.FrameworkTypes.IADsLargeInteger, _
                                                     BulkModifyTemplate.ModifyModes.Replace)
            End If

            ' Only one accountExpires template is added, because the never-expire and dated
            ' branches exclude each other.
            BulkModifyTemplates.Add(newTemplate)

        End If

        '*** Handle the Country attribute  - set to check state of label containing name of country combobox control ***
        'Note BMT must assign co, c and countrycode attributes to account

        'Enabled check has been checked, ie write value to AD
        If chkEnableCountry.CheckState = CheckState.Checked Then

            'New value selected
            newTemplate = New BulkModifyTemplate("c", cboCountry.SelectedValue, _
                                                BulkModifyTemplate.FrameworkTypes.String, _
                                                BulkModifyTemplate.ModifyModes.Replace)
            ' c, co and countryCode are always written as a set, so the three attributes stay
            ' consistent on every account.
            BulkModifyTemplates.Add(newTemplate)

            ' co takes the display name shown in the combo box, while c above takes its ISO key.
            newTemplate = New BulkModifyTemplate("co", cboCountry.Text, _
                                            BulkModifyTemplate.FrameworkTypes.String, _
                                            BulkModifyTemplate.ModifyModes.Replace)
            BulkModifyTemplates.Add(newTemplate)

            'Set countryCode attribute to code value of selected country
            newTemplate = New BulkModifyTemplate("countryCode", CInt(countryCodes.Item(cboCountry.SelectedValue)), _
                                            BulkModifyTemplate.FrameworkTypes.Int32, _
                                            BulkModifyTemplate.ModifyModes.Replace)
            ' countryCodes is filled with the same ISO keys as the combo list in getCountries. The
            ' selected key is therefore expected to be present, and its code must parse as an
            ' integer for CInt.
            BulkModifyTemplates.Add(newTemplate)

        ElseIf chkEnableCountry.CheckState = CheckState.Indeterminate Then

            'User wants to clear value of country in AD

            'New value selected
            newTemplate = New BulkModifyTemplate("c", Nothing, _
                                                BulkModifyTemplate.FrameworkTypes.String, _
                                                BulkModifyTemplate.ModifyModes.Clear)
            BulkModifyTemplates.Add(newTemplate)

            newTemplate = New BulkModifyTemplate("co", Nothing, _
                                            BulkModifyTemplate.FrameworkTypes.String, _
                                            BulkModifyTemplate.ModifyModes.Clear)
            BulkModifyTemplates.Add(newTemplate)

            'Set countryCode attribute to code value of selected country
            newTemplate = New BulkModifyTemplate("countryCode", 0, _
                                            BulkModifyTemplate.FrameworkTypes.Int32, _
                                            BulkModifyTemplate.ModifyModes.Replace)
            ' In the clear branch, c and co are cleared, but countryCode is set to 0 with Replace
            ' instead of being cleared.
            BulkModifyTemplates.Add(newTemplate)
        End If


        '*** Handle the  Home Directory options ***

        'If Clear Home checkbox enabled then set homeDirectory to Nothing
        If chkClearHome.Checked = True Then

            ' Clearing the home folder takes priority. When chkClearHome is ticked, the local path
            ' and network drive options are ignored.
            newTemplate = New BulkModifyTemplate("homeDirectory", Nothing, _
                                       BulkModifyTemplate.FrameworkTypes.String, _
                                       BulkModifyTemplate.ModifyModes.Clear)
            BulkModifyTemplates.Add(newTemplate)

            newTemplate = New BulkModifyTemplate("homeDrive", Nothing, _
                                       BulkModifyTemplate.FrameworkTypes.String, _
                                       BulkModifyTemplate.ModifyModes.Clear)
            BulkModifyTemplates.Add(newTemplate)

        Else

            'If set to Local Path Option (Local Path option)enabled then add to collection
            If chkEnableLocalPath.Checked = True Then
                newTemplate = New BulkModifyTemplate("homeDirectory", Me.txtLocalPath.Text, _
                                           BulkModifyTemplate.FrameworkTypes.String, _
                                           BulkModifyTemplate.ModifyModes.Replace, True)

                BulkModifyTemplates.Add(newTemplate)

                ' A local path carries no drive letter, so homeDrive is cleared alongside it.
                newTemplate = New BulkModifyTemplate("homeDrive", Nothing, _
                                           BulkModifyTemplate.FrameworkTypes.String, _
                                           BulkModifyTemplate.ModifyModes.Clear)
                BulkModifyTemplates.Add(newTemplate)
            End If

            'If connect to network drive option enabled (Connect to Option) then add to collection
            If chkEnableHomeDrive.Checked = True Then
                ' If both home folder options are ticked, both pairs of templates are added, and
                ' the network drive pair is added last.
                newTemplate = New BulkModifyTemplate("homeDirectory", Me.txtHomeFolder.Text, _
                                           BulkModifyTemplate.FrameworkTypes.String, _
                                           BulkModifyTemplate.ModifyModes.Replace, True)

                BulkModifyTemplates.Add(newTemplate)

                newTemplate = New BulkModifyTemplate("homeDrive", cboHomeDrive.Text, _
                                           BulkModifyTemplate.FrameworkTypes.String, _
                                           BulkModifyTemplate.ModifyModes.Replace)

                BulkModifyTemplates.Add(newTemplate)

            End If

        End If

        ''*** Handle the Primary Group ***
        'If the Primary Group option is enabled add template to the collection
        If chkEnablePrimaryGroup.Checked = True Then
            ' SelectedValue is passed as it is but is declared Int32, so the combo's value member
            ' must hold the group's numeric ID.
            newTemplate = New BulkModifyTemplate("primaryGroupId", cboPrimaryGroup.SelectedValue, _
                                BulkModifyTemplate.FrameworkTypes.Int32, _
                                BulkModifyTemplate.ModifyModes.Replace)
            BulkModifyTemplates.Add(newTemplate)
        End If

        '*** Groups handler ***
        'If groups option selected, build the templates
        If optReplace.Checked = True Or optRemove.Checked = True Or optAppend.Checked = True Then
            ' The mode given here is provisional. Exactly one of the option checks below
            ' overwrites it before the template is added.
            memberof = New BulkModifyTemplate("MemberOf", BulkModifyTemplate.FrameworkTypes.String, _
                                    BulkModifyTemplate.ModifyModes.Replace, False)
            memberof.ReplacePlaceHolders = False
            'MemberOf RULES
            '1      The template MODE set to Replace = Replace All Memberships radio option was selected
            '2      The template MODE set to Remove = User specified groups were selected and remove option was selected
            '3      The template MODE set to Replace = User specified groups were selected and replace option was selected
            '4      The template MODE set to Append = append option was selected and user specified groups were selected

            'Add each group in dtGroups to the template
            For Each dr In dtGroups.Rows
                ' Every row of dtGroups must carry a distinguishedName column. When dtGroups is
                ' empty, the template is still added, with no values.
                memberof.NewValues.Add(dr.Item("distinguishedName"))
            Next

            'If Replace option used simply replace all values
            If optReplace.Checked = True Then
                memberof.ModifyMode = BulkModifyTemplate.ModifyModes.Replace
            End If

            'Simply remove values that exist in dtGroups
            If optRemove.Checked = True Then
                memberof.ModifyMode = BulkModifyTemplate.ModifyModes.Remove
            End If

            'If append is selected then simply add each group in dtgroups if not already a member
            If optAppend.Checked = True Then
                ' If more than one group option were checked, the last assignment wins, so the
                ' order of these checks decides the mode.
                memberof.ModifyMode = BulkModifyTemplate.ModifyModes.Append
            End If
            BulkModifyTemplates.Add(memberof)

        End If

        '*** Remote Access Permission handler ***

        'If Remote Access Permission control has been enabled add template to collection
        If chkEnableRemoteAccessPermission.Checked = True Then
            'Assumes one of the three radio buttons have been enabled

            'Enable Allow access option
            If optAllowRemoteAccess.Checked = True Then
                newTemplate = New BulkModifyTemplate("msNPAllowDialIn", True, _
                                           BulkModifyTemplate.FrameworkTypes.Boolean, _
                                           BulkModifyTemplate.ModifyModes.Replace, False)

                BulkModifyTemplates.Add(newTemplate)
                'Enable deny access option
            ElseIf optDenyRemoteAccess.Checked = True Then
                newTemplate = New BulkModifyTemplate("msNPAllowDialIn", False, _
                                           BulkModifyTemplate.FrameworkTypes.Boolean, _
                                           BulkModifyTemplate.ModifyModes.Replace, False)

                BulkModifyTemplates.Add(newTemplate)
                'Enable use default access via remote policy option
            ElseIf optUseRemoteAccessPolicy.Checked = True Then
                ' Clearing msNPAllowDialIn, rather than writing False, leaves access to be decided
                ' by remote access policy. If none of the three options is checked, no template is
                ' added even though the section is enabled.
                newTemplate = New BulkModifyTemplate("msNPAllowDialIn", Nothing, _
                                           BulkModifyTemplate.FrameworkTypes.Boolean, _
                                           BulkModifyTemplate.ModifyModes.Clear, False)

                BulkModifyTemplates.Add(newTemplate)
            End If

        End If

        '*** Verify Caller ID handler ***

        'If verify caller ID control has been enabled add template to the collection
        If chkEnableVerifyCallerID.Checked = True Then
            'Note rules on how caller ID and valid values in CheckValidInputs function
            'If verify callerID option enabled then add to collection
            If chkVerifyCallerID.Checked = True Then

                ' An empty caller ID stops the whole OK action. The dialog stays open, okClicked
                ' is not set, and the templates already built are discarded on the next click.
                If Me.txtCallerID.Text <> "" Then
                    newTemplate = New BulkModifyTemplate("msNPCallingStationID", Me.txtCallerID.Text, _
                               BulkModifyTemplate.FrameworkTypes.String, _
                               BulkModifyTemplate.ModifyModes.Replace, True)
                    BulkModifyTemplates.Add(newTemplate)
                Else
                    'This error should be prevented earlier
                    MessageBox.Show("Verify Caller ID is specified but you have not entered a Caller ID", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Exit Sub
                End If

            Else
                'Ensure there is an empty caller ID assigned to the account
                newTemplate = New BulkModifyTemplate("msNPCallingStationID", Nothing, _
                           BulkModifyTemplate.FrameworkTypes.String, _
                           BulkModifyTemplate.ModifyModes.Clear, True)
                ' Turning caller ID verification off clears the attribute. It never writes an
                ' empty string.
                BulkModifyTemplates.Add(newTemplate)

            End If
        End If

        '*** Callback options ***

        'If callback options control has been enabled add template to the collection.
        If chkEnableCallbackOptions.Checked = True Then
            'CallbackOptions RULES
            'Note rules on how caller ID and valid values in CheckValidInputs function

            'If No callback option enabled then set the serviceType and number to clear
            If optNoCallback.Checked = True Then
                newTemplate = New BulkModifyTemplate("msRADIUSServiceType", Nothing, _
                           BulkModifyTemplate.FrameworkTypes.Int32, _
                           BulkModifyTemplate.ModifyModes.Clear, False)
                ' No callback clears both the service type and the callback number.
                BulkModifyTemplates.Add(newTemplate)

                newTemplate = New BulkModifyTemplate("msRADIUSCallbackNumber", Nothing, _
                           BulkModifyTemplate.FrameworkTypes.String, _
                           BulkModifyTemplate.ModifyModes.Clear, False)
                BulkModifyTemplates.Add(newTemplate)
                'If Set by Caller option enabled then add to collection
            ElseIf optSetByCaller.Checked = True Then
                ' Set by caller writes the same service type value, 4, as Always callback to. The
                ' two differ only in whether msRADIUSCallbackNumber is cleared or filled.
                newTemplate = New BulkModifyTemplate("msRADIUSServiceType", 4, _
                           BulkModifyTemplate.FrameworkTypes.Int32, _
                           BulkModifyTemplate.ModifyModes.Replace, False)
                BulkModifyTemplates.Add(newTemplate)

                newTemplate = New BulkModifyTemplate("msRADIUSCallbackNumber", Nothing, _
                           BulkModifyTemplate.FrameworkTypes.String, _
                           BulkModifyTemplate.ModifyModes.Clear, False)
                BulkModifyTemplates.Add(newTemplate)

            ElseIf optAlwaysCallbackTo.Checked = True Then
                'If Always Callback option enabled then a callback number must be specified

                If txtCallbackTo.Text <> "" Then
                    ' Both callback templates are added only when a number is present. Otherwise
                    ' the action stops before either one is added.
                    newTemplate = New BulkModifyTemplate("msRADIUSServiceType", 4, _
                                                           BulkModifyTemplate.FrameworkTypes.Int32, _
                                                           BulkModifyTemplate.ModifyModes.Replace, False)
                    BulkModifyTemplates.Add(newTemplate)

                    newTemplate = New BulkModifyTemplate("msRADIUSCallbackNumber", Me.txtCallbackTo.Text, _
                               BulkModifyTemplate.FrameworkTypes.String, _
                               BulkModifyTemplate.ModifyModes.Replace, True)
                    BulkModifyTemplates.Add(newTemplate)
                Else
                    'This error should be prevented earlier
                    MessageBox.Show("Callback To is specified but you have not entered a Callback Number", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Exit Sub
                End If
            End If
        End If

        '*** Allocate Static IP Address to Users ***

        'If allocate static ip address control has been enabled then add template to the collection
        If chkEnableAssignStaticIP.Checked = True Then
            'RULES
            '1  Make sure that a valid ip address is supplied

            'If assign static ip address enabled then assume an ipaddress has been specified by the IPAddress1 control
            If chkAssignStaticIP.Checked = True Then
                ' The attribute holds an Int32, so the dotted address is converted by
                ' ipAddressToInteger before the template is built.
                If IpAddress1.isValidIPAddress Then
                    'MsRADIUSFramedIPAddress attribute is an integer hence convert
                    newIPAddress = ipAddressToInteger(IpAddress1.ipAddress)
                    newTemplate = New BulkModifyTemplate("msRADIUSFramedIPAddress", newIPAddress, _
                                               BulkModifyTemplate.FrameworkTypes.Int32, _
                                               BulkModifyTemplate.ModifyModes.Replace, False)
                    BulkModifyTemplates.Add(newTemplate)
                Else
                    'This error should be prevented earlier
                    MessageBox.Show("Invalid Static IP Address was specified", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    ' An invalid address ends the OK action here, leaving the dialog open. The
                    ' earlier templates are discarded when OK is clicked again.
                    Exit Sub
                End If
            Else
                'Ensure there is no value assigned to the account for this attribute
                newTemplate = New BulkModifyTemplate("msRADIUSFramedIPAddress", Nothing, _
                                                       BulkModifyTemplate.FrameworkTypes.Int32, _
                                                       BulkModifyTemplate.ModifyModes.Clear, False)
                BulkModifyTemplates.Add(newTemplate)
            End If
        End If

        '*** Static Routes ***

        'If Static Routes control has been enabled then Add template to collection
        If chkEnableEnableStaticRoutes.Checked = True Then
            'Rules for static routes
            '1  If the checkbox is on then make sure that a there is data in the static route grid

            'If Enable static routes enabled then get the data from the control
            If chkEnableStaticRoutes.Checked = True Then
                'If the static routes form has not been created there is no data
                If frmStRoutes Is Nothing Then
                    ' frmStRoutes is Nothing until the static routes dialog has been opened, so
                    ' there are no route rows to read yet.
                    MessageBox.Show("Static routes have not been specified", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Exit Sub
                Else

                    'Create a new bmt template (compatible with changes in activedirectoryuser class)
                    'BMT value will be a collection containing routing data

                    newTemplate = New BulkModifyTemplate("msRADIUSFramedRoute", BulkModifyTemplate.FrameworkTypes.String,
                                                           frmStRoutes.StaticRoutesModifyMode)

                    'Iterate collection of static routes
                    For Each stroute In frmStRoutes.DTSavedStaticRoutes.Rows
                        'Convert the mask
                        staticRouteMask = CStr(stroute.Item("Mask"))
                        ' Each route row must have Mask, destination and Metric columns. CStr is
                        ' applied to all three.
                        staticRouteIP = CStr(stroute.Item("destination"))
                        staticRouteMetric = CStr(stroute.Item("Metric"))
                        ' Reset for each route, because the loop below accumulates into it.
                        maskOctets = 0

                        For Each thisOctet In staticRouteMask.Split(".")
                            'Do a bitwise comparison of thisOctet
                            convertOctet = Convert.ToString(CInt(thisOctet), 2).IndexOf("0")
                            'If 0 then found the end
                            If convertOctet >= 0 Then
                                maskOctets += convertOctet
                                Exit For
                            Else
                                maskOctets += 8 'thisOctet contained all 1's
                            End If
                        Next

                        'Set the format of routestring member 
                        'NB Assumes the Gateway address is always 0.0.0.0
                        routestring = staticRouteIP & "/" & maskOctets & " 0.0.0.0 " & staticRouteMetric

                        newTemplate.NewValues.Add(routestring)

                    Next

                    'Attach template to collection
                    BulkModifyTemplates.Add(newTemplate)

                End If
            Else
                'Ensure there are no static routes in place
                newTemplate = New BulkModifyTemplate("msRADIUSFramedRoute", Nothing, _
                           BulkModifyTemplate.FrameworkTypes.String, _
                           BulkModifyTemplate.ModifyModes.Clear, False)
                ' Disabling static routes clears every route on the account, whatever the routes
                ' dialog holds.
                BulkModifyTemplates.Add(newTemplate)
            End If
        End If

        '*** Handle the User Parameters ***

        'If clear userParameters checkbox has been enabled set userParameters attribute to Nothing
        If chkClearUserParameters.Checked = True Then

            ' The session settings below are kept in userParameters, so clearing it skips every
            ' one of them, even those that are ticked.
            newTemplate = New BulkModifyTemplate("userParameters", Nothing, _
                                       BulkModifyTemplate.FrameworkTypes.String, _
                                       BulkModifyTemplate.ModifyModes.Clear)
            BulkModifyTemplates.Add(newTemplate)

        Else

            '*** Handle the End a disconnected session control ***
            'ADSI stores value of Max Disconnection Time in userParameters in minutes.
            'This value must be calculated using the value contained in the numEndTimeDays, numEndTimeHours and numEndTimeMinutes controls


            'If end disconnected session control has been enabled add template to the collection
            If chkEnableEndSession.Checked = True Then
                ' Days, hours and minutes are combined into minutes. For example, 2 days, 3 hours
                ' and 15 minutes gives 2*1440 + 3*60 + 15 = 3075. An all-zero entry writes 0.
                totalDisconnect = CInt((numEndDays.Value * 1440) + (numEndHours.Value * 60) + NumEndMin.Value)

                newTemplate = New BulkModifyTemplate("MaxDisconnectionTime", totalDisconnect, _
                                                            BulkModifyTemplate.FrameworkTypes.Int32, _
                                                            BulkModifyTemplate.ModifyModes.Replace, False)
                BulkModifyTemplates.Add(newTemplate)
            End If

            '*** Handle the Limit Active session control ***
            'ADSI stores value of maxConnectionTime in userParameters in minutes.  This value must be calculated using the value contained in 
            'the numActiveDays, numActiveHours and numActiveMinutes controls

            'If active session limit control has been enabled add template to the collection
            If chkEnableActiveSessionLimit.Checked = True Then
                ' This uses the same minute arithmetic as the disconnection time. For example, 1
                ' day and 30 minutes gives 1470.
                totalActive = CInt((numActiveDays.Value * 1440) + (numActiveHours.Value * 60) + numActiveMin.Value)

                newTemplate = New BulkModifyTemplate("MaxConnectionTime", totalActive, _
                                                            BulkModifyTemplate.FrameworkTypes.Int32, _
                                                            BulkModifyTemplate.ModifyModes.Replace, False)
                BulkModifyTemplates.Add(newTemplate)
            End If

            '*** Handle the Idle Session Limit control ***
            'ADSI stores value of maxIdleTime in userParameters in minutes.  This value must be calculated using the value contained in 
            'the numIdleDays, numIdleHours and numIdleMin controls

            'If idle session limit control has been enabled add template to the collection
            If chkEnableIdleSessionLimit.Checked = True Then
                ' This also uses the same minute arithmetic. For example, 0 days, 2 hours and 0
                ' minutes gives 120.
                totalIdle = CInt((numIdleDays.Value * 1440) + (numIdleHours.Value * 60) + numIdleMin.Value)

                newTemplate = New BulkModifyTemplate("MaxIdleTime", totalIdle, _
                                                            BulkModifyTemplate.FrameworkTypes.Int32, _
                                                            BulkModifyTemplate.ModifyModes.Replace, False)
                BulkModifyTemplates.Add(newTemplate)
            End If

            '*** Handle the When Session Limit is Reached or Connection is Broken ***

            'If session limit reached control has been enabled add template to the collection
            If chkEnableSessionLimitReached.Checked = True Then
                'Work out what option has been selected

                If optDisconnectFromSession.Checked = True Then
                    ' Any selection other than disconnect, including none, maps to ending the
                    ' session.
                    brokenAction = SyriVanADUser.BrokenConnectionActions.TS_SESSION_DISCONNECT
                Else
                    brokenAction = SyriVanADUser.BrokenConnectionActions.TS_SESSION_END
                End If

                newTemplate = New BulkModifyTemplate("BrokenConnectionAction", brokenAction, _
                                            BulkModifyTemplate.FrameworkTypes.BrokenConnectionActions, _
                                            BulkModifyTemplate.ModifyModes.Replace, False)
                BulkModifyTemplates.Add(newTemplate)
            End If


            '*** Handle the Allow Reconnection control ***

            'If allow reconnection control has been enabled add template to the collection
            If chkEnableAllowReconnection.Checked = True Then
                'Work out what option has been selected

                If optFromAnyClient.Checked = True Then
                    ' Any selection other than any client, including none, maps to the originating
                    ' client only.
                    reconnectAction = SyriVanADUser.ReconnectionActions.TS_SESSION_ANY_CLIENT
                Else
                    reconnectAction = SyriVanADUser.ReconnectionActions.TS_SESSION_ORIGINATING
                End If

                newTemplate = New BulkModifyTemplate("ReconnectionAction", reconnectAction, _
                                            BulkModifyTemplate.FrameworkTypes.ReconnectionActions, _
                                            BulkModifyTemplate.ModifyModes.Replace, False)
                BulkModifyTemplates.Add(newTemplate)
            End If


            '*** Handle the Remote Control Permission ***

            'If Remote Control Permission control has been enabled add template to the collection
            If chkEnableRemoteControlOptions.Checked = True Then
                ' Establish what state the control has been set to

                'NB ADSI stores value of enableRemoteControl property based upon values in decimal bit codes (as set out below)
                ' Decimal                        Binary
                '   0       No Remote Control       0000 0000
                '   1       Permission Required /
                '           Interact Session        0000 0001
                '   2       No Permission Required /
                '           Interact Session        0000 0010
                '   3       Permission Required /
                '           Control Session         0000 0011
                '   4       No Permission Required /
                '           Control Session         0000 0100


                'Enable remote control is checked
                If chkEnableRemoteControl.Checked = True Then
                    'If Permission is required is checked
                    If chkRequirePermission.Checked = True Then

                        ' When remote control is enabled, the two controls select 1 to 4.
                        ' Permission required gives 1 or 3, no permission gives 2 or 4, and
                        ' interact versus control picks the lower or higher of each pair. The
                        ' permission box and session options are not read when remote control is
                        ' disabled, and 0 is written.
                        If optInteractSession.Checked = True Then
                            'Set permission required/Interact session
                            newTemplate = New BulkModifyTemplate("EnableRemoteControl", 1,
                                                        BulkModifyTemplate.FrameworkTypes.Int32,
                                                        BulkModifyTemplate.ModifyModes.Replace, False)
                        Else
                            'Set permission required/control session
                            newTemplate = New BulkModifyTemplate("EnableRemoteControl", 3,
                                                                BulkModifyTemplate.FrameworkTypes.Int32,
                                                                BulkModifyTemplate.ModifyModes.Replace, False)
                        End If
                    Else
                        'No permission required

                        If optInteractSession.Checked = True Then
                            'Set no permission required/Interact session
                            newTemplate = New BulkModifyTemplate("EnableRemoteControl", 2,
                                                        BulkModifyTemplate.FrameworkTypes.Int32,
                                                        BulkModifyTemplate.ModifyModes.Replace, False)
                        Else
                            'Set no permission required/control session
                            newTemplate = New BulkModifyTemplate("EnableRemoteControl", 4,
                                                                BulkModifyTemplate.FrameworkTypes.Int32,
                                                                BulkModifyTemplate.ModifyModes.Replace, False)
                        End If
                    End If
                Else
                    'Disable remote control
                    newTemplate = New BulkModifyTemplate("EnableRemoteControl", 0,
                                                        BulkModifyTemplate.FrameworkTypes.Int32,
                                                        BulkModifyTemplate.ModifyModes.Replace, False)
                End If
                ' A single add covers every branch above, since each branch assigns newTemplate.
                BulkModifyTemplates.Add(newTemplate)
            End If


            '*** Handle the Start Program at Logon ***
            'This control controls the two attributes, InitialProgram and WorkingDirectory

            'If the Start Program at Logon control has been enabled then need to add templates to the collection for both attributes
            If chkStartProgramAtLogon.Checked = True Then
                ' Working directory and initial program are always written together with Replace.
                ' An empty text box is still passed as the value.
                newTemplate = New BulkModifyTemplate("TerminalServicesWorkDirectory", txtStartIn.Text, _
                                                        BulkModifyTemplate.FrameworkTypes.String, _
                                                        BulkModifyTemplate.ModifyModes.Replace, True)

                BulkModifyTemplates.Add(newTemplate)

                newTemplate = New BulkModifyTemplate("TerminalServicesInitialProgram", txtProgramFileName.Text, _
                                                        BulkModifyTemplate.FrameworkTypes.String, _
                                                        BulkModifyTemplate.ModifyModes.Replace, True)

                BulkModifyTemplates.Add(newTemplate)
            End If


            '*** Handle the  Connect client drives at logon control ***
            'This control controls the attribute, ConnectClientDrivesAtLogon


            'If the  Connect client drives control has been enabled add template to the collection
            If chkEnableConnectDrives.Checked = True Then
                newTemplate = New BulkModifyTemplate("ConnectClientDrivesAtLogon", chkConnectDrives.Checked, _
                                                        BulkModifyTemplate.FrameworkTypes.Boolean, _
                                                        BulkModifyTemplate.ModifyModes.Replace, False)
                BulkModifyTemplates.Add(newTemplate)
            End If

            '*** Handle the  Connect client printers at logon control ***
            'This control controls the attribute, ConnectClientPrintersAtLogon

            'If the  Connect Printers control has been enabled add template to the collection
            If chkEnableConnectPrinters.Checked = True Then
                newTemplate = New BulkModifyTemplate("ConnectClientPrintersAtLogon", chkConnectPrinters.Checked, _
                                                        BulkModifyTemplate.FrameworkTypes.Boolean, _
                                                        BulkModifyTemplate.ModifyModes.Replace, False)
                BulkModifyTemplates.Add(newTemplate)
            End If


            '*** Handle the Default to Main Client Printer ***
            'This control controls the attribute, DefaultToMainPrinter

            'If the Default to Main Client Printer control has been enabled add template to the collection
            If chkEnableDefaultToMainPrinter.Checked = True Then
                newTemplate = New BulkModifyTemplate("DefaultToMainPrinter", chkDefaultToMainPrinter.Checked, _
                                                        BulkModifyTemplate.FrameworkTypes.Boolean, _
                                                        BulkModifyTemplate.ModifyModes.Replace, False)
                BulkModifyTemplates.Add(newTemplate)
            End If


            '*** Handle the  Allow Logon to Terminal Server control ***
            'This control controls the attribute, AllowLogon

            'If the Allow Logon to Terminal Server control has been enabled add template to the collection
            If chkEnableAllowLogon.Checked = True Then
                newTemplate = New BulkModifyTemplate("AllowLogon", chkAllowLogon.Checked, _
                                                        BulkModifyTemplate.FrameworkTypes.Boolean, _
                                                        BulkModifyTemplate.ModifyModes.Replace, False)
                BulkModifyTemplates.Add(newTemplate)
            End If


            '*** Handle the Home Folder ***

            'If Connect Home Folder enabled add the appropriate template to the collection
            If chkTSConnect.Checked = True Then

                newTemplate = New BulkModifyTemplate("TerminalServicesHomeDirectory", txtTSHomeFolder.Text, _
                                                        BulkModifyTemplate.FrameworkTypes.String, _
                                                        BulkModifyTemplate.ModifyModes.Replace, True)
                BulkModifyTemplates.Add(newTemplate)

                ' A drive must be selected in cboTSHomeDrive. With none, the OK action stops with a
                ' validation message.
                If cboTSHomeDrive.SelectedItem Is Nothing Then
                    MessageBox.Show("Connect home folder is specified but you have not selected a drive", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Exit Sub
                End If
                newTemplate = New BulkModifyTemplate("TerminalServicesHomeDrive", cboTSHomeDrive.SelectedItem.ToString, _
                                                        BulkModifyTemplate.FrameworkTypes.String, _
                                                        BulkModifyTemplate.ModifyModes.Replace, False)
                BulkModifyTemplates.Add(newTemplate)
            End If

            'If Use local Path enabled add the appropriate template to the collection
            If chkTSLocalPath.Checked = True Then

                newTemplate = New BulkModifyTemplate("TerminalServicesHomeDirectory", txtTSLocalPath.Text, _
                                                        BulkModifyTemplate.FrameworkTypes.String, _
                                                        BulkModifyTemplate.ModifyModes.Replace, True)
                BulkModifyTemplates.Add(newTemplate)

                ' The local path option clears the drive, as it does for the account home folder
                ' above.
                newTemplate = New BulkModifyTemplate("TerminalServicesHomeDrive", Nothing, _
                                                        BulkModifyTemplate.FrameworkTypes.String, _
                                                        BulkModifyTemplate.ModifyModes.Clear, True)
                BulkModifyTemplates.Add(newTemplate)
            End If

            'If Clear home folder option enabled add the appropriate templates
            If chkClearTSHomeFolder.Checked = True Then
                ' The three terminal services home folder options are checked independently. If
                ' several are ticked, all of their templates are added in this order.
                newTemplate = New BulkModifyTemplate("TerminalServicesHomeDirectory", Nothing, _
                                BulkModifyTemplate.FrameworkTypes.String, _
                                BulkModifyTemplate.ModifyModes.Clear, True)
                BulkModifyTemplates.Add(newTemplate)

                newTemplate = New BulkModifyTemplate("TerminalServicesHomeDrive", Nothing, _
                                BulkModifyTemplate.FrameworkTypes.String, _
                                BulkModifyTemplate.ModifyModes.Clear, True)
                BulkModifyTemplates.Add(newTemplate)
            End If

        End If

        newTemplate = Nothing

        'Need to determine if any warnings were generated during processing generating templates.  If so check if user wants to continue
        If validationErrors > 0 Then
            ' Answering No keeps the dialog open with okClicked still False. The templates built
            ' so far are discarded on the next OK.
            If MessageBox.Show("One or more validation warnings have been detected.  Are you sure you want to continue?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Exit Sub
            End If
        End If

        'Finished processing form exit with OK clicked = True so dialog result will be OK

        okClicked = True

        'End process
        Me.Hide()
        ' okClicked is set before closing, so code that reads it after the dialog ends sees True
        ' only when this point was reached.
        Me.Close()

    End Sub

    'Called when user selects CANCEL button
    Private Sub bttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCancel.Click
        'Remove all templates
        BulkModifyTemplates.Clear()

        ' Cancel leaves okClicked unchanged and the template collection empty, so nothing is
        ' applied.
        Me.Close()

    End Sub

    Private Sub getCountries()
        'Utility to read all ISO listed countries from an xml resource

        Dim doc As XmlDocument
        Dim node As XmlNode
        Dim countriesList As Dictionary(Of String, String)

        'Try and build using xmldoc
        If Me.countryList Is Nothing Then
            ' The country list is built once and then cached in countryList. countryCodes is
            ' filled only inside this guard, which keeps it from receiving the same keys twice.
            doc = New XmlDocument
            doc.LoadXml(My.Resources.ISOCountries)
            countriesList = New Dictionary(Of String, String)

            For Each node In doc.SelectNodes("/Countries/country")
                ' Every country node needs ISO, CountryName and CountryCode attributes. A missing
                ' one makes Attributes return Nothing, and .Value then throws. Dictionary.Add
                ' throws on a repeated ISO code, so the resource must list each code once.
                countriesList.Add(node.Attributes("ISO").Value, node.Attributes("CountryName").Value)
                countryCodes.Add(node.Attributes("ISO").Value, node.Attributes("CountryCode").Value)
            Next
            doc = Nothing
            ' A BindingSource over the dictionary exposes KeyValuePair items. That is why the
            ' combo uses "Value" for display and "Key" for the value.
            countryList = New BindingSource(countriesList, Nothing)

        End If

        'Check the combobox has not got existing items
        If cboCountry.DataSource Is Nothing Then
            ' The Indeterminate state adds a placeholder item while the combo is unbound. It has
            ' to be removed before binding, and Items can only be changed when DataSource is
            ' Nothing.
            cboCountry.Items.Clear()
        End If

        cboCountry.DataSource = countryList
        cboCountry.DisplayMember = "Value"
        cboCountry.ValueMember = "Key"

    End Sub

    ''' <summary>
    ''' The combo is editable only when a country will actually be written. In the Indeterminate and
    ''' Unchecked states it is disabled.
    ''' </summary>
    Private Sub chkEnableCountry_CheckedStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableCountry.CheckStateChanged
        'Update state of combobox
        cboCountry.Enabled = chkEnableCountry.CheckState = CheckState.Checked

    End Sub
    Private Sub chkEnableCountry_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableCountry.CheckStateChanged

        ' Indeterminate means the country will be cleared. DataSource is dropped first, because
        ' Items.Add throws while the combo is bound.
        If chkEnableCountry.CheckState = CheckState.Indeterminate Then
            'Simply set combobox to empty
            cboCountry.DataSource = Nothing
            cboCountry.Items.Add("<Clear Attribute>")
            cboCountry.Text = "<Clear Attribute>"
        ElseIf chkEnableCountry.CheckState = CheckState.Unchecked Then
            cboCountry.DataSource = Nothing
            cboCountry.Items.Clear()
        Else
            ' Binding happens only in the Checked state, which is the only state where
            ' bttnOK_Click reads SelectedValue and looks it up in countryCodes.
            getCountries()
        End If


    End Sub
    Private Sub bttnOtherTelephone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOtherTelephone.Click
        'For otherTelephone prompt for multiple value telephone numbers

        'Call utility procedure to display dialog form
        Call mvStringPromptEdit("Other Telephone", "otherTelephone", bttnOtherTelephone)
    End Sub
    Private Sub bttnOtherWebPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOtherWebPage.Click
        'Prompt URLs

        'Call utility procedure to display dialog form
        Call mvStringPromptEdit("Other Web Page", "url", bttnOtherWebPage)
    End Sub
    Private Sub bttnOtherHomePhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOtherHomePhone.Click
        Call mvStringPromptEdit("Other Home Phone", "otherHomePhone", bttnOtherHomePhone)
    End Sub
    Private Sub bttnOtherPager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOtherPager.Click
        Call mvStringPromptEdit("Other Pager", "otherPager", bttnOtherPager)
    End Sub
    Private Sub bttnOtherMobile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOtherMobile.Click
        Call mvStringPromptEdit("Other Mobile", "otherMobile", bttnOtherMobile)
    End Sub
    Private Sub bttnOtherFax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOtherFax.Click
        Call mvStringPromptEdit("Other Fax", "otherFacsimileTelephoneNumber", bttnOtherFax)
    End Sub
    Private Sub bttnOtherIPPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOtherIPPhone.Click
        Call mvStringPromptEdit("Other IP Phone", "otherIpPhone", bttnOtherIPPhone)
    End Sub
    Private Sub lnkCN_FirstNameLastName_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCN_FirstNameLastName.LinkClicked
        svsCN.Value = "<attr>givenName</attr> <attr>sn</attr>"
    End Sub
    Private Sub lnkCN_LastNameFirstName_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCN_LastNameFirstName.LinkClicked
        svsCN.Value = "<attr>sn</attr>, <attr>givenName</attr>"
    End Sub
    Private Sub lnkDisplayName_FirstNameLastName_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDisplayName_FirstNameLastName.LinkClicked
        svsDisplayName.Value = "<attr>givenName</attr> <attr>sn</attr>"
    End Sub
    Private Sub lnkDisplayName_LastNameFirstName_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDisplayName_LastNameFirstName.LinkClicked
        svsDisplayName.Value = "<attr>sn</attr>, <attr>givenName</attr>"
    End Sub
    Private Sub lnkProfile_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkProfile.LinkClicked
        svsProfile.Value = "\\server\share\<attr>sAMAccountName</attr>"
    End Sub
    Private Sub lnkHomeFolder_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHomeFolder.LinkClicked
        If chkEnableHomeDrive.Checked Then
            txtHomeFolder.Text = "\\server\share\<attr>sAMAccountName</attr>"
        End If
    End Sub
    Private Sub chkEnableLocalPath_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableLocalPath.CheckedChanged
        txtLocalPath.Enabled = chkEnableLocalPath.Checked
    End Sub
    Private Sub chkEnableHomeDrive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableHomeDrive.CheckedChanged
        txtHomeFolder.Enabled = chkEnableHomeDrive.Checked
        cboHomeDrive.Enabled = chkEnableHomeDrive.Checked
    End Sub
    Private Sub chkClearHome_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkClearHome.CheckedChanged
        chkEnableLocalPath.Enabled = Not chkClearHome.Checked
        chkEnableHomeDrive.Enabled = Not chkClearHome.Checked
        txtLocalPath.Enabled = chkEnableLocalPath.Checked And Not chkClearHome.Checked
        txtHomeFolder.Enabled = chkEnableHomeDrive.Checked And Not chkClearHome.Checked
        cboHomeDrive.Enabled = chkEnableHomeDrive.Checked And Not chkClearHome.Checked
    End Sub

    ''' <summary>
    ''' This runs on the worker thread, so it only sets the field. The controls are updated in
    ''' RunWorkerCompleted, which the BackgroundWorker raises on the thread that started it.
    ''' </summary>
    Private Sub bwkSchema_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkSchema.DoWork
        'Retrieve attributes from active directory
        userAttributeList = New SyriVanADSchemaObject(ADBinding, "user").Attributes
    End Sub

    Private Sub bwkSchema_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkSchema.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            LoadAttributeWait1.Visible = False
            MessageBox.Show("Unable to read the user attributes: " & e.Error.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Exit Sub
        End If

        'Update the drop down
        userAttributeList.Sort()
        ' The list is sorted before binding, so the dropdown shows the attributes in order. On
        ' success the wait indicator is hidden only after the data source is set.
        cboADProperties.DataSource = userAttributeList
        LoadAttributeWait1.Visible = False

    End Sub

End Class
