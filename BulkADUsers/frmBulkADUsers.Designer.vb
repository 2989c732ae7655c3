Partial Class frmBulkADUsers
    Inherits System.Windows.Forms.Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBulkADUsers))
        Me.gvUsers = New System.Windows.Forms.DataGridView
        Me.bttnChangePassword = New System.Windows.Forms.Button
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.chkUnique = New System.Windows.Forms.CheckBox
        Me.chkForceChange = New System.Windows.Forms.CheckBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GetUsersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FromListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FromGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FromOUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FromQueryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasswordGenerationOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfigToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsView = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolbarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UserAttributesInGridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UseFriendlyNamesInGridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BulkModifyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ModifyAttributesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnableUsersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisableUsersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UnlockUsersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MoveUsersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CSVUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditInExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RollbackModificationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AllowModificationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CancelModificationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ApplyModificationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PropertiesToLoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TABSeperatedTXTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MicrosoftExcelXLSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ScriptsMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.bttnEnableAccounts = New System.Windows.Forms.Button
        Me.bttnDisableAccounts = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.imgGrid = New System.Windows.Forms.ImageList(Me.components)
        Me.bttnUnlock = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.tsStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsDomain = New System.Windows.Forms.ToolStripStatusLabel
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn
        Me.pnlControls = New System.Windows.Forms.Panel
        Me.lnkPassword = New System.Windows.Forms.LinkLabel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tslGetUsers = New System.Windows.Forms.ToolStripLabel
        Me.tsbFromOU = New System.Windows.Forms.ToolStripButton
        Me.tsbFromGroup = New System.Windows.Forms.ToolStripButton
        Me.tsbFromList = New System.Windows.Forms.ToolStripButton
        Me.tsbFromQuery = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tslGrid = New System.Windows.Forms.ToolStripLabel
        Me.tsbAllowEdit = New System.Windows.Forms.ToolStripButton
        Me.tsbUndoEdit = New System.Windows.Forms.ToolStripButton
        Me.tsbApplyModifications = New System.Windows.Forms.ToolStripButton
        Me.tsbRefresh = New System.Windows.Forms.ToolStripButton
        Me.tsbClear = New System.Windows.Forms.ToolStripButton
        Me.tssBulkModify = New System.Windows.Forms.ToolStripSeparator
        Me.tslBulkModify = New System.Windows.Forms.ToolStripLabel
        Me.tsbCSVUpdate = New System.Windows.Forms.ToolStripButton
        Me.tsbEditInExcel = New System.Windows.Forms.ToolStripButton
        Me.tsbRollback = New System.Windows.Forms.ToolStripButton
        Me.tsbMove = New System.Windows.Forms.ToolStripButton
        Me.tsbBulkModify = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tslExport = New System.Windows.Forms.ToolStripLabel
        Me.tsbExportToExcel = New System.Windows.Forms.ToolStripButton
        Me.tsbExportToCSV = New System.Windows.Forms.ToolStripButton
        Me.tsbExportToTSV = New System.Windows.Forms.ToolStripButton
        Me.bwkAcquireUsers = New System.ComponentModel.BackgroundWorker
        Me.pnlStatus = New System.Windows.Forms.Panel
        Me.pnlStatusData = New System.Windows.Forms.Panel
        Me.picScript = New System.Windows.Forms.PictureBox
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.pbStatus = New System.Windows.Forms.ProgressBar
        Me.lnkCancel = New System.Windows.Forms.LinkLabel
        Me.picUsers = New System.Windows.Forms.PictureBox
        Me.picPasswords = New System.Windows.Forms.PictureBox
        Me.picUnlock = New System.Windows.Forms.PictureBox
        Me.picDisable = New System.Windows.Forms.PictureBox
        Me.picEnable = New System.Windows.Forms.PictureBox
        Me.picUpdate = New System.Windows.Forms.PictureBox
        Me.lblProgress = New System.Windows.Forms.Label
        Me.picRefresh = New System.Windows.Forms.PictureBox
        Me.picMove = New System.Windows.Forms.PictureBox
        Me.lblStatusDetail = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.bwkUpdateUsers = New System.ComponentModel.BackgroundWorker
        Me.bwkVersionCheck = New System.ComponentModel.BackgroundWorker
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.gvUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.pnlControls.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.pnlStatus.SuspendLayout()
        Me.pnlStatusData.SuspendLayout()
        CType(Me.picScript, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPasswords, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUnlock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDisable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEnable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMove, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gvUsers
        '
        Me.gvUsers.AllowUserToAddRows = False
        Me.gvUsers.AllowUserToOrderColumns = True
        Me.gvUsers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gvUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gvUsers.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.gvUsers.Location = New System.Drawing.Point(0, 164)
        Me.gvUsers.Name = "gvUsers"
        Me.gvUsers.RowHeadersVisible = False
        Me.gvUsers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gvUsers.Size = New System.Drawing.Size(662, 224)
        Me.gvUsers.TabIndex = 0
        '
        'bttnChangePassword
        '
        Me.bttnChangePassword.Image = My.Resources.Resources.keys2
        Me.bttnChangePassword.Location = New System.Drawing.Point(241, 19)
        Me.bttnChangePassword.Name = "bttnChangePassword"
        Me.bttnChangePassword.Size = New System.Drawing.Size(98, 36)
        Me.bttnChangePassword.TabIndex = 2
        Me.bttnChangePassword.Text = "Change Passwords"
        Me.bttnChangePassword.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bttnChangePassword.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.Enabled = False
        Me.txtPassword.Location = New System.Drawing.Point(16, 26)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(219, 20)
        Me.txtPassword.TabIndex = 3
        '
        'chkUnique
        '
        Me.chkUnique.AutoSize = True
        Me.chkUnique.Checked = True
        Me.chkUnique.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUnique.Location = New System.Drawing.Point(16, 77)
        Me.chkUnique.Name = "chkUnique"
        Me.chkUnique.Size = New System.Drawing.Size(227, 17)
        Me.chkUnique.TabIndex = 4
        Me.chkUnique.Text = "Generate a unique password for each user"
        Me.chkUnique.UseVisualStyleBackColor = True
        '
        'chkForceChange
        '
        Me.chkForceChange.Checked = True
        Me.chkForceChange.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkForceChange.Location = New System.Drawing.Point(16, 54)
        Me.chkForceChange.Name = "chkForceChange"
        Me.chkForceChange.Size = New System.Drawing.Size(219, 17)
        Me.chkForceChange.TabIndex = 9
        Me.chkForceChange.Text = "Force Password Change at Logon"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.tsView, Me.BulkModifyToolStripMenuItem, Me.GridToolStripMenuItem, Me.ScriptsMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(662, 24)
        Me.MenuStrip1.TabIndex = 10
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectToolStripMenuItem, Me.GetUsersToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.ToolStripMenuItem1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ConnectToolStripMenuItem
        '
        Me.ConnectToolStripMenuItem.Image = My.Resources.Resources.earth_connection
        Me.ConnectToolStripMenuItem.Name = "ConnectToolStripMenuItem"
        Me.ConnectToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.ConnectToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ConnectToolStripMenuItem.Text = "Connect"
        '
        'GetUsersToolStripMenuItem
        '
        Me.GetUsersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FromListToolStripMenuItem, Me.FromGroupToolStripMenuItem, Me.FromOUToolStripMenuItem, Me.FromQueryToolStripMenuItem})
        Me.GetUsersToolStripMenuItem.Image = My.Resources.Resources.users3
        Me.GetUsersToolStripMenuItem.Name = "GetUsersToolStripMenuItem"
        Me.GetUsersToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.GetUsersToolStripMenuItem.Text = "Get Users"
        '
        'FromListToolStripMenuItem
        '
        Me.FromListToolStripMenuItem.Image = My.Resources.Resources.List_NumberedHS
        Me.FromListToolStripMenuItem.Name = "FromListToolStripMenuItem"
        Me.FromListToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.FromListToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FromListToolStripMenuItem.Text = "From List"
        '
        'FromGroupToolStripMenuItem
        '
        Me.FromGroupToolStripMenuItem.Image = My.Resources.Resources.users3
        Me.FromGroupToolStripMenuItem.Name = "FromGroupToolStripMenuItem"
        Me.FromGroupToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.FromGroupToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FromGroupToolStripMenuItem.Text = "From Group"
        '
        'FromOUToolStripMenuItem
        '
        Me.FromOUToolStripMenuItem.Image = My.Resources.Resources.OrgChartHS
        Me.FromOUToolStripMenuItem.Name = "FromOUToolStripMenuItem"
        Me.FromOUToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.FromOUToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FromOUToolStripMenuItem.Text = "From OU"
        '
        'FromQueryToolStripMenuItem
        '
        Me.FromQueryToolStripMenuItem.Image = My.Resources.Resources.find
        Me.FromQueryToolStripMenuItem.Name = "FromQueryToolStripMenuItem"
        Me.FromQueryToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.FromQueryToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FromQueryToolStripMenuItem.Text = "From Query"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PasswordGenerationOptionsToolStripMenuItem, Me.ConfigToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Image = My.Resources.Resources.wrench
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'PasswordGenerationOptionsToolStripMenuItem
        '
        Me.PasswordGenerationOptionsToolStripMenuItem.Image = My.Resources.Resources.gear
        Me.PasswordGenerationOptionsToolStripMenuItem.Name = "PasswordGenerationOptionsToolStripMenuItem"
        Me.PasswordGenerationOptionsToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.PasswordGenerationOptionsToolStripMenuItem.Text = "Password Generation Options"
        '
        'ConfigToolStripMenuItem
        '
        Me.ConfigToolStripMenuItem.Image = My.Resources.Resources.wrench
        Me.ConfigToolStripMenuItem.Name = "ConfigToolStripMenuItem"
        Me.ConfigToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.ConfigToolStripMenuItem.Text = "Bulk Modify Config"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(120, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'tsView
        '
        Me.tsView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolbarToolStripMenuItem, Me.PasswordToolStripMenuItem, Me.UserAttributesInGridToolStripMenuItem, Me.UseFriendlyNamesInGridToolStripMenuItem})
        Me.tsView.Name = "tsView"
        Me.tsView.Size = New System.Drawing.Size(44, 20)
        Me.tsView.Text = "&View"
        '
        'ToolbarToolStripMenuItem
        '
        Me.ToolbarToolStripMenuItem.Checked = True
        Me.ToolbarToolStripMenuItem.CheckOnClick = True
        Me.ToolbarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolbarToolStripMenuItem.Name = "ToolbarToolStripMenuItem"
        Me.ToolbarToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.ToolbarToolStripMenuItem.Text = "Toolbar"
        '
        'PasswordToolStripMenuItem
        '
        Me.PasswordToolStripMenuItem.Checked = True
        Me.PasswordToolStripMenuItem.CheckOnClick = True
        Me.PasswordToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PasswordToolStripMenuItem.Name = "PasswordToolStripMenuItem"
        Me.PasswordToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.PasswordToolStripMenuItem.Text = "Password Changer"
        '
        'UserAttributesInGridToolStripMenuItem
        '
        Me.UserAttributesInGridToolStripMenuItem.Checked = True
        Me.UserAttributesInGridToolStripMenuItem.CheckOnClick = True
        Me.UserAttributesInGridToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UserAttributesInGridToolStripMenuItem.Name = "UserAttributesInGridToolStripMenuItem"
        Me.UserAttributesInGridToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.UserAttributesInGridToolStripMenuItem.Text = "User Attributes in Grid"
        '
        'UseFriendlyNamesInGridToolStripMenuItem
        '
        Me.UseFriendlyNamesInGridToolStripMenuItem.CheckOnClick = True
        Me.UseFriendlyNamesInGridToolStripMenuItem.Name = "UseFriendlyNamesInGridToolStripMenuItem"
        Me.UseFriendlyNamesInGridToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.UseFriendlyNamesInGridToolStripMenuItem.Text = "Use Friendly Names in Grid"
        '
        'BulkModifyToolStripMenuItem
        '
        Me.BulkModifyToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModifyAttributesToolStripMenuItem, Me.EnableUsersToolStripMenuItem, Me.DisableUsersToolStripMenuItem, Me.UnlockUsersToolStripMenuItem, Me.MoveUsersToolStripMenuItem, Me.CSVUpdateToolStripMenuItem, Me.EditInExcelToolStripMenuItem, Me.RollbackModificationsToolStripMenuItem})
        Me.BulkModifyToolStripMenuItem.Name = "BulkModifyToolStripMenuItem"
        Me.BulkModifyToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.BulkModifyToolStripMenuItem.Text = "&Update"
        '
        'ModifyAttributesToolStripMenuItem
        '
        Me.ModifyAttributesToolStripMenuItem.Image = My.Resources.Resources.form_blue
        Me.ModifyAttributesToolStripMenuItem.Name = "ModifyAttributesToolStripMenuItem"
        Me.ModifyAttributesToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ModifyAttributesToolStripMenuItem.Text = "Bulk Modify"
        '
        'EnableUsersToolStripMenuItem
        '
        Me.EnableUsersToolStripMenuItem.Image = My.Resources.Resources.user2
        Me.EnableUsersToolStripMenuItem.Name = "EnableUsersToolStripMenuItem"
        Me.EnableUsersToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.EnableUsersToolStripMenuItem.Text = "Enable Users"
        '
        'DisableUsersToolStripMenuItem
        '
        Me.DisableUsersToolStripMenuItem.Image = My.Resources.Resources.user1
        Me.DisableUsersToolStripMenuItem.Name = "DisableUsersToolStripMenuItem"
        Me.DisableUsersToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.DisableUsersToolStripMenuItem.Text = "Disable Users"
        '
        'UnlockUsersToolStripMenuItem
        '
        Me.UnlockUsersToolStripMenuItem.Image = My.Resources.Resources.user2_lock
        Me.UnlockUsersToolStripMenuItem.Name = "UnlockUsersToolStripMenuItem"
        Me.UnlockUsersToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.UnlockUsersToolStripMenuItem.Text = "Unlock Users"
        '
        'MoveUsersToolStripMenuItem
        '
        Me.MoveUsersToolStripMenuItem.Image = My.Resources.Resources.user1_into
        Me.MoveUsersToolStripMenuItem.Name = "MoveUsersToolStripMenuItem"
        Me.MoveUsersToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.MoveUsersToolStripMenuItem.Text = "Move Users"
        '
        'CSVUpdateToolStripMenuItem
        '
        Me.CSVUpdateToolStripMenuItem.Image = My.Resources.Resources.icon_csv_edit
        Me.CSVUpdateToolStripMenuItem.Name = "CSVUpdateToolStripMenuItem"
        Me.CSVUpdateToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.CSVUpdateToolStripMenuItem.Text = "CSV Update"
        '
        'EditInExcelToolStripMenuItem
        '
        Me.EditInExcelToolStripMenuItem.Enabled = False
        Me.EditInExcelToolStripMenuItem.Image = My.Resources.Resources.excel_edit
        Me.EditInExcelToolStripMenuItem.Name = "EditInExcelToolStripMenuItem"
        Me.EditInExcelToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.EditInExcelToolStripMenuItem.Text = "Edit In Excel"
        '
        'RollbackModificationsToolStripMenuItem
        '
        Me.RollbackModificationsToolStripMenuItem.Image = My.Resources.Resources.undo
        Me.RollbackModificationsToolStripMenuItem.Name = "RollbackModificationsToolStripMenuItem"
        Me.RollbackModificationsToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.RollbackModificationsToolStripMenuItem.Text = "Rollback Modifications"
        '
        'GridToolStripMenuItem
        '
        Me.GridToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshToolStripMenuItem, Me.ClearListToolStripMenuItem, Me.AllowModificationsToolStripMenuItem, Me.CancelModificationsToolStripMenuItem, Me.ApplyModificationsToolStripMenuItem, Me.PropertiesToLoadToolStripMenuItem, Me.ExportListToolStripMenuItem})
        Me.GridToolStripMenuItem.Name = "GridToolStripMenuItem"
        Me.GridToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.GridToolStripMenuItem.Text = "&Grid"
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Image = My.Resources.Resources.table_refresh
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'ClearListToolStripMenuItem
        '
        Me.ClearListToolStripMenuItem.Image = My.Resources.Resources.table
        Me.ClearListToolStripMenuItem.Name = "ClearListToolStripMenuItem"
        Me.ClearListToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.ClearListToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ClearListToolStripMenuItem.Text = "Clear Grid"
        '
        'AllowModificationsToolStripMenuItem
        '
        Me.AllowModificationsToolStripMenuItem.Image = My.Resources.Resources.EditTableHS
        Me.AllowModificationsToolStripMenuItem.Name = "AllowModificationsToolStripMenuItem"
        Me.AllowModificationsToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.AllowModificationsToolStripMenuItem.Text = "Allow Modifications"
        '
        'CancelModificationsToolStripMenuItem
        '
        Me.CancelModificationsToolStripMenuItem.Enabled = False
        Me.CancelModificationsToolStripMenuItem.Image = My.Resources.Resources.RestartHS
        Me.CancelModificationsToolStripMenuItem.Name = "CancelModificationsToolStripMenuItem"
        Me.CancelModificationsToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.CancelModificationsToolStripMenuItem.Text = "Cancel Modifications"
        '
        'ApplyModificationsToolStripMenuItem
        '
        Me.ApplyModificationsToolStripMenuItem.Enabled = False
        Me.ApplyModificationsToolStripMenuItem.Image = My.Resources.Resources.gear_information
        Me.ApplyModificationsToolStripMenuItem.Name = "ApplyModificationsToolStripMenuItem"
        Me.ApplyModificationsToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ApplyModificationsToolStripMenuItem.Text = "Apply Modifications"
        '
        'PropertiesToLoadToolStripMenuItem
        '
        Me.PropertiesToLoadToolStripMenuItem.Image = My.Resources.Resources.form_green
        Me.PropertiesToLoadToolStripMenuItem.Name = "PropertiesToLoadToolStripMenuItem"
        Me.PropertiesToLoadToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.PropertiesToLoadToolStripMenuItem.Text = "Properties To Load"
        '
        'ExportListToolStripMenuItem
        '
        Me.ExportListToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CSVToolStripMenuItem, Me.TABSeperatedTXTToolStripMenuItem, Me.MicrosoftExcelXLSToolStripMenuItem})
        Me.ExportListToolStripMenuItem.Name = "ExportListToolStripMenuItem"
        Me.ExportListToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ExportListToolStripMenuItem.Text = "Export Grid"
        '
        'CSVToolStripMenuItem
        '
        Me.CSVToolStripMenuItem.Image = My.Resources.Resources.icon_csv
        Me.CSVToolStripMenuItem.Name = "CSVToolStripMenuItem"
        Me.CSVToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.CSVToolStripMenuItem.Text = "Comma-Separated (*.CSV)"
        '
        'TABSeperatedTXTToolStripMenuItem
        '
        Me.TABSeperatedTXTToolStripMenuItem.Image = My.Resources.Resources.icons16x16txt
        Me.TABSeperatedTXTToolStripMenuItem.Name = "TABSeperatedTXTToolStripMenuItem"
        Me.TABSeperatedTXTToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.TABSeperatedTXTToolStripMenuItem.Text = "TAB-Separated (*.TXT)"
        '
        'MicrosoftExcelXLSToolStripMenuItem
        '
        Me.MicrosoftExcelXLSToolStripMenuItem.Image = My.Resources.Resources.excel1
        Me.MicrosoftExcelXLSToolStripMenuItem.Name = "MicrosoftExcelXLSToolStripMenuItem"
        Me.MicrosoftExcelXLSToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.MicrosoftExcelXLSToolStripMenuItem.Text = "Microsoft Excel (*.XLS)"
        '
        'ScriptsMenuItem
        '
        Me.ScriptsMenuItem.Name = "ScriptsMenuItem"
        Me.ScriptsMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.ScriptsMenuItem.Text = "&Scripts"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = My.Resources.Resources.about
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'bttnEnableAccounts
        '
        Me.bttnEnableAccounts.Image = My.Resources.Resources.user2
        Me.bttnEnableAccounts.Location = New System.Drawing.Point(360, 19)
        Me.bttnEnableAccounts.Name = "bttnEnableAccounts"
        Me.bttnEnableAccounts.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.bttnEnableAccounts.Size = New System.Drawing.Size(98, 23)
        Me.bttnEnableAccounts.TabIndex = 11
        Me.bttnEnableAccounts.Text = "Enable"
        Me.bttnEnableAccounts.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bttnEnableAccounts.UseVisualStyleBackColor = True
        '
        'bttnDisableAccounts
        '
        Me.bttnDisableAccounts.Image = My.Resources.Resources.user1
        Me.bttnDisableAccounts.Location = New System.Drawing.Point(360, 48)
        Me.bttnDisableAccounts.Name = "bttnDisableAccounts"
        Me.bttnDisableAccounts.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.bttnDisableAccounts.Size = New System.Drawing.Size(98, 23)
        Me.bttnDisableAccounts.TabIndex = 12
        Me.bttnDisableAccounts.Text = "Disable"
        Me.bttnDisableAccounts.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bttnDisableAccounts.UseVisualStyleBackColor = True
        '
        'imgGrid
        '
        Me.imgGrid.ImageStream = CType(resources.GetObject("imgGrid.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgGrid.TransparentColor = System.Drawing.Color.Transparent
        Me.imgGrid.Images.SetKeyName(0, "enabledUser.png")
        Me.imgGrid.Images.SetKeyName(1, "disabledUser.png")
        Me.imgGrid.Images.SetKeyName(2, "user1_lock.png")
        Me.imgGrid.Images.SetKeyName(3, "scroll_run.png")
        '
        'bttnUnlock
        '
        Me.bttnUnlock.Image = My.Resources.Resources.user2_lock
        Me.bttnUnlock.Location = New System.Drawing.Point(360, 77)
        Me.bttnUnlock.Name = "bttnUnlock"
        Me.bttnUnlock.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.bttnUnlock.Size = New System.Drawing.Size(98, 23)
        Me.bttnUnlock.TabIndex = 14
        Me.bttnUnlock.Text = "Unlock"
        Me.bttnUnlock.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bttnUnlock.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsStatus, Me.tsDomain})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 388)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(662, 22)
        Me.StatusStrip1.TabIndex = 15
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsStatus
        '
        Me.tsStatus.DoubleClickEnabled = True
        Me.tsStatus.Name = "tsStatus"
        Me.tsStatus.Size = New System.Drawing.Size(39, 17)
        Me.tsStatus.Text = "Ready"
        '
        'tsDomain
        '
        Me.tsDomain.Name = "tsDomain"
        Me.tsDomain.Size = New System.Drawing.Size(608, 17)
        Me.tsDomain.Spring = True
        Me.tsDomain.Text = "Connected To:"
        Me.tsDomain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.Image = My.Resources.Resources.users3
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Width = 30
        '
        'pnlControls
        '
        Me.pnlControls.Controls.Add(Me.txtPassword)
        Me.pnlControls.Controls.Add(Me.chkForceChange)
        Me.pnlControls.Controls.Add(Me.bttnUnlock)
        Me.pnlControls.Controls.Add(Me.bttnChangePassword)
        Me.pnlControls.Controls.Add(Me.chkUnique)
        Me.pnlControls.Controls.Add(Me.bttnDisableAccounts)
        Me.pnlControls.Controls.Add(Me.bttnEnableAccounts)
        Me.pnlControls.Controls.Add(Me.lnkPassword)
        Me.pnlControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlControls.Location = New System.Drawing.Point(0, 49)
        Me.pnlControls.Name = "pnlControls"
        Me.pnlControls.Size = New System.Drawing.Size(662, 115)
        Me.pnlControls.TabIndex = 16
        '
        'lnkPassword
        '
        Me.lnkPassword.AutoSize = True
        Me.lnkPassword.LinkColor = System.Drawing.SystemColors.ControlText
        Me.lnkPassword.Location = New System.Drawing.Point(13, 10)
        Me.lnkPassword.Name = "lnkPassword"
        Me.lnkPassword.Size = New System.Drawing.Size(56, 13)
        Me.lnkPassword.TabIndex = 15
        Me.lnkPassword.TabStop = True
        Me.lnkPassword.Text = "Password:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslGetUsers, Me.tsbFromOU, Me.tsbFromGroup, Me.tsbFromList, Me.tsbFromQuery, Me.ToolStripSeparator4, Me.tslGrid, Me.tsbAllowEdit, Me.tsbUndoEdit, Me.tsbApplyModifications, Me.tsbRefresh, Me.tsbClear, Me.tssBulkModify, Me.tslBulkModify, Me.tsbCSVUpdate, Me.tsbEditInExcel, Me.tsbRollback, Me.tsbMove, Me.tsbBulkModify, Me.ToolStripSeparator3, Me.tslExport, Me.tsbExportToExcel, Me.tsbExportToCSV, Me.tsbExportToTSV})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(662, 25)
        Me.ToolStrip1.TabIndex = 19
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tslGetUsers
        '
        Me.tslGetUsers.Name = "tslGetUsers"
        Me.tslGetUsers.Size = New System.Drawing.Size(56, 22)
        Me.tslGetUsers.Text = "Get Users"
        '
        'tsbFromOU
        '
        Me.tsbFromOU.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFromOU.Image = My.Resources.Resources.OrgChartHS
        Me.tsbFromOU.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFromOU.Name = "tsbFromOU"
        Me.tsbFromOU.Size = New System.Drawing.Size(23, 22)
        Me.tsbFromOU.Text = "Get users from OU"
        '
        'tsbFromGroup
        '
        Me.tsbFromGroup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFromGroup.Image = My.Resources.Resources.users3
        Me.tsbFromGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFromGroup.Name = "tsbFromGroup"
        Me.tsbFromGroup.Size = New System.Drawing.Size(23, 22)
        Me.tsbFromGroup.Text = "Get users from group"
        '
        'tsbFromList
        '
        Me.tsbFromList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFromList.Image = My.Resources.Resources.List_NumberedHS
        Me.tsbFromList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFromList.Name = "tsbFromList"
        Me.tsbFromList.Size = New System.Drawing.Size(23, 22)
        Me.tsbFromList.Text = "Get users from list"
        '
        'tsbFromQuery
        '
        Me.tsbFromQuery.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFromQuery.Image = My.Resources.Resources.find
        Me.tsbFromQuery.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFromQuery.Name = "tsbFromQuery"
        Me.tsbFromQuery.Size = New System.Drawing.Size(23, 22)
        Me.tsbFromQuery.Text = "Get users from query"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.AutoSize = False
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(20, 25)
        '
        'tslGrid
        '
        Me.tslGrid.Name = "tslGrid"
        Me.tslGrid.Size = New System.Drawing.Size(29, 22)
        Me.tslGrid.Text = "Grid"
        '
        'tsbAllowEdit
        '
        Me.tsbAllowEdit.CheckOnClick = True
        Me.tsbAllowEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAllowEdit.Image = My.Resources.Resources.EditTableHS
        Me.tsbAllowEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAllowEdit.Name = "tsbAllowEdit"
        Me.tsbAllowEdit.Size = New System.Drawing.Size(23, 22)
        Me.tsbAllowEdit.Text = "Allow Modifications"
        '
        'tsbUndoEdit
        '
        Me.tsbUndoEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUndoEdit.Enabled = False
        Me.tsbUndoEdit.Image = My.Resources.Resources.RestartHS
        Me.tsbUndoEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUndoEdit.Name = "tsbUndoEdit"
        Me.tsbUndoEdit.Size = New System.Drawing.Size(23, 22)
        Me.tsbUndoEdit.Text = "Undo Modifications"
        '
        'tsbApplyModifications
        '
        Me.tsbApplyModifications.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbApplyModifications.Enabled = False
        Me.tsbApplyModifications.Image = My.Resources.Resources.gear_information
        Me.tsbApplyModifications.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbApplyModifications.Name = "tsbApplyModifications"
        Me.tsbApplyModifications.Size = New System.Drawing.Size(23, 22)
        Me.tsbApplyModifications.Text = "Apply Modifications"
        '
        'tsbRefresh
        '
        Me.tsbRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRefresh.Image = My.Resources.Resources.table_refresh
        Me.tsbRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRefresh.Name = "tsbRefresh"
        Me.tsbRefresh.Size = New System.Drawing.Size(23, 22)
        Me.tsbRefresh.Text = "Refresh"
        '
        'tsbClear
        '
        Me.tsbClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClear.Image = My.Resources.Resources.table
        Me.tsbClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClear.Name = "tsbClear"
        Me.tsbClear.Size = New System.Drawing.Size(23, 22)
        Me.tsbClear.Text = "Clear Grid"
        '
        'tssBulkModify
        '
        Me.tssBulkModify.AutoSize = False
        Me.tssBulkModify.Name = "tssBulkModify"
        Me.tssBulkModify.Size = New System.Drawing.Size(20, 25)
        '
        'tslBulkModify
        '
        Me.tslBulkModify.Name = "tslBulkModify"
        Me.tslBulkModify.Size = New System.Drawing.Size(45, 22)
        Me.tslBulkModify.Text = "Update"
        '
        'tsbCSVUpdate
        '
        Me.tsbCSVUpdate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCSVUpdate.Image = My.Resources.Resources.icon_csv_edit
        Me.tsbCSVUpdate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCSVUpdate.Name = "tsbCSVUpdate"
        Me.tsbCSVUpdate.Size = New System.Drawing.Size(23, 22)
        Me.tsbCSVUpdate.Text = "CSV Update"
        '
        'tsbEditInExcel
        '
        Me.tsbEditInExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditInExcel.Image = My.Resources.Resources.excel_edit
        Me.tsbEditInExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditInExcel.Name = "tsbEditInExcel"
        Me.tsbEditInExcel.Size = New System.Drawing.Size(23, 22)
        Me.tsbEditInExcel.Text = "Edit in Excel"
        '
        'tsbRollback
        '
        Me.tsbRollback.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRollback.Image = My.Resources.Resources.undo
        Me.tsbRollback.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRollback.Name = "tsbRollback"
        Me.tsbRollback.Size = New System.Drawing.Size(23, 22)
        Me.tsbRollback.Text = "Rollback"
        '
        'tsbMove
        '
        Me.tsbMove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbMove.Image = My.Resources.Resources.user1_into
        Me.tsbMove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbMove.Name = "tsbMove"
        Me.tsbMove.Size = New System.Drawing.Size(23, 22)
        Me.tsbMove.Text = "Move Users"
        '
        'tsbBulkModify
        '
        Me.tsbBulkModify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBulkModify.Image = My.Resources.Resources.form_blue
        Me.tsbBulkModify.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBulkModify.Name = "tsbBulkModify"
        Me.tsbBulkModify.Size = New System.Drawing.Size(23, 22)
        Me.tsbBulkModify.Text = "Bulk Modify"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.AutoSize = False
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(20, 25)
        '
        'tslExport
        '
        Me.tslExport.Name = "tslExport"
        Me.tslExport.Size = New System.Drawing.Size(40, 22)
        Me.tslExport.Text = "Export"
        '
        'tsbExportToExcel
        '
        Me.tsbExportToExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExportToExcel.Image = My.Resources.Resources.excel1
        Me.tsbExportToExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExportToExcel.Name = "tsbExportToExcel"
        Me.tsbExportToExcel.Size = New System.Drawing.Size(23, 22)
        Me.tsbExportToExcel.Text = "Export to Excel"
        '
        'tsbExportToCSV
        '
        Me.tsbExportToCSV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExportToCSV.Image = My.Resources.Resources.icon_csv
        Me.tsbExportToCSV.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExportToCSV.Name = "tsbExportToCSV"
        Me.tsbExportToCSV.Size = New System.Drawing.Size(23, 22)
        Me.tsbExportToCSV.Text = "Export to comma separated text file"
        '
        'tsbExportToTSV
        '
        Me.tsbExportToTSV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExportToTSV.Image = My.Resources.Resources.icons16x16txt
        Me.tsbExportToTSV.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExportToTSV.Name = "tsbExportToTSV"
        Me.tsbExportToTSV.Size = New System.Drawing.Size(23, 22)
        Me.tsbExportToTSV.Text = "Export to Tab-separated text file"
        '
        'bwkAcquireUsers
        '
        Me.bwkAcquireUsers.WorkerReportsProgress = True
        Me.bwkAcquireUsers.WorkerSupportsCancellation = True
        '
        'pnlStatus
        '
        Me.pnlStatus.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.pnlStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlStatus.Controls.Add(Me.pnlStatusData)
        Me.pnlStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlStatus.Location = New System.Drawing.Point(0, 164)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(662, 224)
        Me.pnlStatus.TabIndex = 20
        Me.pnlStatus.Visible = False
        '
        'pnlStatusData
        '
        Me.pnlStatusData.Controls.Add(Me.picScript)
        Me.pnlStatusData.Controls.Add(Me.txtStatus)
        Me.pnlStatusData.Controls.Add(Me.pbStatus)
        Me.pnlStatusData.Controls.Add(Me.lnkCancel)
        Me.pnlStatusData.Controls.Add(Me.picUsers)
        Me.pnlStatusData.Controls.Add(Me.picPasswords)
        Me.pnlStatusData.Controls.Add(Me.picUnlock)
        Me.pnlStatusData.Controls.Add(Me.picDisable)
        Me.pnlStatusData.Controls.Add(Me.picEnable)
        Me.pnlStatusData.Controls.Add(Me.picUpdate)
        Me.pnlStatusData.Controls.Add(Me.lblProgress)
        Me.pnlStatusData.Controls.Add(Me.picRefresh)
        Me.pnlStatusData.Controls.Add(Me.picMove)
        Me.pnlStatusData.Controls.Add(Me.lblStatusDetail)
        Me.pnlStatusData.Controls.Add(Me.lblStatus)
        Me.pnlStatusData.Location = New System.Drawing.Point(11, 4)
        Me.pnlStatusData.Name = "pnlStatusData"
        Me.pnlStatusData.Size = New System.Drawing.Size(638, 215)
        Me.pnlStatusData.TabIndex = 5
        '
        'picScript
        '
        Me.picScript.Image = My.Resources.Resources.scroll_run
        Me.picScript.Location = New System.Drawing.Point(6, -1)
        Me.picScript.Name = "picScript"
        Me.picScript.Size = New System.Drawing.Size(48, 60)
        Me.picScript.TabIndex = 16
        Me.picScript.TabStop = False
        Me.picScript.Visible = False
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(3, 129)
        Me.txtStatus.Multiline = True
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStatus.Size = New System.Drawing.Size(632, 71)
        Me.txtStatus.TabIndex = 14
        '
        'pbStatus
        '
        Me.pbStatus.BackColor = System.Drawing.Color.White
        Me.pbStatus.Location = New System.Drawing.Point(6, 66)
        Me.pbStatus.Name = "pbStatus"
        Me.pbStatus.Size = New System.Drawing.Size(629, 23)
        Me.pbStatus.Step = 1
        Me.pbStatus.TabIndex = 0
        '
        'lnkCancel
        '
        Me.lnkCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCancel.LinkColor = System.Drawing.Color.Blue
        Me.lnkCancel.Location = New System.Drawing.Point(437, 92)
        Me.lnkCancel.Name = "lnkCancel"
        Me.lnkCancel.Size = New System.Drawing.Size(198, 21)
        Me.lnkCancel.TabIndex = 3
        Me.lnkCancel.TabStop = True
        Me.lnkCancel.Text = "Cancel"
        Me.lnkCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'picUsers
        '
        Me.picUsers.Image = My.Resources.Resources.users4
        Me.picUsers.Location = New System.Drawing.Point(8, 0)
        Me.picUsers.Name = "picUsers"
        Me.picUsers.Size = New System.Drawing.Size(48, 60)
        Me.picUsers.TabIndex = 5
        Me.picUsers.TabStop = False
        '
        'picPasswords
        '
        Me.picPasswords.Image = My.Resources.Resources.keys3
        Me.picPasswords.Location = New System.Drawing.Point(6, 0)
        Me.picPasswords.Name = "picPasswords"
        Me.picPasswords.Size = New System.Drawing.Size(58, 60)
        Me.picPasswords.TabIndex = 10
        Me.picPasswords.TabStop = False
        Me.picPasswords.Visible = False
        '
        'picUnlock
        '
        Me.picUnlock.Image = My.Resources.Resources.user2_unlock
        Me.picUnlock.Location = New System.Drawing.Point(6, 0)
        Me.picUnlock.Name = "picUnlock"
        Me.picUnlock.Size = New System.Drawing.Size(58, 60)
        Me.picUnlock.TabIndex = 9
        Me.picUnlock.TabStop = False
        Me.picUnlock.Visible = False
        '
        'picDisable
        '
        Me.picDisable.Image = My.Resources.Resources.user11
        Me.picDisable.Location = New System.Drawing.Point(6, 0)
        Me.picDisable.Name = "picDisable"
        Me.picDisable.Size = New System.Drawing.Size(58, 60)
        Me.picDisable.TabIndex = 8
        Me.picDisable.TabStop = False
        Me.picDisable.Visible = False
        '
        'picEnable
        '
        Me.picEnable.Image = My.Resources.Resources.user21
        Me.picEnable.Location = New System.Drawing.Point(6, 0)
        Me.picEnable.Name = "picEnable"
        Me.picEnable.Size = New System.Drawing.Size(58, 60)
        Me.picEnable.TabIndex = 7
        Me.picEnable.TabStop = False
        Me.picEnable.Visible = False
        '
        'picUpdate
        '
        Me.picUpdate.Image = My.Resources.Resources.data_edit1
        Me.picUpdate.Location = New System.Drawing.Point(6, 0)
        Me.picUpdate.Name = "picUpdate"
        Me.picUpdate.Size = New System.Drawing.Size(58, 60)
        Me.picUpdate.TabIndex = 6
        Me.picUpdate.TabStop = False
        Me.picUpdate.Visible = False
        '
        'lblProgress
        '
        Me.lblProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.Location = New System.Drawing.Point(6, 92)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(629, 21)
        Me.lblProgress.TabIndex = 2
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picRefresh
        '
        Me.picRefresh.Image = My.Resources.Resources.table_refresh1
        Me.picRefresh.Location = New System.Drawing.Point(6, -1)
        Me.picRefresh.Name = "picRefresh"
        Me.picRefresh.Size = New System.Drawing.Size(48, 60)
        Me.picRefresh.TabIndex = 15
        Me.picRefresh.TabStop = False
        Me.picRefresh.Visible = False
        '
        'picMove
        '
        Me.picMove.Image = My.Resources.Resources.user1_into1
        Me.picMove.Location = New System.Drawing.Point(6, 0)
        Me.picMove.Name = "picMove"
        Me.picMove.Size = New System.Drawing.Size(48, 60)
        Me.picMove.TabIndex = 11
        Me.picMove.TabStop = False
        Me.picMove.Visible = False
        '
        'lblStatusDetail
        '
        Me.lblStatusDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusDetail.ForeColor = System.Drawing.Color.White
        Me.lblStatusDetail.Location = New System.Drawing.Point(6, 32)
        Me.lblStatusDetail.Name = "lblStatusDetail"
        Me.lblStatusDetail.Padding = New System.Windows.Forms.Padding(60, 0, 60, 0)
        Me.lblStatusDetail.Size = New System.Drawing.Size(629, 28)
        Me.lblStatusDetail.TabIndex = 17
        Me.lblStatusDetail.Text = "(detail)"
        Me.lblStatusDetail.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Location = New System.Drawing.Point(0, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Padding = New System.Windows.Forms.Padding(60, 0, 60, 0)
        Me.lblStatus.Size = New System.Drawing.Size(638, 32)
        Me.lblStatus.TabIndex = 1
        Me.lblStatus.Text = "Acquiring Users..."
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'bwkUpdateUsers
        '
        Me.bwkUpdateUsers.WorkerReportsProgress = True
        Me.bwkUpdateUsers.WorkerSupportsCancellation = True
        '
        'frmBulkADUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(662, 410)
        Me.Controls.Add(Me.pnlStatus)
        Me.Controls.Add(Me.gvUsers)
        Me.Controls.Add(Me.pnlControls)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(678, 446)
        Me.Name = "frmBulkADUsers"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SyriVan Bulk AD Users"
        CType(Me.gvUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.pnlControls.ResumeLayout(False)
        Me.pnlControls.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlStatusData.ResumeLayout(False)
        Me.pnlStatusData.PerformLayout()
        CType(Me.picScript, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUsers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPasswords, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUnlock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDisable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEnable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMove, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
