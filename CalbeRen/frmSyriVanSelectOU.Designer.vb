<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSyriVanSelectOU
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSyriVanSelectOU))
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.bttnOK = New System.Windows.Forms.Button
        Me.bttnCancel = New System.Windows.Forms.Button
        Me.grpScope = New System.Windows.Forms.GroupBox
        Me.optOneLevel = New System.Windows.Forms.RadioButton
        Me.optSubtree = New System.Windows.Forms.RadioButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlOKCancel = New System.Windows.Forms.Panel
        Me.pnlScope = New System.Windows.Forms.Panel
        Me.grpScope.SuspendLayout()
        Me.pnlOKCancel.SuspendLayout()
        Me.pnlScope.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(409, 294)
        Me.TreeView1.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "folder.png")
        Me.ImageList1.Images.SetKeyName(1, "folder_time.png")
        Me.ImageList1.Images.SetKeyName(2, "data.png")
        '
        'bttnOK
        '
        Me.bttnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnOK.Location = New System.Drawing.Point(241, 11)
        Me.bttnOK.Name = "bttnOK"
        Me.bttnOK.Size = New System.Drawing.Size(75, 23)
        Me.bttnOK.TabIndex = 1
        Me.bttnOK.Text = "&OK"
        Me.bttnOK.UseVisualStyleBackColor = True
        '
        'bttnCancel
        '
        Me.bttnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnCancel.Location = New System.Drawing.Point(322, 11)
        Me.bttnCancel.Name = "bttnCancel"
        Me.bttnCancel.Size = New System.Drawing.Size(75, 23)
        Me.bttnCancel.TabIndex = 2
        Me.bttnCancel.Text = "&Cancel"
        Me.bttnCancel.UseVisualStyleBackColor = True
        '
        'grpScope
        '
        Me.grpScope.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpScope.Controls.Add(Me.optOneLevel)
        Me.grpScope.Controls.Add(Me.optSubtree)
        Me.grpScope.Location = New System.Drawing.Point(12, 4)
        Me.grpScope.Name = "grpScope"
        Me.grpScope.Size = New System.Drawing.Size(385, 54)
        Me.grpScope.TabIndex = 3
        Me.grpScope.TabStop = False
        Me.grpScope.Text = "Search Scope"
        '
        'optOneLevel
        '
        Me.optOneLevel.AutoSize = True
        Me.optOneLevel.Location = New System.Drawing.Point(100, 22)
        Me.optOneLevel.Name = "optOneLevel"
        Me.optOneLevel.Size = New System.Drawing.Size(74, 17)
        Me.optOneLevel.TabIndex = 1
        Me.optOneLevel.Text = "One Level"
        Me.ToolTip1.SetToolTip(Me.optOneLevel, "Search the selected OU only")
        Me.optOneLevel.UseVisualStyleBackColor = True
        '
        'optSubtree
        '
        Me.optSubtree.AutoSize = True
        Me.optSubtree.Checked = True
        Me.optSubtree.Location = New System.Drawing.Point(6, 22)
        Me.optSubtree.Name = "optSubtree"
        Me.optSubtree.Size = New System.Drawing.Size(62, 17)
        Me.optSubtree.TabIndex = 0
        Me.optSubtree.TabStop = True
        Me.optSubtree.Text = "Subtree"
        Me.ToolTip1.SetToolTip(Me.optSubtree, "Search the selected OU and all child OUs.")
        Me.optSubtree.UseVisualStyleBackColor = True
        '
        'pnlOKCancel
        '
        Me.pnlOKCancel.Controls.Add(Me.bttnOK)
        Me.pnlOKCancel.Controls.Add(Me.bttnCancel)
        Me.pnlOKCancel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOKCancel.Location = New System.Drawing.Point(0, 364)
        Me.pnlOKCancel.Name = "pnlOKCancel"
        Me.pnlOKCancel.Size = New System.Drawing.Size(409, 46)
        Me.pnlOKCancel.TabIndex = 4
        '
        'pnlScope
        '
        Me.pnlScope.Controls.Add(Me.grpScope)
        Me.pnlScope.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlScope.Location = New System.Drawing.Point(0, 300)
        Me.pnlScope.Name = "pnlScope"
        Me.pnlScope.Size = New System.Drawing.Size(409, 64)
        Me.pnlScope.TabIndex = 5
        '
        'frmSyriVanSelectOU
        '
        Me.AcceptButton = Me.bttnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 410)
        Me.Controls.Add(Me.pnlScope)
        Me.Controls.Add(Me.pnlOKCancel)
        Me.Controls.Add(Me.TreeView1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSyriVanSelectOU"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select OU"
        Me.grpScope.ResumeLayout(False)
        Me.grpScope.PerformLayout()
        Me.pnlOKCancel.ResumeLayout(False)
        Me.pnlScope.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents bttnOK As System.Windows.Forms.Button
    Friend WithEvents bttnCancel As System.Windows.Forms.Button
    Friend WithEvents grpScope As System.Windows.Forms.GroupBox
    Friend WithEvents optOneLevel As System.Windows.Forms.RadioButton
    Friend WithEvents optSubtree As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlOKCancel As System.Windows.Forms.Panel
    Friend WithEvents pnlScope As System.Windows.Forms.Panel
End Class
