<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultiValuedString
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.pnlMVString = New System.Windows.Forms.Panel
        Me.lbMultiValuedString = New System.Windows.Forms.ListBox
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.bttnRemove = New System.Windows.Forms.Button
        Me.bttnAdd = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.optClear = New System.Windows.Forms.RadioButton
        Me.optNone = New System.Windows.Forms.RadioButton
        Me.optRemove = New System.Windows.Forms.RadioButton
        Me.optReplace = New System.Windows.Forms.RadioButton
        Me.optAppend = New System.Windows.Forms.RadioButton
        Me.chkDuplicates = New System.Windows.Forms.CheckBox
        Me.pnlMVString.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMVString
        '
        Me.pnlMVString.Controls.Add(Me.lbMultiValuedString)
        Me.pnlMVString.Controls.Add(Me.txtValue)
        Me.pnlMVString.Controls.Add(Me.bttnRemove)
        Me.pnlMVString.Controls.Add(Me.bttnAdd)
        Me.pnlMVString.Location = New System.Drawing.Point(3, 3)
        Me.pnlMVString.Name = "pnlMVString"
        Me.pnlMVString.Size = New System.Drawing.Size(398, 167)
        Me.pnlMVString.TabIndex = 18
        '
        'lbMultiValuedString
        '
        Me.lbMultiValuedString.FormattingEnabled = True
        Me.lbMultiValuedString.Location = New System.Drawing.Point(4, 29)
        Me.lbMultiValuedString.Name = "lbMultiValuedString"
        Me.lbMultiValuedString.Size = New System.Drawing.Size(316, 134)
        Me.lbMultiValuedString.TabIndex = 9
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(4, 3)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(316, 20)
        Me.txtValue.TabIndex = 10
        '
        'bttnRemove
        '
        Me.bttnRemove.Location = New System.Drawing.Point(322, 27)
        Me.bttnRemove.Name = "bttnRemove"
        Me.bttnRemove.Size = New System.Drawing.Size(75, 23)
        Me.bttnRemove.TabIndex = 13
        Me.bttnRemove.Text = "Remove"
        Me.bttnRemove.UseVisualStyleBackColor = True
        '
        'bttnAdd
        '
        Me.bttnAdd.Location = New System.Drawing.Point(322, 0)
        Me.bttnAdd.Name = "bttnAdd"
        Me.bttnAdd.Size = New System.Drawing.Size(75, 23)
        Me.bttnAdd.TabIndex = 12
        Me.bttnAdd.Text = "Add"
        Me.bttnAdd.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.optClear)
        Me.GroupBox5.Controls.Add(Me.optNone)
        Me.GroupBox5.Controls.Add(Me.optRemove)
        Me.GroupBox5.Controls.Add(Me.optReplace)
        Me.GroupBox5.Controls.Add(Me.optAppend)
        Me.GroupBox5.Location = New System.Drawing.Point(1, 176)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(400, 60)
        Me.GroupBox5.TabIndex = 16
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
        'chkDuplicates
        '
        Me.chkDuplicates.AutoSize = True
        Me.chkDuplicates.Enabled = False
        Me.chkDuplicates.Location = New System.Drawing.Point(7, 242)
        Me.chkDuplicates.Name = "chkDuplicates"
        Me.chkDuplicates.Size = New System.Drawing.Size(281, 17)
        Me.chkDuplicates.TabIndex = 8
        Me.chkDuplicates.Text = "Allow Duplicates (Append item even if it already exists)"
        Me.chkDuplicates.UseVisualStyleBackColor = True
        Me.chkDuplicates.Visible = False
        '
        'MultiValuedString
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkDuplicates)
        Me.Controls.Add(Me.pnlMVString)
        Me.Controls.Add(Me.GroupBox5)
        Me.Name = "MultiValuedString"
        Me.Size = New System.Drawing.Size(407, 270)
        Me.pnlMVString.ResumeLayout(False)
        Me.pnlMVString.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlMVString As System.Windows.Forms.Panel
    Friend WithEvents lbMultiValuedString As System.Windows.Forms.ListBox
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents bttnRemove As System.Windows.Forms.Button
    Friend WithEvents bttnAdd As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents optNone As System.Windows.Forms.RadioButton
    Friend WithEvents optRemove As System.Windows.Forms.RadioButton
    Friend WithEvents optReplace As System.Windows.Forms.RadioButton
    Friend WithEvents optAppend As System.Windows.Forms.RadioButton
    Friend WithEvents optClear As System.Windows.Forms.RadioButton
    Friend WithEvents chkDuplicates As System.Windows.Forms.CheckBox

End Class
