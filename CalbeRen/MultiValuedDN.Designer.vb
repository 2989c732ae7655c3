<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultiValuedDN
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
        Me.components = New System.ComponentModel.Container
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.optClear = New System.Windows.Forms.RadioButton
        Me.optNone = New System.Windows.Forms.RadioButton
        Me.optRemove = New System.Windows.Forms.RadioButton
        Me.optReplace = New System.Windows.Forms.RadioButton
        Me.optAppend = New System.Windows.Forms.RadioButton
        Me.pnlMVString = New System.Windows.Forms.Panel
        Me.bttnCheckDN = New System.Windows.Forms.Button
        Me.lbDN = New System.Windows.Forms.ListBox
        Me.txtDN = New System.Windows.Forms.TextBox
        Me.bttnRemove = New System.Windows.Forms.Button
        Me.bttnAdd = New System.Windows.Forms.Button
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblDNError = New System.Windows.Forms.Label
        Me.lblDNOK = New System.Windows.Forms.Label
        Me.lblUnverified = New System.Windows.Forms.Label
        Me.lblPleaseWait = New System.Windows.Forms.Label
        Me.GroupBox5.SuspendLayout()
        Me.pnlMVString.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.optClear)
        Me.GroupBox5.Controls.Add(Me.optNone)
        Me.GroupBox5.Controls.Add(Me.optRemove)
        Me.GroupBox5.Controls.Add(Me.optReplace)
        Me.GroupBox5.Controls.Add(Me.optAppend)
        Me.GroupBox5.Location = New System.Drawing.Point(4, 176)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(400, 60)
        Me.GroupBox5.TabIndex = 20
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
        'pnlMVString
        '
        Me.pnlMVString.Controls.Add(Me.bttnCheckDN)
        Me.pnlMVString.Controls.Add(Me.lbDN)
        Me.pnlMVString.Controls.Add(Me.txtDN)
        Me.pnlMVString.Controls.Add(Me.bttnRemove)
        Me.pnlMVString.Controls.Add(Me.bttnAdd)
        Me.pnlMVString.Enabled = False
        Me.pnlMVString.Location = New System.Drawing.Point(3, 3)
        Me.pnlMVString.Name = "pnlMVString"
        Me.pnlMVString.Size = New System.Drawing.Size(398, 167)
        Me.pnlMVString.TabIndex = 21
        '
        'bttnCheckDN
        '
        Me.bttnCheckDN.Location = New System.Drawing.Point(301, 3)
        Me.bttnCheckDN.Name = "bttnCheckDN"
        Me.bttnCheckDN.Size = New System.Drawing.Size(94, 23)
        Me.bttnCheckDN.TabIndex = 14
        Me.bttnCheckDN.Text = "Check Name"
        Me.bttnCheckDN.UseVisualStyleBackColor = True
        '
        'lbDN
        '
        Me.lbDN.FormattingEnabled = True
        Me.lbDN.Location = New System.Drawing.Point(4, 29)
        Me.lbDN.Name = "lbDN"
        Me.lbDN.Size = New System.Drawing.Size(293, 134)
        Me.lbDN.TabIndex = 9
        '
        'txtDN
        '
        Me.txtDN.Location = New System.Drawing.Point(4, 3)
        Me.txtDN.Name = "txtDN"
        Me.txtDN.Size = New System.Drawing.Size(293, 20)
        Me.txtDN.TabIndex = 10
        '
        'bttnRemove
        '
        Me.bttnRemove.Location = New System.Drawing.Point(301, 61)
        Me.bttnRemove.Name = "bttnRemove"
        Me.bttnRemove.Size = New System.Drawing.Size(94, 23)
        Me.bttnRemove.TabIndex = 13
        Me.bttnRemove.Text = "Remove"
        Me.bttnRemove.UseVisualStyleBackColor = True
        '
        'bttnAdd
        '
        Me.bttnAdd.Location = New System.Drawing.Point(301, 32)
        Me.bttnAdd.Name = "bttnAdd"
        Me.bttnAdd.Size = New System.Drawing.Size(94, 23)
        Me.bttnAdd.TabIndex = 12
        Me.bttnAdd.Text = "Add"
        Me.bttnAdd.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 400
        '
        'lblDNError
        '
        Me.lblDNError.AutoSize = True
        Me.lblDNError.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDNError.ForeColor = System.Drawing.Color.Red
        Me.lblDNError.Location = New System.Drawing.Point(4, 239)
        Me.lblDNError.Name = "lblDNError"
        Me.lblDNError.Size = New System.Drawing.Size(131, 13)
        Me.lblDNError.TabIndex = 47
        Me.lblDNError.Text = "DN Verification Failed"
        Me.lblDNError.Visible = False
        '
        'lblDNOK
        '
        Me.lblDNOK.AutoSize = True
        Me.lblDNOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDNOK.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblDNOK.Location = New System.Drawing.Point(4, 239)
        Me.lblDNOK.Name = "lblDNOK"
        Me.lblDNOK.Size = New System.Drawing.Size(72, 13)
        Me.lblDNOK.TabIndex = 46
        Me.lblDNOK.Text = "DN Verified"
        Me.lblDNOK.Visible = False
        '
        'lblUnverified
        '
        Me.lblUnverified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnverified.ForeColor = System.Drawing.Color.Maroon
        Me.lblUnverified.Location = New System.Drawing.Point(7, 239)
        Me.lblUnverified.Name = "lblUnverified"
        Me.lblUnverified.Size = New System.Drawing.Size(182, 18)
        Me.lblUnverified.TabIndex = 49
        Me.lblUnverified.Text = "DN Unverified "
        Me.lblUnverified.Visible = False
        '
        'lblPleaseWait
        '
        Me.lblPleaseWait.AutoSize = True
        Me.lblPleaseWait.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPleaseWait.Location = New System.Drawing.Point(4, 239)
        Me.lblPleaseWait.Name = "lblPleaseWait"
        Me.lblPleaseWait.Size = New System.Drawing.Size(61, 13)
        Me.lblPleaseWait.TabIndex = 48
        Me.lblPleaseWait.Text = "Please wait"
        Me.lblPleaseWait.Visible = False
        '
        'MultiValuedDN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblDNError)
        Me.Controls.Add(Me.lblDNOK)
        Me.Controls.Add(Me.lblUnverified)
        Me.Controls.Add(Me.lblPleaseWait)
        Me.Controls.Add(Me.pnlMVString)
        Me.Controls.Add(Me.GroupBox5)
        Me.Name = "MultiValuedDN"
        Me.Size = New System.Drawing.Size(407, 270)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.pnlMVString.ResumeLayout(False)
        Me.pnlMVString.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents optClear As System.Windows.Forms.RadioButton
    Friend WithEvents optNone As System.Windows.Forms.RadioButton
    Friend WithEvents optRemove As System.Windows.Forms.RadioButton
    Friend WithEvents optReplace As System.Windows.Forms.RadioButton
    Friend WithEvents optAppend As System.Windows.Forms.RadioButton
    Friend WithEvents pnlMVString As System.Windows.Forms.Panel
    Friend WithEvents bttnCheckDN As System.Windows.Forms.Button
    Friend WithEvents lbDN As System.Windows.Forms.ListBox
    Friend WithEvents txtDN As System.Windows.Forms.TextBox
    Friend WithEvents bttnRemove As System.Windows.Forms.Button
    Friend WithEvents bttnAdd As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblDNError As System.Windows.Forms.Label
    Friend WithEvents lblDNOK As System.Windows.Forms.Label
    Friend WithEvents lblUnverified As System.Windows.Forms.Label
    Friend WithEvents lblPleaseWait As System.Windows.Forms.Label

End Class
