<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OctetString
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
        Me.cboEditAs = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.optClear = New System.Windows.Forms.RadioButton()
        Me.optNone = New System.Windows.Forms.RadioButton()
        Me.optRemove = New System.Windows.Forms.RadioButton()
        Me.optReplace = New System.Windows.Forms.RadioButton()
        Me.optAppend = New System.Windows.Forms.RadioButton()
        Me.pnlEdit = New System.Windows.Forms.Panel()
        Me.pnlPath = New System.Windows.Forms.Panel()
        Me.txtFilePath = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lnkUserShare = New System.Windows.Forms.LinkLabel()
        Me.pnlTextBox = New System.Windows.Forms.Panel()
        Me.bttnLoad = New System.Windows.Forms.Button()
        Me.GroupBox5.SuspendLayout()
        Me.pnlEdit.SuspendLayout()
        Me.pnlPath.SuspendLayout()
        Me.pnlTextBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboEditAs
        '
        Me.cboEditAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEditAs.FormattingEnabled = True
        Me.cboEditAs.Items.AddRange(New Object() {"Binary", "Decimal", "Hexadecimal", "Octal", "Path to file"})
        Me.cboEditAs.Location = New System.Drawing.Point(3, 19)
        Me.cboEditAs.Name = "cboEditAs"
        Me.cboEditAs.Size = New System.Drawing.Size(400, 21)
        Me.cboEditAs.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Edit value as:"
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(3, 16)
        Me.txtValue.Multiline = True
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(400, 140)
        Me.txtValue.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Value:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.optClear)
        Me.GroupBox5.Controls.Add(Me.optNone)
        Me.GroupBox5.Controls.Add(Me.optRemove)
        Me.GroupBox5.Controls.Add(Me.optReplace)
        Me.GroupBox5.Controls.Add(Me.optAppend)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 239)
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
        'pnlEdit
        '
        Me.pnlEdit.Controls.Add(Me.cboEditAs)
        Me.pnlEdit.Controls.Add(Me.pnlPath)
        Me.pnlEdit.Controls.Add(Me.pnlTextBox)
        Me.pnlEdit.Controls.Add(Me.Label1)
        Me.pnlEdit.Location = New System.Drawing.Point(3, 3)
        Me.pnlEdit.Name = "pnlEdit"
        Me.pnlEdit.Size = New System.Drawing.Size(407, 230)
        Me.pnlEdit.TabIndex = 18
        '
        'pnlPath
        '
        Me.pnlPath.Controls.Add(Me.txtFilePath)
        Me.pnlPath.Controls.Add(Me.Label4)
        Me.pnlPath.Controls.Add(Me.Label3)
        Me.pnlPath.Controls.Add(Me.lnkUserShare)
        Me.pnlPath.Location = New System.Drawing.Point(1, 46)
        Me.pnlPath.Name = "pnlPath"
        Me.pnlPath.Size = New System.Drawing.Size(403, 184)
        Me.pnlPath.TabIndex = 19
        Me.pnlPath.Visible = False
        '
        'txtFilePath
        '
        Me.txtFilePath.Location = New System.Drawing.Point(6, 16)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.Size = New System.Drawing.Size(379, 20)
        Me.txtFilePath.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(208, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Enter the path to the file that will be loaded"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Path to file:"
        '
        'lnkUserShare
        '
        Me.lnkUserShare.AutoSize = True
        Me.lnkUserShare.Location = New System.Drawing.Point(266, 0)
        Me.lnkUserShare.Name = "lnkUserShare"
        Me.lnkUserShare.Size = New System.Drawing.Size(119, 13)
        Me.lnkUserShare.TabIndex = 11
        Me.lnkUserShare.TabStop = True
        Me.lnkUserShare.Text = "Sample user photo path"
        '
        'pnlTextBox
        '
        Me.pnlTextBox.Controls.Add(Me.bttnLoad)
        Me.pnlTextBox.Controls.Add(Me.txtValue)
        Me.pnlTextBox.Controls.Add(Me.Label2)
        Me.pnlTextBox.Location = New System.Drawing.Point(1, 46)
        Me.pnlTextBox.Name = "pnlTextBox"
        Me.pnlTextBox.Size = New System.Drawing.Size(403, 184)
        Me.pnlTextBox.TabIndex = 20
        '
        'bttnLoad
        '
        Me.bttnLoad.Location = New System.Drawing.Point(325, 159)
        Me.bttnLoad.Name = "bttnLoad"
        Me.bttnLoad.Size = New System.Drawing.Size(75, 23)
        Me.bttnLoad.TabIndex = 19
        Me.bttnLoad.Text = "Load File"
        Me.bttnLoad.UseVisualStyleBackColor = True
        '
        'OctetString
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlEdit)
        Me.Controls.Add(Me.GroupBox5)
        Me.Name = "OctetString"
        Me.Size = New System.Drawing.Size(410, 310)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.pnlEdit.ResumeLayout(False)
        Me.pnlEdit.PerformLayout()
        Me.pnlPath.ResumeLayout(False)
        Me.pnlPath.PerformLayout()
        Me.pnlTextBox.ResumeLayout(False)
        Me.pnlTextBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboEditAs As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents optClear As System.Windows.Forms.RadioButton
    Friend WithEvents optNone As System.Windows.Forms.RadioButton
    Friend WithEvents optRemove As System.Windows.Forms.RadioButton
    Friend WithEvents optReplace As System.Windows.Forms.RadioButton
    Friend WithEvents optAppend As System.Windows.Forms.RadioButton
    Friend WithEvents pnlEdit As System.Windows.Forms.Panel
    Friend WithEvents bttnLoad As System.Windows.Forms.Button
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents pnlTextBox As System.Windows.Forms.Panel
    Friend WithEvents pnlPath As System.Windows.Forms.Panel
    Friend WithEvents lnkUserShare As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
