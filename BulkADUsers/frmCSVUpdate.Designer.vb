<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCSVUpdate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCSVUpdate))
        Me.bttnOpen = New System.Windows.Forms.Button()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.cboBinding = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chklUpdateAttributes = New System.Windows.Forms.CheckedListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkAllowMultiple = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblRows = New System.Windows.Forms.Label()
        Me.bttnUpdate = New System.Windows.Forms.Button()
        Me.bttnCancel = New System.Windows.Forms.Button()
        Me.lnkAll = New System.Windows.Forms.LinkLabel()
        Me.lnkNone = New System.Windows.Forms.LinkLabel()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.pnlcsvoptions = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkEnableMVSep = New System.Windows.Forms.CheckBox()
        Me.txtMVSep = New System.Windows.Forms.TextBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.pnlcsvoptions.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bttnOpen
        '
        Me.bttnOpen.Image = CType(resources.GetObject("bttnOpen.Image"), System.Drawing.Image)
        Me.bttnOpen.Location = New System.Drawing.Point(310, 25)
        Me.bttnOpen.Name = "bttnOpen"
        Me.bttnOpen.Size = New System.Drawing.Size(27, 23)
        Me.bttnOpen.TabIndex = 0
        Me.bttnOpen.UseVisualStyleBackColor = True
        '
        'lblFileName
        '
        Me.lblFileName.BackColor = System.Drawing.Color.White
        Me.lblFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFileName.Location = New System.Drawing.Point(26, 25)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(278, 22)
        Me.lblFileName.TabIndex = 1
        Me.lblFileName.Text = "Please select a CSV File..."
        '
        'cboBinding
        '
        Me.cboBinding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBinding.FormattingEnabled = True
        Me.cboBinding.Location = New System.Drawing.Point(14, 19)
        Me.cboBinding.Name = "cboBinding"
        Me.cboBinding.Size = New System.Drawing.Size(311, 21)
        Me.cboBinding.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cboBinding, resources.GetString("cboBinding.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Select Binding Attribute"
        '
        'chklUpdateAttributes
        '
        Me.chklUpdateAttributes.FormattingEnabled = True
        Me.chklUpdateAttributes.Location = New System.Drawing.Point(14, 104)
        Me.chklUpdateAttributes.Name = "chklUpdateAttributes"
        Me.chklUpdateAttributes.Size = New System.Drawing.Size(311, 94)
        Me.chklUpdateAttributes.Sorted = True
        Me.chklUpdateAttributes.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Attributes to Update"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(14, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(314, 35)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "This column is used to map rows in your CSV file to user accounts in Active Direc" & _
            "tory"
        '
        'chkAllowMultiple
        '
        Me.chkAllowMultiple.Location = New System.Drawing.Point(5, 39)
        Me.chkAllowMultiple.Name = "chkAllowMultiple"
        Me.chkAllowMultiple.Size = New System.Drawing.Size(191, 21)
        Me.chkAllowMultiple.TabIndex = 7
        Me.chkAllowMultiple.Text = "Allow multiple users per CSV row"
        Me.chkAllowMultiple.UseVisualStyleBackColor = True
        '
        'lblRows
        '
        Me.lblRows.Location = New System.Drawing.Point(237, 47)
        Me.lblRows.Name = "lblRows"
        Me.lblRows.Size = New System.Drawing.Size(100, 23)
        Me.lblRows.TabIndex = 8
        Me.lblRows.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'bttnUpdate
        '
        Me.bttnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnUpdate.Location = New System.Drawing.Point(195, 356)
        Me.bttnUpdate.Name = "bttnUpdate"
        Me.bttnUpdate.Size = New System.Drawing.Size(75, 23)
        Me.bttnUpdate.TabIndex = 9
        Me.bttnUpdate.Text = "&Update"
        Me.bttnUpdate.UseVisualStyleBackColor = True
        '
        'bttnCancel
        '
        Me.bttnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnCancel.Location = New System.Drawing.Point(276, 356)
        Me.bttnCancel.Name = "bttnCancel"
        Me.bttnCancel.Size = New System.Drawing.Size(75, 23)
        Me.bttnCancel.TabIndex = 10
        Me.bttnCancel.Text = "&Cancel"
        Me.bttnCancel.UseVisualStyleBackColor = True
        '
        'lnkAll
        '
        Me.lnkAll.AutoSize = True
        Me.lnkAll.Location = New System.Drawing.Point(268, 88)
        Me.lnkAll.Name = "lnkAll"
        Me.lnkAll.Size = New System.Drawing.Size(18, 13)
        Me.lnkAll.TabIndex = 11
        Me.lnkAll.TabStop = True
        Me.lnkAll.Text = "All"
        '
        'lnkNone
        '
        Me.lnkNone.AutoSize = True
        Me.lnkNone.Location = New System.Drawing.Point(292, 88)
        Me.lnkNone.Name = "lnkNone"
        Me.lnkNone.Size = New System.Drawing.Size(33, 13)
        Me.lnkNone.TabIndex = 12
        Me.lnkNone.TabStop = True
        Me.lnkNone.Text = "None"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(-1, 23)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(27, 24)
        Me.lbl1.TabIndex = 13
        Me.lbl1.Text = "1."
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.ForeColor = System.Drawing.Color.Gray
        Me.lbl2.Location = New System.Drawing.Point(-1, 70)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(27, 24)
        Me.lbl2.TabIndex = 14
        Me.lbl2.Text = "2."
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3.ForeColor = System.Drawing.Color.Gray
        Me.lbl3.Location = New System.Drawing.Point(-1, 155)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(27, 24)
        Me.lbl3.TabIndex = 15
        Me.lbl3.Text = "3."
        '
        'pnlcsvoptions
        '
        Me.pnlcsvoptions.Controls.Add(Me.GroupBox1)
        Me.pnlcsvoptions.Controls.Add(Me.chklUpdateAttributes)
        Me.pnlcsvoptions.Controls.Add(Me.lnkAll)
        Me.pnlcsvoptions.Controls.Add(Me.lnkNone)
        Me.pnlcsvoptions.Controls.Add(Me.cboBinding)
        Me.pnlcsvoptions.Controls.Add(Me.Label4)
        Me.pnlcsvoptions.Controls.Add(Me.Label2)
        Me.pnlcsvoptions.Controls.Add(Me.Label3)
        Me.pnlcsvoptions.Enabled = False
        Me.pnlcsvoptions.Location = New System.Drawing.Point(12, 54)
        Me.pnlcsvoptions.Name = "pnlcsvoptions"
        Me.pnlcsvoptions.Size = New System.Drawing.Size(334, 285)
        Me.pnlcsvoptions.TabIndex = 16
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkEnableMVSep)
        Me.GroupBox1.Controls.Add(Me.txtMVSep)
        Me.GroupBox1.Controls.Add(Me.chkAllowMultiple)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 204)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(313, 65)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Additional Options"
        '
        'chkEnableMVSep
        '
        Me.chkEnableMVSep.AutoSize = True
        Me.chkEnableMVSep.Checked = True
        Me.chkEnableMVSep.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnableMVSep.Location = New System.Drawing.Point(5, 19)
        Me.chkEnableMVSep.Name = "chkEnableMVSep"
        Me.chkEnableMVSep.Size = New System.Drawing.Size(161, 17)
        Me.chkEnableMVSep.TabIndex = 12
        Me.chkEnableMVSep.Text = "Multi-Valued Separator Char:"
        Me.chkEnableMVSep.UseVisualStyleBackColor = True
        '
        'txtMVSep
        '
        Me.txtMVSep.Location = New System.Drawing.Point(182, 17)
        Me.txtMVSep.MaxLength = 1
        Me.txtMVSep.Name = "txtMVSep"
        Me.txtMVSep.Size = New System.Drawing.Size(39, 20)
        Me.txtMVSep.TabIndex = 10
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl4.ForeColor = System.Drawing.Color.Gray
        Me.lbl4.Location = New System.Drawing.Point(-1, 258)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(27, 24)
        Me.lbl4.TabIndex = 17
        Me.lbl4.Text = "4."
        '
        'frmCSVUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(363, 391)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.bttnCancel)
        Me.Controls.Add(Me.bttnUpdate)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.lblRows)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.bttnOpen)
        Me.Controls.Add(Me.pnlcsvoptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCSVUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CSV Update"
        Me.pnlcsvoptions.ResumeLayout(False)
        Me.pnlcsvoptions.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bttnOpen As System.Windows.Forms.Button
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents cboBinding As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chklUpdateAttributes As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkAllowMultiple As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblRows As System.Windows.Forms.Label
    Friend WithEvents bttnUpdate As System.Windows.Forms.Button
    Friend WithEvents bttnCancel As System.Windows.Forms.Button
    Friend WithEvents lnkAll As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents pnlcsvoptions As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMVSep As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents chkEnableMVSep As System.Windows.Forms.CheckBox
End Class
