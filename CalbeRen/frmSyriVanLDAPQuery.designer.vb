<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSyriVanLDAPQuery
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSyriVanLDAPQuery))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRoot = New System.Windows.Forms.TextBox()
        Me.bttnChangeRoot = New System.Windows.Forms.Button()
        Me.lblSearchScope = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboCommon = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.bttnOK = New System.Windows.Forms.Button()
        Me.bttnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabQuery = New System.Windows.Forms.TabPage()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.tabQueryRunnable = New System.Windows.Forms.TabPage()
        Me.txtRunnable = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabQuery.SuspendLayout()
        Me.tabQueryRunnable.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Search Root(s):"
        '
        'txtRoot
        '
        Me.txtRoot.Location = New System.Drawing.Point(9, 38)
        Me.txtRoot.Multiline = True
        Me.txtRoot.Name = "txtRoot"
        Me.txtRoot.ReadOnly = True
        Me.txtRoot.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRoot.Size = New System.Drawing.Size(431, 53)
        Me.txtRoot.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtRoot, "Search Scope indicates if organizational units located below the search root are " & _
                "included in the search.  A ""Subtree"" search will include nested OUs.")
        Me.txtRoot.WordWrap = False
        '
        'bttnChangeRoot
        '
        Me.bttnChangeRoot.Location = New System.Drawing.Point(355, 97)
        Me.bttnChangeRoot.Name = "bttnChangeRoot"
        Me.bttnChangeRoot.Size = New System.Drawing.Size(85, 23)
        Me.bttnChangeRoot.TabIndex = 1
        Me.bttnChangeRoot.Text = "Change"
        Me.ToolTip1.SetToolTip(Me.bttnChangeRoot, "Click to specify a different search root/scope")
        Me.bttnChangeRoot.UseVisualStyleBackColor = True
        '
        'lblSearchScope
        '
        Me.lblSearchScope.AutoSize = True
        Me.lblSearchScope.Location = New System.Drawing.Point(6, 101)
        Me.lblSearchScope.Name = "lblSearchScope"
        Me.lblSearchScope.Size = New System.Drawing.Size(118, 13)
        Me.lblSearchScope.TabIndex = 4
        Me.lblSearchScope.Text = "Search Scope: Subtree"
        Me.ToolTip1.SetToolTip(Me.lblSearchScope, "Search Scope indicates if organizational units located below the search root are " & _
                "included in the search.  A ""Subtree"" search will include nested OUs.")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Custom Filter:"
        '
        'cboCommon
        '
        Me.cboCommon.FormattingEnabled = True
        Me.cboCommon.Location = New System.Drawing.Point(9, 38)
        Me.cboCommon.Name = "cboCommon"
        Me.cboCommon.Size = New System.Drawing.Size(431, 21)
        Me.cboCommon.TabIndex = 2
        Me.cboCommon.Text = "Custom"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Common Filters:"
        '
        'bttnOK
        '
        Me.bttnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnOK.Location = New System.Drawing.Point(294, 388)
        Me.bttnOK.Name = "bttnOK"
        Me.bttnOK.Size = New System.Drawing.Size(75, 23)
        Me.bttnOK.TabIndex = 5
        Me.bttnOK.Text = "&OK"
        Me.bttnOK.UseVisualStyleBackColor = True
        '
        'bttnCancel
        '
        Me.bttnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnCancel.Location = New System.Drawing.Point(375, 388)
        Me.bttnCancel.Name = "bttnCancel"
        Me.bttnCancel.Size = New System.Drawing.Size(75, 23)
        Me.bttnCancel.TabIndex = 6
        Me.bttnCancel.Text = "&Cancel"
        Me.bttnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Controls.Add(Me.cboCommon)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 144)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(446, 229)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "2. Select a Filter"
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl1.Controls.Add(Me.tabQuery)
        Me.TabControl1.Controls.Add(Me.tabQueryRunnable)
        Me.TabControl1.Location = New System.Drawing.Point(9, 85)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(431, 128)
        Me.TabControl1.TabIndex = 4
        '
        'tabQuery
        '
        Me.tabQuery.Controls.Add(Me.txtFilter)
        Me.tabQuery.Location = New System.Drawing.Point(4, 4)
        Me.tabQuery.Margin = New System.Windows.Forms.Padding(0)
        Me.tabQuery.Name = "tabQuery"
        Me.tabQuery.Size = New System.Drawing.Size(423, 102)
        Me.tabQuery.TabIndex = 0
        Me.tabQuery.Text = "Query"
        Me.tabQuery.UseVisualStyleBackColor = True
        '
        'txtFilter
        '
        Me.txtFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFilter.Location = New System.Drawing.Point(0, 0)
        Me.txtFilter.Multiline = True
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(423, 102)
        Me.txtFilter.TabIndex = 3
        Me.txtFilter.Text = "(&(objectCategory=person)(objectClass=user))"
        '
        'tabQueryRunnable
        '
        Me.tabQueryRunnable.BackColor = System.Drawing.Color.Transparent
        Me.tabQueryRunnable.Controls.Add(Me.txtRunnable)
        Me.tabQueryRunnable.Location = New System.Drawing.Point(4, 4)
        Me.tabQueryRunnable.Margin = New System.Windows.Forms.Padding(0)
        Me.tabQueryRunnable.Name = "tabQueryRunnable"
        Me.tabQueryRunnable.Size = New System.Drawing.Size(423, 102)
        Me.tabQueryRunnable.TabIndex = 1
        Me.tabQueryRunnable.Text = "Query (Runnable)"
        Me.tabQueryRunnable.UseVisualStyleBackColor = True
        '
        'txtRunnable
        '
        Me.txtRunnable.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRunnable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRunnable.Location = New System.Drawing.Point(0, 0)
        Me.txtRunnable.Multiline = True
        Me.txtRunnable.Name = "txtRunnable"
        Me.txtRunnable.ReadOnly = True
        Me.txtRunnable.Size = New System.Drawing.Size(423, 102)
        Me.txtRunnable.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtRoot)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.bttnChangeRoot)
        Me.GroupBox2.Controls.Add(Me.lblSearchScope)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(446, 126)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "1. Choose Location to start search"
        '
        'frmSyriVanLDAPQuery
        '
        Me.AcceptButton = Me.bttnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(465, 423)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.bttnCancel)
        Me.Controls.Add(Me.bttnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSyriVanLDAPQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LDAP Query"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tabQuery.ResumeLayout(False)
        Me.tabQuery.PerformLayout()
        Me.tabQueryRunnable.ResumeLayout(False)
        Me.tabQueryRunnable.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents txtRoot As System.Windows.Forms.TextBox
    Friend WithEvents bttnChangeRoot As System.Windows.Forms.Button
    Friend WithEvents lblSearchScope As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboCommon As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bttnOK As System.Windows.Forms.Button
    Friend WithEvents bttnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabQuery As System.Windows.Forms.TabPage
    Friend WithEvents tabQueryRunnable As System.Windows.Forms.TabPage
    Friend WithEvents txtRunnable As System.Windows.Forms.TextBox
End Class
