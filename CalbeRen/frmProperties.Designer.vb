<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProperties
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProperties))
        Me.bttnSave = New System.Windows.Forms.Button
        Me.bttnCancel = New System.Windows.Forms.Button
        Me.tabADUser = New System.Windows.Forms.TabControl
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkCommonName = New System.Windows.Forms.CheckBox
        Me.chkGeneralALL = New System.Windows.Forms.CheckBox
        Me.chkURL = New System.Windows.Forms.CheckBox
        Me.chkOtherTelephone = New System.Windows.Forms.CheckBox
        Me.chkWWWHomePage = New System.Windows.Forms.CheckBox
        Me.chkMail = New System.Windows.Forms.CheckBox
        Me.chkTelephoneNumber = New System.Windows.Forms.CheckBox
        Me.chkPhysicalDeliveryOfficeName = New System.Windows.Forms.CheckBox
        Me.chkDescription = New System.Windows.Forms.CheckBox
        Me.chkDisplayName = New System.Windows.Forms.CheckBox
        Me.chkSN = New System.Windows.Forms.CheckBox
        Me.chkInitials = New System.Windows.Forms.CheckBox
        Me.chkGivenName = New System.Windows.Forms.CheckBox
        Me.tabAddress = New System.Windows.Forms.TabPage
        Me.chkAllAddress = New System.Windows.Forms.CheckBox
        Me.chkco = New System.Windows.Forms.CheckBox
        Me.chkPostalCode = New System.Windows.Forms.CheckBox
        Me.chkst = New System.Windows.Forms.CheckBox
        Me.chkl = New System.Windows.Forms.CheckBox
        Me.chkPostOfficeBox = New System.Windows.Forms.CheckBox
        Me.chkStreetAddress = New System.Windows.Forms.CheckBox
        Me.tabAccount = New System.Windows.Forms.TabPage
        Me.chkUserWorkstations = New System.Windows.Forms.CheckBox
        Me.chkAllAccount = New System.Windows.Forms.CheckBox
        Me.chkSAMAccountName = New System.Windows.Forms.CheckBox
        Me.chkUserPrincipalName = New System.Windows.Forms.CheckBox
        Me.tabProfile = New System.Windows.Forms.TabPage
        Me.chkAllProfile = New System.Windows.Forms.CheckBox
        Me.chkHomeDrive = New System.Windows.Forms.CheckBox
        Me.chkHomeDirectory = New System.Windows.Forms.CheckBox
        Me.chkScriptPath = New System.Windows.Forms.CheckBox
        Me.chkProfilePath = New System.Windows.Forms.CheckBox
        Me.tabTelephones = New System.Windows.Forms.TabPage
        Me.chkAllTelephones = New System.Windows.Forms.CheckBox
        Me.chkInfo = New System.Windows.Forms.CheckBox
        Me.chkOtherIpPhone = New System.Windows.Forms.CheckBox
        Me.chkIPPhone = New System.Windows.Forms.CheckBox
        Me.chkOtherFacsimileTelephoneNumber = New System.Windows.Forms.CheckBox
        Me.chkfacsimileTelephoneNumber = New System.Windows.Forms.CheckBox
        Me.chkOtherMobile = New System.Windows.Forms.CheckBox
        Me.chkMobile = New System.Windows.Forms.CheckBox
        Me.chkOtherPager = New System.Windows.Forms.CheckBox
        Me.chkPager = New System.Windows.Forms.CheckBox
        Me.chkOtherHomePhone = New System.Windows.Forms.CheckBox
        Me.chkHomePhone = New System.Windows.Forms.CheckBox
        Me.tabOrganization = New System.Windows.Forms.TabPage
        Me.chkManager = New System.Windows.Forms.CheckBox
        Me.chkCompany = New System.Windows.Forms.CheckBox
        Me.chkDepartment = New System.Windows.Forms.CheckBox
        Me.chkTitle = New System.Windows.Forms.CheckBox
        Me.chkAllOrg = New System.Windows.Forms.CheckBox
        Me.tabAdvanced = New System.Windows.Forms.TabPage
        Me.bttnDown = New System.Windows.Forms.Button
        Me.bttnUp = New System.Windows.Forms.Button
        Me.lvProperties = New System.Windows.Forms.ListView
        Me.ldapname = New System.Windows.Forms.ColumnHeader
        Me.displayName = New System.Windows.Forms.ColumnHeader
        Me.bttnAddProperty = New System.Windows.Forms.Button
        Me.bttnRemoveProperty = New System.Windows.Forms.Button
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtDisplayName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.tabADUser.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabAddress.SuspendLayout()
        Me.tabAccount.SuspendLayout()
        Me.tabProfile.SuspendLayout()
        Me.tabTelephones.SuspendLayout()
        Me.tabOrganization.SuspendLayout()
        Me.tabAdvanced.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bttnSave
        '
        Me.bttnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnSave.Location = New System.Drawing.Point(290, 367)
        Me.bttnSave.Name = "bttnSave"
        Me.bttnSave.Size = New System.Drawing.Size(75, 23)
        Me.bttnSave.TabIndex = 5
        Me.bttnSave.Text = "&Save"
        '
        'bttnCancel
        '
        Me.bttnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnCancel.Location = New System.Drawing.Point(371, 367)
        Me.bttnCancel.Name = "bttnCancel"
        Me.bttnCancel.Size = New System.Drawing.Size(75, 23)
        Me.bttnCancel.TabIndex = 6
        Me.bttnCancel.Text = "&Cancel"
        '
        'tabADUser
        '
        Me.tabADUser.Controls.Add(Me.tabGeneral)
        Me.tabADUser.Controls.Add(Me.tabAddress)
        Me.tabADUser.Controls.Add(Me.tabAccount)
        Me.tabADUser.Controls.Add(Me.tabProfile)
        Me.tabADUser.Controls.Add(Me.tabTelephones)
        Me.tabADUser.Controls.Add(Me.tabOrganization)
        Me.tabADUser.Controls.Add(Me.tabAdvanced)
        Me.tabADUser.Location = New System.Drawing.Point(12, 12)
        Me.tabADUser.Name = "tabADUser"
        Me.tabADUser.SelectedIndex = 0
        Me.tabADUser.Size = New System.Drawing.Size(447, 340)
        Me.tabADUser.TabIndex = 7
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.Label5)
        Me.tabGeneral.Controls.Add(Me.Label4)
        Me.tabGeneral.Controls.Add(Me.Label3)
        Me.tabGeneral.Controls.Add(Me.chkCommonName)
        Me.tabGeneral.Controls.Add(Me.chkGeneralALL)
        Me.tabGeneral.Controls.Add(Me.chkURL)
        Me.tabGeneral.Controls.Add(Me.chkOtherTelephone)
        Me.tabGeneral.Controls.Add(Me.chkWWWHomePage)
        Me.tabGeneral.Controls.Add(Me.chkMail)
        Me.tabGeneral.Controls.Add(Me.chkTelephoneNumber)
        Me.tabGeneral.Controls.Add(Me.chkPhysicalDeliveryOfficeName)
        Me.tabGeneral.Controls.Add(Me.chkDescription)
        Me.tabGeneral.Controls.Add(Me.chkDisplayName)
        Me.tabGeneral.Controls.Add(Me.chkSN)
        Me.tabGeneral.Controls.Add(Me.chkInitials)
        Me.tabGeneral.Controls.Add(Me.chkGivenName)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(439, 314)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(12, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(414, 1)
        Me.Label5.TabIndex = 20
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(12, 254)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(414, 1)
        Me.Label4.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(12, 174)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(414, 1)
        Me.Label3.TabIndex = 18
        '
        'chkCommonName
        '
        Me.chkCommonName.AutoSize = True
        Me.chkCommonName.Location = New System.Drawing.Point(15, 262)
        Me.chkCommonName.Name = "chkCommonName"
        Me.chkCommonName.Size = New System.Drawing.Size(119, 17)
        Me.chkCommonName.TabIndex = 12
        Me.chkCommonName.Text = "Common Name (cn)"
        Me.chkCommonName.UseVisualStyleBackColor = True
        '
        'chkGeneralALL
        '
        Me.chkGeneralALL.AutoSize = True
        Me.chkGeneralALL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGeneralALL.Location = New System.Drawing.Point(15, 22)
        Me.chkGeneralALL.Name = "chkGeneralALL"
        Me.chkGeneralALL.Size = New System.Drawing.Size(48, 17)
        Me.chkGeneralALL.TabIndex = 11
        Me.chkGeneralALL.Text = "ALL"
        Me.chkGeneralALL.ThreeState = True
        Me.chkGeneralALL.UseVisualStyleBackColor = True
        '
        'chkURL
        '
        Me.chkURL.AutoSize = True
        Me.chkURL.Location = New System.Drawing.Point(275, 230)
        Me.chkURL.Name = "chkURL"
        Me.chkURL.Size = New System.Drawing.Size(126, 17)
        Me.chkURL.TabIndex = 10
        Me.chkURL.Text = "Other Web Page (url)"
        Me.chkURL.UseVisualStyleBackColor = True
        '
        'chkOtherTelephone
        '
        Me.chkOtherTelephone.Location = New System.Drawing.Point(275, 173)
        Me.chkOtherTelephone.Name = "chkOtherTelephone"
        Me.chkOtherTelephone.Size = New System.Drawing.Size(151, 35)
        Me.chkOtherTelephone.TabIndex = 9
        Me.chkOtherTelephone.Text = "Other Telephone Number (otherTelephone)"
        Me.chkOtherTelephone.UseVisualStyleBackColor = True
        '
        'chkWWWHomePage
        '
        Me.chkWWWHomePage.AutoSize = True
        Me.chkWWWHomePage.Location = New System.Drawing.Point(15, 230)
        Me.chkWWWHomePage.Name = "chkWWWHomePage"
        Me.chkWWWHomePage.Size = New System.Drawing.Size(169, 17)
        Me.chkWWWHomePage.TabIndex = 8
        Me.chkWWWHomePage.Text = "Web Page (wWWHomePage)"
        Me.chkWWWHomePage.UseVisualStyleBackColor = True
        '
        'chkMail
        '
        Me.chkMail.AutoSize = True
        Me.chkMail.Location = New System.Drawing.Point(15, 206)
        Me.chkMail.Name = "chkMail"
        Me.chkMail.Size = New System.Drawing.Size(81, 17)
        Me.chkMail.TabIndex = 7
        Me.chkMail.Text = "E-mail (mail)"
        Me.chkMail.UseVisualStyleBackColor = True
        '
        'chkTelephoneNumber
        '
        Me.chkTelephoneNumber.AutoSize = True
        Me.chkTelephoneNumber.Location = New System.Drawing.Point(15, 182)
        Me.chkTelephoneNumber.Name = "chkTelephoneNumber"
        Me.chkTelephoneNumber.Size = New System.Drawing.Size(210, 17)
        Me.chkTelephoneNumber.TabIndex = 6
        Me.chkTelephoneNumber.Text = "Telephone Number (telephoneNumber)"
        Me.chkTelephoneNumber.UseVisualStyleBackColor = True
        '
        'chkPhysicalDeliveryOfficeName
        '
        Me.chkPhysicalDeliveryOfficeName.AutoSize = True
        Me.chkPhysicalDeliveryOfficeName.Location = New System.Drawing.Point(15, 150)
        Me.chkPhysicalDeliveryOfficeName.Name = "chkPhysicalDeliveryOfficeName"
        Me.chkPhysicalDeliveryOfficeName.Size = New System.Drawing.Size(195, 17)
        Me.chkPhysicalDeliveryOfficeName.TabIndex = 5
        Me.chkPhysicalDeliveryOfficeName.Text = "Office (physicalDeliveryOfficeName)"
        Me.chkPhysicalDeliveryOfficeName.UseVisualStyleBackColor = True
        '
        'chkDescription
        '
        Me.chkDescription.AutoSize = True
        Me.chkDescription.Location = New System.Drawing.Point(15, 126)
        Me.chkDescription.Name = "chkDescription"
        Me.chkDescription.Size = New System.Drawing.Size(79, 17)
        Me.chkDescription.TabIndex = 4
        Me.chkDescription.Text = "Description"
        Me.chkDescription.UseVisualStyleBackColor = True
        '
        'chkDisplayName
        '
        Me.chkDisplayName.AutoSize = True
        Me.chkDisplayName.Location = New System.Drawing.Point(15, 102)
        Me.chkDisplayName.Name = "chkDisplayName"
        Me.chkDisplayName.Size = New System.Drawing.Size(160, 17)
        Me.chkDisplayName.TabIndex = 3
        Me.chkDisplayName.Text = "Display Name (displayName)"
        Me.chkDisplayName.UseVisualStyleBackColor = True
        '
        'chkSN
        '
        Me.chkSN.AutoSize = True
        Me.chkSN.Location = New System.Drawing.Point(15, 78)
        Me.chkSN.Name = "chkSN"
        Me.chkSN.Size = New System.Drawing.Size(97, 17)
        Me.chkSN.TabIndex = 2
        Me.chkSN.Text = "Last Name (sn)"
        Me.chkSN.UseVisualStyleBackColor = True
        '
        'chkInitials
        '
        Me.chkInitials.AutoSize = True
        Me.chkInitials.Location = New System.Drawing.Point(275, 54)
        Me.chkInitials.Name = "chkInitials"
        Me.chkInitials.Size = New System.Drawing.Size(55, 17)
        Me.chkInitials.TabIndex = 1
        Me.chkInitials.Text = "Initials"
        Me.chkInitials.UseVisualStyleBackColor = True
        '
        'chkGivenName
        '
        Me.chkGivenName.AutoSize = True
        Me.chkGivenName.Location = New System.Drawing.Point(15, 54)
        Me.chkGivenName.Name = "chkGivenName"
        Me.chkGivenName.Size = New System.Drawing.Size(139, 17)
        Me.chkGivenName.TabIndex = 0
        Me.chkGivenName.Text = "First Name (givenName)"
        Me.chkGivenName.UseVisualStyleBackColor = True
        '
        'tabAddress
        '
        Me.tabAddress.Controls.Add(Me.chkAllAddress)
        Me.tabAddress.Controls.Add(Me.chkco)
        Me.tabAddress.Controls.Add(Me.chkPostalCode)
        Me.tabAddress.Controls.Add(Me.chkst)
        Me.tabAddress.Controls.Add(Me.chkl)
        Me.tabAddress.Controls.Add(Me.chkPostOfficeBox)
        Me.tabAddress.Controls.Add(Me.chkStreetAddress)
        Me.tabAddress.Location = New System.Drawing.Point(4, 22)
        Me.tabAddress.Name = "tabAddress"
        Me.tabAddress.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAddress.Size = New System.Drawing.Size(439, 314)
        Me.tabAddress.TabIndex = 2
        Me.tabAddress.Text = "Address"
        Me.tabAddress.UseVisualStyleBackColor = True
        '
        'chkAllAddress
        '
        Me.chkAllAddress.AutoSize = True
        Me.chkAllAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllAddress.Location = New System.Drawing.Point(15, 22)
        Me.chkAllAddress.Name = "chkAllAddress"
        Me.chkAllAddress.Size = New System.Drawing.Size(48, 17)
        Me.chkAllAddress.TabIndex = 12
        Me.chkAllAddress.Text = "ALL"
        Me.chkAllAddress.ThreeState = True
        Me.chkAllAddress.UseVisualStyleBackColor = True
        '
        'chkco
        '
        Me.chkco.AutoSize = True
        Me.chkco.Location = New System.Drawing.Point(15, 160)
        Me.chkco.Name = "chkco"
        Me.chkco.Size = New System.Drawing.Size(189, 17)
        Me.chkco.TabIndex = 8
        Me.chkco.Text = "Country/region (co,c,countryCode)"
        Me.chkco.UseVisualStyleBackColor = True
        '
        'chkPostalCode
        '
        Me.chkPostalCode.AutoSize = True
        Me.chkPostalCode.Location = New System.Drawing.Point(15, 137)
        Me.chkPostalCode.Name = "chkPostalCode"
        Me.chkPostalCode.Size = New System.Drawing.Size(103, 17)
        Me.chkPostalCode.TabIndex = 7
        Me.chkPostalCode.Text = "Zip/Postal Code"
        Me.chkPostalCode.UseVisualStyleBackColor = True
        '
        'chkst
        '
        Me.chkst.AutoSize = True
        Me.chkst.Location = New System.Drawing.Point(15, 114)
        Me.chkst.Name = "chkst"
        Me.chkst.Size = New System.Drawing.Size(114, 17)
        Me.chkst.TabIndex = 6
        Me.chkst.Text = "State/province (st)"
        Me.chkst.UseVisualStyleBackColor = True
        '
        'chkl
        '
        Me.chkl.AutoSize = True
        Me.chkl.Location = New System.Drawing.Point(15, 91)
        Me.chkl.Name = "chkl"
        Me.chkl.Size = New System.Drawing.Size(54, 17)
        Me.chkl.TabIndex = 5
        Me.chkl.Text = "City (l)"
        Me.chkl.UseVisualStyleBackColor = True
        '
        'chkPostOfficeBox
        '
        Me.chkPostOfficeBox.AutoSize = True
        Me.chkPostOfficeBox.Location = New System.Drawing.Point(15, 68)
        Me.chkPostOfficeBox.Name = "chkPostOfficeBox"
        Me.chkPostOfficeBox.Size = New System.Drawing.Size(68, 17)
        Me.chkPostOfficeBox.TabIndex = 4
        Me.chkPostOfficeBox.Text = "P.O. Box"
        Me.chkPostOfficeBox.UseVisualStyleBackColor = True
        '
        'chkStreetAddress
        '
        Me.chkStreetAddress.AutoSize = True
        Me.chkStreetAddress.Location = New System.Drawing.Point(15, 45)
        Me.chkStreetAddress.Name = "chkStreetAddress"
        Me.chkStreetAddress.Size = New System.Drawing.Size(127, 17)
        Me.chkStreetAddress.TabIndex = 3
        Me.chkStreetAddress.Text = "Street (streetAddress)"
        Me.chkStreetAddress.UseVisualStyleBackColor = True
        '
        'tabAccount
        '
        Me.tabAccount.Controls.Add(Me.chkUserWorkstations)
        Me.tabAccount.Controls.Add(Me.chkAllAccount)
        Me.tabAccount.Controls.Add(Me.chkSAMAccountName)
        Me.tabAccount.Controls.Add(Me.chkUserPrincipalName)
        Me.tabAccount.Location = New System.Drawing.Point(4, 22)
        Me.tabAccount.Name = "tabAccount"
        Me.tabAccount.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAccount.Size = New System.Drawing.Size(439, 314)
        Me.tabAccount.TabIndex = 3
        Me.tabAccount.Text = "Account"
        Me.tabAccount.UseVisualStyleBackColor = True
        '
        'chkUserWorkstations
        '
        Me.chkUserWorkstations.AutoSize = True
        Me.chkUserWorkstations.Location = New System.Drawing.Point(15, 91)
        Me.chkUserWorkstations.Name = "chkUserWorkstations"
        Me.chkUserWorkstations.Size = New System.Drawing.Size(177, 17)
        Me.chkUserWorkstations.TabIndex = 14
        Me.chkUserWorkstations.Text = "Log On To... (userWorkstations)"
        Me.chkUserWorkstations.UseVisualStyleBackColor = True
        '
        'chkAllAccount
        '
        Me.chkAllAccount.AutoSize = True
        Me.chkAllAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllAccount.Location = New System.Drawing.Point(15, 22)
        Me.chkAllAccount.Name = "chkAllAccount"
        Me.chkAllAccount.Size = New System.Drawing.Size(48, 17)
        Me.chkAllAccount.TabIndex = 13
        Me.chkAllAccount.Text = "ALL"
        Me.chkAllAccount.ThreeState = True
        Me.chkAllAccount.UseVisualStyleBackColor = True
        '
        'chkSAMAccountName
        '
        Me.chkSAMAccountName.AutoSize = True
        Me.chkSAMAccountName.Location = New System.Drawing.Point(15, 68)
        Me.chkSAMAccountName.Name = "chkSAMAccountName"
        Me.chkSAMAccountName.Size = New System.Drawing.Size(303, 17)
        Me.chkSAMAccountName.TabIndex = 5
        Me.chkSAMAccountName.Text = "User logon name - Pre Windows 2000 (sAMAccountName)"
        Me.chkSAMAccountName.UseVisualStyleBackColor = True
        '
        'chkUserPrincipalName
        '
        Me.chkUserPrincipalName.AutoSize = True
        Me.chkUserPrincipalName.Location = New System.Drawing.Point(15, 45)
        Me.chkUserPrincipalName.Name = "chkUserPrincipalName"
        Me.chkUserPrincipalName.Size = New System.Drawing.Size(235, 17)
        Me.chkUserPrincipalName.TabIndex = 4
        Me.chkUserPrincipalName.Text = "User logon name - UPN (userPrincipalName)"
        Me.chkUserPrincipalName.UseVisualStyleBackColor = True
        '
        'tabProfile
        '
        Me.tabProfile.Controls.Add(Me.chkAllProfile)
        Me.tabProfile.Controls.Add(Me.chkHomeDrive)
        Me.tabProfile.Controls.Add(Me.chkHomeDirectory)
        Me.tabProfile.Controls.Add(Me.chkScriptPath)
        Me.tabProfile.Controls.Add(Me.chkProfilePath)
        Me.tabProfile.Location = New System.Drawing.Point(4, 22)
        Me.tabProfile.Name = "tabProfile"
        Me.tabProfile.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProfile.Size = New System.Drawing.Size(439, 314)
        Me.tabProfile.TabIndex = 4
        Me.tabProfile.Text = "Profile"
        Me.tabProfile.UseVisualStyleBackColor = True
        '
        'chkAllProfile
        '
        Me.chkAllProfile.AutoSize = True
        Me.chkAllProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllProfile.Location = New System.Drawing.Point(15, 22)
        Me.chkAllProfile.Name = "chkAllProfile"
        Me.chkAllProfile.Size = New System.Drawing.Size(48, 17)
        Me.chkAllProfile.TabIndex = 14
        Me.chkAllProfile.Text = "ALL"
        Me.chkAllProfile.ThreeState = True
        Me.chkAllProfile.UseVisualStyleBackColor = True
        '
        'chkHomeDrive
        '
        Me.chkHomeDrive.AutoSize = True
        Me.chkHomeDrive.Location = New System.Drawing.Point(15, 114)
        Me.chkHomeDrive.Name = "chkHomeDrive"
        Me.chkHomeDrive.Size = New System.Drawing.Size(142, 17)
        Me.chkHomeDrive.TabIndex = 3
        Me.chkHomeDrive.Text = "Home Drive (homeDrive)"
        Me.chkHomeDrive.UseVisualStyleBackColor = True
        '
        'chkHomeDirectory
        '
        Me.chkHomeDirectory.AutoSize = True
        Me.chkHomeDirectory.Location = New System.Drawing.Point(15, 91)
        Me.chkHomeDirectory.Name = "chkHomeDirectory"
        Me.chkHomeDirectory.Size = New System.Drawing.Size(163, 17)
        Me.chkHomeDirectory.TabIndex = 2
        Me.chkHomeDirectory.Text = "Home Folder (homeDirectory)"
        Me.chkHomeDirectory.UseVisualStyleBackColor = True
        '
        'chkScriptPath
        '
        Me.chkScriptPath.AutoSize = True
        Me.chkScriptPath.Location = New System.Drawing.Point(15, 68)
        Me.chkScriptPath.Name = "chkScriptPath"
        Me.chkScriptPath.Size = New System.Drawing.Size(142, 17)
        Me.chkScriptPath.TabIndex = 1
        Me.chkScriptPath.Text = "Logon Script (scriptPath)"
        Me.chkScriptPath.UseVisualStyleBackColor = True
        '
        'chkProfilePath
        '
        Me.chkProfilePath.AutoSize = True
        Me.chkProfilePath.Location = New System.Drawing.Point(15, 45)
        Me.chkProfilePath.Name = "chkProfilePath"
        Me.chkProfilePath.Size = New System.Drawing.Size(139, 17)
        Me.chkProfilePath.TabIndex = 0
        Me.chkProfilePath.Text = "Profile Path (profilePath)"
        Me.chkProfilePath.UseVisualStyleBackColor = True
        '
        'tabTelephones
        '
        Me.tabTelephones.Controls.Add(Me.chkAllTelephones)
        Me.tabTelephones.Controls.Add(Me.chkInfo)
        Me.tabTelephones.Controls.Add(Me.chkOtherIpPhone)
        Me.tabTelephones.Controls.Add(Me.chkIPPhone)
        Me.tabTelephones.Controls.Add(Me.chkOtherFacsimileTelephoneNumber)
        Me.tabTelephones.Controls.Add(Me.chkfacsimileTelephoneNumber)
        Me.tabTelephones.Controls.Add(Me.chkOtherMobile)
        Me.tabTelephones.Controls.Add(Me.chkMobile)
        Me.tabTelephones.Controls.Add(Me.chkOtherPager)
        Me.tabTelephones.Controls.Add(Me.chkPager)
        Me.tabTelephones.Controls.Add(Me.chkOtherHomePhone)
        Me.tabTelephones.Controls.Add(Me.chkHomePhone)
        Me.tabTelephones.Location = New System.Drawing.Point(4, 22)
        Me.tabTelephones.Name = "tabTelephones"
        Me.tabTelephones.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTelephones.Size = New System.Drawing.Size(439, 314)
        Me.tabTelephones.TabIndex = 5
        Me.tabTelephones.Text = "Telephones"
        Me.tabTelephones.UseVisualStyleBackColor = True
        '
        'chkAllTelephones
        '
        Me.chkAllTelephones.AutoSize = True
        Me.chkAllTelephones.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllTelephones.Location = New System.Drawing.Point(15, 22)
        Me.chkAllTelephones.Name = "chkAllTelephones"
        Me.chkAllTelephones.Size = New System.Drawing.Size(48, 17)
        Me.chkAllTelephones.TabIndex = 15
        Me.chkAllTelephones.Text = "ALL"
        Me.chkAllTelephones.ThreeState = True
        Me.chkAllTelephones.UseVisualStyleBackColor = True
        '
        'chkInfo
        '
        Me.chkInfo.AutoSize = True
        Me.chkInfo.Location = New System.Drawing.Point(15, 160)
        Me.chkInfo.Name = "chkInfo"
        Me.chkInfo.Size = New System.Drawing.Size(80, 17)
        Me.chkInfo.TabIndex = 11
        Me.chkInfo.Text = "Notes (info)"
        Me.chkInfo.UseVisualStyleBackColor = True
        '
        'chkOtherIpPhone
        '
        Me.chkOtherIpPhone.AutoSize = True
        Me.chkOtherIpPhone.Location = New System.Drawing.Point(197, 137)
        Me.chkOtherIpPhone.Name = "chkOtherIpPhone"
        Me.chkOtherIpPhone.Size = New System.Drawing.Size(172, 17)
        Me.chkOtherIpPhone.TabIndex = 10
        Me.chkOtherIpPhone.Text = "Other IP Phone (otherIpPhone)"
        Me.chkOtherIpPhone.UseVisualStyleBackColor = True
        '
        'chkIPPhone
        '
        Me.chkIPPhone.AutoSize = True
        Me.chkIPPhone.Location = New System.Drawing.Point(15, 137)
        Me.chkIPPhone.Name = "chkIPPhone"
        Me.chkIPPhone.Size = New System.Drawing.Size(118, 17)
        Me.chkIPPhone.TabIndex = 9
        Me.chkIPPhone.Text = "IP Phone (ipPhone)"
        Me.chkIPPhone.UseVisualStyleBackColor = True
        '
        'chkOtherFacsimileTelephoneNumber
        '
        Me.chkOtherFacsimileTelephoneNumber.AutoSize = True
        Me.chkOtherFacsimileTelephoneNumber.Location = New System.Drawing.Point(197, 114)
        Me.chkOtherFacsimileTelephoneNumber.Name = "chkOtherFacsimileTelephoneNumber"
        Me.chkOtherFacsimileTelephoneNumber.Size = New System.Drawing.Size(236, 17)
        Me.chkOtherFacsimileTelephoneNumber.TabIndex = 8
        Me.chkOtherFacsimileTelephoneNumber.Text = "Other Fax (otherFacsimileTelephoneNumber)"
        Me.chkOtherFacsimileTelephoneNumber.UseVisualStyleBackColor = True
        '
        'chkfacsimileTelephoneNumber
        '
        Me.chkfacsimileTelephoneNumber.AutoSize = True
        Me.chkfacsimileTelephoneNumber.Location = New System.Drawing.Point(15, 114)
        Me.chkfacsimileTelephoneNumber.Name = "chkfacsimileTelephoneNumber"
        Me.chkfacsimileTelephoneNumber.Size = New System.Drawing.Size(180, 17)
        Me.chkfacsimileTelephoneNumber.TabIndex = 7
        Me.chkfacsimileTelephoneNumber.Text = "Fax (facsimileTelephoneNumber)"
        Me.chkfacsimileTelephoneNumber.UseVisualStyleBackColor = True
        '
        'chkOtherMobile
        '
        Me.chkOtherMobile.AutoSize = True
        Me.chkOtherMobile.Location = New System.Drawing.Point(197, 91)
        Me.chkOtherMobile.Name = "chkOtherMobile"
        Me.chkOtherMobile.Size = New System.Drawing.Size(150, 17)
        Me.chkOtherMobile.TabIndex = 6
        Me.chkOtherMobile.Text = "Other Mobile (otherMobile)"
        Me.chkOtherMobile.UseVisualStyleBackColor = True
        '
        'chkMobile
        '
        Me.chkMobile.AutoSize = True
        Me.chkMobile.Location = New System.Drawing.Point(15, 91)
        Me.chkMobile.Name = "chkMobile"
        Me.chkMobile.Size = New System.Drawing.Size(57, 17)
        Me.chkMobile.TabIndex = 5
        Me.chkMobile.Text = "Mobile"
        Me.chkMobile.UseVisualStyleBackColor = True
        '
        'chkOtherPager
        '
        Me.chkOtherPager.AutoSize = True
        Me.chkOtherPager.Location = New System.Drawing.Point(197, 68)
        Me.chkOtherPager.Name = "chkOtherPager"
        Me.chkOtherPager.Size = New System.Drawing.Size(144, 17)
        Me.chkOtherPager.TabIndex = 4
        Me.chkOtherPager.Text = "Other Pager (otherPager)"
        Me.chkOtherPager.UseVisualStyleBackColor = True
        '
        'chkPager
        '
        Me.chkPager.AutoSize = True
        Me.chkPager.Location = New System.Drawing.Point(15, 68)
        Me.chkPager.Name = "chkPager"
        Me.chkPager.Size = New System.Drawing.Size(54, 17)
        Me.chkPager.TabIndex = 3
        Me.chkPager.Text = "Pager"
        Me.chkPager.UseVisualStyleBackColor = True
        '
        'chkOtherHomePhone
        '
        Me.chkOtherHomePhone.AutoSize = True
        Me.chkOtherHomePhone.Location = New System.Drawing.Point(197, 45)
        Me.chkOtherHomePhone.Name = "chkOtherHomePhone"
        Me.chkOtherHomePhone.Size = New System.Drawing.Size(209, 17)
        Me.chkOtherHomePhone.TabIndex = 2
        Me.chkOtherHomePhone.Text = "Other Home Phone (otherHomePhone)"
        Me.chkOtherHomePhone.UseVisualStyleBackColor = True
        '
        'chkHomePhone
        '
        Me.chkHomePhone.AutoSize = True
        Me.chkHomePhone.Location = New System.Drawing.Point(15, 45)
        Me.chkHomePhone.Name = "chkHomePhone"
        Me.chkHomePhone.Size = New System.Drawing.Size(154, 17)
        Me.chkHomePhone.TabIndex = 1
        Me.chkHomePhone.Text = "Home Phone (homePhone)"
        Me.chkHomePhone.UseVisualStyleBackColor = True
        '
        'tabOrganization
        '
        Me.tabOrganization.Controls.Add(Me.chkManager)
        Me.tabOrganization.Controls.Add(Me.chkCompany)
        Me.tabOrganization.Controls.Add(Me.chkDepartment)
        Me.tabOrganization.Controls.Add(Me.chkTitle)
        Me.tabOrganization.Controls.Add(Me.chkAllOrg)
        Me.tabOrganization.Location = New System.Drawing.Point(4, 22)
        Me.tabOrganization.Name = "tabOrganization"
        Me.tabOrganization.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOrganization.Size = New System.Drawing.Size(439, 314)
        Me.tabOrganization.TabIndex = 6
        Me.tabOrganization.Text = "Organization"
        Me.tabOrganization.UseVisualStyleBackColor = True
        '
        'chkManager
        '
        Me.chkManager.AutoSize = True
        Me.chkManager.Location = New System.Drawing.Point(15, 114)
        Me.chkManager.Name = "chkManager"
        Me.chkManager.Size = New System.Drawing.Size(68, 17)
        Me.chkManager.TabIndex = 3
        Me.chkManager.Text = "Manager"
        Me.chkManager.UseVisualStyleBackColor = True
        '
        'chkCompany
        '
        Me.chkCompany.AutoSize = True
        Me.chkCompany.Location = New System.Drawing.Point(15, 91)
        Me.chkCompany.Name = "chkCompany"
        Me.chkCompany.Size = New System.Drawing.Size(70, 17)
        Me.chkCompany.TabIndex = 2
        Me.chkCompany.Text = "Company"
        Me.chkCompany.UseVisualStyleBackColor = True
        '
        'chkDepartment
        '
        Me.chkDepartment.AutoSize = True
        Me.chkDepartment.Location = New System.Drawing.Point(15, 68)
        Me.chkDepartment.Name = "chkDepartment"
        Me.chkDepartment.Size = New System.Drawing.Size(81, 17)
        Me.chkDepartment.TabIndex = 1
        Me.chkDepartment.Text = "Department"
        Me.chkDepartment.UseVisualStyleBackColor = True
        '
        'chkTitle
        '
        Me.chkTitle.AutoSize = True
        Me.chkTitle.Location = New System.Drawing.Point(15, 45)
        Me.chkTitle.Name = "chkTitle"
        Me.chkTitle.Size = New System.Drawing.Size(46, 17)
        Me.chkTitle.TabIndex = 0
        Me.chkTitle.Text = "Title"
        Me.chkTitle.UseVisualStyleBackColor = True
        '
        'chkAllOrg
        '
        Me.chkAllOrg.AutoSize = True
        Me.chkAllOrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllOrg.Location = New System.Drawing.Point(15, 22)
        Me.chkAllOrg.Name = "chkAllOrg"
        Me.chkAllOrg.Size = New System.Drawing.Size(48, 17)
        Me.chkAllOrg.TabIndex = 16
        Me.chkAllOrg.Text = "ALL"
        Me.chkAllOrg.ThreeState = True
        Me.chkAllOrg.UseVisualStyleBackColor = True
        '
        'tabAdvanced
        '
        Me.tabAdvanced.Controls.Add(Me.bttnDown)
        Me.tabAdvanced.Controls.Add(Me.bttnUp)
        Me.tabAdvanced.Controls.Add(Me.lvProperties)
        Me.tabAdvanced.Controls.Add(Me.bttnAddProperty)
        Me.tabAdvanced.Controls.Add(Me.bttnRemoveProperty)
        Me.tabAdvanced.Controls.Add(Me.txtName)
        Me.tabAdvanced.Controls.Add(Me.txtDisplayName)
        Me.tabAdvanced.Controls.Add(Me.Label1)
        Me.tabAdvanced.Controls.Add(Me.Label2)
        Me.tabAdvanced.Location = New System.Drawing.Point(4, 22)
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAdvanced.Size = New System.Drawing.Size(439, 314)
        Me.tabAdvanced.TabIndex = 1
        Me.tabAdvanced.Text = "Advanced"
        Me.tabAdvanced.UseVisualStyleBackColor = True
        '
        'bttnDown
        '
        Me.bttnDown.Enabled = False
        Me.bttnDown.Location = New System.Drawing.Point(355, 158)
        Me.bttnDown.Name = "bttnDown"
        Me.bttnDown.Size = New System.Drawing.Size(75, 23)
        Me.bttnDown.TabIndex = 30
        Me.bttnDown.Text = "Down"
        Me.bttnDown.UseVisualStyleBackColor = True
        '
        'bttnUp
        '
        Me.bttnUp.Enabled = False
        Me.bttnUp.Location = New System.Drawing.Point(355, 129)
        Me.bttnUp.Name = "bttnUp"
        Me.bttnUp.Size = New System.Drawing.Size(75, 23)
        Me.bttnUp.TabIndex = 12
        Me.bttnUp.Text = "Up"
        Me.bttnUp.UseVisualStyleBackColor = True
        '
        'lvProperties
        '
        Me.lvProperties.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ldapname, Me.displayName})
        Me.lvProperties.FullRowSelect = True
        Me.lvProperties.Location = New System.Drawing.Point(6, 78)
        Me.lvProperties.Name = "lvProperties"
        Me.lvProperties.Size = New System.Drawing.Size(343, 216)
        Me.lvProperties.TabIndex = 11
        Me.lvProperties.UseCompatibleStateImageBehavior = False
        Me.lvProperties.View = System.Windows.Forms.View.Details
        '
        'ldapname
        '
        Me.ldapname.Text = "name"
        Me.ldapname.Width = 157
        '
        'displayName
        '
        Me.displayName.Text = "Display Name"
        Me.displayName.Width = 157
        '
        'bttnAddProperty
        '
        Me.bttnAddProperty.Location = New System.Drawing.Point(355, 44)
        Me.bttnAddProperty.Name = "bttnAddProperty"
        Me.bttnAddProperty.Size = New System.Drawing.Size(75, 23)
        Me.bttnAddProperty.TabIndex = 7
        Me.bttnAddProperty.Text = "Add"
        '
        'bttnRemoveProperty
        '
        Me.bttnRemoveProperty.Location = New System.Drawing.Point(355, 78)
        Me.bttnRemoveProperty.Name = "bttnRemoveProperty"
        Me.bttnRemoveProperty.Size = New System.Drawing.Size(75, 23)
        Me.bttnRemoveProperty.TabIndex = 9
        Me.bttnRemoveProperty.Text = "Remove"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(6, 46)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(162, 20)
        Me.txtName.TabIndex = 5
        '
        'txtDisplayName
        '
        Me.txtDisplayName.Location = New System.Drawing.Point(174, 46)
        Me.txtDisplayName.Name = "txtDisplayName"
        Me.txtDisplayName.Size = New System.Drawing.Size(175, 20)
        Me.txtDisplayName.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 14)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Name"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(171, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 14)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Display Name"
        '
        'frmProperties
        '
        Me.AcceptButton = Me.bttnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(463, 402)
        Me.Controls.Add(Me.tabADUser)
        Me.Controls.Add(Me.bttnCancel)
        Me.Controls.Add(Me.bttnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmProperties"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Properties To Load Settings"
        Me.tabADUser.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.tabAddress.ResumeLayout(False)
        Me.tabAddress.PerformLayout()
        Me.tabAccount.ResumeLayout(False)
        Me.tabAccount.PerformLayout()
        Me.tabProfile.ResumeLayout(False)
        Me.tabProfile.PerformLayout()
        Me.tabTelephones.ResumeLayout(False)
        Me.tabTelephones.PerformLayout()
        Me.tabOrganization.ResumeLayout(False)
        Me.tabOrganization.PerformLayout()
        Me.tabAdvanced.ResumeLayout(False)
        Me.tabAdvanced.PerformLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bttnSave As System.Windows.Forms.Button
    Friend WithEvents tabADUser As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabAdvanced As System.Windows.Forms.TabPage
    Friend WithEvents chkWWWHomePage As System.Windows.Forms.CheckBox
    Friend WithEvents chkMail As System.Windows.Forms.CheckBox
    Friend WithEvents chkTelephoneNumber As System.Windows.Forms.CheckBox
    Friend WithEvents chkPhysicalDeliveryOfficeName As System.Windows.Forms.CheckBox
    Friend WithEvents chkDescription As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisplayName As System.Windows.Forms.CheckBox
    Friend WithEvents chkSN As System.Windows.Forms.CheckBox
    Friend WithEvents chkInitials As System.Windows.Forms.CheckBox
    Friend WithEvents chkGivenName As System.Windows.Forms.CheckBox
    Friend WithEvents chkURL As System.Windows.Forms.CheckBox
    Friend WithEvents chkOtherTelephone As System.Windows.Forms.CheckBox
    Friend WithEvents tabAddress As System.Windows.Forms.TabPage
    Friend WithEvents chkl As System.Windows.Forms.CheckBox
    Friend WithEvents chkPostOfficeBox As System.Windows.Forms.CheckBox
    Friend WithEvents chkStreetAddress As System.Windows.Forms.CheckBox
    Friend WithEvents chkco As System.Windows.Forms.CheckBox
    Friend WithEvents chkPostalCode As System.Windows.Forms.CheckBox
    Friend WithEvents chkst As System.Windows.Forms.CheckBox
    Friend WithEvents tabAccount As System.Windows.Forms.TabPage
    Friend WithEvents chkSAMAccountName As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserPrincipalName As System.Windows.Forms.CheckBox
    Friend WithEvents tabProfile As System.Windows.Forms.TabPage
    Friend WithEvents chkHomeDrive As System.Windows.Forms.CheckBox
    Friend WithEvents chkHomeDirectory As System.Windows.Forms.CheckBox
    Friend WithEvents chkScriptPath As System.Windows.Forms.CheckBox
    Friend WithEvents chkProfilePath As System.Windows.Forms.CheckBox
    Friend WithEvents tabTelephones As System.Windows.Forms.TabPage
    Friend WithEvents chkHomePhone As System.Windows.Forms.CheckBox
    Friend WithEvents chkOtherPager As System.Windows.Forms.CheckBox
    Friend WithEvents chkPager As System.Windows.Forms.CheckBox
    Friend WithEvents chkOtherHomePhone As System.Windows.Forms.CheckBox
    Friend WithEvents chkOtherIpPhone As System.Windows.Forms.CheckBox
    Friend WithEvents chkIPPhone As System.Windows.Forms.CheckBox
    Friend WithEvents chkOtherFacsimileTelephoneNumber As System.Windows.Forms.CheckBox
    Friend WithEvents chkfacsimileTelephoneNumber As System.Windows.Forms.CheckBox
    Friend WithEvents chkOtherMobile As System.Windows.Forms.CheckBox
    Friend WithEvents chkMobile As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfo As System.Windows.Forms.CheckBox
    Friend WithEvents tabOrganization As System.Windows.Forms.TabPage
    Friend WithEvents chkDepartment As System.Windows.Forms.CheckBox
    Friend WithEvents chkTitle As System.Windows.Forms.CheckBox
    Friend WithEvents chkManager As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompany As System.Windows.Forms.CheckBox
    Friend WithEvents lvProperties As System.Windows.Forms.ListView
    Friend WithEvents ldapname As System.Windows.Forms.ColumnHeader
    Friend WithEvents displayName As System.Windows.Forms.ColumnHeader
    Friend WithEvents bttnAddProperty As System.Windows.Forms.Button
    Friend WithEvents bttnRemoveProperty As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtDisplayName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkGeneralALL As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllAddress As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllAccount As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllProfile As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllTelephones As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllOrg As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserWorkstations As System.Windows.Forms.CheckBox
    Friend WithEvents chkCommonName As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bttnDown As System.Windows.Forms.Button
    Friend WithEvents bttnUp As System.Windows.Forms.Button
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents bttnCancel As System.Windows.Forms.Button
End Class
