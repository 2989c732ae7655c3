Partial Class frmBulkModify
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBulkModify))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.TabC = New System.Windows.Forms.TabControl
        Me.tabGeneral = New System.Windows.Forms.TabPage
        Me.lnkSyriVan = New System.Windows.Forms.LinkLabel
        Me.bttnOtherTelephone = New System.Windows.Forms.Button
        Me.bttnOtherWebPage = New System.Windows.Forms.Button
        Me.chkCN_ConflictResolution = New System.Windows.Forms.CheckBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.svsCN = New SingleValuedString
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.svsWebPage = New SingleValuedString
        Me.SingleValuedString7 = New SingleValuedString
        Me.SingleValuedString6 = New SingleValuedString
        Me.Label13 = New System.Windows.Forms.Label
        Me.SingleValuedString5 = New SingleValuedString
        Me.Label12 = New System.Windows.Forms.Label
        Me.svsDescription = New SingleValuedString
        Me.Label11 = New System.Windows.Forms.Label
        Me.svsDisplayName = New SingleValuedString
        Me.svsLastName = New SingleValuedString
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.svsInitials = New SingleValuedString
        Me.Label8 = New System.Windows.Forms.Label
        Me.svsFirstName = New SingleValuedString
        Me.Label4 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lnkCN_FirstNameLastName = New System.Windows.Forms.LinkLabel
        Me.lnkCN_LastNameFirstName = New System.Windows.Forms.LinkLabel
        Me.lnkDisplayName_FirstNameLastName = New System.Windows.Forms.LinkLabel
        Me.lnkDisplayName_LastNameFirstName = New System.Windows.Forms.LinkLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabAddress = New System.Windows.Forms.TabPage
        Me.svsPostalCode = New SingleValuedString
        Me.svsState = New SingleValuedString
        Me.svsCity = New SingleValuedString
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.chkEnableCountry = New System.Windows.Forms.CheckBox
        Me.cboCountry = New System.Windows.Forms.ComboBox
        Me.svsPOBox = New SingleValuedString
        Me.svsStreet = New SingleValuedString
        Me.tabAccount = New System.Windows.Forms.TabPage
        Me.svsUPN = New SingleValuedString
        Me.svsUserName = New SingleValuedString
        Me.bttnLogonWorkstations = New System.Windows.Forms.Button
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.chkUPNConflictResolution = New System.Windows.Forms.CheckBox
        Me.chksAMAccountNameConflictResolution = New System.Windows.Forms.CheckBox
        Me.chkEnableAccountExpires = New System.Windows.Forms.CheckBox
        Me.grpAccountExpires = New System.Windows.Forms.GroupBox
        Me.dtmAccountExpires = New System.Windows.Forms.DateTimePicker
        Me.optExpireEndOf = New System.Windows.Forms.RadioButton
        Me.optNeverExpire = New System.Windows.Forms.RadioButton
        Me.bttnLogonHours = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkEnableDoNotRequireKerberos = New System.Windows.Forms.CheckBox
        Me.chkUserMustChangePassword = New System.Windows.Forms.CheckBox
        Me.chkDoNotRequireKerberos = New System.Windows.Forms.CheckBox
        Me.chkEnableUserMustChangePassword = New System.Windows.Forms.CheckBox
        Me.chkEnableUseDES = New System.Windows.Forms.CheckBox
        Me.chkEnableUserCannotChangePassword = New System.Windows.Forms.CheckBox
        Me.chkUseDES = New System.Windows.Forms.CheckBox
        Me.chkUserCannotChangePassword = New System.Windows.Forms.CheckBox
        Me.chkAccountIsSensitive = New System.Windows.Forms.CheckBox
        Me.chkEnablePasswordNeverExpires = New System.Windows.Forms.CheckBox
        Me.chkEnableAccountIsSensitive = New System.Windows.Forms.CheckBox
        Me.chkPasswordNeverExpires = New System.Windows.Forms.CheckBox
        Me.chkAccountIsTrusted = New System.Windows.Forms.CheckBox
        Me.chkEnableReversibleEncryption = New System.Windows.Forms.CheckBox
        Me.chkEnableAccountIsTrusted = New System.Windows.Forms.CheckBox
        Me.chkReversibleEncryption = New System.Windows.Forms.CheckBox
        Me.chkSmartCardIsRequired = New System.Windows.Forms.CheckBox
        Me.chkEnableAccountIsDisabled = New System.Windows.Forms.CheckBox
        Me.chkEnableSmartCardIsRequired = New System.Windows.Forms.CheckBox
        Me.chkAccountIsDisabled = New System.Windows.Forms.CheckBox
        Me.lnkUPN_sAMAccountName = New System.Windows.Forms.LinkLabel
        Me.lnksAMAccountName = New System.Windows.Forms.LinkLabel
        Me.tabProfile = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkClearHome = New System.Windows.Forms.CheckBox
        Me.txtLocalPath = New System.Windows.Forms.TextBox
        Me.chkEnableLocalPath = New System.Windows.Forms.CheckBox
        Me.cboHomeDrive = New System.Windows.Forms.ComboBox
        Me.txtHomeFolder = New System.Windows.Forms.TextBox
        Me.chkEnableHomeDrive = New System.Windows.Forms.CheckBox
        Me.lnkHomeFolder = New System.Windows.Forms.LinkLabel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.svsLogonScript = New SingleValuedString
        Me.Label29 = New System.Windows.Forms.Label
        Me.svsProfile = New SingleValuedString
        Me.Label28 = New System.Windows.Forms.Label
        Me.lnkProfile = New System.Windows.Forms.LinkLabel
        Me.tabTelephones = New System.Windows.Forms.TabPage
        Me.Label27 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.bttnOtherMobile = New System.Windows.Forms.Button
        Me.bttnOtherFax = New System.Windows.Forms.Button
        Me.bttnOtherIPPhone = New System.Windows.Forms.Button
        Me.bttnOtherPager = New System.Windows.Forms.Button
        Me.bttnOtherHomePhone = New System.Windows.Forms.Button
        Me.SingleValuedString9 = New SingleValuedString
        Me.SingleValuedString4 = New SingleValuedString
        Me.svsMobile = New SingleValuedString
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.svsPager = New SingleValuedString
        Me.Label23 = New System.Windows.Forms.Label
        Me.svsHomePhone = New SingleValuedString
        Me.Label22 = New System.Windows.Forms.Label
        Me.svsNotes = New SingleValuedString
        Me.tabOrganization = New System.Windows.Forms.TabPage
        Me.svsCompany = New SingleValuedString
        Me.svsDepartment = New SingleValuedString
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.pnlManager = New System.Windows.Forms.GroupBox
        Me.dnManager = New DistinguishedName
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.svsTitle = New SingleValuedString
        Me.tabLogonHours = New System.Windows.Forms.TabPage
        Me.LogonHours1 = New SyriVanADLogonHours
        Me.chkLogonHoursEnabled = New System.Windows.Forms.CheckBox
        Me.tabMemberOf = New System.Windows.Forms.TabPage
        Me.lblPrimaryGroupNote = New System.Windows.Forms.Label
        Me.gvGroups = New System.Windows.Forms.DataGridView
        Me.Group = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Path = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cboPrimaryGroup = New System.Windows.Forms.ComboBox
        Me.chkEnablePrimaryGroup = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.grpAction = New System.Windows.Forms.GroupBox
        Me.lblmoRemove = New System.Windows.Forms.Label
        Me.lblmoNone = New System.Windows.Forms.Label
        Me.lblmoAppend = New System.Windows.Forms.Label
        Me.optNone = New System.Windows.Forms.RadioButton
        Me.lblmoReplace = New System.Windows.Forms.Label
        Me.optRemove = New System.Windows.Forms.RadioButton
        Me.optReplace = New System.Windows.Forms.RadioButton
        Me.optAppend = New System.Windows.Forms.RadioButton
        Me.bttnRemoveGroup = New System.Windows.Forms.Button
        Me.bttnAddGroup = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.tabDialIn = New System.Windows.Forms.TabPage
        Me.IpAddress1 = New IPAddress
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.bttnStaticRoutes = New System.Windows.Forms.Button
        Me.chkEnableStaticRoutes = New System.Windows.Forms.CheckBox
        Me.chkEnableEnableStaticRoutes = New System.Windows.Forms.CheckBox
        Me.chkAssignStaticIP = New System.Windows.Forms.CheckBox
        Me.chkEnableAssignStaticIP = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.txtCallbackTo = New System.Windows.Forms.TextBox
        Me.optNoCallback = New System.Windows.Forms.RadioButton
        Me.optSetByCaller = New System.Windows.Forms.RadioButton
        Me.optAlwaysCallbackTo = New System.Windows.Forms.RadioButton
        Me.chkEnableCallbackOptions = New System.Windows.Forms.CheckBox
        Me.txtCallerID = New System.Windows.Forms.TextBox
        Me.chkVerifyCallerID = New System.Windows.Forms.CheckBox
        Me.chkEnableVerifyCallerID = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkEnableRemoteAccessPermission = New System.Windows.Forms.CheckBox
        Me.optUseRemoteAccessPolicy = New System.Windows.Forms.RadioButton
        Me.optDenyRemoteAccess = New System.Windows.Forms.RadioButton
        Me.optAllowRemoteAccess = New System.Windows.Forms.RadioButton
        Me.tabEnvironment = New System.Windows.Forms.TabPage
        Me.chkClearUserParameters = New System.Windows.Forms.CheckBox
        Me.grpClientDevices = New System.Windows.Forms.GroupBox
        Me.chkEnableDefaultToMainPrinter = New System.Windows.Forms.CheckBox
        Me.chkEnableConnectPrinters = New System.Windows.Forms.CheckBox
        Me.chkEnableConnectDrives = New System.Windows.Forms.CheckBox
        Me.chkDefaultToMainPrinter = New System.Windows.Forms.CheckBox
        Me.chkConnectPrinters = New System.Windows.Forms.CheckBox
        Me.chkConnectDrives = New System.Windows.Forms.CheckBox
        Me.grpStartingProgram = New System.Windows.Forms.GroupBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.txtStartIn = New System.Windows.Forms.TextBox
        Me.txtProgramFileName = New System.Windows.Forms.TextBox
        Me.chkStartProgramAtLogon = New System.Windows.Forms.CheckBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.tabSessions = New System.Windows.Forms.TabPage
        Me.chkIdleNever = New System.Windows.Forms.CheckBox
        Me.numIdleMin = New System.Windows.Forms.NumericUpDown
        Me.numIdleHours = New System.Windows.Forms.NumericUpDown
        Me.numIdleDays = New System.Windows.Forms.NumericUpDown
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.chkActiveNever = New System.Windows.Forms.CheckBox
        Me.numActiveMin = New System.Windows.Forms.NumericUpDown
        Me.numActiveHours = New System.Windows.Forms.NumericUpDown
        Me.numActiveDays = New System.Windows.Forms.NumericUpDown
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.chkEndNever = New System.Windows.Forms.CheckBox
        Me.NumEndMin = New System.Windows.Forms.NumericUpDown
        Me.numEndHours = New System.Windows.Forms.NumericUpDown
        Me.numEndDays = New System.Windows.Forms.NumericUpDown
        Me.pnlAllowReconnection = New System.Windows.Forms.Panel
        Me.optFromOriginatingClient = New System.Windows.Forms.RadioButton
        Me.optFromAnyClient = New System.Windows.Forms.RadioButton
        Me.pnlSessionLimitReached = New System.Windows.Forms.Panel
        Me.optDisconnectFromSession = New System.Windows.Forms.RadioButton
        Me.optEndSession = New System.Windows.Forms.RadioButton
        Me.chkEnableIdleSessionLimit = New System.Windows.Forms.CheckBox
        Me.chkEnableActiveSessionLimit = New System.Windows.Forms.CheckBox
        Me.chkEnableEndSession = New System.Windows.Forms.CheckBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.chkEnableAllowReconnection = New System.Windows.Forms.CheckBox
        Me.chkEnableSessionLimitReached = New System.Windows.Forms.CheckBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.tabRemoteControl = New System.Windows.Forms.TabPage
        Me.pnlRemoteControl = New System.Windows.Forms.Panel
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.grpLevelOfControl = New System.Windows.Forms.GroupBox
        Me.optInteractSession = New System.Windows.Forms.RadioButton
        Me.optViewSession = New System.Windows.Forms.RadioButton
        Me.Label46 = New System.Windows.Forms.Label
        Me.chkEnableRemoteControl = New System.Windows.Forms.CheckBox
        Me.chkRequirePermission = New System.Windows.Forms.CheckBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.chkEnableRemoteControlOptions = New System.Windows.Forms.CheckBox
        Me.tabTerminalServices = New System.Windows.Forms.TabPage
        Me.chkEnableAllowLogon = New System.Windows.Forms.CheckBox
        Me.chkAllowLogon = New System.Windows.Forms.CheckBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.chkClearTSHomeFolder = New System.Windows.Forms.CheckBox
        Me.txtTSLocalPath = New System.Windows.Forms.TextBox
        Me.chkTSLocalPath = New System.Windows.Forms.CheckBox
        Me.cboTSHomeDrive = New System.Windows.Forms.ComboBox
        Me.txtTSHomeFolder = New System.Windows.Forms.TextBox
        Me.chkTSConnect = New System.Windows.Forms.CheckBox
        Me.lnkTSHomeFolder = New System.Windows.Forms.LinkLabel
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.svsTSProfilePath = New SingleValuedString
        Me.lnkTSProfile = New System.Windows.Forms.LinkLabel
        Me.Label51 = New System.Windows.Forms.Label
        Me.tabOther = New System.Windows.Forms.TabPage
        Me.Label37 = New System.Windows.Forms.Label
        Me.lblSyntax = New System.Windows.Forms.Label
        Me.cboADProperties = New System.Windows.Forms.ComboBox
        Me.grpDNEditor = New System.Windows.Forms.GroupBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.dnOther = New DistinguishedName
        Me.grpMultivaluedEditor = New System.Windows.Forms.GroupBox
        Me.MultiValuedString1 = New MultiValuedString
        Me.grpMVDN = New System.Windows.Forms.GroupBox
        Me.MultiValuedDN1 = New MultiValuedDN
        Me.grpOctetStringEditor = New System.Windows.Forms.GroupBox
        Me.OctetString1 = New OctetString
        Me.grpSingleValuedString = New System.Windows.Forms.GroupBox
        Me.svsOther = New SingleValuedString
        Me.lblPropertyName = New System.Windows.Forms.Label
        Me.grpBlnEditor = New System.Windows.Forms.GroupBox
        Me.pnlBln = New System.Windows.Forms.Panel
        Me.lblBln = New System.Windows.Forms.Label
        Me.optBlnNotSet = New System.Windows.Forms.RadioButton
        Me.optBlnFalse = New System.Windows.Forms.RadioButton
        Me.optBlnTrue = New System.Windows.Forms.RadioButton
        Me.chkBlnEnable = New System.Windows.Forms.CheckBox
        Me.LoadAttributeWait1 = New LoadAttributeWait
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.bttnOK = New System.Windows.Forms.Button
        Me.bttnCancel = New System.Windows.Forms.Button
        Me.bwkSchema = New System.ComponentModel.BackgroundWorker
        Me.bwkPrimaryGroupList = New System.ComponentModel.BackgroundWorker
        Me.TabC.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAddress.SuspendLayout()
        Me.tabAccount.SuspendLayout()
        Me.grpAccountExpires.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tabProfile.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabTelephones.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tabOrganization.SuspendLayout()
        Me.pnlManager.SuspendLayout()
        Me.tabLogonHours.SuspendLayout()
        Me.tabMemberOf.SuspendLayout()
        CType(Me.gvGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAction.SuspendLayout()
        Me.tabDialIn.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.tabEnvironment.SuspendLayout()
        Me.grpClientDevices.SuspendLayout()
        Me.grpStartingProgram.SuspendLayout()
        Me.tabSessions.SuspendLayout()
        CType(Me.numIdleMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numIdleHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numIdleDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numActiveMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numActiveHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numActiveDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumEndMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numEndHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numEndDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAllowReconnection.SuspendLayout()
        Me.pnlSessionLimitReached.SuspendLayout()
        Me.tabRemoteControl.SuspendLayout()
        Me.pnlRemoteControl.SuspendLayout()
        Me.grpLevelOfControl.SuspendLayout()
        Me.tabTerminalServices.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.tabOther.SuspendLayout()
        Me.grpDNEditor.SuspendLayout()
        Me.grpMultivaluedEditor.SuspendLayout()
        Me.grpMVDN.SuspendLayout()
        Me.grpOctetStringEditor.SuspendLayout()
        Me.grpSingleValuedString.SuspendLayout()
        Me.grpBlnEditor.SuspendLayout()
        Me.pnlBln.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabC
        '
        Me.TabC.Controls.Add(Me.tabGeneral)
        Me.TabC.Controls.Add(Me.tabAddress)
        Me.TabC.Controls.Add(Me.tabAccount)
        Me.TabC.Controls.Add(Me.tabProfile)
        Me.TabC.Controls.Add(Me.tabTelephones)
        Me.TabC.Controls.Add(Me.tabOrganization)
        Me.TabC.Controls.Add(Me.tabLogonHours)
        Me.TabC.Controls.Add(Me.tabMemberOf)
        Me.TabC.Controls.Add(Me.tabDialIn)
        Me.TabC.Controls.Add(Me.tabEnvironment)
        Me.TabC.Controls.Add(Me.tabSessions)
        Me.TabC.Controls.Add(Me.tabRemoteControl)
        Me.TabC.Controls.Add(Me.tabTerminalServices)
        Me.TabC.Controls.Add(Me.tabOther)
        Me.TabC.ImageList = Me.ImageList1
        Me.TabC.Location = New System.Drawing.Point(0, 0)
        Me.TabC.Multiline = True
        Me.TabC.Name = "TabC"
        Me.TabC.SelectedIndex = 0
        Me.TabC.Size = New System.Drawing.Size(469, 519)
        Me.TabC.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabC.TabIndex = 1
        '
        'tabGeneral
        '
        Me.tabGeneral.BackColor = System.Drawing.Color.Transparent
        Me.tabGeneral.Controls.Add(Me.lnkSyriVan)
        Me.tabGeneral.Controls.Add(Me.bttnOtherTelephone)
        Me.tabGeneral.Controls.Add(Me.bttnOtherWebPage)
        Me.tabGeneral.Controls.Add(Me.chkCN_ConflictResolution)
        Me.tabGeneral.Controls.Add(Me.Label34)
        Me.tabGeneral.Controls.Add(Me.svsCN)
        Me.tabGeneral.Controls.Add(Me.Label16)
        Me.tabGeneral.Controls.Add(Me.Label15)
        Me.tabGeneral.Controls.Add(Me.Label14)
        Me.tabGeneral.Controls.Add(Me.svsWebPage)
        Me.tabGeneral.Controls.Add(Me.SingleValuedString7)
        Me.tabGeneral.Controls.Add(Me.SingleValuedString6)
        Me.tabGeneral.Controls.Add(Me.Label13)
        Me.tabGeneral.Controls.Add(Me.SingleValuedString5)
        Me.tabGeneral.Controls.Add(Me.Label12)
        Me.tabGeneral.Controls.Add(Me.svsDescription)
        Me.tabGeneral.Controls.Add(Me.Label11)
        Me.tabGeneral.Controls.Add(Me.svsDisplayName)
        Me.tabGeneral.Controls.Add(Me.svsLastName)
        Me.tabGeneral.Controls.Add(Me.Label10)
        Me.tabGeneral.Controls.Add(Me.Label9)
        Me.tabGeneral.Controls.Add(Me.svsInitials)
        Me.tabGeneral.Controls.Add(Me.Label8)
        Me.tabGeneral.Controls.Add(Me.svsFirstName)
        Me.tabGeneral.Controls.Add(Me.Label4)
        Me.tabGeneral.Controls.Add(Me.PictureBox1)
        Me.tabGeneral.Controls.Add(Me.lnkCN_FirstNameLastName)
        Me.tabGeneral.Controls.Add(Me.lnkCN_LastNameFirstName)
        Me.tabGeneral.Controls.Add(Me.lnkDisplayName_FirstNameLastName)
        Me.tabGeneral.Controls.Add(Me.lnkDisplayName_LastNameFirstName)
        Me.tabGeneral.Controls.Add(Me.Label3)
        Me.tabGeneral.Controls.Add(Me.Label2)
        Me.tabGeneral.Controls.Add(Me.Label1)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 61)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(461, 454)
        Me.tabGeneral.TabIndex = 2
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'lnkSyriVan
        '
        Me.lnkSyriVan.AutoSize = True
        Me.lnkSyriVan.LinkColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lnkSyriVan.Location = New System.Drawing.Point(92, 36)
        Me.lnkSyriVan.Name = "lnkSyriVan"
        Me.lnkSyriVan.Size = New System.Drawing.Size(133, 13)
        Me.lnkSyriVan.TabIndex = 55
        Me.lnkSyriVan.TabStop = True
        Me.lnkSyriVan.Text = "http://www.syrivan.example"
        '
        'bttnOtherTelephone
        '
        Me.bttnOtherTelephone.Location = New System.Drawing.Point(356, 275)
        Me.bttnOtherTelephone.Name = "bttnOtherTelephone"
        Me.bttnOtherTelephone.Size = New System.Drawing.Size(75, 23)
        Me.bttnOtherTelephone.TabIndex = 54
        Me.bttnOtherTelephone.Text = "Other"
        Me.bttnOtherTelephone.UseVisualStyleBackColor = True
        '
        'bttnOtherWebPage
        '
        Me.bttnOtherWebPage.Location = New System.Drawing.Point(356, 338)
        Me.bttnOtherWebPage.Name = "bttnOtherWebPage"
        Me.bttnOtherWebPage.Size = New System.Drawing.Size(75, 23)
        Me.bttnOtherWebPage.TabIndex = 53
        Me.bttnOtherWebPage.Text = "Other"
        Me.bttnOtherWebPage.UseVisualStyleBackColor = True
        '
        'chkCN_ConflictResolution
        '
        Me.chkCN_ConflictResolution.AutoSize = True
        Me.chkCN_ConflictResolution.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCN_ConflictResolution.Location = New System.Drawing.Point(317, 435)
        Me.chkCN_ConflictResolution.Name = "chkCN_ConflictResolution"
        Me.chkCN_ConflictResolution.Size = New System.Drawing.Size(114, 17)
        Me.chkCN_ConflictResolution.TabIndex = 52
        Me.chkCN_ConflictResolution.Text = "Conflict Resolution"
        Me.chkCN_ConflictResolution.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(15, 409)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(100, 34)
        Me.Label34.TabIndex = 51
        Me.Label34.Text = "Common-Name (RDN):"
        '
        'svsCN
        '
        Me.svsCN.AllowClear = False
        Me.svsCN.AttributeName = "cn"
        Me.svsCN.Location = New System.Drawing.Point(113, 409)
        Me.svsCN.MaxLength = 2147483647
        Me.svsCN.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsCN.MultiLine = False
        Me.svsCN.Name = "svsCN"
        Me.svsCN.Size = New System.Drawing.Size(342, 20)
        Me.svsCN.TabIndex = 50
        Me.svsCN.Value = ""
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 338)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 13)
        Me.Label16.TabIndex = 49
        Me.Label16.Text = "Web page:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 305)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(35, 13)
        Me.Label15.TabIndex = 48
        Me.Label15.Text = "Email:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 275)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(99, 13)
        Me.Label14.TabIndex = 47
        Me.Label14.Text = "Telephone number:"
        '
        'svsWebPage
        '
        Me.svsWebPage.AllowClear = True
        Me.svsWebPage.AttributeName = "wWWHomePage"
        Me.svsWebPage.Location = New System.Drawing.Point(113, 338)
        Me.svsWebPage.MaxLength = 2147483647
        Me.svsWebPage.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsWebPage.MultiLine = False
        Me.svsWebPage.Name = "svsWebPage"
        Me.svsWebPage.Size = New System.Drawing.Size(237, 20)
        Me.svsWebPage.TabIndex = 46
        Me.svsWebPage.Value = ""
        '
        'SingleValuedString7
        '
        Me.SingleValuedString7.AllowClear = True
        Me.SingleValuedString7.AttributeName = "mail"
        Me.SingleValuedString7.Location = New System.Drawing.Point(113, 305)
        Me.SingleValuedString7.MaxLength = 2147483647
        Me.SingleValuedString7.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.SingleValuedString7.MultiLine = False
        Me.SingleValuedString7.Name = "SingleValuedString7"
        Me.SingleValuedString7.Size = New System.Drawing.Size(342, 20)
        Me.SingleValuedString7.TabIndex = 45
        Me.SingleValuedString7.Value = ""
        '
        'SingleValuedString6
        '
        Me.SingleValuedString6.AllowClear = True
        Me.SingleValuedString6.AttributeName = "telephoneNumber"
        Me.SingleValuedString6.Location = New System.Drawing.Point(113, 275)
        Me.SingleValuedString6.MaxLength = 2147483647
        Me.SingleValuedString6.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.SingleValuedString6.MultiLine = False
        Me.SingleValuedString6.Name = "SingleValuedString6"
        Me.SingleValuedString6.Size = New System.Drawing.Size(237, 20)
        Me.SingleValuedString6.TabIndex = 44
        Me.SingleValuedString6.Value = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 224)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 13)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "Office"
        '
        'SingleValuedString5
        '
        Me.SingleValuedString5.AllowClear = True
        Me.SingleValuedString5.AttributeName = "physicalDeliveryOfficeName"
        Me.SingleValuedString5.Location = New System.Drawing.Point(113, 224)
        Me.SingleValuedString5.MaxLength = 2147483647
        Me.SingleValuedString5.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.SingleValuedString5.MultiLine = False
        Me.SingleValuedString5.Name = "SingleValuedString5"
        Me.SingleValuedString5.Size = New System.Drawing.Size(342, 20)
        Me.SingleValuedString5.TabIndex = 42
        Me.SingleValuedString5.Value = ""
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 194)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(63, 13)
        Me.Label12.TabIndex = 41
        Me.Label12.Text = "Description:"
        '
        'svsDescription
        '
        Me.svsDescription.AllowClear = True
        Me.svsDescription.AttributeName = "description"
        Me.svsDescription.Location = New System.Drawing.Point(113, 194)
        Me.svsDescription.MaxLength = 2147483647
        Me.svsDescription.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsDescription.MultiLine = False
        Me.svsDescription.Name = "svsDescription"
        Me.svsDescription.Size = New System.Drawing.Size(342, 20)
        Me.svsDescription.TabIndex = 40
        Me.svsDescription.Value = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 161)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 13)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "Display Name:"
        '
        'svsDisplayName
        '
        Me.svsDisplayName.AllowClear = True
        Me.svsDisplayName.AttributeName = "displayName"
        Me.svsDisplayName.Location = New System.Drawing.Point(113, 161)
        Me.svsDisplayName.MaxLength = 2147483647
        Me.svsDisplayName.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsDisplayName.MultiLine = False
        Me.svsDisplayName.Name = "svsDisplayName"
        Me.svsDisplayName.Size = New System.Drawing.Size(342, 20)
        Me.svsDisplayName.TabIndex = 38
        Me.svsDisplayName.Value = ""
        '
        'svsLastName
        '
        Me.svsLastName.AllowClear = True
        Me.svsLastName.AttributeName = "sn"
        Me.svsLastName.Location = New System.Drawing.Point(113, 112)
        Me.svsLastName.MaxLength = 2147483647
        Me.svsLastName.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsLastName.MultiLine = False
        Me.svsLastName.Name = "svsLastName"
        Me.svsLastName.Size = New System.Drawing.Size(342, 20)
        Me.svsLastName.TabIndex = 37
        Me.svsLastName.Value = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 112)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "Last Name:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(297, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 35
        Me.Label9.Text = "Initials:"
        '
        'svsInitials
        '
        Me.svsInitials.AllowClear = True
        Me.svsInitials.AttributeName = "initials"
        Me.svsInitials.Location = New System.Drawing.Point(342, 80)
        Me.svsInitials.MaxLength = 2147483647
        Me.svsInitials.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsInitials.MultiLine = False
        Me.svsInitials.Name = "svsInitials"
        Me.svsInitials.Size = New System.Drawing.Size(113, 20)
        Me.svsInitials.TabIndex = 34
        Me.svsInitials.Value = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "First Name:"
        '
        'svsFirstName
        '
        Me.svsFirstName.AllowClear = True
        Me.svsFirstName.AttributeName = "givenName"
        Me.svsFirstName.Location = New System.Drawing.Point(113, 80)
        Me.svsFirstName.MaxLength = 2147483647
        Me.svsFirstName.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsFirstName.MultiLine = False
        Me.svsFirstName.Name = "svsFirstName"
        Me.svsFirstName.Size = New System.Drawing.Size(177, 20)
        Me.svsFirstName.TabIndex = 32
        Me.svsFirstName.Value = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(59, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(289, 19)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "SyriVan Bulk Modify User Attributes"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.user3
        Me.PictureBox1.Location = New System.Drawing.Point(18, 17)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lnkCN_FirstNameLastName
        '
        Me.lnkCN_FirstNameLastName.AutoSize = True
        Me.lnkCN_FirstNameLastName.LinkColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lnkCN_FirstNameLastName.Location = New System.Drawing.Point(326, 393)
        Me.lnkCN_FirstNameLastName.Name = "lnkCN_FirstNameLastName"
        Me.lnkCN_FirstNameLastName.Size = New System.Drawing.Size(105, 13)
        Me.lnkCN_FirstNameLastName.TabIndex = 30
        Me.lnkCN_FirstNameLastName.TabStop = True
        Me.lnkCN_FirstNameLastName.Text = "FirstName LastName"
        '
        'lnkCN_LastNameFirstName
        '
        Me.lnkCN_LastNameFirstName.AutoSize = True
        Me.lnkCN_LastNameFirstName.LinkColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lnkCN_LastNameFirstName.Location = New System.Drawing.Point(134, 393)
        Me.lnkCN_LastNameFirstName.Name = "lnkCN_LastNameFirstName"
        Me.lnkCN_LastNameFirstName.Size = New System.Drawing.Size(108, 13)
        Me.lnkCN_LastNameFirstName.TabIndex = 29
        Me.lnkCN_LastNameFirstName.TabStop = True
        Me.lnkCN_LastNameFirstName.Text = "LastName, FirstName"
        '
        'lnkDisplayName_FirstNameLastName
        '
        Me.lnkDisplayName_FirstNameLastName.AutoSize = True
        Me.lnkDisplayName_FirstNameLastName.LinkColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lnkDisplayName_FirstNameLastName.Location = New System.Drawing.Point(328, 145)
        Me.lnkDisplayName_FirstNameLastName.Name = "lnkDisplayName_FirstNameLastName"
        Me.lnkDisplayName_FirstNameLastName.Size = New System.Drawing.Size(105, 13)
        Me.lnkDisplayName_FirstNameLastName.TabIndex = 28
        Me.lnkDisplayName_FirstNameLastName.TabStop = True
        Me.lnkDisplayName_FirstNameLastName.Text = "FirstName LastName"
        '
        'lnkDisplayName_LastNameFirstName
        '
        Me.lnkDisplayName_LastNameFirstName.AutoSize = True
        Me.lnkDisplayName_LastNameFirstName.LinkColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lnkDisplayName_LastNameFirstName.Location = New System.Drawing.Point(134, 145)
        Me.lnkDisplayName_LastNameFirstName.Name = "lnkDisplayName_LastNameFirstName"
        Me.lnkDisplayName_LastNameFirstName.Size = New System.Drawing.Size(108, 13)
        Me.lnkDisplayName_LastNameFirstName.TabIndex = 27
        Me.lnkDisplayName_LastNameFirstName.TabStop = True
        Me.lnkDisplayName_LastNameFirstName.Text = "LastName, FirstName"
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(21, 380)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(414, 2)
        Me.Label3.TabIndex = 24
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(22, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(414, 1)
        Me.Label2.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(21, 256)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(414, 2)
        Me.Label1.TabIndex = 16
        '
        'tabAddress
        '
        Me.tabAddress.Controls.Add(Me.svsPostalCode)
        Me.tabAddress.Controls.Add(Me.svsState)
        Me.tabAddress.Controls.Add(Me.svsCity)
        Me.tabAddress.Controls.Add(Me.Label21)
        Me.tabAddress.Controls.Add(Me.Label20)
        Me.tabAddress.Controls.Add(Me.Label19)
        Me.tabAddress.Controls.Add(Me.Label18)
        Me.tabAddress.Controls.Add(Me.Label17)
        Me.tabAddress.Controls.Add(Me.chkEnableCountry)
        Me.tabAddress.Controls.Add(Me.cboCountry)
        Me.tabAddress.Controls.Add(Me.svsPOBox)
        Me.tabAddress.Controls.Add(Me.svsStreet)
        Me.tabAddress.Location = New System.Drawing.Point(4, 61)
        Me.tabAddress.Name = "tabAddress"
        Me.tabAddress.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAddress.Size = New System.Drawing.Size(461, 454)
        Me.tabAddress.TabIndex = 3
        Me.tabAddress.Text = "Address"
        Me.tabAddress.UseVisualStyleBackColor = True
        '
        'svsPostalCode
        '
        Me.svsPostalCode.AllowClear = True
        Me.svsPostalCode.AttributeName = "postalCode"
        Me.svsPostalCode.Location = New System.Drawing.Point(113, 211)
        Me.svsPostalCode.MaxLength = 2147483647
        Me.svsPostalCode.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsPostalCode.MultiLine = False
        Me.svsPostalCode.Name = "svsPostalCode"
        Me.svsPostalCode.Size = New System.Drawing.Size(340, 20)
        Me.svsPostalCode.TabIndex = 37
        Me.svsPostalCode.Value = ""
        '
        'svsState
        '
        Me.svsState.AllowClear = True
        Me.svsState.AttributeName = "st"
        Me.svsState.Location = New System.Drawing.Point(113, 178)
        Me.svsState.MaxLength = 2147483647
        Me.svsState.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsState.MultiLine = False
        Me.svsState.Name = "svsState"
        Me.svsState.Size = New System.Drawing.Size(342, 20)
        Me.svsState.TabIndex = 36
        Me.svsState.Value = ""
        '
        'svsCity
        '
        Me.svsCity.AllowClear = True
        Me.svsCity.AttributeName = "l"
        Me.svsCity.Location = New System.Drawing.Point(113, 145)
        Me.svsCity.MaxLength = 2147483647
        Me.svsCity.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsCity.MultiLine = False
        Me.svsCity.Name = "svsCity"
        Me.svsCity.Size = New System.Drawing.Size(342, 20)
        Me.svsCity.TabIndex = 35
        Me.svsCity.Value = ""
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(16, 209)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(87, 13)
        Me.Label21.TabIndex = 34
        Me.Label21.Text = "Zip/Postal Code:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(16, 176)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(81, 13)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "State/province:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(16, 140)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(24, 13)
        Me.Label19.TabIndex = 32
        Me.Label19.Text = "City"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(16, 106)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(52, 13)
        Me.Label18.TabIndex = 31
        Me.Label18.Text = "P.O. Box:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 26)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(38, 13)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "Street:"
        '
        'chkEnableCountry
        '
        Me.chkEnableCountry.AutoSize = True
        Me.chkEnableCountry.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnableCountry.Location = New System.Drawing.Point(16, 246)
        Me.chkEnableCountry.Name = "chkEnableCountry"
        Me.chkEnableCountry.Size = New System.Drawing.Size(114, 17)
        Me.chkEnableCountry.TabIndex = 27
        Me.chkEnableCountry.Text = "Country/region:     "
        Me.chkEnableCountry.ThreeState = True
        Me.chkEnableCountry.UseVisualStyleBackColor = True
        '
        'cboCountry
        '
        Me.cboCountry.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboCountry.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Enabled = False
        Me.cboCountry.FormattingEnabled = True
        Me.cboCountry.Location = New System.Drawing.Point(137, 244)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(295, 21)
        Me.cboCountry.TabIndex = 26
        '
        'svsPOBox
        '
        Me.svsPOBox.AllowClear = True
        Me.svsPOBox.AttributeName = "postOfficeBox"
        Me.svsPOBox.Location = New System.Drawing.Point(113, 112)
        Me.svsPOBox.MaxLength = 2147483647
        Me.svsPOBox.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsPOBox.MultiLine = False
        Me.svsPOBox.Name = "svsPOBox"
        Me.svsPOBox.Size = New System.Drawing.Size(342, 20)
        Me.svsPOBox.TabIndex = 30
        Me.svsPOBox.Value = ""
        '
        'svsStreet
        '
        Me.svsStreet.AllowClear = True
        Me.svsStreet.AttributeName = "streetAddress"
        Me.svsStreet.Location = New System.Drawing.Point(113, 26)
        Me.svsStreet.MaxLength = 2147483647
        Me.svsStreet.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsStreet.MultiLine = True
        Me.svsStreet.Name = "svsStreet"
        Me.svsStreet.Size = New System.Drawing.Size(342, 73)
        Me.svsStreet.TabIndex = 28
        Me.svsStreet.Value = ""
        '
        'tabAccount
        '
        Me.tabAccount.Controls.Add(Me.svsUPN)
        Me.tabAccount.Controls.Add(Me.svsUserName)
        Me.tabAccount.Controls.Add(Me.bttnLogonWorkstations)
        Me.tabAccount.Controls.Add(Me.Label36)
        Me.tabAccount.Controls.Add(Me.Label35)
        Me.tabAccount.Controls.Add(Me.chkUPNConflictResolution)
        Me.tabAccount.Controls.Add(Me.chksAMAccountNameConflictResolution)
        Me.tabAccount.Controls.Add(Me.chkEnableAccountExpires)
        Me.tabAccount.Controls.Add(Me.grpAccountExpires)
        Me.tabAccount.Controls.Add(Me.bttnLogonHours)
        Me.tabAccount.Controls.Add(Me.GroupBox1)
        Me.tabAccount.Controls.Add(Me.lnkUPN_sAMAccountName)
        Me.tabAccount.Controls.Add(Me.lnksAMAccountName)
        Me.tabAccount.Location = New System.Drawing.Point(4, 61)
        Me.tabAccount.Name = "tabAccount"
        Me.tabAccount.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAccount.Size = New System.Drawing.Size(461, 454)
        Me.tabAccount.TabIndex = 1
        Me.tabAccount.Text = "Account"
        Me.tabAccount.UseVisualStyleBackColor = True
        '
        'svsUPN
        '
        Me.svsUPN.AllowClear = True
        Me.svsUPN.AttributeName = "userPrincipalName"
        Me.svsUPN.Location = New System.Drawing.Point(137, 37)
        Me.svsUPN.MaxLength = 2147483647
        Me.svsUPN.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsUPN.MultiLine = False
        Me.svsUPN.Name = "svsUPN"
        Me.svsUPN.Size = New System.Drawing.Size(320, 20)
        Me.svsUPN.TabIndex = 20
        Me.svsUPN.Value = ""
        '
        'svsUserName
        '
        Me.svsUserName.AllowClear = False
        Me.svsUserName.AttributeName = "sAMAccountName"
        Me.svsUserName.Location = New System.Drawing.Point(137, 90)
        Me.svsUserName.MaxLength = 2147483647
        Me.svsUserName.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsUserName.MultiLine = False
        Me.svsUserName.Name = "svsUserName"
        Me.svsUserName.Size = New System.Drawing.Size(320, 20)
        Me.svsUserName.TabIndex = 23
        Me.svsUserName.Value = ""
        '
        'bttnLogonWorkstations
        '
        Me.bttnLogonWorkstations.Location = New System.Drawing.Point(132, 144)
        Me.bttnLogonWorkstations.Name = "bttnLogonWorkstations"
        Me.bttnLogonWorkstations.Size = New System.Drawing.Size(96, 23)
        Me.bttnLogonWorkstations.TabIndex = 24
        Me.bttnLogonWorkstations.Text = "Log On To..."
        Me.bttnLogonWorkstations.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(11, 90)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(120, 30)
        Me.Label36.TabIndex = 22
        Me.Label36.Text = "User Logon Name (Pre Windows 2000)"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(11, 37)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(120, 39)
        Me.Label35.TabIndex = 21
        Me.Label35.Text = "User Logon Name (User Prrincipal Name):"
        '
        'chkUPNConflictResolution
        '
        Me.chkUPNConflictResolution.AutoSize = True
        Me.chkUPNConflictResolution.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUPNConflictResolution.Location = New System.Drawing.Point(320, 59)
        Me.chkUPNConflictResolution.Name = "chkUPNConflictResolution"
        Me.chkUPNConflictResolution.Size = New System.Drawing.Size(114, 17)
        Me.chkUPNConflictResolution.TabIndex = 19
        Me.chkUPNConflictResolution.Text = "Conflict Resolution"
        Me.chkUPNConflictResolution.UseVisualStyleBackColor = True
        '
        'chksAMAccountNameConflictResolution
        '
        Me.chksAMAccountNameConflictResolution.AutoSize = True
        Me.chksAMAccountNameConflictResolution.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chksAMAccountNameConflictResolution.Location = New System.Drawing.Point(320, 112)
        Me.chksAMAccountNameConflictResolution.Name = "chksAMAccountNameConflictResolution"
        Me.chksAMAccountNameConflictResolution.Size = New System.Drawing.Size(114, 17)
        Me.chksAMAccountNameConflictResolution.TabIndex = 18
        Me.chksAMAccountNameConflictResolution.Text = "Conflict Resolution"
        Me.chksAMAccountNameConflictResolution.UseVisualStyleBackColor = True
        '
        'chkEnableAccountExpires
        '
        Me.chkEnableAccountExpires.AutoSize = True
        Me.chkEnableAccountExpires.Location = New System.Drawing.Point(11, 353)
        Me.chkEnableAccountExpires.Name = "chkEnableAccountExpires"
        Me.chkEnableAccountExpires.Size = New System.Drawing.Size(141, 17)
        Me.chkEnableAccountExpires.TabIndex = 14
        Me.chkEnableAccountExpires.Text = "Specify Account Expires"
        Me.chkEnableAccountExpires.UseVisualStyleBackColor = True
        '
        'grpAccountExpires
        '
        Me.grpAccountExpires.Controls.Add(Me.dtmAccountExpires)
        Me.grpAccountExpires.Controls.Add(Me.optExpireEndOf)
        Me.grpAccountExpires.Controls.Add(Me.optNeverExpire)
        Me.grpAccountExpires.Enabled = False
        Me.grpAccountExpires.Location = New System.Drawing.Point(9, 375)
        Me.grpAccountExpires.Name = "grpAccountExpires"
        Me.grpAccountExpires.Size = New System.Drawing.Size(442, 72)
        Me.grpAccountExpires.TabIndex = 10
        Me.grpAccountExpires.TabStop = False
        Me.grpAccountExpires.Text = "Account Expires"
        '
        'dtmAccountExpires
        '
        Me.dtmAccountExpires.Enabled = False
        Me.dtmAccountExpires.Location = New System.Drawing.Point(104, 41)
        Me.dtmAccountExpires.Name = "dtmAccountExpires"
        Me.dtmAccountExpires.Size = New System.Drawing.Size(200, 20)
        Me.dtmAccountExpires.TabIndex = 2
        '
        'optExpireEndOf
        '
        Me.optExpireEndOf.AutoSize = True
        Me.optExpireEndOf.Location = New System.Drawing.Point(18, 41)
        Me.optExpireEndOf.Name = "optExpireEndOf"
        Me.optExpireEndOf.Size = New System.Drawing.Size(58, 17)
        Me.optExpireEndOf.TabIndex = 1
        Me.optExpireEndOf.Text = "End Of"
        Me.optExpireEndOf.UseVisualStyleBackColor = True
        '
        'optNeverExpire
        '
        Me.optNeverExpire.AutoSize = True
        Me.optNeverExpire.Checked = True
        Me.optNeverExpire.Location = New System.Drawing.Point(18, 18)
        Me.optNeverExpire.Name = "optNeverExpire"
        Me.optNeverExpire.Size = New System.Drawing.Size(54, 17)
        Me.optNeverExpire.TabIndex = 0
        Me.optNeverExpire.TabStop = True
        Me.optNeverExpire.Text = "Never"
        Me.optNeverExpire.UseVisualStyleBackColor = True
        '
        'bttnLogonHours
        '
        Me.bttnLogonHours.Location = New System.Drawing.Point(14, 144)
        Me.bttnLogonHours.Name = "bttnLogonHours"
        Me.bttnLogonHours.Size = New System.Drawing.Size(96, 23)
        Me.bttnLogonHours.TabIndex = 9
        Me.bttnLogonHours.Text = "Logon Hours"
        Me.bttnLogonHours.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 173)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(446, 174)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Account Options"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.chkEnableDoNotRequireKerberos)
        Me.Panel1.Controls.Add(Me.chkUserMustChangePassword)
        Me.Panel1.Controls.Add(Me.chkDoNotRequireKerberos)
        Me.Panel1.Controls.Add(Me.chkEnableUserMustChangePassword)
        Me.Panel1.Controls.Add(Me.chkEnableUseDES)
        Me.Panel1.Controls.Add(Me.chkEnableUserCannotChangePassword)
        Me.Panel1.Controls.Add(Me.chkUseDES)
        Me.Panel1.Controls.Add(Me.chkUserCannotChangePassword)
        Me.Panel1.Controls.Add(Me.chkAccountIsSensitive)
        Me.Panel1.Controls.Add(Me.chkEnablePasswordNeverExpires)
        Me.Panel1.Controls.Add(Me.chkEnableAccountIsSensitive)
        Me.Panel1.Controls.Add(Me.chkPasswordNeverExpires)
        Me.Panel1.Controls.Add(Me.chkAccountIsTrusted)
        Me.Panel1.Controls.Add(Me.chkEnableReversibleEncryption)
        Me.Panel1.Controls.Add(Me.chkEnableAccountIsTrusted)
        Me.Panel1.Controls.Add(Me.chkReversibleEncryption)
        Me.Panel1.Controls.Add(Me.chkSmartCardIsRequired)
        Me.Panel1.Controls.Add(Me.chkEnableAccountIsDisabled)
        Me.Panel1.Controls.Add(Me.chkEnableSmartCardIsRequired)
        Me.Panel1.Controls.Add(Me.chkAccountIsDisabled)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(440, 146)
        Me.Panel1.TabIndex = 10
        '
        'chkEnableDoNotRequireKerberos
        '
        Me.chkEnableDoNotRequireKerberos.AutoSize = True
        Me.chkEnableDoNotRequireKerberos.Location = New System.Drawing.Point(13, 221)
        Me.chkEnableDoNotRequireKerberos.Name = "chkEnableDoNotRequireKerberos"
        Me.chkEnableDoNotRequireKerberos.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableDoNotRequireKerberos.TabIndex = 19
        Me.chkEnableDoNotRequireKerberos.UseVisualStyleBackColor = True
        '
        'chkUserMustChangePassword
        '
        Me.chkUserMustChangePassword.AutoSize = True
        Me.chkUserMustChangePassword.Enabled = False
        Me.chkUserMustChangePassword.Location = New System.Drawing.Point(76, 13)
        Me.chkUserMustChangePassword.Name = "chkUserMustChangePassword"
        Me.chkUserMustChangePassword.Size = New System.Drawing.Size(224, 17)
        Me.chkUserMustChangePassword.TabIndex = 0
        Me.chkUserMustChangePassword.Text = "User must change password at next logon"
        Me.chkUserMustChangePassword.UseVisualStyleBackColor = True
        '
        'chkDoNotRequireKerberos
        '
        Me.chkDoNotRequireKerberos.AutoSize = True
        Me.chkDoNotRequireKerberos.Enabled = False
        Me.chkDoNotRequireKerberos.Location = New System.Drawing.Point(76, 220)
        Me.chkDoNotRequireKerberos.Name = "chkDoNotRequireKerberos"
        Me.chkDoNotRequireKerberos.Size = New System.Drawing.Size(223, 17)
        Me.chkDoNotRequireKerberos.TabIndex = 18
        Me.chkDoNotRequireKerberos.Text = "Do not require Kerberos preauthentication"
        Me.chkDoNotRequireKerberos.UseVisualStyleBackColor = True
        '
        'chkEnableUserMustChangePassword
        '
        Me.chkEnableUserMustChangePassword.AutoSize = True
        Me.chkEnableUserMustChangePassword.Location = New System.Drawing.Point(13, 14)
        Me.chkEnableUserMustChangePassword.Name = "chkEnableUserMustChangePassword"
        Me.chkEnableUserMustChangePassword.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableUserMustChangePassword.TabIndex = 1
        Me.chkEnableUserMustChangePassword.UseVisualStyleBackColor = True
        '
        'chkEnableUseDES
        '
        Me.chkEnableUseDES.AutoSize = True
        Me.chkEnableUseDES.Location = New System.Drawing.Point(13, 198)
        Me.chkEnableUseDES.Name = "chkEnableUseDES"
        Me.chkEnableUseDES.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableUseDES.TabIndex = 17
        Me.chkEnableUseDES.UseVisualStyleBackColor = True
        '
        'chkEnableUserCannotChangePassword
        '
        Me.chkEnableUserCannotChangePassword.AutoSize = True
        Me.chkEnableUserCannotChangePassword.Location = New System.Drawing.Point(13, 37)
        Me.chkEnableUserCannotChangePassword.Name = "chkEnableUserCannotChangePassword"
        Me.chkEnableUserCannotChangePassword.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableUserCannotChangePassword.TabIndex = 3
        Me.chkEnableUserCannotChangePassword.UseVisualStyleBackColor = True
        '
        'chkUseDES
        '
        Me.chkUseDES.AutoSize = True
        Me.chkUseDES.Enabled = False
        Me.chkUseDES.Location = New System.Drawing.Point(76, 197)
        Me.chkUseDES.Name = "chkUseDES"
        Me.chkUseDES.Size = New System.Drawing.Size(226, 17)
        Me.chkUseDES.TabIndex = 16
        Me.chkUseDES.Text = "Use DES encryption types for this account"
        Me.chkUseDES.UseVisualStyleBackColor = True
        '
        'chkUserCannotChangePassword
        '
        Me.chkUserCannotChangePassword.AutoSize = True
        Me.chkUserCannotChangePassword.Enabled = False
        Me.chkUserCannotChangePassword.Location = New System.Drawing.Point(76, 36)
        Me.chkUserCannotChangePassword.Name = "chkUserCannotChangePassword"
        Me.chkUserCannotChangePassword.Size = New System.Drawing.Size(171, 17)
        Me.chkUserCannotChangePassword.TabIndex = 2
        Me.chkUserCannotChangePassword.Text = "User cannot change password"
        Me.chkUserCannotChangePassword.UseVisualStyleBackColor = True
        '
        'chkAccountIsSensitive
        '
        Me.chkAccountIsSensitive.AutoSize = True
        Me.chkAccountIsSensitive.Enabled = False
        Me.chkAccountIsSensitive.Location = New System.Drawing.Point(76, 174)
        Me.chkAccountIsSensitive.Name = "chkAccountIsSensitive"
        Me.chkAccountIsSensitive.Size = New System.Drawing.Size(242, 17)
        Me.chkAccountIsSensitive.TabIndex = 14
        Me.chkAccountIsSensitive.Text = "Account is sensitive and cannot be delegated"
        Me.chkAccountIsSensitive.UseVisualStyleBackColor = True
        '
        'chkEnablePasswordNeverExpires
        '
        Me.chkEnablePasswordNeverExpires.AutoSize = True
        Me.chkEnablePasswordNeverExpires.Location = New System.Drawing.Point(13, 60)
        Me.chkEnablePasswordNeverExpires.Name = "chkEnablePasswordNeverExpires"
        Me.chkEnablePasswordNeverExpires.Size = New System.Drawing.Size(15, 14)
        Me.chkEnablePasswordNeverExpires.TabIndex = 5
        Me.chkEnablePasswordNeverExpires.UseVisualStyleBackColor = True
        '
        'chkEnableAccountIsSensitive
        '
        Me.chkEnableAccountIsSensitive.AutoSize = True
        Me.chkEnableAccountIsSensitive.Location = New System.Drawing.Point(13, 175)
        Me.chkEnableAccountIsSensitive.Name = "chkEnableAccountIsSensitive"
        Me.chkEnableAccountIsSensitive.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableAccountIsSensitive.TabIndex = 15
        Me.chkEnableAccountIsSensitive.UseVisualStyleBackColor = True
        '
        'chkPasswordNeverExpires
        '
        Me.chkPasswordNeverExpires.AutoSize = True
        Me.chkPasswordNeverExpires.Enabled = False
        Me.chkPasswordNeverExpires.Location = New System.Drawing.Point(76, 59)
        Me.chkPasswordNeverExpires.Name = "chkPasswordNeverExpires"
        Me.chkPasswordNeverExpires.Size = New System.Drawing.Size(138, 17)
        Me.chkPasswordNeverExpires.TabIndex = 4
        Me.chkPasswordNeverExpires.Text = "Password never expires"
        Me.chkPasswordNeverExpires.UseVisualStyleBackColor = True
        '
        'chkAccountIsTrusted
        '
        Me.chkAccountIsTrusted.AutoSize = True
        Me.chkAccountIsTrusted.Enabled = False
        Me.chkAccountIsTrusted.Location = New System.Drawing.Point(76, 151)
        Me.chkAccountIsTrusted.Name = "chkAccountIsTrusted"
        Me.chkAccountIsTrusted.Size = New System.Drawing.Size(178, 17)
        Me.chkAccountIsTrusted.TabIndex = 12
        Me.chkAccountIsTrusted.Text = "Account is trusted for delegation"
        Me.chkAccountIsTrusted.UseVisualStyleBackColor = True
        '
        'chkEnableReversibleEncryption
        '
        Me.chkEnableReversibleEncryption.AutoSize = True
        Me.chkEnableReversibleEncryption.Location = New System.Drawing.Point(13, 83)
        Me.chkEnableReversibleEncryption.Name = "chkEnableReversibleEncryption"
        Me.chkEnableReversibleEncryption.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableReversibleEncryption.TabIndex = 7
        Me.chkEnableReversibleEncryption.UseVisualStyleBackColor = True
        '
        'chkEnableAccountIsTrusted
        '
        Me.chkEnableAccountIsTrusted.AutoSize = True
        Me.chkEnableAccountIsTrusted.Location = New System.Drawing.Point(13, 152)
        Me.chkEnableAccountIsTrusted.Name = "chkEnableAccountIsTrusted"
        Me.chkEnableAccountIsTrusted.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableAccountIsTrusted.TabIndex = 13
        Me.chkEnableAccountIsTrusted.UseVisualStyleBackColor = True
        '
        'chkReversibleEncryption
        '
        Me.chkReversibleEncryption.AutoSize = True
        Me.chkReversibleEncryption.Enabled = False
        Me.chkReversibleEncryption.Location = New System.Drawing.Point(76, 82)
        Me.chkReversibleEncryption.Name = "chkReversibleEncryption"
        Me.chkReversibleEncryption.Size = New System.Drawing.Size(227, 17)
        Me.chkReversibleEncryption.TabIndex = 6
        Me.chkReversibleEncryption.Text = "Store password using reversible encryption"
        Me.chkReversibleEncryption.UseVisualStyleBackColor = True
        '
        'chkSmartCardIsRequired
        '
        Me.chkSmartCardIsRequired.AutoSize = True
        Me.chkSmartCardIsRequired.Enabled = False
        Me.chkSmartCardIsRequired.Location = New System.Drawing.Point(76, 128)
        Me.chkSmartCardIsRequired.Name = "chkSmartCardIsRequired"
        Me.chkSmartCardIsRequired.Size = New System.Drawing.Size(224, 17)
        Me.chkSmartCardIsRequired.TabIndex = 10
        Me.chkSmartCardIsRequired.Text = "Smart card is required for interactive logon"
        Me.chkSmartCardIsRequired.UseVisualStyleBackColor = True
        '
        'chkEnableAccountIsDisabled
        '
        Me.chkEnableAccountIsDisabled.AutoSize = True
        Me.chkEnableAccountIsDisabled.Location = New System.Drawing.Point(13, 106)
        Me.chkEnableAccountIsDisabled.Name = "chkEnableAccountIsDisabled"
        Me.chkEnableAccountIsDisabled.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableAccountIsDisabled.TabIndex = 9
        Me.chkEnableAccountIsDisabled.UseVisualStyleBackColor = True
        '
        'chkEnableSmartCardIsRequired
        '
        Me.chkEnableSmartCardIsRequired.AutoSize = True
        Me.chkEnableSmartCardIsRequired.Location = New System.Drawing.Point(13, 129)
        Me.chkEnableSmartCardIsRequired.Name = "chkEnableSmartCardIsRequired"
        Me.chkEnableSmartCardIsRequired.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableSmartCardIsRequired.TabIndex = 11
        Me.chkEnableSmartCardIsRequired.UseVisualStyleBackColor = True
        '
        'chkAccountIsDisabled
        '
        Me.chkAccountIsDisabled.AutoSize = True
        Me.chkAccountIsDisabled.Enabled = False
        Me.chkAccountIsDisabled.Location = New System.Drawing.Point(76, 105)
        Me.chkAccountIsDisabled.Name = "chkAccountIsDisabled"
        Me.chkAccountIsDisabled.Size = New System.Drawing.Size(118, 17)
        Me.chkAccountIsDisabled.TabIndex = 8
        Me.chkAccountIsDisabled.Text = "Account is disabled"
        Me.chkAccountIsDisabled.UseVisualStyleBackColor = True
        '
        'lnkUPN_sAMAccountName
        '
        Me.lnkUPN_sAMAccountName.AutoSize = True
        Me.lnkUPN_sAMAccountName.LinkColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lnkUPN_sAMAccountName.Location = New System.Drawing.Point(161, 21)
        Me.lnkUPN_sAMAccountName.Name = "lnkUPN_sAMAccountName"
        Me.lnkUPN_sAMAccountName.Size = New System.Drawing.Size(207, 13)
        Me.lnkUPN_sAMAccountName.TabIndex = 16
        Me.lnkUPN_sAMAccountName.TabStop = True
        Me.lnkUPN_sAMAccountName.Text = "User Name (PreWindows 2000) @ domain"
        '
        'lnksAMAccountName
        '
        Me.lnksAMAccountName.AutoSize = True
        Me.lnksAMAccountName.LinkColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lnksAMAccountName.Location = New System.Drawing.Point(161, 74)
        Me.lnksAMAccountName.Name = "lnksAMAccountName"
        Me.lnksAMAccountName.Size = New System.Drawing.Size(99, 13)
        Me.lnksAMAccountName.TabIndex = 17
        Me.lnksAMAccountName.TabStop = True
        Me.lnksAMAccountName.Text = "FirstName.Surname"
        '
        'tabProfile
        '
        Me.tabProfile.Controls.Add(Me.GroupBox3)
        Me.tabProfile.Controls.Add(Me.GroupBox2)
        Me.tabProfile.Location = New System.Drawing.Point(4, 61)
        Me.tabProfile.Name = "tabProfile"
        Me.tabProfile.Size = New System.Drawing.Size(461, 454)
        Me.tabProfile.TabIndex = 4
        Me.tabProfile.Text = "Profile"
        Me.tabProfile.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkClearHome)
        Me.GroupBox3.Controls.Add(Me.txtLocalPath)
        Me.GroupBox3.Controls.Add(Me.chkEnableLocalPath)
        Me.GroupBox3.Controls.Add(Me.cboHomeDrive)
        Me.GroupBox3.Controls.Add(Me.txtHomeFolder)
        Me.GroupBox3.Controls.Add(Me.chkEnableHomeDrive)
        Me.GroupBox3.Controls.Add(Me.lnkHomeFolder)
        Me.GroupBox3.Location = New System.Drawing.Point(19, 162)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(426, 118)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Home Folder"
        '
        'chkClearHome
        '
        Me.chkClearHome.AutoSize = True
        Me.chkClearHome.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkClearHome.Location = New System.Drawing.Point(347, 95)
        Me.chkClearHome.Name = "chkClearHome"
        Me.chkClearHome.Size = New System.Drawing.Size(50, 17)
        Me.chkClearHome.TabIndex = 34
        Me.chkClearHome.Text = "Clear"
        Me.chkClearHome.UseVisualStyleBackColor = True
        '
        'txtLocalPath
        '
        Me.txtLocalPath.Enabled = False
        Me.txtLocalPath.Location = New System.Drawing.Point(120, 30)
        Me.txtLocalPath.Name = "txtLocalPath"
        Me.txtLocalPath.Size = New System.Drawing.Size(277, 20)
        Me.txtLocalPath.TabIndex = 33
        '
        'chkEnableLocalPath
        '
        Me.chkEnableLocalPath.AutoSize = True
        Me.chkEnableLocalPath.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnableLocalPath.Location = New System.Drawing.Point(6, 30)
        Me.chkEnableLocalPath.Name = "chkEnableLocalPath"
        Me.chkEnableLocalPath.Size = New System.Drawing.Size(104, 17)
        Me.chkEnableLocalPath.TabIndex = 32
        Me.chkEnableLocalPath.Text = "Local Path:        "
        Me.chkEnableLocalPath.UseVisualStyleBackColor = True
        '
        'cboHomeDrive
        '
        Me.cboHomeDrive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHomeDrive.Enabled = False
        Me.cboHomeDrive.FormattingEnabled = True
        Me.cboHomeDrive.Items.AddRange(New Object() {"D:", "E:", "F:", "G:", "H:", "I:", "J:", "K:", "L:", "M:", "N:", "O:", "P:", "Q:", "R:", "S:", "T:", "U:", "V:", "W:", "X:", "Y:", "Z:"})
        Me.cboHomeDrive.Location = New System.Drawing.Point(120, 69)
        Me.cboHomeDrive.Name = "cboHomeDrive"
        Me.cboHomeDrive.Size = New System.Drawing.Size(76, 21)
        Me.cboHomeDrive.TabIndex = 30
        '
        'txtHomeFolder
        '
        Me.txtHomeFolder.Enabled = False
        Me.txtHomeFolder.Location = New System.Drawing.Point(202, 70)
        Me.txtHomeFolder.Name = "txtHomeFolder"
        Me.txtHomeFolder.Size = New System.Drawing.Size(195, 20)
        Me.txtHomeFolder.TabIndex = 29
        '
        'chkEnableHomeDrive
        '
        Me.chkEnableHomeDrive.AutoSize = True
        Me.chkEnableHomeDrive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnableHomeDrive.Location = New System.Drawing.Point(5, 71)
        Me.chkEnableHomeDrive.Name = "chkEnableHomeDrive"
        Me.chkEnableHomeDrive.Size = New System.Drawing.Size(105, 17)
        Me.chkEnableHomeDrive.TabIndex = 28
        Me.chkEnableHomeDrive.Text = "Connect:            "
        Me.chkEnableHomeDrive.UseVisualStyleBackColor = True
        '
        'lnkHomeFolder
        '
        Me.lnkHomeFolder.AutoSize = True
        Me.lnkHomeFolder.LinkColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lnkHomeFolder.Location = New System.Drawing.Point(269, 54)
        Me.lnkHomeFolder.Name = "lnkHomeFolder"
        Me.lnkHomeFolder.Size = New System.Drawing.Size(128, 13)
        Me.lnkHomeFolder.TabIndex = 35
        Me.lnkHomeFolder.TabStop = True
        Me.lnkHomeFolder.Text = "\\server\share\username"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.svsLogonScript)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.svsProfile)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.lnkProfile)
        Me.GroupBox2.Location = New System.Drawing.Point(19, 31)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(426, 110)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "User Profile"
        '
        'svsLogonScript
        '
        Me.svsLogonScript.AllowClear = True
        Me.svsLogonScript.AttributeName = "scriptPath"
        Me.svsLogonScript.Location = New System.Drawing.Point(93, 71)
        Me.svsLogonScript.MaxLength = 2147483647
        Me.svsLogonScript.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsLogonScript.MultiLine = False
        Me.svsLogonScript.Name = "svsLogonScript"
        Me.svsLogonScript.Size = New System.Drawing.Size(327, 20)
        Me.svsLogonScript.TabIndex = 27
        Me.svsLogonScript.Value = ""
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 71)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(67, 13)
        Me.Label29.TabIndex = 3
        Me.Label29.Text = "Logon Script"
        '
        'svsProfile
        '
        Me.svsProfile.AllowClear = True
        Me.svsProfile.AttributeName = "profilePath"
        Me.svsProfile.Location = New System.Drawing.Point(93, 32)
        Me.svsProfile.MaxLength = 2147483647
        Me.svsProfile.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsProfile.MultiLine = False
        Me.svsProfile.Name = "svsProfile"
        Me.svsProfile.Size = New System.Drawing.Size(327, 20)
        Me.svsProfile.TabIndex = 26
        Me.svsProfile.Value = ""
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 32)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(64, 13)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Profile Path:"
        '
        'lnkProfile
        '
        Me.lnkProfile.AutoSize = True
        Me.lnkProfile.LinkColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lnkProfile.Location = New System.Drawing.Point(269, 16)
        Me.lnkProfile.Name = "lnkProfile"
        Me.lnkProfile.Size = New System.Drawing.Size(128, 13)
        Me.lnkProfile.TabIndex = 28
        Me.lnkProfile.TabStop = True
        Me.lnkProfile.Text = "\\server\share\username"
        '
        'tabTelephones
        '
        Me.tabTelephones.Controls.Add(Me.Label27)
        Me.tabTelephones.Controls.Add(Me.GroupBox4)
        Me.tabTelephones.Controls.Add(Me.svsNotes)
        Me.tabTelephones.Location = New System.Drawing.Point(4, 61)
        Me.tabTelephones.Name = "tabTelephones"
        Me.tabTelephones.Size = New System.Drawing.Size(461, 454)
        Me.tabTelephones.TabIndex = 5
        Me.tabTelephones.Text = "Telephones"
        Me.tabTelephones.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(16, 268)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(38, 13)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "Notes:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.bttnOtherMobile)
        Me.GroupBox4.Controls.Add(Me.bttnOtherFax)
        Me.GroupBox4.Controls.Add(Me.bttnOtherIPPhone)
        Me.GroupBox4.Controls.Add(Me.bttnOtherPager)
        Me.GroupBox4.Controls.Add(Me.bttnOtherHomePhone)
        Me.GroupBox4.Controls.Add(Me.SingleValuedString9)
        Me.GroupBox4.Controls.Add(Me.SingleValuedString4)
        Me.GroupBox4.Controls.Add(Me.svsMobile)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.svsPager)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.svsHomePhone)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Location = New System.Drawing.Point(19, 20)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(426, 233)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Telephone numbers"
        '
        'bttnOtherMobile
        '
        Me.bttnOtherMobile.Location = New System.Drawing.Point(335, 100)
        Me.bttnOtherMobile.Name = "bttnOtherMobile"
        Me.bttnOtherMobile.Size = New System.Drawing.Size(75, 23)
        Me.bttnOtherMobile.TabIndex = 59
        Me.bttnOtherMobile.Text = "Other"
        Me.bttnOtherMobile.UseVisualStyleBackColor = True
        '
        'bttnOtherFax
        '
        Me.bttnOtherFax.Location = New System.Drawing.Point(335, 136)
        Me.bttnOtherFax.Name = "bttnOtherFax"
        Me.bttnOtherFax.Size = New System.Drawing.Size(75, 23)
        Me.bttnOtherFax.TabIndex = 58
        Me.bttnOtherFax.Text = "Other"
        Me.bttnOtherFax.UseVisualStyleBackColor = True
        '
        'bttnOtherIPPhone
        '
        Me.bttnOtherIPPhone.Location = New System.Drawing.Point(335, 172)
        Me.bttnOtherIPPhone.Name = "bttnOtherIPPhone"
        Me.bttnOtherIPPhone.Size = New System.Drawing.Size(75, 23)
        Me.bttnOtherIPPhone.TabIndex = 57
        Me.bttnOtherIPPhone.Text = "Other"
        Me.bttnOtherIPPhone.UseVisualStyleBackColor = True
        '
        'bttnOtherPager
        '
        Me.bttnOtherPager.Location = New System.Drawing.Point(335, 64)
        Me.bttnOtherPager.Name = "bttnOtherPager"
        Me.bttnOtherPager.Size = New System.Drawing.Size(75, 23)
        Me.bttnOtherPager.TabIndex = 56
        Me.bttnOtherPager.Text = "Other"
        Me.bttnOtherPager.UseVisualStyleBackColor = True
        '
        'bttnOtherHomePhone
        '
        Me.bttnOtherHomePhone.Location = New System.Drawing.Point(335, 28)
        Me.bttnOtherHomePhone.Name = "bttnOtherHomePhone"
        Me.bttnOtherHomePhone.Size = New System.Drawing.Size(75, 23)
        Me.bttnOtherHomePhone.TabIndex = 55
        Me.bttnOtherHomePhone.Text = "Other"
        Me.bttnOtherHomePhone.UseVisualStyleBackColor = True
        '
        'SingleValuedString9
        '
        Me.SingleValuedString9.AllowClear = True
        Me.SingleValuedString9.AttributeName = "ipPhone"
        Me.SingleValuedString9.Location = New System.Drawing.Point(104, 174)
        Me.SingleValuedString9.MaxLength = 2147483647
        Me.SingleValuedString9.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.SingleValuedString9.MultiLine = False
        Me.SingleValuedString9.Name = "SingleValuedString9"
        Me.SingleValuedString9.Size = New System.Drawing.Size(225, 21)
        Me.SingleValuedString9.TabIndex = 44
        Me.SingleValuedString9.Value = ""
        '
        'SingleValuedString4
        '
        Me.SingleValuedString4.AllowClear = True
        Me.SingleValuedString4.AttributeName = "facsimileTelephoneNumber"
        Me.SingleValuedString4.Location = New System.Drawing.Point(104, 138)
        Me.SingleValuedString4.MaxLength = 2147483647
        Me.SingleValuedString4.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.SingleValuedString4.MultiLine = False
        Me.SingleValuedString4.Name = "SingleValuedString4"
        Me.SingleValuedString4.Size = New System.Drawing.Size(225, 21)
        Me.SingleValuedString4.TabIndex = 43
        Me.SingleValuedString4.Value = ""
        '
        'svsMobile
        '
        Me.svsMobile.AllowClear = True
        Me.svsMobile.AttributeName = "mobile"
        Me.svsMobile.Location = New System.Drawing.Point(104, 102)
        Me.svsMobile.MaxLength = 2147483647
        Me.svsMobile.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsMobile.MultiLine = False
        Me.svsMobile.Name = "svsMobile"
        Me.svsMobile.Size = New System.Drawing.Size(225, 21)
        Me.svsMobile.TabIndex = 42
        Me.svsMobile.Value = ""
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(12, 174)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(54, 13)
        Me.Label26.TabIndex = 38
        Me.Label26.Text = "IP Phone:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(12, 138)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(27, 13)
        Me.Label25.TabIndex = 41
        Me.Label25.Text = "Fax:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(12, 102)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(41, 13)
        Me.Label24.TabIndex = 40
        Me.Label24.Text = "Mobile:"
        '
        'svsPager
        '
        Me.svsPager.AllowClear = True
        Me.svsPager.AttributeName = "pager"
        Me.svsPager.Location = New System.Drawing.Point(104, 66)
        Me.svsPager.MaxLength = 2147483647
        Me.svsPager.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsPager.MultiLine = False
        Me.svsPager.Name = "svsPager"
        Me.svsPager.Size = New System.Drawing.Size(225, 21)
        Me.svsPager.TabIndex = 39
        Me.svsPager.Value = ""
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(12, 66)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(38, 13)
        Me.Label23.TabIndex = 38
        Me.Label23.Text = "Pager:"
        '
        'svsHomePhone
        '
        Me.svsHomePhone.AllowClear = True
        Me.svsHomePhone.AttributeName = "homePhone"
        Me.svsHomePhone.Location = New System.Drawing.Point(104, 30)
        Me.svsHomePhone.MaxLength = 2147483647
        Me.svsHomePhone.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsHomePhone.MultiLine = False
        Me.svsHomePhone.Name = "svsHomePhone"
        Me.svsHomePhone.Size = New System.Drawing.Size(225, 21)
        Me.svsHomePhone.TabIndex = 37
        Me.svsHomePhone.Value = ""
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(12, 30)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(38, 13)
        Me.Label22.TabIndex = 36
        Me.Label22.Text = "Home:"
        '
        'svsNotes
        '
        Me.svsNotes.AllowClear = True
        Me.svsNotes.AttributeName = "info"
        Me.svsNotes.Location = New System.Drawing.Point(19, 294)
        Me.svsNotes.MaxLength = 2147483647
        Me.svsNotes.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsNotes.MultiLine = True
        Me.svsNotes.Name = "svsNotes"
        Me.svsNotes.Size = New System.Drawing.Size(426, 138)
        Me.svsNotes.TabIndex = 1
        Me.svsNotes.Value = ""
        '
        'tabOrganization
        '
        Me.tabOrganization.Controls.Add(Me.svsCompany)
        Me.tabOrganization.Controls.Add(Me.svsDepartment)
        Me.tabOrganization.Controls.Add(Me.Label32)
        Me.tabOrganization.Controls.Add(Me.Label31)
        Me.tabOrganization.Controls.Add(Me.Label30)
        Me.tabOrganization.Controls.Add(Me.pnlManager)
        Me.tabOrganization.Controls.Add(Me.svsTitle)
        Me.tabOrganization.Location = New System.Drawing.Point(4, 61)
        Me.tabOrganization.Name = "tabOrganization"
        Me.tabOrganization.Size = New System.Drawing.Size(461, 454)
        Me.tabOrganization.TabIndex = 6
        Me.tabOrganization.Text = "Organization"
        Me.tabOrganization.UseVisualStyleBackColor = True
        '
        'svsCompany
        '
        Me.svsCompany.AllowClear = True
        Me.svsCompany.AttributeName = "company"
        Me.svsCompany.Location = New System.Drawing.Point(120, 98)
        Me.svsCompany.MaxLength = 2147483647
        Me.svsCompany.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsCompany.MultiLine = False
        Me.svsCompany.Name = "svsCompany"
        Me.svsCompany.Size = New System.Drawing.Size(325, 20)
        Me.svsCompany.TabIndex = 36
        Me.svsCompany.Value = ""
        '
        'svsDepartment
        '
        Me.svsDepartment.AllowClear = True
        Me.svsDepartment.AttributeName = "department"
        Me.svsDepartment.Location = New System.Drawing.Point(120, 62)
        Me.svsDepartment.MaxLength = 2147483647
        Me.svsDepartment.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsDepartment.MultiLine = False
        Me.svsDepartment.Name = "svsDepartment"
        Me.svsDepartment.Size = New System.Drawing.Size(325, 20)
        Me.svsDepartment.TabIndex = 35
        Me.svsDepartment.Value = ""
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(18, 98)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(54, 13)
        Me.Label32.TabIndex = 34
        Me.Label32.Text = "Company:"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(18, 62)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(65, 13)
        Me.Label31.TabIndex = 33
        Me.Label31.Text = "Department:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(18, 28)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(30, 13)
        Me.Label30.TabIndex = 32
        Me.Label30.Text = "Title:"
        '
        'pnlManager
        '
        Me.pnlManager.Controls.Add(Me.dnManager)
        Me.pnlManager.Controls.Add(Me.Label33)
        Me.pnlManager.Controls.Add(Me.Label5)
        Me.pnlManager.Location = New System.Drawing.Point(8, 145)
        Me.pnlManager.Name = "pnlManager"
        Me.pnlManager.Size = New System.Drawing.Size(437, 226)
        Me.pnlManager.TabIndex = 30
        Me.pnlManager.TabStop = False
        Me.pnlManager.Text = "Manager"
        '
        'dnManager
        '
        Me.dnManager.ADBinding = Nothing
        Me.dnManager.AttributeName = "manager"
        Me.dnManager.DistinguishedName = ""
        Me.dnManager.Location = New System.Drawing.Point(112, 28)
        Me.dnManager.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.dnManager.Name = "dnManager"
        Me.dnManager.Size = New System.Drawing.Size(303, 52)
        Me.dnManager.TabIndex = 37
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(7, 28)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(104, 13)
        Me.Label33.TabIndex = 37
        Me.Label33.Text = "Distinguished Name:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(393, 112)
        Me.Label5.TabIndex = 36
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'svsTitle
        '
        Me.svsTitle.AllowClear = True
        Me.svsTitle.AttributeName = "title"
        Me.svsTitle.Location = New System.Drawing.Point(120, 28)
        Me.svsTitle.MaxLength = 2147483647
        Me.svsTitle.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsTitle.MultiLine = False
        Me.svsTitle.Name = "svsTitle"
        Me.svsTitle.Size = New System.Drawing.Size(325, 20)
        Me.svsTitle.TabIndex = 31
        Me.svsTitle.Value = ""
        '
        'tabLogonHours
        '
        Me.tabLogonHours.Controls.Add(Me.LogonHours1)
        Me.tabLogonHours.Controls.Add(Me.chkLogonHoursEnabled)
        Me.tabLogonHours.Location = New System.Drawing.Point(4, 61)
        Me.tabLogonHours.Name = "tabLogonHours"
        Me.tabLogonHours.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLogonHours.Size = New System.Drawing.Size(461, 454)
        Me.tabLogonHours.TabIndex = 0
        Me.tabLogonHours.Text = "Logon Hours"
        Me.tabLogonHours.UseVisualStyleBackColor = True
        '
        'LogonHours1
        '
        Me.LogonHours1.Enabled = False
        Me.LogonHours1.Location = New System.Drawing.Point(17, 15)
        Me.LogonHours1.LogonHours = New Byte() {CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte), CType(255, Byte)}
        Me.LogonHours1.Name = "LogonHours1"
        Me.LogonHours1.Size = New System.Drawing.Size(427, 255)
        Me.LogonHours1.TabIndex = 2
        '
        'chkLogonHoursEnabled
        '
        Me.chkLogonHoursEnabled.AutoSize = True
        Me.chkLogonHoursEnabled.Location = New System.Drawing.Point(17, 291)
        Me.chkLogonHoursEnabled.Name = "chkLogonHoursEnabled"
        Me.chkLogonHoursEnabled.Size = New System.Drawing.Size(138, 17)
        Me.chkLogonHoursEnabled.TabIndex = 1
        Me.chkLogonHoursEnabled.Text = "Customize Logon Hours"
        Me.chkLogonHoursEnabled.UseVisualStyleBackColor = True
        '
        'tabMemberOf
        '
        Me.tabMemberOf.Controls.Add(Me.lblPrimaryGroupNote)
        Me.tabMemberOf.Controls.Add(Me.gvGroups)
        Me.tabMemberOf.Controls.Add(Me.cboPrimaryGroup)
        Me.tabMemberOf.Controls.Add(Me.chkEnablePrimaryGroup)
        Me.tabMemberOf.Controls.Add(Me.Label6)
        Me.tabMemberOf.Controls.Add(Me.grpAction)
        Me.tabMemberOf.Controls.Add(Me.bttnRemoveGroup)
        Me.tabMemberOf.Controls.Add(Me.bttnAddGroup)
        Me.tabMemberOf.Controls.Add(Me.Label7)
        Me.tabMemberOf.Location = New System.Drawing.Point(4, 61)
        Me.tabMemberOf.Name = "tabMemberOf"
        Me.tabMemberOf.Size = New System.Drawing.Size(461, 454)
        Me.tabMemberOf.TabIndex = 7
        Me.tabMemberOf.Text = "Member Of"
        Me.tabMemberOf.UseVisualStyleBackColor = True
        '
        'lblPrimaryGroupNote
        '
        Me.lblPrimaryGroupNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrimaryGroupNote.ForeColor = System.Drawing.Color.Red
        Me.lblPrimaryGroupNote.Location = New System.Drawing.Point(19, 431)
        Me.lblPrimaryGroupNote.Name = "lblPrimaryGroupNote"
        Me.lblPrimaryGroupNote.Size = New System.Drawing.Size(426, 23)
        Me.lblPrimaryGroupNote.TabIndex = 23
        Me.lblPrimaryGroupNote.Text = "* The user must already be a member of the selected primary group."
        Me.lblPrimaryGroupNote.Visible = False
        '
        'gvGroups
        '
        Me.gvGroups.AllowUserToAddRows = False
        Me.gvGroups.AllowUserToResizeRows = False
        Me.gvGroups.BackgroundColor = System.Drawing.Color.White
        Me.gvGroups.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gvGroups.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gvGroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gvGroups.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Group, Me.Path})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gvGroups.DefaultCellStyle = DataGridViewCellStyle2
        Me.gvGroups.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.gvGroups.Location = New System.Drawing.Point(19, 29)
        Me.gvGroups.Name = "gvGroups"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gvGroups.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.gvGroups.RowHeadersVisible = False
        Me.gvGroups.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gvGroups.Size = New System.Drawing.Size(426, 162)
        Me.gvGroups.TabIndex = 22
        '
        'Group
        '
        Me.Group.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Group.DataPropertyName = "Group"
        Me.Group.HeaderText = "Name"
        Me.Group.Name = "Group"
        Me.Group.Width = 150
        '
        'Path
        '
        Me.Path.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Path.DataPropertyName = "distinguishedName"
        Me.Path.HeaderText = "Active Directory Folder"
        Me.Path.Name = "Path"
        '
        'cboPrimaryGroup
        '
        Me.cboPrimaryGroup.Enabled = False
        Me.cboPrimaryGroup.FormattingEnabled = True
        Me.cboPrimaryGroup.Location = New System.Drawing.Point(120, 398)
        Me.cboPrimaryGroup.Name = "cboPrimaryGroup"
        Me.cboPrimaryGroup.Size = New System.Drawing.Size(325, 21)
        Me.cboPrimaryGroup.TabIndex = 20
        Me.cboPrimaryGroup.Text = "Please wait..."
        '
        'chkEnablePrimaryGroup
        '
        Me.chkEnablePrimaryGroup.AutoSize = True
        Me.chkEnablePrimaryGroup.Location = New System.Drawing.Point(19, 400)
        Me.chkEnablePrimaryGroup.Name = "chkEnablePrimaryGroup"
        Me.chkEnablePrimaryGroup.Size = New System.Drawing.Size(92, 17)
        Me.chkEnablePrimaryGroup.TabIndex = 19
        Me.chkEnablePrimaryGroup.Text = "Primary Group"
        Me.chkEnablePrimaryGroup.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(19, 339)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(418, 1)
        Me.Label6.TabIndex = 18
        '
        'grpAction
        '
        Me.grpAction.Controls.Add(Me.lblmoRemove)
        Me.grpAction.Controls.Add(Me.lblmoNone)
        Me.grpAction.Controls.Add(Me.lblmoAppend)
        Me.grpAction.Controls.Add(Me.optNone)
        Me.grpAction.Controls.Add(Me.lblmoReplace)
        Me.grpAction.Controls.Add(Me.optRemove)
        Me.grpAction.Controls.Add(Me.optReplace)
        Me.grpAction.Controls.Add(Me.optAppend)
        Me.grpAction.Location = New System.Drawing.Point(19, 237)
        Me.grpAction.Name = "grpAction"
        Me.grpAction.Size = New System.Drawing.Size(426, 83)
        Me.grpAction.TabIndex = 7
        Me.grpAction.TabStop = False
        Me.grpAction.Text = "Action"
        '
        'lblmoRemove
        '
        Me.lblmoRemove.AutoSize = True
        Me.lblmoRemove.Location = New System.Drawing.Point(12, 54)
        Me.lblmoRemove.Name = "lblmoRemove"
        Me.lblmoRemove.Size = New System.Drawing.Size(301, 13)
        Me.lblmoRemove.TabIndex = 10
        Me.lblmoRemove.Text = "Remove the selected groups from the users group membership"
        Me.lblmoRemove.Visible = False
        '
        'lblmoNone
        '
        Me.lblmoNone.AutoSize = True
        Me.lblmoNone.Location = New System.Drawing.Point(12, 54)
        Me.lblmoNone.Name = "lblmoNone"
        Me.lblmoNone.Size = New System.Drawing.Size(161, 13)
        Me.lblmoNone.TabIndex = 7
        Me.lblmoNone.Text = "Do not modify group membership"
        '
        'lblmoAppend
        '
        Me.lblmoAppend.AutoSize = True
        Me.lblmoAppend.Location = New System.Drawing.Point(12, 54)
        Me.lblmoAppend.Name = "lblmoAppend"
        Me.lblmoAppend.Size = New System.Drawing.Size(269, 13)
        Me.lblmoAppend.TabIndex = 9
        Me.lblmoAppend.Text = "Add the selected groups to the users group membership"
        Me.lblmoAppend.Visible = False
        '
        'optNone
        '
        Me.optNone.AutoSize = True
        Me.optNone.Checked = True
        Me.optNone.Location = New System.Drawing.Point(15, 19)
        Me.optNone.Name = "optNone"
        Me.optNone.Size = New System.Drawing.Size(51, 17)
        Me.optNone.TabIndex = 6
        Me.optNone.TabStop = True
        Me.optNone.Text = "None"
        Me.optNone.UseVisualStyleBackColor = True
        '
        'lblmoReplace
        '
        Me.lblmoReplace.AutoSize = True
        Me.lblmoReplace.Location = New System.Drawing.Point(12, 54)
        Me.lblmoReplace.Name = "lblmoReplace"
        Me.lblmoReplace.Size = New System.Drawing.Size(325, 13)
        Me.lblmoReplace.TabIndex = 8
        Me.lblmoReplace.Text = "Replace existing group membership with the groups selected above"
        Me.lblmoReplace.Visible = False
        '
        'optRemove
        '
        Me.optRemove.AutoSize = True
        Me.optRemove.Location = New System.Drawing.Point(262, 19)
        Me.optRemove.Name = "optRemove"
        Me.optRemove.Size = New System.Drawing.Size(65, 17)
        Me.optRemove.TabIndex = 5
        Me.optRemove.Text = "Remove"
        Me.optRemove.UseVisualStyleBackColor = True
        '
        'optReplace
        '
        Me.optReplace.AutoSize = True
        Me.optReplace.Location = New System.Drawing.Point(174, 19)
        Me.optReplace.Name = "optReplace"
        Me.optReplace.Size = New System.Drawing.Size(65, 17)
        Me.optReplace.TabIndex = 3
        Me.optReplace.Text = "Replace"
        Me.optReplace.UseVisualStyleBackColor = True
        '
        'optAppend
        '
        Me.optAppend.AutoSize = True
        Me.optAppend.Location = New System.Drawing.Point(89, 19)
        Me.optAppend.Name = "optAppend"
        Me.optAppend.Size = New System.Drawing.Size(62, 17)
        Me.optAppend.TabIndex = 4
        Me.optAppend.Text = "Append"
        Me.optAppend.UseVisualStyleBackColor = True
        '
        'bttnRemoveGroup
        '
        Me.bttnRemoveGroup.Enabled = False
        Me.bttnRemoveGroup.Location = New System.Drawing.Point(120, 197)
        Me.bttnRemoveGroup.Name = "bttnRemoveGroup"
        Me.bttnRemoveGroup.Size = New System.Drawing.Size(75, 23)
        Me.bttnRemoveGroup.TabIndex = 2
        Me.bttnRemoveGroup.Text = "Remove"
        Me.bttnRemoveGroup.UseVisualStyleBackColor = True
        '
        'bttnAddGroup
        '
        Me.bttnAddGroup.Enabled = False
        Me.bttnAddGroup.Location = New System.Drawing.Point(19, 197)
        Me.bttnAddGroup.Name = "bttnAddGroup"
        Me.bttnAddGroup.Size = New System.Drawing.Size(75, 23)
        Me.bttnAddGroup.TabIndex = 1
        Me.bttnAddGroup.Text = "Add..."
        Me.bttnAddGroup.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 357)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(406, 38)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "There is no need to change Primary group unless you have Macintosh clients or POS" & _
            "IX-compliant applications."
        '
        'tabDialIn
        '
        Me.tabDialIn.Controls.Add(Me.IpAddress1)
        Me.tabDialIn.Controls.Add(Me.GroupBox7)
        Me.tabDialIn.Controls.Add(Me.chkAssignStaticIP)
        Me.tabDialIn.Controls.Add(Me.chkEnableAssignStaticIP)
        Me.tabDialIn.Controls.Add(Me.GroupBox6)
        Me.tabDialIn.Controls.Add(Me.txtCallerID)
        Me.tabDialIn.Controls.Add(Me.chkVerifyCallerID)
        Me.tabDialIn.Controls.Add(Me.chkEnableVerifyCallerID)
        Me.tabDialIn.Controls.Add(Me.GroupBox5)
        Me.tabDialIn.Location = New System.Drawing.Point(4, 61)
        Me.tabDialIn.Name = "tabDialIn"
        Me.tabDialIn.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDialIn.Size = New System.Drawing.Size(461, 454)
        Me.tabDialIn.TabIndex = 10
        Me.tabDialIn.Text = "Dial In"
        Me.tabDialIn.UseVisualStyleBackColor = True
        '
        'IpAddress1
        '
        Me.IpAddress1.Enabled = False
        Me.IpAddress1.ipAddress = ""
        Me.IpAddress1.Location = New System.Drawing.Point(257, 322)
        Me.IpAddress1.Name = "IpAddress1"
        Me.IpAddress1.Size = New System.Drawing.Size(193, 23)
        Me.IpAddress1.TabIndex = 9
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.bttnStaticRoutes)
        Me.GroupBox7.Controls.Add(Me.chkEnableStaticRoutes)
        Me.GroupBox7.Controls.Add(Me.chkEnableEnableStaticRoutes)
        Me.GroupBox7.Location = New System.Drawing.Point(19, 351)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(426, 66)
        Me.GroupBox7.TabIndex = 8
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Apply Static Routes"
        '
        'bttnStaticRoutes
        '
        Me.bttnStaticRoutes.Enabled = False
        Me.bttnStaticRoutes.Location = New System.Drawing.Point(298, 25)
        Me.bttnStaticRoutes.Name = "bttnStaticRoutes"
        Me.bttnStaticRoutes.Size = New System.Drawing.Size(122, 23)
        Me.bttnStaticRoutes.TabIndex = 3
        Me.bttnStaticRoutes.Text = "Static Routes..."
        Me.bttnStaticRoutes.UseVisualStyleBackColor = True
        '
        'chkEnableStaticRoutes
        '
        Me.chkEnableStaticRoutes.AutoSize = True
        Me.chkEnableStaticRoutes.Enabled = False
        Me.chkEnableStaticRoutes.Location = New System.Drawing.Point(50, 29)
        Me.chkEnableStaticRoutes.Name = "chkEnableStaticRoutes"
        Me.chkEnableStaticRoutes.Size = New System.Drawing.Size(119, 17)
        Me.chkEnableStaticRoutes.TabIndex = 2
        Me.chkEnableStaticRoutes.Text = "Enable static routes"
        Me.chkEnableStaticRoutes.UseVisualStyleBackColor = True
        '
        'chkEnableEnableStaticRoutes
        '
        Me.chkEnableEnableStaticRoutes.AutoSize = True
        Me.chkEnableEnableStaticRoutes.Location = New System.Drawing.Point(6, 30)
        Me.chkEnableEnableStaticRoutes.Name = "chkEnableEnableStaticRoutes"
        Me.chkEnableEnableStaticRoutes.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableEnableStaticRoutes.TabIndex = 1
        Me.chkEnableEnableStaticRoutes.UseVisualStyleBackColor = True
        '
        'chkAssignStaticIP
        '
        Me.chkAssignStaticIP.AutoSize = True
        Me.chkAssignStaticIP.Enabled = False
        Me.chkAssignStaticIP.Location = New System.Drawing.Point(67, 321)
        Me.chkAssignStaticIP.Name = "chkAssignStaticIP"
        Me.chkAssignStaticIP.Size = New System.Drawing.Size(150, 17)
        Me.chkAssignStaticIP.TabIndex = 6
        Me.chkAssignStaticIP.Text = "Assign a Static IP Address"
        Me.chkAssignStaticIP.UseVisualStyleBackColor = True
        '
        'chkEnableAssignStaticIP
        '
        Me.chkEnableAssignStaticIP.AutoSize = True
        Me.chkEnableAssignStaticIP.Location = New System.Drawing.Point(23, 322)
        Me.chkEnableAssignStaticIP.Name = "chkEnableAssignStaticIP"
        Me.chkEnableAssignStaticIP.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableAssignStaticIP.TabIndex = 5
        Me.chkEnableAssignStaticIP.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtCallbackTo)
        Me.GroupBox6.Controls.Add(Me.optNoCallback)
        Me.GroupBox6.Controls.Add(Me.optSetByCaller)
        Me.GroupBox6.Controls.Add(Me.optAlwaysCallbackTo)
        Me.GroupBox6.Controls.Add(Me.chkEnableCallbackOptions)
        Me.GroupBox6.Location = New System.Drawing.Point(19, 176)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(426, 139)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Callback Options"
        '
        'txtCallbackTo
        '
        Me.txtCallbackTo.Enabled = False
        Me.txtCallbackTo.Location = New System.Drawing.Point(240, 107)
        Me.txtCallbackTo.Name = "txtCallbackTo"
        Me.txtCallbackTo.Size = New System.Drawing.Size(180, 20)
        Me.txtCallbackTo.TabIndex = 8
        '
        'optNoCallback
        '
        Me.optNoCallback.AutoSize = True
        Me.optNoCallback.Checked = True
        Me.optNoCallback.Enabled = False
        Me.optNoCallback.Location = New System.Drawing.Point(32, 61)
        Me.optNoCallback.Name = "optNoCallback"
        Me.optNoCallback.Size = New System.Drawing.Size(83, 17)
        Me.optNoCallback.TabIndex = 7
        Me.optNoCallback.TabStop = True
        Me.optNoCallback.Text = "No Callback"
        Me.optNoCallback.UseVisualStyleBackColor = True
        '
        'optSetByCaller
        '
        Me.optSetByCaller.AutoSize = True
        Me.optSetByCaller.Enabled = False
        Me.optSetByCaller.Location = New System.Drawing.Point(32, 84)
        Me.optSetByCaller.Name = "optSetByCaller"
        Me.optSetByCaller.Size = New System.Drawing.Size(293, 17)
        Me.optSetByCaller.TabIndex = 6
        Me.optSetByCaller.Text = "Set By Caller (Routing and Remote Access Service Only)"
        Me.optSetByCaller.UseVisualStyleBackColor = True
        '
        'optAlwaysCallbackTo
        '
        Me.optAlwaysCallbackTo.AutoSize = True
        Me.optAlwaysCallbackTo.Enabled = False
        Me.optAlwaysCallbackTo.Location = New System.Drawing.Point(32, 107)
        Me.optAlwaysCallbackTo.Name = "optAlwaysCallbackTo"
        Me.optAlwaysCallbackTo.Size = New System.Drawing.Size(119, 17)
        Me.optAlwaysCallbackTo.TabIndex = 5
        Me.optAlwaysCallbackTo.Text = "Allways Callback to:"
        Me.optAlwaysCallbackTo.UseVisualStyleBackColor = True
        '
        'chkEnableCallbackOptions
        '
        Me.chkEnableCallbackOptions.AutoSize = True
        Me.chkEnableCallbackOptions.Location = New System.Drawing.Point(6, 28)
        Me.chkEnableCallbackOptions.Name = "chkEnableCallbackOptions"
        Me.chkEnableCallbackOptions.Size = New System.Drawing.Size(144, 17)
        Me.chkEnableCallbackOptions.TabIndex = 4
        Me.chkEnableCallbackOptions.Text = "Specify Callback Options"
        Me.chkEnableCallbackOptions.UseVisualStyleBackColor = True
        '
        'txtCallerID
        '
        Me.txtCallerID.Enabled = False
        Me.txtCallerID.Location = New System.Drawing.Point(259, 150)
        Me.txtCallerID.Name = "txtCallerID"
        Me.txtCallerID.Size = New System.Drawing.Size(180, 20)
        Me.txtCallerID.TabIndex = 3
        '
        'chkVerifyCallerID
        '
        Me.chkVerifyCallerID.AutoSize = True
        Me.chkVerifyCallerID.Enabled = False
        Me.chkVerifyCallerID.Location = New System.Drawing.Point(69, 152)
        Me.chkVerifyCallerID.Name = "chkVerifyCallerID"
        Me.chkVerifyCallerID.Size = New System.Drawing.Size(98, 17)
        Me.chkVerifyCallerID.TabIndex = 2
        Me.chkVerifyCallerID.Text = "Verify Caller-ID:"
        Me.chkVerifyCallerID.UseVisualStyleBackColor = True
        '
        'chkEnableVerifyCallerID
        '
        Me.chkEnableVerifyCallerID.AutoSize = True
        Me.chkEnableVerifyCallerID.Location = New System.Drawing.Point(25, 153)
        Me.chkEnableVerifyCallerID.Name = "chkEnableVerifyCallerID"
        Me.chkEnableVerifyCallerID.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableVerifyCallerID.TabIndex = 1
        Me.chkEnableVerifyCallerID.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkEnableRemoteAccessPermission)
        Me.GroupBox5.Controls.Add(Me.optUseRemoteAccessPolicy)
        Me.GroupBox5.Controls.Add(Me.optDenyRemoteAccess)
        Me.GroupBox5.Controls.Add(Me.optAllowRemoteAccess)
        Me.GroupBox5.Location = New System.Drawing.Point(19, 29)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(426, 115)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Remote Access Permission (Dial-in or VPN)"
        '
        'chkEnableRemoteAccessPermission
        '
        Me.chkEnableRemoteAccessPermission.AutoSize = True
        Me.chkEnableRemoteAccessPermission.Location = New System.Drawing.Point(6, 19)
        Me.chkEnableRemoteAccessPermission.Name = "chkEnableRemoteAccessPermission"
        Me.chkEnableRemoteAccessPermission.Size = New System.Drawing.Size(192, 17)
        Me.chkEnableRemoteAccessPermission.TabIndex = 3
        Me.chkEnableRemoteAccessPermission.Text = "Specify Remote Access Permission"
        Me.chkEnableRemoteAccessPermission.UseVisualStyleBackColor = True
        '
        'optUseRemoteAccessPolicy
        '
        Me.optUseRemoteAccessPolicy.AutoSize = True
        Me.optUseRemoteAccessPolicy.Enabled = False
        Me.optUseRemoteAccessPolicy.Location = New System.Drawing.Point(32, 88)
        Me.optUseRemoteAccessPolicy.Name = "optUseRemoteAccessPolicy"
        Me.optUseRemoteAccessPolicy.Size = New System.Drawing.Size(243, 17)
        Me.optUseRemoteAccessPolicy.TabIndex = 2
        Me.optUseRemoteAccessPolicy.Text = "Control access through Remote Access Policy"
        Me.optUseRemoteAccessPolicy.UseVisualStyleBackColor = True
        '
        'optDenyRemoteAccess
        '
        Me.optDenyRemoteAccess.AutoSize = True
        Me.optDenyRemoteAccess.Checked = True
        Me.optDenyRemoteAccess.Enabled = False
        Me.optDenyRemoteAccess.Location = New System.Drawing.Point(32, 65)
        Me.optDenyRemoteAccess.Name = "optDenyRemoteAccess"
        Me.optDenyRemoteAccess.Size = New System.Drawing.Size(87, 17)
        Me.optDenyRemoteAccess.TabIndex = 1
        Me.optDenyRemoteAccess.TabStop = True
        Me.optDenyRemoteAccess.Text = "Deny access"
        Me.optDenyRemoteAccess.UseVisualStyleBackColor = True
        '
        'optAllowRemoteAccess
        '
        Me.optAllowRemoteAccess.AutoSize = True
        Me.optAllowRemoteAccess.Enabled = False
        Me.optAllowRemoteAccess.Location = New System.Drawing.Point(32, 42)
        Me.optAllowRemoteAccess.Name = "optAllowRemoteAccess"
        Me.optAllowRemoteAccess.Size = New System.Drawing.Size(87, 17)
        Me.optAllowRemoteAccess.TabIndex = 0
        Me.optAllowRemoteAccess.Text = "Allow access"
        Me.optAllowRemoteAccess.UseVisualStyleBackColor = True
        '
        'tabEnvironment
        '
        Me.tabEnvironment.Controls.Add(Me.chkClearUserParameters)
        Me.tabEnvironment.Controls.Add(Me.grpClientDevices)
        Me.tabEnvironment.Controls.Add(Me.grpStartingProgram)
        Me.tabEnvironment.Controls.Add(Me.Label47)
        Me.tabEnvironment.Location = New System.Drawing.Point(4, 61)
        Me.tabEnvironment.Name = "tabEnvironment"
        Me.tabEnvironment.Size = New System.Drawing.Size(461, 454)
        Me.tabEnvironment.TabIndex = 13
        Me.tabEnvironment.Text = "Environment"
        Me.tabEnvironment.UseVisualStyleBackColor = True
        '
        'chkClearUserParameters
        '
        Me.chkClearUserParameters.Location = New System.Drawing.Point(28, 397)
        Me.chkClearUserParameters.Name = "chkClearUserParameters"
        Me.chkClearUserParameters.Size = New System.Drawing.Size(407, 57)
        Me.chkClearUserParameters.TabIndex = 3
        Me.chkClearUserParameters.Text = "Clear ""userParameters"" attribute. (WARNING: This will clear ALL Terminal Services" & _
            " attributes - Attributes in Enrironment, Terminal Services Profile, Sessions and " & _
            "Remote Control Tabs)"
        Me.chkClearUserParameters.UseVisualStyleBackColor = True
        '
        'grpClientDevices
        '
        Me.grpClientDevices.Controls.Add(Me.chkEnableDefaultToMainPrinter)
        Me.grpClientDevices.Controls.Add(Me.chkEnableConnectPrinters)
        Me.grpClientDevices.Controls.Add(Me.chkEnableConnectDrives)
        Me.grpClientDevices.Controls.Add(Me.chkDefaultToMainPrinter)
        Me.grpClientDevices.Controls.Add(Me.chkConnectPrinters)
        Me.grpClientDevices.Controls.Add(Me.chkConnectDrives)
        Me.grpClientDevices.Location = New System.Drawing.Point(22, 276)
        Me.grpClientDevices.Name = "grpClientDevices"
        Me.grpClientDevices.Size = New System.Drawing.Size(423, 115)
        Me.grpClientDevices.TabIndex = 2
        Me.grpClientDevices.TabStop = False
        Me.grpClientDevices.Text = "Client devices"
        '
        'chkEnableDefaultToMainPrinter
        '
        Me.chkEnableDefaultToMainPrinter.AutoSize = True
        Me.chkEnableDefaultToMainPrinter.Location = New System.Drawing.Point(6, 81)
        Me.chkEnableDefaultToMainPrinter.Name = "chkEnableDefaultToMainPrinter"
        Me.chkEnableDefaultToMainPrinter.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableDefaultToMainPrinter.TabIndex = 5
        Me.chkEnableDefaultToMainPrinter.UseVisualStyleBackColor = True
        '
        'chkEnableConnectPrinters
        '
        Me.chkEnableConnectPrinters.AutoSize = True
        Me.chkEnableConnectPrinters.Location = New System.Drawing.Point(6, 57)
        Me.chkEnableConnectPrinters.Name = "chkEnableConnectPrinters"
        Me.chkEnableConnectPrinters.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableConnectPrinters.TabIndex = 4
        Me.chkEnableConnectPrinters.UseVisualStyleBackColor = True
        '
        'chkEnableConnectDrives
        '
        Me.chkEnableConnectDrives.AutoSize = True
        Me.chkEnableConnectDrives.Location = New System.Drawing.Point(6, 33)
        Me.chkEnableConnectDrives.Name = "chkEnableConnectDrives"
        Me.chkEnableConnectDrives.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableConnectDrives.TabIndex = 3
        Me.chkEnableConnectDrives.UseVisualStyleBackColor = True
        '
        'chkDefaultToMainPrinter
        '
        Me.chkDefaultToMainPrinter.AutoSize = True
        Me.chkDefaultToMainPrinter.Enabled = False
        Me.chkDefaultToMainPrinter.Location = New System.Drawing.Point(36, 80)
        Me.chkDefaultToMainPrinter.Name = "chkDefaultToMainPrinter"
        Me.chkDefaultToMainPrinter.Size = New System.Drawing.Size(157, 17)
        Me.chkDefaultToMainPrinter.TabIndex = 2
        Me.chkDefaultToMainPrinter.Text = "Default to main client printer"
        Me.chkDefaultToMainPrinter.UseVisualStyleBackColor = True
        '
        'chkConnectPrinters
        '
        Me.chkConnectPrinters.AutoSize = True
        Me.chkConnectPrinters.Enabled = False
        Me.chkConnectPrinters.Location = New System.Drawing.Point(36, 56)
        Me.chkConnectPrinters.Name = "chkConnectPrinters"
        Me.chkConnectPrinters.Size = New System.Drawing.Size(172, 17)
        Me.chkConnectPrinters.TabIndex = 1
        Me.chkConnectPrinters.Text = "Connect client printers at logon"
        Me.chkConnectPrinters.UseVisualStyleBackColor = True
        '
        'chkConnectDrives
        '
        Me.chkConnectDrives.AutoSize = True
        Me.chkConnectDrives.Enabled = False
        Me.chkConnectDrives.Location = New System.Drawing.Point(36, 32)
        Me.chkConnectDrives.Name = "chkConnectDrives"
        Me.chkConnectDrives.Size = New System.Drawing.Size(166, 17)
        Me.chkConnectDrives.TabIndex = 0
        Me.chkConnectDrives.Text = "Connect client drives at logon"
        Me.chkConnectDrives.UseVisualStyleBackColor = True
        '
        'grpStartingProgram
        '
        Me.grpStartingProgram.Controls.Add(Me.Label50)
        Me.grpStartingProgram.Controls.Add(Me.txtStartIn)
        Me.grpStartingProgram.Controls.Add(Me.txtProgramFileName)
        Me.grpStartingProgram.Controls.Add(Me.chkStartProgramAtLogon)
        Me.grpStartingProgram.Controls.Add(Me.Label48)
        Me.grpStartingProgram.Controls.Add(Me.Label49)
        Me.grpStartingProgram.Location = New System.Drawing.Point(22, 64)
        Me.grpStartingProgram.Name = "grpStartingProgram"
        Me.grpStartingProgram.Size = New System.Drawing.Size(423, 206)
        Me.grpStartingProgram.TabIndex = 1
        Me.grpStartingProgram.TabStop = False
        Me.grpStartingProgram.Text = "Starting program"
        '
        'Label50
        '
        Me.Label50.ForeColor = System.Drawing.Color.Red
        Me.Label50.Location = New System.Drawing.Point(6, 129)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(407, 74)
        Me.Label50.TabIndex = 5
        Me.Label50.Text = resources.GetString("Label50.Text")
        '
        'txtStartIn
        '
        Me.txtStartIn.Location = New System.Drawing.Point(36, 102)
        Me.txtStartIn.Name = "txtStartIn"
        Me.txtStartIn.Size = New System.Drawing.Size(377, 20)
        Me.txtStartIn.TabIndex = 2
        '
        'txtProgramFileName
        '
        Me.txtProgramFileName.Location = New System.Drawing.Point(36, 63)
        Me.txtProgramFileName.Name = "txtProgramFileName"
        Me.txtProgramFileName.Size = New System.Drawing.Size(377, 20)
        Me.txtProgramFileName.TabIndex = 1
        '
        'chkStartProgramAtLogon
        '
        Me.chkStartProgramAtLogon.AutoSize = True
        Me.chkStartProgramAtLogon.Location = New System.Drawing.Point(6, 19)
        Me.chkStartProgramAtLogon.Name = "chkStartProgramAtLogon"
        Me.chkStartProgramAtLogon.Size = New System.Drawing.Size(195, 17)
        Me.chkStartProgramAtLogon.TabIndex = 0
        Me.chkStartProgramAtLogon.Text = "Start the following program at logon:"
        Me.chkStartProgramAtLogon.UseVisualStyleBackColor = True
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(33, 47)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(94, 13)
        Me.Label48.TabIndex = 3
        Me.Label48.Text = "Program file name:"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(33, 86)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(43, 13)
        Me.Label49.TabIndex = 4
        Me.Label49.Text = "Start in:"
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(19, 24)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(426, 37)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "Use this tab to configure the Terminal Services startup environment.  These sett" & _
            "ings override client-specified settings."
        '
        'tabSessions
        '
        Me.tabSessions.Controls.Add(Me.chkIdleNever)
        Me.tabSessions.Controls.Add(Me.numIdleMin)
        Me.tabSessions.Controls.Add(Me.numIdleHours)
        Me.tabSessions.Controls.Add(Me.numIdleDays)
        Me.tabSessions.Controls.Add(Me.Label59)
        Me.tabSessions.Controls.Add(Me.Label60)
        Me.tabSessions.Controls.Add(Me.Label61)
        Me.tabSessions.Controls.Add(Me.chkActiveNever)
        Me.tabSessions.Controls.Add(Me.numActiveMin)
        Me.tabSessions.Controls.Add(Me.numActiveHours)
        Me.tabSessions.Controls.Add(Me.numActiveDays)
        Me.tabSessions.Controls.Add(Me.Label56)
        Me.tabSessions.Controls.Add(Me.Label57)
        Me.tabSessions.Controls.Add(Me.Label58)
        Me.tabSessions.Controls.Add(Me.chkEndNever)
        Me.tabSessions.Controls.Add(Me.NumEndMin)
        Me.tabSessions.Controls.Add(Me.numEndHours)
        Me.tabSessions.Controls.Add(Me.numEndDays)
        Me.tabSessions.Controls.Add(Me.pnlAllowReconnection)
        Me.tabSessions.Controls.Add(Me.pnlSessionLimitReached)
        Me.tabSessions.Controls.Add(Me.chkEnableIdleSessionLimit)
        Me.tabSessions.Controls.Add(Me.chkEnableActiveSessionLimit)
        Me.tabSessions.Controls.Add(Me.chkEnableEndSession)
        Me.tabSessions.Controls.Add(Me.Label44)
        Me.tabSessions.Controls.Add(Me.chkEnableAllowReconnection)
        Me.tabSessions.Controls.Add(Me.chkEnableSessionLimitReached)
        Me.tabSessions.Controls.Add(Me.Label41)
        Me.tabSessions.Controls.Add(Me.Label40)
        Me.tabSessions.Controls.Add(Me.Label39)
        Me.tabSessions.Controls.Add(Me.Label38)
        Me.tabSessions.Controls.Add(Me.Label53)
        Me.tabSessions.Controls.Add(Me.Label54)
        Me.tabSessions.Controls.Add(Me.Label55)
        Me.tabSessions.Location = New System.Drawing.Point(4, 61)
        Me.tabSessions.Name = "tabSessions"
        Me.tabSessions.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSessions.Size = New System.Drawing.Size(461, 454)
        Me.tabSessions.TabIndex = 11
        Me.tabSessions.Text = "Sessions"
        Me.tabSessions.UseVisualStyleBackColor = True
        '
        'chkIdleNever
        '
        Me.chkIdleNever.AutoSize = True
        Me.chkIdleNever.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIdleNever.Checked = True
        Me.chkIdleNever.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIdleNever.Enabled = False
        Me.chkIdleNever.Location = New System.Drawing.Point(241, 166)
        Me.chkIdleNever.Name = "chkIdleNever"
        Me.chkIdleNever.Size = New System.Drawing.Size(55, 17)
        Me.chkIdleNever.TabIndex = 58
        Me.chkIdleNever.Text = "Never"
        Me.chkIdleNever.UseVisualStyleBackColor = True
        '
        'numIdleMin
        '
        Me.numIdleMin.Enabled = False
        Me.numIdleMin.Location = New System.Drawing.Point(400, 164)
        Me.numIdleMin.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numIdleMin.Name = "numIdleMin"
        Me.numIdleMin.Size = New System.Drawing.Size(44, 20)
        Me.numIdleMin.TabIndex = 56
        '
        'numIdleHours
        '
        Me.numIdleHours.Enabled = False
        Me.numIdleHours.Location = New System.Drawing.Point(352, 164)
        Me.numIdleHours.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numIdleHours.Name = "numIdleHours"
        Me.numIdleHours.Size = New System.Drawing.Size(44, 20)
        Me.numIdleHours.TabIndex = 54
        '
        'numIdleDays
        '
        Me.numIdleDays.Enabled = False
        Me.numIdleDays.Location = New System.Drawing.Point(302, 164)
        Me.numIdleDays.Name = "numIdleDays"
        Me.numIdleDays.Size = New System.Drawing.Size(46, 20)
        Me.numIdleDays.TabIndex = 52
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(299, 148)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(31, 13)
        Me.Label59.TabIndex = 53
        Me.Label59.Text = "Days"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(350, 148)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(35, 13)
        Me.Label60.TabIndex = 55
        Me.Label60.Text = "Hours"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(398, 148)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(44, 13)
        Me.Label61.TabIndex = 57
        Me.Label61.Text = "Minutes"
        '
        'chkActiveNever
        '
        Me.chkActiveNever.AutoSize = True
        Me.chkActiveNever.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActiveNever.Checked = True
        Me.chkActiveNever.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActiveNever.Enabled = False
        Me.chkActiveNever.Location = New System.Drawing.Point(241, 119)
        Me.chkActiveNever.Name = "chkActiveNever"
        Me.chkActiveNever.Size = New System.Drawing.Size(55, 17)
        Me.chkActiveNever.TabIndex = 51
        Me.chkActiveNever.Text = "Never"
        Me.chkActiveNever.UseVisualStyleBackColor = True
        '
        'numActiveMin
        '
        Me.numActiveMin.Enabled = False
        Me.numActiveMin.Location = New System.Drawing.Point(400, 117)
        Me.numActiveMin.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numActiveMin.Name = "numActiveMin"
        Me.numActiveMin.Size = New System.Drawing.Size(44, 20)
        Me.numActiveMin.TabIndex = 49
        '
        'numActiveHours
        '
        Me.numActiveHours.Enabled = False
        Me.numActiveHours.Location = New System.Drawing.Point(352, 117)
        Me.numActiveHours.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numActiveHours.Name = "numActiveHours"
        Me.numActiveHours.Size = New System.Drawing.Size(44, 20)
        Me.numActiveHours.TabIndex = 47
        '
        'numActiveDays
        '
        Me.numActiveDays.Enabled = False
        Me.numActiveDays.Location = New System.Drawing.Point(302, 117)
        Me.numActiveDays.Name = "numActiveDays"
        Me.numActiveDays.Size = New System.Drawing.Size(46, 20)
        Me.numActiveDays.TabIndex = 45
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(299, 101)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(31, 13)
        Me.Label56.TabIndex = 46
        Me.Label56.Text = "Days"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(350, 101)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(35, 13)
        Me.Label57.TabIndex = 48
        Me.Label57.Text = "Hours"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(398, 101)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(44, 13)
        Me.Label58.TabIndex = 50
        Me.Label58.Text = "Minutes"
        '
        'chkEndNever
        '
        Me.chkEndNever.AutoSize = True
        Me.chkEndNever.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEndNever.Checked = True
        Me.chkEndNever.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEndNever.Enabled = False
        Me.chkEndNever.Location = New System.Drawing.Point(241, 64)
        Me.chkEndNever.Name = "chkEndNever"
        Me.chkEndNever.Size = New System.Drawing.Size(55, 17)
        Me.chkEndNever.TabIndex = 44
        Me.chkEndNever.Text = "Never"
        Me.chkEndNever.UseVisualStyleBackColor = True
        '
        'NumEndMin
        '
        Me.NumEndMin.Enabled = False
        Me.NumEndMin.Location = New System.Drawing.Point(400, 62)
        Me.NumEndMin.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.NumEndMin.Name = "NumEndMin"
        Me.NumEndMin.Size = New System.Drawing.Size(44, 20)
        Me.NumEndMin.TabIndex = 42
        '
        'numEndHours
        '
        Me.numEndHours.Enabled = False
        Me.numEndHours.Location = New System.Drawing.Point(352, 62)
        Me.numEndHours.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numEndHours.Name = "numEndHours"
        Me.numEndHours.Size = New System.Drawing.Size(44, 20)
        Me.numEndHours.TabIndex = 40
        '
        'numEndDays
        '
        Me.numEndDays.Enabled = False
        Me.numEndDays.Location = New System.Drawing.Point(302, 62)
        Me.numEndDays.Name = "numEndDays"
        Me.numEndDays.Size = New System.Drawing.Size(46, 20)
        Me.numEndDays.TabIndex = 38
        '
        'pnlAllowReconnection
        '
        Me.pnlAllowReconnection.Controls.Add(Me.optFromOriginatingClient)
        Me.pnlAllowReconnection.Controls.Add(Me.optFromAnyClient)
        Me.pnlAllowReconnection.Enabled = False
        Me.pnlAllowReconnection.Location = New System.Drawing.Point(48, 351)
        Me.pnlAllowReconnection.Name = "pnlAllowReconnection"
        Me.pnlAllowReconnection.Size = New System.Drawing.Size(184, 47)
        Me.pnlAllowReconnection.TabIndex = 37
        '
        'optFromOriginatingClient
        '
        Me.optFromOriginatingClient.AutoSize = True
        Me.optFromOriginatingClient.Location = New System.Drawing.Point(0, 24)
        Me.optFromOriginatingClient.Name = "optFromOriginatingClient"
        Me.optFromOriginatingClient.Size = New System.Drawing.Size(149, 17)
        Me.optFromOriginatingClient.TabIndex = 31
        Me.optFromOriginatingClient.Text = "From originating client only"
        Me.optFromOriginatingClient.UseVisualStyleBackColor = True
        '
        'optFromAnyClient
        '
        Me.optFromAnyClient.AutoSize = True
        Me.optFromAnyClient.Checked = True
        Me.optFromAnyClient.Location = New System.Drawing.Point(0, 0)
        Me.optFromAnyClient.Name = "optFromAnyClient"
        Me.optFromAnyClient.Size = New System.Drawing.Size(96, 17)
        Me.optFromAnyClient.TabIndex = 30
        Me.optFromAnyClient.TabStop = True
        Me.optFromAnyClient.Text = "From any client"
        Me.optFromAnyClient.UseVisualStyleBackColor = True
        '
        'pnlSessionLimitReached
        '
        Me.pnlSessionLimitReached.Controls.Add(Me.optDisconnectFromSession)
        Me.pnlSessionLimitReached.Controls.Add(Me.optEndSession)
        Me.pnlSessionLimitReached.Enabled = False
        Me.pnlSessionLimitReached.Location = New System.Drawing.Point(48, 251)
        Me.pnlSessionLimitReached.Name = "pnlSessionLimitReached"
        Me.pnlSessionLimitReached.Size = New System.Drawing.Size(200, 40)
        Me.pnlSessionLimitReached.TabIndex = 36
        '
        'optDisconnectFromSession
        '
        Me.optDisconnectFromSession.AutoSize = True
        Me.optDisconnectFromSession.Checked = True
        Me.optDisconnectFromSession.Location = New System.Drawing.Point(3, 0)
        Me.optDisconnectFromSession.Name = "optDisconnectFromSession"
        Me.optDisconnectFromSession.Size = New System.Drawing.Size(140, 17)
        Me.optDisconnectFromSession.TabIndex = 27
        Me.optDisconnectFromSession.TabStop = True
        Me.optDisconnectFromSession.Text = "Disconnect from session"
        Me.optDisconnectFromSession.UseVisualStyleBackColor = True
        '
        'optEndSession
        '
        Me.optEndSession.AutoSize = True
        Me.optEndSession.Location = New System.Drawing.Point(3, 23)
        Me.optEndSession.Name = "optEndSession"
        Me.optEndSession.Size = New System.Drawing.Size(82, 17)
        Me.optEndSession.TabIndex = 28
        Me.optEndSession.Text = "End session"
        Me.optEndSession.UseVisualStyleBackColor = True
        '
        'chkEnableIdleSessionLimit
        '
        Me.chkEnableIdleSessionLimit.AutoSize = True
        Me.chkEnableIdleSessionLimit.Location = New System.Drawing.Point(19, 165)
        Me.chkEnableIdleSessionLimit.Name = "chkEnableIdleSessionLimit"
        Me.chkEnableIdleSessionLimit.Size = New System.Drawing.Size(104, 17)
        Me.chkEnableIdleSessionLimit.TabIndex = 35
        Me.chkEnableIdleSessionLimit.Text = "Idle session limit:"
        Me.chkEnableIdleSessionLimit.UseVisualStyleBackColor = True
        '
        'chkEnableActiveSessionLimit
        '
        Me.chkEnableActiveSessionLimit.AutoSize = True
        Me.chkEnableActiveSessionLimit.Location = New System.Drawing.Point(19, 119)
        Me.chkEnableActiveSessionLimit.Name = "chkEnableActiveSessionLimit"
        Me.chkEnableActiveSessionLimit.Size = New System.Drawing.Size(117, 17)
        Me.chkEnableActiveSessionLimit.TabIndex = 34
        Me.chkEnableActiveSessionLimit.Text = "Active session limit:"
        Me.chkEnableActiveSessionLimit.UseVisualStyleBackColor = True
        '
        'chkEnableEndSession
        '
        Me.chkEnableEndSession.AutoSize = True
        Me.chkEnableEndSession.Location = New System.Drawing.Point(19, 64)
        Me.chkEnableEndSession.Name = "chkEnableEndSession"
        Me.chkEnableEndSession.Size = New System.Drawing.Size(162, 17)
        Me.chkEnableEndSession.TabIndex = 33
        Me.chkEnableEndSession.Text = "End a disconnected session:"
        Me.chkEnableEndSession.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label44.Location = New System.Drawing.Point(23, 310)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(414, 1)
        Me.Label44.TabIndex = 32
        '
        'chkEnableAllowReconnection
        '
        Me.chkEnableAllowReconnection.AutoSize = True
        Me.chkEnableAllowReconnection.Location = New System.Drawing.Point(19, 328)
        Me.chkEnableAllowReconnection.Name = "chkEnableAllowReconnection"
        Me.chkEnableAllowReconnection.Size = New System.Drawing.Size(116, 17)
        Me.chkEnableAllowReconnection.TabIndex = 29
        Me.chkEnableAllowReconnection.Text = "Allow reconnection"
        Me.chkEnableAllowReconnection.UseVisualStyleBackColor = True
        '
        'chkEnableSessionLimitReached
        '
        Me.chkEnableSessionLimitReached.AutoSize = True
        Me.chkEnableSessionLimitReached.Location = New System.Drawing.Point(19, 228)
        Me.chkEnableSessionLimitReached.Name = "chkEnableSessionLimitReached"
        Me.chkEnableSessionLimitReached.Size = New System.Drawing.Size(291, 17)
        Me.chkEnableSessionLimitReached.TabIndex = 26
        Me.chkEnableSessionLimitReached.Text = "When a session limit is reached or connection is broken:"
        Me.chkEnableSessionLimitReached.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label41.Location = New System.Drawing.Point(23, 95)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(414, 1)
        Me.Label41.TabIndex = 21
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(16, 62)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(0, 13)
        Me.Label40.TabIndex = 19
        '
        'Label39
        '
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label39.Location = New System.Drawing.Point(23, 40)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(414, 1)
        Me.Label39.TabIndex = 18
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(16, 15)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(341, 13)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "Use this tab to set Terminal Services timeout and reconnection settings"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(299, 46)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(31, 13)
        Me.Label53.TabIndex = 39
        Me.Label53.Text = "Days"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(350, 46)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(35, 13)
        Me.Label54.TabIndex = 41
        Me.Label54.Text = "Hours"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(398, 46)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(44, 13)
        Me.Label55.TabIndex = 43
        Me.Label55.Text = "Minutes"
        '
        'tabRemoteControl
        '
        Me.tabRemoteControl.Controls.Add(Me.pnlRemoteControl)
        Me.tabRemoteControl.Controls.Add(Me.chkEnableRemoteControlOptions)
        Me.tabRemoteControl.Location = New System.Drawing.Point(4, 61)
        Me.tabRemoteControl.Name = "tabRemoteControl"
        Me.tabRemoteControl.Size = New System.Drawing.Size(461, 454)
        Me.tabRemoteControl.TabIndex = 12
        Me.tabRemoteControl.Text = "Remote Control"
        Me.tabRemoteControl.UseVisualStyleBackColor = True
        '
        'pnlRemoteControl
        '
        Me.pnlRemoteControl.Controls.Add(Me.Label42)
        Me.pnlRemoteControl.Controls.Add(Me.Label43)
        Me.pnlRemoteControl.Controls.Add(Me.grpLevelOfControl)
        Me.pnlRemoteControl.Controls.Add(Me.chkEnableRemoteControl)
        Me.pnlRemoteControl.Controls.Add(Me.chkRequirePermission)
        Me.pnlRemoteControl.Controls.Add(Me.Label45)
        Me.pnlRemoteControl.Enabled = False
        Me.pnlRemoteControl.Location = New System.Drawing.Point(8, 55)
        Me.pnlRemoteControl.Name = "pnlRemoteControl"
        Me.pnlRemoteControl.Size = New System.Drawing.Size(450, 358)
        Me.pnlRemoteControl.TabIndex = 7
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(8, 9)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(321, 13)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "Use this tab to configure Terminal Services remote control settings."
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(8, 47)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(379, 13)
        Me.Label43.TabIndex = 1
        Me.Label43.Text = "To remotely control or observe a user's session, select the following check box:"
        '
        'grpLevelOfControl
        '
        Me.grpLevelOfControl.Controls.Add(Me.optInteractSession)
        Me.grpLevelOfControl.Controls.Add(Me.optViewSession)
        Me.grpLevelOfControl.Controls.Add(Me.Label46)
        Me.grpLevelOfControl.Location = New System.Drawing.Point(33, 173)
        Me.grpLevelOfControl.Name = "grpLevelOfControl"
        Me.grpLevelOfControl.Size = New System.Drawing.Size(404, 103)
        Me.grpLevelOfControl.TabIndex = 5
        Me.grpLevelOfControl.TabStop = False
        Me.grpLevelOfControl.Text = "Level of control"
        '
        'optInteractSession
        '
        Me.optInteractSession.AutoSize = True
        Me.optInteractSession.Checked = True
        Me.optInteractSession.Location = New System.Drawing.Point(10, 69)
        Me.optInteractSession.Name = "optInteractSession"
        Me.optInteractSession.Size = New System.Drawing.Size(139, 17)
        Me.optInteractSession.TabIndex = 2
        Me.optInteractSession.TabStop = True
        Me.optInteractSession.Text = "Interact with the session"
        Me.optInteractSession.UseVisualStyleBackColor = True
        '
        'optViewSession
        '
        Me.optViewSession.AutoSize = True
        Me.optViewSession.Location = New System.Drawing.Point(10, 46)
        Me.optViewSession.Name = "optViewSession"
        Me.optViewSession.Size = New System.Drawing.Size(134, 17)
        Me.optViewSession.TabIndex = 1
        Me.optViewSession.Text = "View the user's session"
        Me.optViewSession.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(7, 20)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(318, 13)
        Me.Label46.TabIndex = 0
        Me.Label46.Text = "Specify the level of control you want to have over a user's session"
        '
        'chkEnableRemoteControl
        '
        Me.chkEnableRemoteControl.AutoSize = True
        Me.chkEnableRemoteControl.Checked = True
        Me.chkEnableRemoteControl.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnableRemoteControl.Location = New System.Drawing.Point(11, 77)
        Me.chkEnableRemoteControl.Name = "chkEnableRemoteControl"
        Me.chkEnableRemoteControl.Size = New System.Drawing.Size(135, 17)
        Me.chkEnableRemoteControl.TabIndex = 2
        Me.chkEnableRemoteControl.Text = "Enable Remote Control"
        Me.chkEnableRemoteControl.UseVisualStyleBackColor = True
        '
        'chkRequirePermission
        '
        Me.chkRequirePermission.AutoSize = True
        Me.chkRequirePermission.Checked = True
        Me.chkRequirePermission.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRequirePermission.Location = New System.Drawing.Point(33, 150)
        Me.chkRequirePermission.Name = "chkRequirePermission"
        Me.chkRequirePermission.Size = New System.Drawing.Size(145, 17)
        Me.chkRequirePermission.TabIndex = 4
        Me.chkRequirePermission.Text = "Require user's premission"
        Me.chkRequirePermission.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(33, 109)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(404, 37)
        Me.Label45.TabIndex = 3
        Me.Label45.Text = "To require the user's permission to control or observe the session, select the fo" & _
            "llowing check box:"
        '
        'chkEnableRemoteControlOptions
        '
        Me.chkEnableRemoteControlOptions.AutoSize = True
        Me.chkEnableRemoteControlOptions.Location = New System.Drawing.Point(19, 19)
        Me.chkEnableRemoteControlOptions.Name = "chkEnableRemoteControlOptions"
        Me.chkEnableRemoteControlOptions.Size = New System.Drawing.Size(176, 17)
        Me.chkEnableRemoteControlOptions.TabIndex = 6
        Me.chkEnableRemoteControlOptions.Text = "Specify Remote Control Options"
        Me.chkEnableRemoteControlOptions.UseVisualStyleBackColor = True
        '
        'tabTerminalServices
        '
        Me.tabTerminalServices.Controls.Add(Me.chkEnableAllowLogon)
        Me.tabTerminalServices.Controls.Add(Me.chkAllowLogon)
        Me.tabTerminalServices.Controls.Add(Me.GroupBox11)
        Me.tabTerminalServices.Controls.Add(Me.GroupBox10)
        Me.tabTerminalServices.Controls.Add(Me.Label51)
        Me.tabTerminalServices.Location = New System.Drawing.Point(4, 61)
        Me.tabTerminalServices.Name = "tabTerminalServices"
        Me.tabTerminalServices.Size = New System.Drawing.Size(461, 454)
        Me.tabTerminalServices.TabIndex = 14
        Me.tabTerminalServices.Text = "Terminal Services Profile"
        Me.tabTerminalServices.UseVisualStyleBackColor = True
        '
        'chkEnableAllowLogon
        '
        Me.chkEnableAllowLogon.AutoSize = True
        Me.chkEnableAllowLogon.Location = New System.Drawing.Point(26, 332)
        Me.chkEnableAllowLogon.Name = "chkEnableAllowLogon"
        Me.chkEnableAllowLogon.Size = New System.Drawing.Size(15, 14)
        Me.chkEnableAllowLogon.TabIndex = 4
        Me.chkEnableAllowLogon.UseVisualStyleBackColor = True
        '
        'chkAllowLogon
        '
        Me.chkAllowLogon.AutoSize = True
        Me.chkAllowLogon.Enabled = False
        Me.chkAllowLogon.Location = New System.Drawing.Point(60, 331)
        Me.chkAllowLogon.Name = "chkAllowLogon"
        Me.chkAllowLogon.Size = New System.Drawing.Size(163, 17)
        Me.chkAllowLogon.TabIndex = 3
        Me.chkAllowLogon.Text = "Allow logon to terminal server"
        Me.chkAllowLogon.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.chkClearTSHomeFolder)
        Me.GroupBox11.Controls.Add(Me.txtTSLocalPath)
        Me.GroupBox11.Controls.Add(Me.chkTSLocalPath)
        Me.GroupBox11.Controls.Add(Me.cboTSHomeDrive)
        Me.GroupBox11.Controls.Add(Me.txtTSHomeFolder)
        Me.GroupBox11.Controls.Add(Me.chkTSConnect)
        Me.GroupBox11.Controls.Add(Me.lnkTSHomeFolder)
        Me.GroupBox11.Location = New System.Drawing.Point(16, 194)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(426, 118)
        Me.GroupBox11.TabIndex = 2
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Terminal Services Home Folder"
        '
        'chkClearTSHomeFolder
        '
        Me.chkClearTSHomeFolder.AutoSize = True
        Me.chkClearTSHomeFolder.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkClearTSHomeFolder.Location = New System.Drawing.Point(348, 95)
        Me.chkClearTSHomeFolder.Name = "chkClearTSHomeFolder"
        Me.chkClearTSHomeFolder.Size = New System.Drawing.Size(50, 17)
        Me.chkClearTSHomeFolder.TabIndex = 41
        Me.chkClearTSHomeFolder.Text = "Clear"
        Me.chkClearTSHomeFolder.UseVisualStyleBackColor = True
        '
        'txtTSLocalPath
        '
        Me.txtTSLocalPath.Enabled = False
        Me.txtTSLocalPath.Location = New System.Drawing.Point(122, 29)
        Me.txtTSLocalPath.Name = "txtTSLocalPath"
        Me.txtTSLocalPath.Size = New System.Drawing.Size(276, 20)
        Me.txtTSLocalPath.TabIndex = 40
        '
        'chkTSLocalPath
        '
        Me.chkTSLocalPath.AutoSize = True
        Me.chkTSLocalPath.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTSLocalPath.Location = New System.Drawing.Point(8, 29)
        Me.chkTSLocalPath.Name = "chkTSLocalPath"
        Me.chkTSLocalPath.Size = New System.Drawing.Size(104, 17)
        Me.chkTSLocalPath.TabIndex = 39
        Me.chkTSLocalPath.Text = "Local Path:        "
        Me.chkTSLocalPath.UseVisualStyleBackColor = True
        '
        'cboTSHomeDrive
        '
        Me.cboTSHomeDrive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTSHomeDrive.Enabled = False
        Me.cboTSHomeDrive.FormattingEnabled = True
        Me.cboTSHomeDrive.Items.AddRange(New Object() {"D:", "E:", "F:", "G:", "H:", "I:", "J:", "K:", "L:", "M:", "N:", "O:", "P:", "Q:", "R:", "S:", "T:", "U:", "V:", "W:", "X:", "Y:", "Z:"})
        Me.cboTSHomeDrive.Location = New System.Drawing.Point(122, 68)
        Me.cboTSHomeDrive.Name = "cboTSHomeDrive"
        Me.cboTSHomeDrive.Size = New System.Drawing.Size(76, 21)
        Me.cboTSHomeDrive.TabIndex = 38
        '
        'txtTSHomeFolder
        '
        Me.txtTSHomeFolder.Enabled = False
        Me.txtTSHomeFolder.Location = New System.Drawing.Point(204, 69)
        Me.txtTSHomeFolder.Name = "txtTSHomeFolder"
        Me.txtTSHomeFolder.Size = New System.Drawing.Size(194, 20)
        Me.txtTSHomeFolder.TabIndex = 37
        '
        'chkTSConnect
        '
        Me.chkTSConnect.AutoSize = True
        Me.chkTSConnect.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTSConnect.Location = New System.Drawing.Point(7, 70)
        Me.chkTSConnect.Name = "chkTSConnect"
        Me.chkTSConnect.Size = New System.Drawing.Size(105, 17)
        Me.chkTSConnect.TabIndex = 36
        Me.chkTSConnect.Text = "Connect:            "
        Me.chkTSConnect.UseVisualStyleBackColor = True
        '
        'lnkTSHomeFolder
        '
        Me.lnkTSHomeFolder.AutoSize = True
        Me.lnkTSHomeFolder.LinkColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lnkTSHomeFolder.Location = New System.Drawing.Point(270, 52)
        Me.lnkTSHomeFolder.Name = "lnkTSHomeFolder"
        Me.lnkTSHomeFolder.Size = New System.Drawing.Size(128, 13)
        Me.lnkTSHomeFolder.TabIndex = 42
        Me.lnkTSHomeFolder.TabStop = True
        Me.lnkTSHomeFolder.Text = "\\server\share\username"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label52)
        Me.GroupBox10.Controls.Add(Me.svsTSProfilePath)
        Me.GroupBox10.Controls.Add(Me.lnkTSProfile)
        Me.GroupBox10.Location = New System.Drawing.Point(16, 64)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(426, 113)
        Me.GroupBox10.TabIndex = 1
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Terminal Services User Profile"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(7, 36)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(64, 13)
        Me.Label52.TabIndex = 1
        Me.Label52.Text = "Profile Path:"
        '
        'svsTSProfilePath
        '
        Me.svsTSProfilePath.AllowClear = True
        Me.svsTSProfilePath.AttributeName = "TerminalServicesProfilePath"
        Me.svsTSProfilePath.Location = New System.Drawing.Point(7, 55)
        Me.svsTSProfilePath.MaxLength = 2147483647
        Me.svsTSProfilePath.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsTSProfilePath.MultiLine = False
        Me.svsTSProfilePath.Name = "svsTSProfilePath"
        Me.svsTSProfilePath.Size = New System.Drawing.Size(413, 20)
        Me.svsTSProfilePath.TabIndex = 0
        Me.svsTSProfilePath.Value = ""
        '
        'lnkTSProfile
        '
        Me.lnkTSProfile.AutoSize = True
        Me.lnkTSProfile.LinkColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lnkTSProfile.Location = New System.Drawing.Point(270, 39)
        Me.lnkTSProfile.Name = "lnkTSProfile"
        Me.lnkTSProfile.Size = New System.Drawing.Size(128, 13)
        Me.lnkTSProfile.TabIndex = 43
        Me.lnkTSProfile.TabStop = True
        Me.lnkTSProfile.Text = "\\server\share\username"
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(16, 20)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(426, 49)
        Me.Label51.TabIndex = 0
        Me.Label51.Text = "Use this tab to configure the Terminal Services user profile.  Settings in this p" & _
            "rofile apply to Terminal Services."
        '
        'tabOther
        '
        Me.tabOther.Controls.Add(Me.Label37)
        Me.tabOther.Controls.Add(Me.lblSyntax)
        Me.tabOther.Controls.Add(Me.cboADProperties)
        Me.tabOther.Controls.Add(Me.grpDNEditor)
        Me.tabOther.Controls.Add(Me.grpMultivaluedEditor)
        Me.tabOther.Controls.Add(Me.grpMVDN)
        Me.tabOther.Controls.Add(Me.grpOctetStringEditor)
        Me.tabOther.Controls.Add(Me.grpSingleValuedString)
        Me.tabOther.Controls.Add(Me.grpBlnEditor)
        Me.tabOther.Controls.Add(Me.LoadAttributeWait1)
        Me.tabOther.Location = New System.Drawing.Point(4, 61)
        Me.tabOther.Name = "tabOther"
        Me.tabOther.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOther.Size = New System.Drawing.Size(461, 454)
        Me.tabOther.TabIndex = 9
        Me.tabOther.Text = "Other"
        Me.tabOther.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(16, 21)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(82, 13)
        Me.Label37.TabIndex = 12
        Me.Label37.Text = "Select Attribute:"
        '
        'lblSyntax
        '
        Me.lblSyntax.AutoSize = True
        Me.lblSyntax.Location = New System.Drawing.Point(16, 61)
        Me.lblSyntax.Name = "lblSyntax"
        Me.lblSyntax.Size = New System.Drawing.Size(42, 13)
        Me.lblSyntax.TabIndex = 10
        Me.lblSyntax.Text = "Syntax:"
        '
        'cboADProperties
        '
        Me.cboADProperties.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboADProperties.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboADProperties.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboADProperties.FormattingEnabled = True
        Me.cboADProperties.Location = New System.Drawing.Point(19, 37)
        Me.cboADProperties.Name = "cboADProperties"
        Me.cboADProperties.Size = New System.Drawing.Size(426, 21)
        Me.cboADProperties.TabIndex = 0
        '
        'grpDNEditor
        '
        Me.grpDNEditor.BackColor = System.Drawing.Color.Transparent
        Me.grpDNEditor.Controls.Add(Me.Label62)
        Me.grpDNEditor.Controls.Add(Me.dnOther)
        Me.grpDNEditor.Location = New System.Drawing.Point(9, 97)
        Me.grpDNEditor.Name = "grpDNEditor"
        Me.grpDNEditor.Size = New System.Drawing.Size(436, 339)
        Me.grpDNEditor.TabIndex = 16
        Me.grpDNEditor.TabStop = False
        Me.grpDNEditor.Text = "Distinguished Name Editor"
        Me.grpDNEditor.Visible = False
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(11, 108)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(419, 132)
        Me.Label62.TabIndex = 1
        Me.Label62.Text = resources.GetString("Label62.Text")
        '
        'dnOther
        '
        Me.dnOther.ADBinding = Nothing
        Me.dnOther.AttributeName = ""
        Me.dnOther.DistinguishedName = ""
        Me.dnOther.Location = New System.Drawing.Point(13, 30)
        Me.dnOther.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.dnOther.Name = "dnOther"
        Me.dnOther.Size = New System.Drawing.Size(409, 52)
        Me.dnOther.TabIndex = 0
        '
        'grpMultivaluedEditor
        '
        Me.grpMultivaluedEditor.Controls.Add(Me.MultiValuedString1)
        Me.grpMultivaluedEditor.Location = New System.Drawing.Point(9, 97)
        Me.grpMultivaluedEditor.Name = "grpMultivaluedEditor"
        Me.grpMultivaluedEditor.Size = New System.Drawing.Size(436, 339)
        Me.grpMultivaluedEditor.TabIndex = 13
        Me.grpMultivaluedEditor.TabStop = False
        Me.grpMultivaluedEditor.Text = "Multi-Valued String Editor"
        Me.grpMultivaluedEditor.Visible = False
        '
        'MultiValuedString1
        '
        Me.MultiValuedString1.AttributeName = Nothing
        Me.MultiValuedString1.Instructions = ""
        Me.MultiValuedString1.Location = New System.Drawing.Point(13, 30)
        Me.MultiValuedString1.MaximumLength = 2147483647
        Me.MultiValuedString1.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.MultiValuedString1.Name = "MultiValuedString1"
        Me.MultiValuedString1.Size = New System.Drawing.Size(407, 271)
        Me.MultiValuedString1.TabIndex = 0
        Me.MultiValuedString1.Values = CType(resources.GetObject("MultiValuedString1.Values"), System.Collections.ArrayList)
        '
        'grpMVDN
        '
        Me.grpMVDN.Controls.Add(Me.MultiValuedDN1)
        Me.grpMVDN.Location = New System.Drawing.Point(9, 97)
        Me.grpMVDN.Name = "grpMVDN"
        Me.grpMVDN.Size = New System.Drawing.Size(436, 339)
        Me.grpMVDN.TabIndex = 17
        Me.grpMVDN.TabStop = False
        Me.grpMVDN.Text = "Multi-Valued DN Editor"
        Me.grpMVDN.Visible = False
        '
        'MultiValuedDN1
        '
        Me.MultiValuedDN1.ADBinding = Nothing
        Me.MultiValuedDN1.AttributeName = ""
        Me.MultiValuedDN1.Location = New System.Drawing.Point(13, 30)
        Me.MultiValuedDN1.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.MultiValuedDN1.Name = "MultiValuedDN1"
        Me.MultiValuedDN1.Size = New System.Drawing.Size(407, 270)
        Me.MultiValuedDN1.TabIndex = 0
        Me.MultiValuedDN1.Values = CType(resources.GetObject("MultiValuedDN1.Values"), System.Collections.ArrayList)
        '
        'grpOctetStringEditor
        '
        Me.grpOctetStringEditor.Controls.Add(Me.OctetString1)
        Me.grpOctetStringEditor.Location = New System.Drawing.Point(9, 97)
        Me.grpOctetStringEditor.Name = "grpOctetStringEditor"
        Me.grpOctetStringEditor.Size = New System.Drawing.Size(436, 339)
        Me.grpOctetStringEditor.TabIndex = 14
        Me.grpOctetStringEditor.TabStop = False
        Me.grpOctetStringEditor.Text = "Octet String Editor"
        Me.grpOctetStringEditor.Visible = False
        '
        'OctetString1
        '
        Me.OctetString1.isMultiValued = False
        Me.OctetString1.Location = New System.Drawing.Point(10, 19)
        Me.OctetString1.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.OctetString1.Name = "OctetString1"
        Me.OctetString1.Size = New System.Drawing.Size(412, 310)
        Me.OctetString1.TabIndex = 0
        Me.OctetString1.Values = CType(resources.GetObject("OctetString1.Values"), System.Collections.ArrayList)
        '
        'grpSingleValuedString
        '
        Me.grpSingleValuedString.Controls.Add(Me.svsOther)
        Me.grpSingleValuedString.Controls.Add(Me.lblPropertyName)
        Me.grpSingleValuedString.Location = New System.Drawing.Point(9, 97)
        Me.grpSingleValuedString.Name = "grpSingleValuedString"
        Me.grpSingleValuedString.Size = New System.Drawing.Size(436, 339)
        Me.grpSingleValuedString.TabIndex = 11
        Me.grpSingleValuedString.TabStop = False
        Me.grpSingleValuedString.Text = "Single Valued String Editor"
        Me.grpSingleValuedString.Visible = False
        '
        'svsOther
        '
        Me.svsOther.AllowClear = True
        Me.svsOther.AttributeName = Nothing
        Me.svsOther.Location = New System.Drawing.Point(142, 30)
        Me.svsOther.MaxLength = 2147483647
        Me.svsOther.ModifyMode = BulkModifyTemplate.ModifyModes.None
        Me.svsOther.MultiLine = True
        Me.svsOther.Name = "svsOther"
        Me.svsOther.Size = New System.Drawing.Size(288, 64)
        Me.svsOther.TabIndex = 2
        Me.svsOther.Value = ""
        '
        'lblPropertyName
        '
        Me.lblPropertyName.Location = New System.Drawing.Point(11, 30)
        Me.lblPropertyName.Name = "lblPropertyName"
        Me.lblPropertyName.Size = New System.Drawing.Size(125, 67)
        Me.lblPropertyName.TabIndex = 0
        Me.lblPropertyName.Text = "My Attribute Name:"
        '
        'grpBlnEditor
        '
        Me.grpBlnEditor.Controls.Add(Me.pnlBln)
        Me.grpBlnEditor.Controls.Add(Me.chkBlnEnable)
        Me.grpBlnEditor.Location = New System.Drawing.Point(9, 97)
        Me.grpBlnEditor.Name = "grpBlnEditor"
        Me.grpBlnEditor.Size = New System.Drawing.Size(436, 339)
        Me.grpBlnEditor.TabIndex = 15
        Me.grpBlnEditor.TabStop = False
        Me.grpBlnEditor.Text = "Boolean Editor"
        Me.grpBlnEditor.Visible = False
        '
        'pnlBln
        '
        Me.pnlBln.Controls.Add(Me.lblBln)
        Me.pnlBln.Controls.Add(Me.optBlnNotSet)
        Me.pnlBln.Controls.Add(Me.optBlnFalse)
        Me.pnlBln.Controls.Add(Me.optBlnTrue)
        Me.pnlBln.Enabled = False
        Me.pnlBln.Location = New System.Drawing.Point(35, 30)
        Me.pnlBln.Name = "pnlBln"
        Me.pnlBln.Size = New System.Drawing.Size(385, 113)
        Me.pnlBln.TabIndex = 3
        '
        'lblBln
        '
        Me.lblBln.AutoSize = True
        Me.lblBln.Location = New System.Drawing.Point(0, 13)
        Me.lblBln.Name = "lblBln"
        Me.lblBln.Size = New System.Drawing.Size(80, 13)
        Me.lblBln.TabIndex = 3
        Me.lblBln.Text = "Attribute Name:"
        '
        'optBlnNotSet
        '
        Me.optBlnNotSet.AutoSize = True
        Me.optBlnNotSet.Checked = True
        Me.optBlnNotSet.Location = New System.Drawing.Point(3, 81)
        Me.optBlnNotSet.Name = "optBlnNotSet"
        Me.optBlnNotSet.Size = New System.Drawing.Size(61, 17)
        Me.optBlnNotSet.TabIndex = 2
        Me.optBlnNotSet.TabStop = True
        Me.optBlnNotSet.Text = "Not Set"
        Me.optBlnNotSet.UseVisualStyleBackColor = True
        '
        'optBlnFalse
        '
        Me.optBlnFalse.AutoSize = True
        Me.optBlnFalse.Location = New System.Drawing.Point(3, 58)
        Me.optBlnFalse.Name = "optBlnFalse"
        Me.optBlnFalse.Size = New System.Drawing.Size(50, 17)
        Me.optBlnFalse.TabIndex = 1
        Me.optBlnFalse.Text = "False"
        Me.optBlnFalse.UseVisualStyleBackColor = True
        '
        'optBlnTrue
        '
        Me.optBlnTrue.AutoSize = True
        Me.optBlnTrue.Location = New System.Drawing.Point(3, 35)
        Me.optBlnTrue.Name = "optBlnTrue"
        Me.optBlnTrue.Size = New System.Drawing.Size(47, 17)
        Me.optBlnTrue.TabIndex = 0
        Me.optBlnTrue.Text = "True"
        Me.optBlnTrue.UseVisualStyleBackColor = True
        '
        'chkBlnEnable
        '
        Me.chkBlnEnable.AutoSize = True
        Me.chkBlnEnable.Location = New System.Drawing.Point(14, 43)
        Me.chkBlnEnable.Name = "chkBlnEnable"
        Me.chkBlnEnable.Size = New System.Drawing.Size(15, 14)
        Me.chkBlnEnable.TabIndex = 0
        Me.chkBlnEnable.UseVisualStyleBackColor = True
        '
        'LoadAttributeWait1
        '
        Me.LoadAttributeWait1.Location = New System.Drawing.Point(151, 404)
        Me.LoadAttributeWait1.Name = "LoadAttributeWait1"
        Me.LoadAttributeWait1.Size = New System.Drawing.Size(194, 63)
        Me.LoadAttributeWait1.TabIndex = 9
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "photo_portrait.png")
        '
        'bttnOK
        '
        Me.bttnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnOK.Location = New System.Drawing.Point(279, 532)
        Me.bttnOK.Name = "bttnOK"
        Me.bttnOK.Size = New System.Drawing.Size(75, 23)
        Me.bttnOK.TabIndex = 2
        Me.bttnOK.Text = "&Update"
        Me.bttnOK.UseVisualStyleBackColor = True
        '
        'bttnCancel
        '
        Me.bttnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnCancel.Location = New System.Drawing.Point(360, 532)
        Me.bttnCancel.Name = "bttnCancel"
        Me.bttnCancel.Size = New System.Drawing.Size(75, 23)
        Me.bttnCancel.TabIndex = 3
        Me.bttnCancel.Text = "&Cancel"
        Me.bttnCancel.UseVisualStyleBackColor = True
        '
        'bwkSchema
        '
        Me.bwkSchema.WorkerSupportsCancellation = True
        '
        'frmBulkModify
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(469, 567)
        Me.Controls.Add(Me.bttnCancel)
        Me.Controls.Add(Me.bttnOK)
        Me.Controls.Add(Me.TabC)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmBulkModify"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bulk Modify User Attributes"
        Me.TabC.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAddress.ResumeLayout(False)
        Me.tabAddress.PerformLayout()
        Me.tabAccount.ResumeLayout(False)
        Me.tabAccount.PerformLayout()
        Me.grpAccountExpires.ResumeLayout(False)
        Me.grpAccountExpires.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tabProfile.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tabTelephones.ResumeLayout(False)
        Me.tabTelephones.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.tabOrganization.ResumeLayout(False)
        Me.tabOrganization.PerformLayout()
        Me.pnlManager.ResumeLayout(False)
        Me.pnlManager.PerformLayout()
        Me.tabLogonHours.ResumeLayout(False)
        Me.tabLogonHours.PerformLayout()
        Me.tabMemberOf.ResumeLayout(False)
        Me.tabMemberOf.PerformLayout()
        CType(Me.gvGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAction.ResumeLayout(False)
        Me.grpAction.PerformLayout()
        Me.tabDialIn.ResumeLayout(False)
        Me.tabDialIn.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.tabEnvironment.ResumeLayout(False)
        Me.grpClientDevices.ResumeLayout(False)
        Me.grpClientDevices.PerformLayout()
        Me.grpStartingProgram.ResumeLayout(False)
        Me.grpStartingProgram.PerformLayout()
        Me.tabSessions.ResumeLayout(False)
        Me.tabSessions.PerformLayout()
        CType(Me.numIdleMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numIdleHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numIdleDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numActiveMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numActiveHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numActiveDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumEndMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numEndHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numEndDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAllowReconnection.ResumeLayout(False)
        Me.pnlAllowReconnection.PerformLayout()
        Me.pnlSessionLimitReached.ResumeLayout(False)
        Me.pnlSessionLimitReached.PerformLayout()
        Me.tabRemoteControl.ResumeLayout(False)
        Me.tabRemoteControl.PerformLayout()
        Me.pnlRemoteControl.ResumeLayout(False)
        Me.pnlRemoteControl.PerformLayout()
        Me.grpLevelOfControl.ResumeLayout(False)
        Me.grpLevelOfControl.PerformLayout()
        Me.tabTerminalServices.ResumeLayout(False)
        Me.tabTerminalServices.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.tabOther.ResumeLayout(False)
        Me.tabOther.PerformLayout()
        Me.grpDNEditor.ResumeLayout(False)
        Me.grpMultivaluedEditor.ResumeLayout(False)
        Me.grpMVDN.ResumeLayout(False)
        Me.grpOctetStringEditor.ResumeLayout(False)
        Me.grpSingleValuedString.ResumeLayout(False)
        Me.grpBlnEditor.ResumeLayout(False)
        Me.grpBlnEditor.PerformLayout()
        Me.pnlBln.ResumeLayout(False)
        Me.pnlBln.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
