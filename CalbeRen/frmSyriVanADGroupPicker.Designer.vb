<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSyriVanADGroupPicker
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSyriVanADGroupPicker))
        Me.bttnOK = New System.Windows.Forms.Button()
        Me.bttnCancel = New System.Windows.Forms.Button()
        Me.chkSDomainLocal = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkSUniversal = New System.Windows.Forms.CheckBox()
        Me.chkSGlobal = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkDUniversal = New System.Windows.Forms.CheckBox()
        Me.chkDGlobal = New System.Windows.Forms.CheckBox()
        Me.chkDDomainLocal = New System.Windows.Forms.CheckBox()
        Me.chkNested = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.bttnSearch = New System.Windows.Forms.Button()
        Me.tabSearch = New System.Windows.Forms.TabControl()
        Me.tpSearch = New System.Windows.Forms.TabPage()
        Me.cboSearchType = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tpGroupTypes = New System.Windows.Forms.TabPage()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.pnlProgress = New System.Windows.Forms.Panel()
        Me.lnkCancel = New System.Windows.Forms.LinkLabel()
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.gvGroups = New System.Windows.Forms.DataGridView()
        Me.colImg = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDistinguishedName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabSearch.SuspendLayout()
        Me.tpSearch.SuspendLayout()
        Me.tpGroupTypes.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
        CType(Me.gvGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bttnOK
        '
        Me.bttnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnOK.Location = New System.Drawing.Point(230, 370)
        Me.bttnOK.Name = "bttnOK"
        Me.bttnOK.Size = New System.Drawing.Size(75, 23)
        Me.bttnOK.TabIndex = 7
        Me.bttnOK.Text = "&OK"
        Me.bttnOK.UseVisualStyleBackColor = True
        '
        'bttnCancel
        '
        Me.bttnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnCancel.Location = New System.Drawing.Point(311, 370)
        Me.bttnCancel.Name = "bttnCancel"
        Me.bttnCancel.Size = New System.Drawing.Size(75, 23)
        Me.bttnCancel.TabIndex = 8
        Me.bttnCancel.Text = "&Cancel"
        Me.bttnCancel.UseVisualStyleBackColor = True
        '
        'chkSDomainLocal
        '
        Me.chkSDomainLocal.AutoSize = True
        Me.chkSDomainLocal.Checked = True
        Me.chkSDomainLocal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSDomainLocal.Location = New System.Drawing.Point(6, 19)
        Me.chkSDomainLocal.Name = "chkSDomainLocal"
        Me.chkSDomainLocal.Size = New System.Drawing.Size(91, 17)
        Me.chkSDomainLocal.TabIndex = 9
        Me.chkSDomainLocal.Text = "Domain Local"
        Me.chkSDomainLocal.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkSUniversal)
        Me.GroupBox1.Controls.Add(Me.chkSGlobal)
        Me.GroupBox1.Controls.Add(Me.chkSDomainLocal)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 14)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(178, 70)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Security Groups"
        '
        'chkSUniversal
        '
        Me.chkSUniversal.AutoSize = True
        Me.chkSUniversal.Checked = True
        Me.chkSUniversal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSUniversal.Location = New System.Drawing.Point(6, 42)
        Me.chkSUniversal.Name = "chkSUniversal"
        Me.chkSUniversal.Size = New System.Drawing.Size(70, 17)
        Me.chkSUniversal.TabIndex = 11
        Me.chkSUniversal.Text = "Universal"
        Me.chkSUniversal.UseVisualStyleBackColor = True
        '
        'chkSGlobal
        '
        Me.chkSGlobal.AutoSize = True
        Me.chkSGlobal.Checked = True
        Me.chkSGlobal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSGlobal.Location = New System.Drawing.Point(113, 19)
        Me.chkSGlobal.Name = "chkSGlobal"
        Me.chkSGlobal.Size = New System.Drawing.Size(56, 17)
        Me.chkSGlobal.TabIndex = 10
        Me.chkSGlobal.Text = "Global"
        Me.chkSGlobal.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkDUniversal)
        Me.GroupBox2.Controls.Add(Me.chkDGlobal)
        Me.GroupBox2.Controls.Add(Me.chkDDomainLocal)
        Me.GroupBox2.Location = New System.Drawing.Point(190, 14)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(178, 70)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Distribution Groups"
        '
        'chkDUniversal
        '
        Me.chkDUniversal.AutoSize = True
        Me.chkDUniversal.Checked = True
        Me.chkDUniversal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDUniversal.Location = New System.Drawing.Point(6, 42)
        Me.chkDUniversal.Name = "chkDUniversal"
        Me.chkDUniversal.Size = New System.Drawing.Size(70, 17)
        Me.chkDUniversal.TabIndex = 14
        Me.chkDUniversal.Text = "Universal"
        Me.chkDUniversal.UseVisualStyleBackColor = True
        '
        'chkDGlobal
        '
        Me.chkDGlobal.AutoSize = True
        Me.chkDGlobal.Checked = True
        Me.chkDGlobal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDGlobal.Location = New System.Drawing.Point(113, 19)
        Me.chkDGlobal.Name = "chkDGlobal"
        Me.chkDGlobal.Size = New System.Drawing.Size(56, 17)
        Me.chkDGlobal.TabIndex = 13
        Me.chkDGlobal.Text = "Global"
        Me.chkDGlobal.UseVisualStyleBackColor = True
        '
        'chkDDomainLocal
        '
        Me.chkDDomainLocal.AutoSize = True
        Me.chkDDomainLocal.Checked = True
        Me.chkDDomainLocal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDDomainLocal.Location = New System.Drawing.Point(6, 19)
        Me.chkDDomainLocal.Name = "chkDDomainLocal"
        Me.chkDDomainLocal.Size = New System.Drawing.Size(91, 17)
        Me.chkDDomainLocal.TabIndex = 12
        Me.chkDDomainLocal.Text = "Domain Local"
        Me.chkDDomainLocal.UseVisualStyleBackColor = True
        '
        'chkNested
        '
        Me.chkNested.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkNested.Checked = True
        Me.chkNested.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNested.Location = New System.Drawing.Point(12, 343)
        Me.chkNested.Name = "chkNested"
        Me.chkNested.Size = New System.Drawing.Size(164, 21)
        Me.chkNested.TabIndex = 6
        Me.chkNested.Text = "Include Nested Members"
        Me.ToolTip1.SetToolTip(Me.chkNested, "Include users that are members of groups that are members of the selected group(s" & _
                ")")
        Me.chkNested.UseVisualStyleBackColor = True
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'txtSearch
        '
        Me.txtSearch.AcceptsReturn = True
        Me.txtSearch.Location = New System.Drawing.Point(99, 38)
        Me.txtSearch.Multiline = True
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(151, 20)
        Me.txtSearch.TabIndex = 4
        '
        'bttnSearch
        '
        Me.bttnSearch.Location = New System.Drawing.Point(256, 35)
        Me.bttnSearch.Name = "bttnSearch"
        Me.bttnSearch.Size = New System.Drawing.Size(75, 23)
        Me.bttnSearch.TabIndex = 5
        Me.bttnSearch.Text = "&Search"
        Me.bttnSearch.UseVisualStyleBackColor = True
        '
        'tabSearch
        '
        Me.tabSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tabSearch.Controls.Add(Me.tpSearch)
        Me.tabSearch.Controls.Add(Me.tpGroupTypes)
        Me.tabSearch.Location = New System.Drawing.Point(7, 222)
        Me.tabSearch.Name = "tabSearch"
        Me.tabSearch.SelectedIndex = 0
        Me.tabSearch.Size = New System.Drawing.Size(383, 115)
        Me.tabSearch.TabIndex = 2
        '
        'tpSearch
        '
        Me.tpSearch.Controls.Add(Me.cboSearchType)
        Me.tpSearch.Controls.Add(Me.bttnSearch)
        Me.tpSearch.Controls.Add(Me.txtSearch)
        Me.tpSearch.Controls.Add(Me.Label2)
        Me.tpSearch.Controls.Add(Me.Label1)
        Me.tpSearch.Location = New System.Drawing.Point(4, 22)
        Me.tpSearch.Name = "tpSearch"
        Me.tpSearch.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSearch.Size = New System.Drawing.Size(375, 89)
        Me.tpSearch.TabIndex = 0
        Me.tpSearch.Text = "Search"
        Me.tpSearch.UseVisualStyleBackColor = True
        '
        'cboSearchType
        '
        Me.cboSearchType.FormattingEnabled = True
        Me.cboSearchType.Items.AddRange(New Object() {"Begins With", "Ends With", "Contains", "Equals"})
        Me.cboSearchType.Location = New System.Drawing.Point(6, 37)
        Me.cboSearchType.Name = "cboSearchType"
        Me.cboSearchType.Size = New System.Drawing.Size(87, 21)
        Me.cboSearchType.TabIndex = 3
        Me.cboSearchType.Text = "Contains"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(96, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Search Text"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Comparison"
        '
        'tpGroupTypes
        '
        Me.tpGroupTypes.Controls.Add(Me.GroupBox1)
        Me.tpGroupTypes.Controls.Add(Me.GroupBox2)
        Me.tpGroupTypes.Location = New System.Drawing.Point(4, 22)
        Me.tpGroupTypes.Name = "tpGroupTypes"
        Me.tpGroupTypes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGroupTypes.Size = New System.Drawing.Size(375, 89)
        Me.tpGroupTypes.TabIndex = 1
        Me.tpGroupTypes.Text = "Group Types"
        Me.tpGroupTypes.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(11, 34)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(378, 23)
        Me.ProgressBar1.TabIndex = 10
        '
        'pnlProgress
        '
        Me.pnlProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlProgress.Controls.Add(Me.lnkCancel)
        Me.pnlProgress.Controls.Add(Me.lblLoading)
        Me.pnlProgress.Controls.Add(Me.ProgressBar1)
        Me.pnlProgress.Location = New System.Drawing.Point(-3, 222)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(404, 115)
        Me.pnlProgress.TabIndex = 11
        Me.pnlProgress.Visible = False
        '
        'lnkCancel
        '
        Me.lnkCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkCancel.Location = New System.Drawing.Point(4, 83)
        Me.lnkCancel.Name = "lnkCancel"
        Me.lnkCancel.Size = New System.Drawing.Size(393, 20)
        Me.lnkCancel.TabIndex = 12
        Me.lnkCancel.TabStop = True
        Me.lnkCancel.Text = "Cancel"
        Me.lnkCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLoading
        '
        Me.lblLoading.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLoading.Location = New System.Drawing.Point(4, 63)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(393, 20)
        Me.lblLoading.TabIndex = 11
        Me.lblLoading.Text = "Loading 1 / 1 Groups ..."
        Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "users4.png")
        Me.ImageList1.Images.SetKeyName(1, "users3.png")
        '
        'gvGroups
        '
        Me.gvGroups.AllowUserToAddRows = False
        Me.gvGroups.AllowUserToDeleteRows = False
        Me.gvGroups.AllowUserToResizeRows = False
        Me.gvGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gvGroups.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.gvGroups.BackgroundColor = System.Drawing.Color.White
        Me.gvGroups.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.gvGroups.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.gvGroups.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colImg, Me.colName, Me.colDescription, Me.colDistinguishedName})
        Me.gvGroups.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.gvGroups.Location = New System.Drawing.Point(0, 0)
        Me.gvGroups.Name = "gvGroups"
        Me.gvGroups.RowHeadersVisible = False
        Me.gvGroups.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gvGroups.Size = New System.Drawing.Size(402, 216)
        Me.gvGroups.TabIndex = 1
        '
        'colImg
        '
        Me.colImg.DataPropertyName = "Img"
        Me.colImg.HeaderText = ""
        Me.colImg.Name = "colImg"
        Me.colImg.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colImg.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colImg.Width = 19
        '
        'colName
        '
        Me.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.colName.DataPropertyName = "Name"
        Me.colName.HeaderText = "Name"
        Me.colName.Name = "colName"
        Me.colName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colName.Width = 60
        '
        'colDescription
        '
        Me.colDescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDescription.DataPropertyName = "Description"
        Me.colDescription.HeaderText = "Description"
        Me.colDescription.MinimumWidth = 150
        Me.colDescription.Name = "colDescription"
        '
        'colDistinguishedName
        '
        Me.colDistinguishedName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDistinguishedName.DataPropertyName = "DistinguishedName"
        Me.colDistinguishedName.HeaderText = "Distinguished Name"
        Me.colDistinguishedName.MinimumWidth = 150
        Me.colDistinguishedName.Name = "colDistinguishedName"
        '
        'frmSyriVanADGroupPicker
        '
        Me.AcceptButton = Me.bttnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(402, 405)
        Me.Controls.Add(Me.gvGroups)
        Me.Controls.Add(Me.chkNested)
        Me.Controls.Add(Me.bttnCancel)
        Me.Controls.Add(Me.bttnOK)
        Me.Controls.Add(Me.tabSearch)
        Me.Controls.Add(Me.pnlProgress)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(418, 441)
        Me.Name = "frmSyriVanADGroupPicker"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Group"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tabSearch.ResumeLayout(False)
        Me.tpSearch.ResumeLayout(False)
        Me.tpSearch.PerformLayout()
        Me.tpGroupTypes.ResumeLayout(False)
        Me.pnlProgress.ResumeLayout(False)
        CType(Me.gvGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bttnOK As System.Windows.Forms.Button
    Friend WithEvents bttnCancel As System.Windows.Forms.Button
    Friend WithEvents chkSDomainLocal As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSUniversal As System.Windows.Forms.CheckBox
    Friend WithEvents chkSGlobal As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDUniversal As System.Windows.Forms.CheckBox
    Friend WithEvents chkDGlobal As System.Windows.Forms.CheckBox
    Friend WithEvents chkDDomainLocal As System.Windows.Forms.CheckBox
    Friend WithEvents chkNested As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents bttnSearch As System.Windows.Forms.Button
    Friend WithEvents tabSearch As System.Windows.Forms.TabControl
    Friend WithEvents tpSearch As System.Windows.Forms.TabPage
    Friend WithEvents tpGroupTypes As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboSearchType As System.Windows.Forms.ComboBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlProgress As System.Windows.Forms.Panel
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents lnkCancel As System.Windows.Forms.LinkLabel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents gvGroups As System.Windows.Forms.DataGridView
    Friend WithEvents colImg As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDistinguishedName As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
