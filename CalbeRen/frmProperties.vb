' Lets the user build an ordered list of Active Directory attribute names, each paired with a
' display name. The list starts from whatever the caller put in PropertiesToLoad before the form
' loaded, and Save writes the edited list back into it. Rows live in the list view and in propH,
' which maps each lowercased name to its row; the two are kept in step so rows can be found by
' name for removal and replacement. Checkboxes for well-known attributes add and remove rows
' through the same addItem and removeItem path, and addItem ticks the matching box through
' toggleCheck. Each checkbox group has a three-state "all" box that the member handlers recompute
' under a per-group guard flag.
Imports System.Collections.Specialized
Public Class frmProperties
    ''' <summary>
    ''' Read on load to fill the list, and replaced by a fresh collection on Save. Cancel leaves the
    ''' caller's collection as it was. Keys are attribute names and values are display names.
    ''' </summary>
    Public PropertiesToLoad As NameValueCollection
    ''' <summary>
    ''' Maps the lowercased attribute name to its ListViewItem in lvProperties. Lookups and removals
    ''' depend on this entry pointing at the very item object in the list, which is why the up and
    ''' down buttons rewrite it after swapping clones.
    ''' </summary>
    Private propH As New Hashtable

    ''' <summary>
    ''' Each of these guard flags is True only while the matching Upd routine writes its group box's
    ''' CheckState. During that time the group's CheckStateChanged handler ignores the change
    ''' instead of pushing it back onto the member checkboxes.
    ''' </summary>
    Dim chkGeneral_Disable As Boolean = False
    Dim chkAddressDisable As Boolean = False
    Dim chkAccountDisable As Boolean = False
    Dim chkAllProfileDisable As Boolean = False
    Dim chkAllTelephonesDisable As Boolean = False
    Dim chkAllOrgDisable As Boolean = False

    ''' <summary>
    ''' Manual entry path: the typed name and display name go through the same validation and
    ''' replacement as checkbox-driven entries.
    ''' </summary>
    Private Sub bttnAddProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnAddProperty.Click
        Dim tempName, tempDisplayName As String
        tempName = txtName.Text
        tempDisplayName = txtDisplayName.Text
        addItem(tempName, tempDisplayName)
    End Sub


    ''' <summary>
    ''' Removes the row that propH points at and its map entry, then unticks the matching checkbox.
    ''' When the box changes, its handler calls back into toggleItem with False.
    ''' </summary>
    Private Sub removeItem(ByVal name As String)
        lvProperties.Items.Remove(propH.Item(name.ToLower))
        propH.Remove(name.ToLower)
        toggleCheck(name, False)
    End Sub

    ''' <summary>
    ''' Adds or replaces the row for name, keyed case-insensitively through ToLower. For example,
    ''' "Mail" and "mail" share one row, and the later call wins.
    ''' </summary>
    Private Sub addItem(ByVal name As String, ByVal displayName As String)
        If name = "" Then
            MessageBox.Show("Please enter the name of the property you want to add", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' A blank display name falls back to the attribute name, so the second list column is
        ' never empty after a successful add.
        If displayName = "" Then displayName = name
        ' Commas and colons are rejected because serializeProperties uses ":" between name and
        ' display name and "," between entries. A NameValueCollection key holding two values also
        ' reads back through Item as "A,B" and fails here on load.
        If name.IndexOf(",") >= 0 OrElse displayName.IndexOf(",") >= 0 OrElse name.IndexOf(":") >= 0 OrElse displayName.IndexOf(":") >= 0 Then
            MessageBox.Show("Invalid characters in input", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            ' An existing row for the same name is dropped first, so re-adding replaces the
            ' display name instead of creating a second row.
            If propH.ContainsKey(name.ToLower) Then
                lvProperties.Items.Remove(propH(name.ToLower))
                propH.Remove(name.ToLower)
            End If
            ' Items.Add returns the new ListViewItem, and that exact object is stored so it can
            ' later be passed to Items.Remove.
            propH.Add(name.ToLower, lvProperties.Items.Add(name))
            CType(propH(name.ToLower), ListViewItem).SubItems.Add(displayName)
            ' If the matching checkbox was unticked, ticking it fires its CheckedChanged handler,
            ' which calls addItem again with the checkbox's own label. For example, typing "mail"
            ' with display name "Email Addr" while chkMail is clear leaves the row showing
            ' "E-Mail". If the box was already ticked, no event fires and the typed label stays.
            ' Ticking chkco also adds the "c" and "countryCode" rows.
            toggleCheck(name, True)
            ' The input boxes are cleared only after a successful add. Invalid input leaves the
            ' text in place for correction.
            txtName.Text = ""
            txtDisplayName.Text = ""
        Catch ex As ArgumentException
            MessageBox.Show("This item has already been added to the list", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the checkboxes in line with the list for names typed or loaded by hand. Names without
    ''' a case here, including "c" and "countryCode", have no checkbox and are left alone.
    ''' </summary>
    Private Sub toggleCheck(ByVal name As String, ByVal isChecked As Boolean)
        Select Case name.ToLower
            Case "givenname"
                chkGivenName.Checked = isChecked
            Case "initials"
                chkInitials.Checked = isChecked
            Case "sn"
                chkSN.Checked = isChecked
            Case "displayname"
                chkDisplayName.Checked = isChecked
            Case "description"
                chkDescription.Checked = isChecked
            Case "physicaldeliveryofficename"
                chkPhysicalDeliveryOfficeName.Checked = isChecked
            Case "telephonenumber"
                chkTelephoneNumber.Checked = isChecked
            Case "othertelephone"
                chkOtherTelephone.Checked = isChecked
            Case "mail"
                chkMail.Checked = isChecked
            Case "wwwhomepage"
                chkWWWHomePage.Checked = isChecked
            Case "url"
                chkURL.Checked = isChecked
            Case "streetaddress"
                chkStreetAddress.Checked = isChecked
            Case "postofficebox"
                chkPostOfficeBox.Checked = isChecked
            Case "l"
                chkl.Checked = isChecked
            Case "st"
                chkst.Checked = isChecked
            Case "postalcode"
                chkPostalCode.Checked = isChecked
            Case "co"
                chkco.Checked = isChecked
            Case "samaccountname"
                chkSAMAccountName.Checked = isChecked
            Case "userprincipalname"
                chkUserPrincipalName.Checked = isChecked
            Case "profilepath"
                chkProfilePath.Checked = isChecked
            Case "scriptpath"
                chkScriptPath.Checked = isChecked
            Case "homedirectory"
                chkHomeDirectory.Checked = isChecked
            Case "homedrive"
                chkHomeDrive.Checked = isChecked
            Case "homephone"
                chkHomePhone.Checked = isChecked
            Case "otherhomephone"
                chkOtherHomePhone.Checked = isChecked
            Case "pager"
                chkPager.Checked = isChecked
            Case "otherpager"
                chkOtherPager.Checked = isChecked
            Case "mobile"
                chkMobile.Checked = isChecked
            Case "othermobile"
                chkOtherMobile.Checked = isChecked
            Case "facsimiletelephonenumber"
                chkfacsimileTelephoneNumber.Checked = isChecked
            Case "otherfacsimiletelephonenumber"
                chkOtherFacsimileTelephoneNumber.Checked = isChecked
            Case "ipphone"
                chkIPPhone.Checked = isChecked
            Case "otheripphone"
                chkOtherIpPhone.Checked = isChecked
            Case "info"
                chkInfo.Checked = isChecked
            Case "title"
                chkTitle.Checked = isChecked
            Case "department"
                chkDepartment.Checked = isChecked
            Case "company"
                chkCompany.Checked = isChecked
            Case "manager"
                chkManager.Checked = isChecked
            Case "userworkstations"
                chkUserWorkstations.Checked = isChecked
            Case "cn"
                chkCommonName.Checked = isChecked
        End Select
    End Sub

    ''' <summary>
    ''' Removes every selected row, not only the first.
    ''' </summary>
    Private Sub bttnRemoveProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnRemoveProperty.Click
        For Each item As ListViewItem In lvProperties.SelectedItems
            ' The map entry goes before toggleCheck runs. The checkbox handler that toggleCheck
            ' may fire then calls removeItem for a name that is no longer in propH.
            propH.Remove(item.Text.ToLower)
            toggleCheck(item.Text.ToLower, False)
            lvProperties.Items.Remove(item)
        Next
    End Sub

    ''' <summary>
    ''' Populates the list from PropertiesToLoad as the form opens. Each loaded name that has a
    ''' checkbox ticks it, which fires that box's handler and its group update during load.
    ''' </summary>
    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fillProperties()
    End Sub

    ''' <summary>
    ''' With no collection set by the caller, the form opens with an empty list and all boxes clear.
    ''' Entries that fail validation show their message box during load and are skipped.
    ''' </summary>
    Private Sub fillProperties()
        If PropertiesToLoad Is Nothing Then Exit Sub
        For Each key As String In PropertiesToLoad.Keys
            addItem(key, PropertiesToLoad.Item(key))
        Next
    End Sub

    ''' <summary>
    ''' Setting DialogResult tells a caller using ShowDialog that nothing was saved.
    ''' PropertiesToLoad is not touched.
    ''' </summary>
    Private Sub bttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds PropertiesToLoad from the rows in their current on-screen order, so the up and down
    ''' buttons decide the saved order. Each row's second column is its display name, as set by
    ''' addItem.
    ''' </summary>
    Private Sub bttnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnSave.Click
        ' A new collection rather than clearing the old one, so any reference the caller kept to
        ' the collection it passed in is not changed by Save.
        PropertiesToLoad = New NameValueCollection
        For Each item As ListViewItem In lvProperties.Items
            PropertiesToLoad.Add(item.Text, item.SubItems(1).Text)
        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Joins entries as name:display pairs separated by commas. For example, cn → Common Name and
    ''' mail → E-Mail give "cn:Common Name,mail:E-Mail", and an empty collection gives "".
    ''' </summary>
    Private Function serializeProperties() As String
        Dim ToReturn As String = ""
        Dim current As String
        For Each current In PropertiesToLoad.Keys
            ToReturn &= current & ":" & PropertiesToLoad.Item(current) & ","
        Next
        ' Each pair is written with a trailing comma, so the final one is trimmed off here.
        ToReturn = ToReturn.TrimEnd(",")
        Return ToReturn
    End Function

#Region "checkboxes"
    ''' <summary>
    ''' Shared by all member checkbox handlers: ticking adds the attribute with the box's fixed
    ''' label, and unticking removes its row.
    ''' </summary>
    Private Sub toggleItem(ByVal name As String, ByVal displayName As String, ByVal [checked] As Boolean)
        If [checked] Then
            addItem(name, displayName)
        Else
            removeItem(name)
        End If
    End Sub

    ''' <summary>
    ''' Every member handler follows the same pattern: update the list first, then recompute its
    ''' group's "all" box from the members' current states.
    ''' </summary>
    Private Sub chkCommonName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCommonName.CheckedChanged
        toggleItem("cn", "Common Name", chkCommonName.Checked)
        chkALL_GeneralUpd()
    End Sub

    Private Sub chkGivenName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGivenName.CheckedChanged
        toggleItem("givenName", "First Name", chkGivenName.Checked)
        chkALL_GeneralUpd()
    End Sub

    Private Sub chkInitials_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInitials.CheckedChanged
        toggleItem("initials", "Initials", chkInitials.Checked)
        chkALL_GeneralUpd()
    End Sub

    Private Sub chkSN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSN.CheckedChanged
        toggleItem("sn", "Last Name", chkSN.Checked)
        chkALL_GeneralUpd()
    End Sub

    Private Sub chkDisplayName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDisplayName.CheckedChanged
        toggleItem("displayName", "Display Name", chkDisplayName.Checked)
        chkALL_GeneralUpd()
    End Sub

    Private Sub chkDescription_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDescription.CheckedChanged
        toggleItem("description", "Description", chkDescription.Checked)
        chkALL_GeneralUpd()
    End Sub

    Private Sub chkPhysicalDeliveryOfficeName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPhysicalDeliveryOfficeName.CheckedChanged
        toggleItem("physicalDeliveryOfficeName", "Office", chkPhysicalDeliveryOfficeName.Checked)
        chkALL_GeneralUpd()
    End Sub

    Private Sub chkTelephoneNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTelephoneNumber.CheckedChanged
        toggleItem("telephoneNumber", "Telephone", chkTelephoneNumber.Checked)
        chkALL_GeneralUpd()
    End Sub

    Private Sub chkOtherTelephone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOtherTelephone.CheckedChanged
        toggleItem("otherTelephone", "Other Telephone", chkOtherTelephone.Checked)
        chkALL_GeneralUpd()
    End Sub

    Private Sub chkMail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMail.CheckedChanged
        toggleItem("mail", "E-Mail", chkMail.Checked)
        chkALL_GeneralUpd()
    End Sub

    Private Sub chkWWWHomePage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWWWHomePage.CheckedChanged
        toggleItem("wWWHomePage", "Home Page", chkWWWHomePage.Checked)
        chkALL_GeneralUpd()
    End Sub

    Private Sub chkURL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkURL.CheckedChanged
        toggleItem("url", "Other Home Page", chkURL.Checked)
        chkALL_GeneralUpd()
    End Sub

    ''' <summary>
    ''' Reacts only to changes that did not come from chkALL_GeneralUpd, meaning changes made by the
    ''' user or by the Indeterminate branch below.
    ''' </summary>
    Private Sub chkGeneralALL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGeneralALL.CheckStateChanged
        If chkGeneral_Disable = False Then
            If chkGeneralALL.CheckState = CheckState.Checked Then
                toggleGeneralCheck(True)
            ElseIf chkGeneralALL.CheckState = CheckState.Indeterminate Then
                ' Indeterminate is never allowed to stick from a direct change. Forcing Unchecked
                ' raises CheckStateChanged again, and that second pass takes the Else branch and
                ' clears every member of the group.
                chkGeneralALL.CheckState = CheckState.Unchecked
            Else
                toggleGeneralCheck(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each assignment that changes a box fires its CheckedChanged handler. That adds or removes
    ''' the row and recomputes the group box, which may sit at Indeterminate until the last member
    ''' is set.
    ''' </summary>
    Private Sub toggleGeneralCheck(ByVal value As Boolean)
        chkGivenName.Checked = value
        chkInitials.Checked = value
        chkSN.Checked = value
        chkDisplayName.Checked = value
        chkDescription.Checked = value
        chkPhysicalDeliveryOfficeName.Checked = value
        chkTelephoneNumber.Checked = value
        chkOtherTelephone.Checked = value
        chkMail.Checked = value
        chkWWWHomePage.Checked = value
        chkURL.Checked = value
        chkCommonName.Checked = value
    End Sub

    ''' <summary>
    ''' Derives the three-state group box from its 12 members: all ticked gives Checked, none gives
    ''' Unchecked, and any mix gives Indeterminate. For example, 5 of 12 ticked shows Indeterminate.
    ''' </summary>
    Private Sub chkALL_GeneralUpd()
        ' Raised before writing CheckState so chkGeneralALL_CheckedChanged ignores this write.
        ' Without it, an Indeterminate result would be turned into Unchecked and clear every
        ' member.
        chkGeneral_Disable = True
        If (chkGivenName.Checked And chkInitials.Checked And chkSN.Checked And chkDisplayName.Checked And chkDescription.Checked And chkPhysicalDeliveryOfficeName.Checked And chkTelephoneNumber.Checked And chkOtherTelephone.Checked And chkMail.Checked And chkWWWHomePage.Checked And chkURL.Checked And chkCommonName.Checked) = True Then
            chkGeneralALL.CheckState = CheckState.Checked
        ElseIf (chkGivenName.Checked = False And chkInitials.Checked = False And chkSN.Checked = False And chkDisplayName.Checked = False And chkDescription.Checked = False And chkPhysicalDeliveryOfficeName.Checked = False And chkTelephoneNumber.Checked = False And chkOtherTelephone.Checked = False And chkMail.Checked = False And chkWWWHomePage.Checked = False And chkURL.Checked = False And chkCommonName.Checked = False) = True Then
            chkGeneralALL.CheckState = CheckState.Unchecked
        Else
            chkGeneralALL.CheckState = CheckState.Indeterminate
        End If
        chkGeneral_Disable = False
    End Sub

    Private Sub chkStreetAddress_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStreetAddress.CheckedChanged
        toggleItem("streetAddress", "streetAddress", chkStreetAddress.Checked)
        chkAll_AddressUpd()
    End Sub

    Private Sub chkPostOfficeBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPostOfficeBox.CheckedChanged
        toggleItem("postOfficeBox", "P.O. Box", chkPostOfficeBox.Checked)
        chkAll_AddressUpd()
    End Sub

    Private Sub chkl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkl.CheckedChanged
        toggleItem("l", "City", chkl.Checked)
        chkAll_AddressUpd()
    End Sub

    Private Sub chkst_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkst.CheckedChanged
        toggleItem("st", "State/province", chkst.Checked)
        chkAll_AddressUpd()
    End Sub

    Private Sub chkPostalCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPostalCode.CheckedChanged
        toggleItem("postalCode", "Zip/Postal Code", chkPostalCode.Checked)
        chkAll_AddressUpd()
    End Sub

    ''' <summary>
    ''' One checkbox stands for three country attributes, so ticking or unticking it adds or removes
    ''' the co, c and countryCode rows together.
    ''' </summary>
    Private Sub chkco_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkco.CheckedChanged
        toggleItem("co", "Country/region (co)", chkco.Checked)
        toggleItem("c", "Country/region (c)", chkco.Checked)
        toggleItem("countryCode", "Country/region (countryCode)", chkco.Checked)
        chkAll_AddressUpd()
    End Sub

    ''' <summary>
    ''' Same rules as chkGeneralALL_CheckedChanged, applied to the six address boxes. chkco counts
    ''' as one member even though it controls three rows.
    ''' </summary>
    Private Sub chkAllAddress_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllAddress.CheckStateChanged
        If chkAddressDisable = False Then
            If chkAllAddress.CheckState = CheckState.Checked Then
                toggleAddressCheck(True)
            ElseIf chkAllAddress.CheckState = CheckState.Indeterminate Then
                chkAllAddress.CheckState = CheckState.Unchecked
            Else
                toggleAddressCheck(False)
            End If
        End If
    End Sub

    Private Sub toggleAddressCheck(ByVal value As Boolean)
        chkStreetAddress.Checked = value
        chkPostOfficeBox.Checked = value
        chkl.Checked = value
        chkst.Checked = value
        chkPostalCode.Checked = value
        chkco.Checked = value
    End Sub

    ''' <summary>
    ''' Checked only when all six address boxes are ticked, Unchecked when none are, otherwise
    ''' Indeterminate, with chkAddressDisable held so the write does not cascade.
    ''' </summary>
    Private Sub chkAll_AddressUpd()
        chkAddressDisable = True

        If (chkStreetAddress.Checked And chkPostOfficeBox.Checked And chkl.Checked And chkst.Checked And chkPostalCode.Checked And chkco.Checked) = True Then
            chkAllAddress.CheckState = CheckState.Checked
        ElseIf (chkStreetAddress.Checked = False And chkPostOfficeBox.Checked = False And chkl.Checked = False And chkst.Checked = False And chkPostalCode.Checked = False And chkco.Checked = False) = True Then
            chkAllAddress.CheckState = CheckState.Unchecked
        Else
            chkAllAddress.CheckState = CheckState.Indeterminate
        End If
        chkAddressDisable = False
    End Sub

    ''' <summary>
    ''' Account group members: each change updates the list and then recomputes chkAllAccount.
    ''' </summary>
    Private Sub chkUserWorkstations_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUserWorkstations.CheckedChanged
        toggleItem("userWorkstations", "Log On To...", chkUserWorkstations.Checked)
        chkAll_AccountUpd()
    End Sub

    Private Sub chkUserPrincipalName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUserPrincipalName.CheckedChanged
        toggleItem("userPrincipalName", "UPN", chkUserPrincipalName.Checked)
        chkAll_AccountUpd()
    End Sub

    Private Sub chkSAMAccountName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSAMAccountName.CheckedChanged
        toggleItem("sAMAccountName", "Username", chkSAMAccountName.Checked)
        chkAll_AccountUpd()
    End Sub

    ''' <summary>
    ''' Ignores writes made by chkAll_AccountUpd. An Indeterminate state is forced back to
    ''' Unchecked, which re-enters here and clears all three account boxes.
    ''' </summary>
    Private Sub chkAllAccount_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllAccount.CheckStateChanged
        If chkAccountDisable = False Then
            If chkAllAccount.CheckState = CheckState.Checked Then
                toggleAccountCheck(True)
            ElseIf chkAllAccount.CheckState = CheckState.Indeterminate Then
                chkAllAccount.CheckState = CheckState.Unchecked
            Else
                toggleAccountCheck(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Three members: all ticked gives Checked, none gives Unchecked, one or two gives
    ''' Indeterminate.
    ''' </summary>
    Private Sub chkAll_AccountUpd()
        chkAccountDisable = True

        If (chkSAMAccountName.Checked And chkUserPrincipalName.Checked And chkUserWorkstations.Checked) = True Then
            chkAllAccount.CheckState = CheckState.Checked
        ElseIf (chkSAMAccountName.Checked = False And chkUserPrincipalName.Checked = False And chkUserWorkstations.Checked = False) = True Then
            chkAllAccount.CheckState = CheckState.Unchecked
        Else
            chkAllAccount.CheckState = CheckState.Indeterminate
        End If
        chkAccountDisable = False
    End Sub

    ''' <summary>
    ''' Each box that actually changes fires its own handler, which updates the list and the group
    ''' box.
    ''' </summary>
    Private Sub toggleAccountCheck(ByVal value As Boolean)
        chkSAMAccountName.Checked = value
        chkUserPrincipalName.Checked = value
        chkUserWorkstations.Checked = value
    End Sub

    ''' <summary>
    ''' Profile group members: each change updates the list and then recomputes chkAllProfile.
    ''' </summary>
    Private Sub chkProfilePath_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProfilePath.CheckedChanged
        toggleItem("profilePath", "Profile Path", chkProfilePath.Checked)
        chkAllProfile_Upd()
    End Sub

    Private Sub chkScriptPath_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkScriptPath.CheckedChanged
        toggleItem("scriptPath", "Logon Script", chkScriptPath.Checked)
        chkAllProfile_Upd()
    End Sub

    Private Sub chkHomeDirectory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHomeDirectory.CheckedChanged
        toggleItem("homeDirectory", "Home Folder", chkHomeDirectory.Checked)
        chkAllProfile_Upd()
    End Sub

    Private Sub chkHomeDrive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHomeDrive.CheckedChanged
        toggleItem("homeDrive", "Home Drive", chkHomeDrive.Checked)
        chkAllProfile_Upd()
    End Sub

    ''' <summary>
    ''' Sets all four profile boxes; only boxes whose state changes raise events and touch the list.
    ''' </summary>
    Private Sub toggleProfileCheck(ByVal value As Boolean)
        chkProfilePath.Checked = value
        chkScriptPath.Checked = value
        chkHomeDirectory.Checked = value
        chkHomeDrive.Checked = value
    End Sub

    ''' <summary>
    ''' Four members: all gives Checked, none gives Unchecked, and a mix gives Indeterminate. The
    ''' guard flag stops chkAllProfile_CheckStateChanged from acting on this write.
    ''' </summary>
    Private Sub chkAllProfile_Upd()
        chkAllProfileDisable = True

        If (chkProfilePath.Checked And chkScriptPath.Checked And chkHomeDirectory.Checked And chkHomeDrive.Checked) = True Then
            chkAllProfile.CheckState = CheckState.Checked
        ElseIf (chkProfilePath.Checked = False And chkScriptPath.Checked = False And chkHomeDirectory.Checked = False And chkHomeDrive.Checked = False) = True Then
            chkAllProfile.CheckState = CheckState.Unchecked
        Else
            chkAllProfile.CheckState = CheckState.Indeterminate
        End If
        chkAllProfileDisable = False
    End Sub

    ''' <summary>
    ''' Same pattern as the other group boxes: user changes drive the members, Indeterminate is
    ''' reset to Unchecked, and writes from chkAllProfile_Upd are ignored.
    ''' </summary>
    Private Sub chkAllProfile_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllProfile.CheckStateChanged
        If chkAllProfileDisable = False Then
            If chkAllProfile.CheckState = CheckState.Checked Then
                toggleProfileCheck(True)
            ElseIf chkAllProfile.CheckState = CheckState.Indeterminate Then
                chkAllProfile.CheckState = CheckState.Unchecked
            Else
                toggleProfileCheck(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Telephone group members. chkInfo also belongs to this group, so it counts toward
    ''' chkAllTelephones.
    ''' </summary>
    Private Sub chkHomePhone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHomePhone.CheckedChanged
        toggleItem("homePhone", "Home Phone", chkHomePhone.Checked)
        chkAllTelephones_Upd()
    End Sub

    Private Sub chkOtherHomePhone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOtherHomePhone.CheckedChanged
        toggleItem("otherHomePhone", "Other Home Phone", chkOtherHomePhone.Checked)
        chkAllTelephones_Upd()
    End Sub

    Private Sub chkPager_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPager.CheckedChanged
        toggleItem("pager", "Pager", chkPager.Checked)
        chkAllTelephones_Upd()
    End Sub

    Private Sub chkOtherPager_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOtherPager.CheckedChanged
        toggleItem("otherPager", "Other Pager", chkOtherPager.Checked)
        chkAllTelephones_Upd()
    End Sub

    Private Sub chkMobile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMobile.CheckedChanged
        toggleItem("mobile", "Mobile", chkMobile.Checked)
        chkAllTelephones_Upd()
    End Sub

    Private Sub chkOtherMobile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOtherMobile.CheckedChanged
        toggleItem("otherMobile", "Other Mobile", chkOtherMobile.Checked)
        chkAllTelephones_Upd()
    End Sub

    Private Sub chkfacsimileTelephoneNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkfacsimileTelephoneNumber.CheckedChanged
        toggleItem("facsimileTelephoneNumber", "Fax", chkfacsimileTelephoneNumber.Checked)
        chkAllTelephones_Upd()
    End Sub

    Private Sub chkOtherFacsimileTelephoneNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOtherFacsimileTelephoneNumber.CheckedChanged
        toggleItem("otherFacsimileTelephoneNumber", "Other Fax", chkOtherFacsimileTelephoneNumber.Checked)
        chkAllTelephones_Upd()
    End Sub

    Private Sub chkIPPhone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIPPhone.CheckedChanged
        toggleItem("ipPhone", "IP Phone", chkIPPhone.Checked)
        chkAllTelephones_Upd()
    End Sub

    Private Sub chkOtherIpPhone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOtherIpPhone.CheckedChanged
        toggleItem("otherIpPhone", "Other IP Phone", chkOtherIpPhone.Checked)
        chkAllTelephones_Upd()
    End Sub

    Private Sub chkInfo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInfo.CheckedChanged
        toggleItem("info", "Notes", chkInfo.Checked)
        chkAllTelephones_Upd()
    End Sub

    ''' <summary>
    ''' Sets all eleven telephone-group boxes, including chkInfo, each firing its handler when its
    ''' state changes.
    ''' </summary>
    Private Sub toggleTelephonesCheck(ByVal value As Boolean)
        chkHomePhone.Checked = value
        chkOtherHomePhone.Checked = value
        chkPager.Checked = value
        chkOtherPager.Checked = value
        chkMobile.Checked = value
        chkOtherMobile.Checked = value
        chkfacsimileTelephoneNumber.Checked = value
        chkOtherFacsimileTelephoneNumber.Checked = value
        chkIPPhone.Checked = value
        chkOtherIpPhone.Checked = value
        chkInfo.Checked = value
    End Sub

    ''' <summary>
    ''' Eleven members, chkInfo among them: all ticked gives Checked, none gives Unchecked, and
    ''' anything in between gives Indeterminate.
    ''' </summary>
    Private Sub chkAllTelephones_Upd()
        chkAllTelephonesDisable = True

        If (chkHomePhone.Checked And chkOtherHomePhone.Checked And chkPager.Checked And chkOtherPager.Checked And chkMobile.Checked And chkOtherMobile.Checked And chkfacsimileTelephoneNumber.Checked And chkOtherFacsimileTelephoneNumber.Checked And chkIPPhone.Checked And chkOtherIpPhone.Checked And chkInfo.Checked) = True Then
            chkAllTelephones.CheckState = CheckState.Checked
        ElseIf (chkHomePhone.Checked = False And chkOtherHomePhone.Checked = False And chkPager.Checked = False And chkOtherPager.Checked = False And chkMobile.Checked = False And chkOtherMobile.Checked = False And chkfacsimileTelephoneNumber.Checked = False And chkOtherFacsimileTelephoneNumber.Checked = False And chkIPPhone.Checked = False And chkOtherIpPhone.Checked = False And chkInfo.Checked = False) = True Then
            chkAllTelephones.CheckState = CheckState.Unchecked
        Else
            chkAllTelephones.CheckState = CheckState.Indeterminate
        End If
        chkAllTelephonesDisable = False
    End Sub

    ''' <summary>
    ''' Ignores writes from chkAllTelephones_Upd. A user-driven Indeterminate becomes Unchecked and
    ''' re-enters here to clear the whole group.
    ''' </summary>
    Private Sub chkAllTelephones_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllTelephones.CheckStateChanged
        If chkAllTelephonesDisable = False Then
            If chkAllTelephones.CheckState = CheckState.Checked Then
                toggleTelephonesCheck(True)
            ElseIf chkAllTelephones.CheckState = CheckState.Indeterminate Then
                chkAllTelephones.CheckState = CheckState.Unchecked
            Else
                toggleTelephonesCheck(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Organization group members: each change updates the list and then recomputes chkAllOrg.
    ''' </summary>
    Private Sub chkTitle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTitle.CheckedChanged
        toggleItem("title", "Title", chkTitle.Checked)
        chkAllOrg_Upd()
    End Sub

    Private Sub chkDepartment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDepartment.CheckedChanged
        toggleItem("department", "Department", chkDepartment.Checked)
        chkAllOrg_Upd()
    End Sub

    Private Sub chkCompany_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompany.CheckedChanged
        toggleItem("company", "Company", chkCompany.Checked)
        chkAllOrg_Upd()
    End Sub

    Private Sub chkManager_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkManager.CheckedChanged
        toggleItem("manager", "Manager", chkManager.Checked)
        chkAllOrg_Upd()
    End Sub
    ''' <summary>
    ''' Same tri-state rules as the other groups, applied to the four organization boxes under
    ''' chkAllOrgDisable.
    ''' </summary>
    Private Sub chkAllOrg_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllOrg.CheckStateChanged
        If chkAllOrgDisable = False Then
            If chkAllOrg.CheckState = CheckState.Checked Then
                toggleOrgCheck(True)
            ElseIf chkAllOrg.CheckState = CheckState.Indeterminate Then
                chkAllOrg.CheckState = CheckState.Unchecked
            Else
                toggleOrgCheck(False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each box whose state changes adds or removes its row through its own handler.
    ''' </summary>
    Private Sub toggleOrgCheck(ByVal value As Boolean)
        chkTitle.Checked = value
        chkDepartment.Checked = value
        chkCompany.Checked = value
        chkManager.Checked = value
    End Sub

    ''' <summary>
    ''' Four members: all gives Checked, none gives Unchecked, otherwise Indeterminate, with the
    ''' guard flag set only for the duration of the write.
    ''' </summary>
    Private Sub chkAllOrg_Upd()
        chkAllOrgDisable = True
        If (chkTitle.Checked And chkDepartment.Checked And chkCompany.Checked And chkManager.Checked) = True Then
            chkAllOrg.CheckState = CheckState.Checked
        ElseIf (chkTitle.Checked = False And chkDepartment.Checked = False And chkCompany.Checked = False And chkManager.Checked = False) = True Then
            chkAllOrg.CheckState = CheckState.Unchecked
        Else
            chkAllOrg.CheckState = CheckState.Indeterminate
        End If
        chkAllOrgDisable = False
    End Sub

#End Region

#Region "propertyList buttons"
    ''' <summary>
    ''' Moves the first selected row up one place. The button is enabled only when exactly one row
    ''' is selected.
    ''' </summary>
    Private Sub bttnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnUp.Click
        If lvProperties.SelectedItems.Count > 0 Then
            Dim indx As Integer = lvProperties.SelectedItems.Item(0).Index
            If indx > 0 Then
                'swap items with the one on the top'
                Dim item As ListViewItem = lvProperties.Items(indx).Clone
                ' Clones are written back into the two slots. The objects now in the list are the
                ' clones, not the originals.
                Dim itemTop As ListViewItem = lvProperties.Items(indx - 1).Clone
                lvProperties.Items(indx - 1) = item
                lvProperties.Items(indx) = itemTop
                ' propH must point at the clones now held by the list. Otherwise removeItem would
                ' pass a stale object to Items.Remove and the row would stay. Replacing items in
                ' the list also changes the selection, so the moved row is reselected.
                propH(item.Text.ToLower) = item
                propH(itemTop.Text.ToLower) = itemTop
                ' Reselecting the moved row lets repeated clicks keep moving the same entry. For
                ' example, a row at index 2 goes to 1, then 0, and then stops because indx > 0
                ' fails.
                lvProperties.Items(indx - 1).Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of bttnUp_Click, moving the first selected row down one place.
    ''' </summary>
    Private Sub bttnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnDown.Click
        If lvProperties.SelectedItems.Count > 0 Then
            Dim indx As Integer = lvProperties.SelectedItems.Item(0).Index
            ' With 4 rows, indexes run 0 to 3, so a selected row at index 3 is already last and
            ' nothing moves.
            If indx < lvProperties.Items.Count - 1 Then
                'swap items with the one one below'
                Dim item As ListViewItem = lvProperties.Items(indx).Clone
                Dim itemDown As ListViewItem = lvProperties.Items(indx + 1).Clone
                lvProperties.Items(indx + 1) = item
                lvProperties.Items(indx) = itemDown
                ' The map is repointed at the clones for the same reason as in bttnUp_Click.
                propH(item.Text.ToLower) = item
                propH(itemDown.Text.ToLower) = itemDown
                lvProperties.Items(indx + 1).Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up and down act on SelectedItems(0) only, so they are enabled only for a single selection.
    ''' With no selection or several rows selected, both buttons are disabled.
    ''' </summary>
    Private Sub lvProperties_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvProperties.ItemSelectionChanged
        If lvProperties.SelectedItems.Count = 1 Then
            bttnUp.Enabled = True
            bttnDown.Enabled = True
        Else
            bttnUp.Enabled = False
            bttnDown.Enabled = False
        End If
    End Sub
#End Region
End Class
