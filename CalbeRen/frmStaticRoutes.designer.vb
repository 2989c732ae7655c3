<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStaticRoutes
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStaticRoutes))
        Me.gvStaticRoutes = New System.Windows.Forms.DataGridView()
        Me.colDestination = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMask = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMetric = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grpStaticRoutes = New System.Windows.Forms.GroupBox()
        Me.bttnDeleteRoute = New System.Windows.Forms.Button()
        Me.bttnAddRoute = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.optClear = New System.Windows.Forms.RadioButton()
        Me.optNone = New System.Windows.Forms.RadioButton()
        Me.optRemove = New System.Windows.Forms.RadioButton()
        Me.optReplace = New System.Windows.Forms.RadioButton()
        Me.optAppend = New System.Windows.Forms.RadioButton()
        Me.bttnOK = New System.Windows.Forms.Button()
        Me.bttnCancel = New System.Windows.Forms.Button()
        CType(Me.gvStaticRoutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpStaticRoutes.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'gvStaticRoutes
        '
        Me.gvStaticRoutes.BackgroundColor = System.Drawing.Color.White
        Me.gvStaticRoutes.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gvStaticRoutes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.gvStaticRoutes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gvStaticRoutes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDestination, Me.colMask, Me.colMetric})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gvStaticRoutes.DefaultCellStyle = DataGridViewCellStyle5
        Me.gvStaticRoutes.Location = New System.Drawing.Point(6, 19)
        Me.gvStaticRoutes.Name = "gvStaticRoutes"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gvStaticRoutes.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.gvStaticRoutes.RowHeadersVisible = False
        Me.gvStaticRoutes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gvStaticRoutes.Size = New System.Drawing.Size(388, 109)
        Me.gvStaticRoutes.TabIndex = 0
        '
        'colDestination
        '
        Me.colDestination.DataPropertyName = "Destination"
        Me.colDestination.HeaderText = "Destination"
        Me.colDestination.Name = "colDestination"
        Me.colDestination.ReadOnly = True
        Me.colDestination.Width = 150
        '
        'colMask
        '
        Me.colMask.DataPropertyName = "Mask"
        Me.colMask.HeaderText = "Mask"
        Me.colMask.Name = "colMask"
        Me.colMask.ReadOnly = True
        Me.colMask.Width = 150
        '
        'colMetric
        '
        Me.colMetric.DataPropertyName = "Metric"
        Me.colMetric.HeaderText = "Metric"
        Me.colMetric.Name = "colMetric"
        Me.colMetric.ReadOnly = True
        Me.colMetric.Width = 80
        '
        'grpStaticRoutes
        '
        Me.grpStaticRoutes.Controls.Add(Me.bttnDeleteRoute)
        Me.grpStaticRoutes.Controls.Add(Me.bttnAddRoute)
        Me.grpStaticRoutes.Controls.Add(Me.gvStaticRoutes)
        Me.grpStaticRoutes.Location = New System.Drawing.Point(2, 0)
        Me.grpStaticRoutes.Name = "grpStaticRoutes"
        Me.grpStaticRoutes.Size = New System.Drawing.Size(400, 188)
        Me.grpStaticRoutes.TabIndex = 1
        Me.grpStaticRoutes.TabStop = False
        '
        'bttnDeleteRoute
        '
        Me.bttnDeleteRoute.Location = New System.Drawing.Point(304, 149)
        Me.bttnDeleteRoute.Name = "bttnDeleteRoute"
        Me.bttnDeleteRoute.Size = New System.Drawing.Size(90, 23)
        Me.bttnDeleteRoute.TabIndex = 2
        Me.bttnDeleteRoute.Text = "&Delete Route"
        Me.bttnDeleteRoute.UseVisualStyleBackColor = True
        '
        'bttnAddRoute
        '
        Me.bttnAddRoute.Location = New System.Drawing.Point(6, 149)
        Me.bttnAddRoute.Name = "bttnAddRoute"
        Me.bttnAddRoute.Size = New System.Drawing.Size(90, 23)
        Me.bttnAddRoute.TabIndex = 1
        Me.bttnAddRoute.Text = "&Add Route"
        Me.bttnAddRoute.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.optClear)
        Me.GroupBox5.Controls.Add(Me.optNone)
        Me.GroupBox5.Controls.Add(Me.optRemove)
        Me.GroupBox5.Controls.Add(Me.optReplace)
        Me.GroupBox5.Controls.Add(Me.optAppend)
        Me.GroupBox5.Location = New System.Drawing.Point(2, 194)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(400, 60)
        Me.GroupBox5.TabIndex = 17
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Action"
        '
        'optClear
        '
        Me.optClear.AutoSize = True
        Me.optClear.Location = New System.Drawing.Point(334, 19)
        Me.optClear.Name = "optClear"
        Me.optClear.Size = New System.Drawing.Size(49, 17)
        Me.optClear.TabIndex = 7
        Me.optClear.TabStop = True
        Me.optClear.Text = "Clear"
        Me.optClear.UseVisualStyleBackColor = True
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
        'optRemove
        '
        Me.optRemove.AutoSize = True
        Me.optRemove.Location = New System.Drawing.Point(250, 19)
        Me.optRemove.Name = "optRemove"
        Me.optRemove.Size = New System.Drawing.Size(65, 17)
        Me.optRemove.TabIndex = 5
        Me.optRemove.Text = "Remove"
        Me.optRemove.UseVisualStyleBackColor = True
        '
        'optReplace
        '
        Me.optReplace.AutoSize = True
        Me.optReplace.Location = New System.Drawing.Point(166, 19)
        Me.optReplace.Name = "optReplace"
        Me.optReplace.Size = New System.Drawing.Size(65, 17)
        Me.optReplace.TabIndex = 3
        Me.optReplace.Text = "Replace"
        Me.optReplace.UseVisualStyleBackColor = True
        '
        'optAppend
        '
        Me.optAppend.AutoSize = True
        Me.optAppend.Location = New System.Drawing.Point(85, 19)
        Me.optAppend.Name = "optAppend"
        Me.optAppend.Size = New System.Drawing.Size(62, 17)
        Me.optAppend.TabIndex = 4
        Me.optAppend.Text = "Append"
        Me.optAppend.UseVisualStyleBackColor = True
        '
        'bttnOK
        '
        Me.bttnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnOK.Location = New System.Drawing.Point(210, 270)
        Me.bttnOK.Name = "bttnOK"
        Me.bttnOK.Size = New System.Drawing.Size(90, 23)
        Me.bttnOK.TabIndex = 18
        Me.bttnOK.Text = "&OK"
        Me.bttnOK.UseVisualStyleBackColor = True
        '
        'bttnCancel
        '
        Me.bttnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnCancel.Location = New System.Drawing.Point(306, 270)
        Me.bttnCancel.Name = "bttnCancel"
        Me.bttnCancel.Size = New System.Drawing.Size(90, 23)
        Me.bttnCancel.TabIndex = 19
        Me.bttnCancel.Text = "&Cancel"
        Me.bttnCancel.UseVisualStyleBackColor = True
        '
        'frmStaticRoutes
        '
        Me.AcceptButton = Me.bttnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(405, 305)
        Me.Controls.Add(Me.bttnCancel)
        Me.Controls.Add(Me.bttnOK)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.grpStaticRoutes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStaticRoutes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Static Routes"
        CType(Me.gvStaticRoutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpStaticRoutes.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gvStaticRoutes As System.Windows.Forms.DataGridView
    Friend WithEvents grpStaticRoutes As System.Windows.Forms.GroupBox
    Friend WithEvents bttnDeleteRoute As System.Windows.Forms.Button
    Friend WithEvents bttnAddRoute As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents optClear As System.Windows.Forms.RadioButton
    Friend WithEvents optNone As System.Windows.Forms.RadioButton
    Friend WithEvents optRemove As System.Windows.Forms.RadioButton
    Friend WithEvents optReplace As System.Windows.Forms.RadioButton
    Friend WithEvents optAppend As System.Windows.Forms.RadioButton
    Friend WithEvents bttnOK As System.Windows.Forms.Button
    Friend WithEvents bttnCancel As System.Windows.Forms.Button
    Friend WithEvents colDestination As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMask As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMetric As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
