<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenerate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGenerate))
        Me.chkUppercase = New System.Windows.Forms.CheckBox
        Me.chkLowercase = New System.Windows.Forms.CheckBox
        Me.chkDigits = New System.Windows.Forms.CheckBox
        Me.chkSymbols = New System.Windows.Forms.CheckBox
        Me.updPwdLen = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMask = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlStandard = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.pnlMask = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.optMask = New System.Windows.Forms.RadioButton
        Me.optStandard = New System.Windows.Forms.RadioButton
        Me.bttnOK = New System.Windows.Forms.Button
        Me.bttnCancel = New System.Windows.Forms.Button
        Me.optPassPhrase = New System.Windows.Forms.RadioButton
        CType(Me.updPwdLen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStandard.SuspendLayout()
        Me.pnlMask.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkUppercase
        '
        Me.chkUppercase.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUppercase.Location = New System.Drawing.Point(3, 33)
        Me.chkUppercase.Name = "chkUppercase"
        Me.chkUppercase.Size = New System.Drawing.Size(145, 24)
        Me.chkUppercase.TabIndex = 0
        Me.chkUppercase.Text = "UPPERCASE"
        Me.chkUppercase.UseVisualStyleBackColor = True
        '
        'chkLowercase
        '
        Me.chkLowercase.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkLowercase.Location = New System.Drawing.Point(3, 110)
        Me.chkLowercase.Name = "chkLowercase"
        Me.chkLowercase.Size = New System.Drawing.Size(145, 19)
        Me.chkLowercase.TabIndex = 1
        Me.chkLowercase.Text = "lowercase"
        Me.chkLowercase.UseVisualStyleBackColor = True
        '
        'chkDigits
        '
        Me.chkDigits.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDigits.Location = New System.Drawing.Point(3, 63)
        Me.chkDigits.Name = "chkDigits"
        Me.chkDigits.Size = New System.Drawing.Size(145, 17)
        Me.chkDigits.TabIndex = 2
        Me.chkDigits.Text = "Digits"
        Me.chkDigits.UseVisualStyleBackColor = True
        '
        'chkSymbols
        '
        Me.chkSymbols.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSymbols.Location = New System.Drawing.Point(3, 86)
        Me.chkSymbols.Name = "chkSymbols"
        Me.chkSymbols.Size = New System.Drawing.Size(145, 18)
        Me.chkSymbols.TabIndex = 3
        Me.chkSymbols.Text = "Symbols"
        Me.chkSymbols.UseVisualStyleBackColor = True
        '
        'updPwdLen
        '
        Me.updPwdLen.Location = New System.Drawing.Point(134, 7)
        Me.updPwdLen.Name = "updPwdLen"
        Me.updPwdLen.Size = New System.Drawing.Size(57, 20)
        Me.updPwdLen.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Password Length"
        '
        'txtMask
        '
        Me.txtMask.Location = New System.Drawing.Point(6, 26)
        Me.txtMask.Name = "txtMask"
        Me.txtMask.Size = New System.Drawing.Size(253, 20)
        Me.txtMask.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Mask"
        '
        'pnlStandard
        '
        Me.pnlStandard.Controls.Add(Me.Label1)
        Me.pnlStandard.Controls.Add(Me.chkUppercase)
        Me.pnlStandard.Controls.Add(Me.chkLowercase)
        Me.pnlStandard.Controls.Add(Me.chkDigits)
        Me.pnlStandard.Controls.Add(Me.chkSymbols)
        Me.pnlStandard.Controls.Add(Me.updPwdLen)
        Me.pnlStandard.Location = New System.Drawing.Point(1, 1)
        Me.pnlStandard.Name = "pnlStandard"
        Me.pnlStandard.Size = New System.Drawing.Size(267, 147)
        Me.pnlStandard.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(138, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "%d = digit"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "%u = UPPERCASE"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "%l = lowercase"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(138, 74)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "%s = symbol"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(127, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "%username% = username"
        '
        'pnlMask
        '
        Me.pnlMask.Controls.Add(Me.Label10)
        Me.pnlMask.Controls.Add(Me.Label9)
        Me.pnlMask.Controls.Add(Me.txtMask)
        Me.pnlMask.Controls.Add(Me.Label8)
        Me.pnlMask.Controls.Add(Me.Label7)
        Me.pnlMask.Controls.Add(Me.Label6)
        Me.pnlMask.Controls.Add(Me.Label3)
        Me.pnlMask.Controls.Add(Me.Label5)
        Me.pnlMask.Controls.Add(Me.Label4)
        Me.pnlMask.Controls.Add(Me.Label2)
        Me.pnlMask.Location = New System.Drawing.Point(1, 1)
        Me.pnlMask.Name = "pnlMask"
        Me.pnlMask.Size = New System.Drawing.Size(267, 147)
        Me.pnlMask.TabIndex = 15
        Me.pnlMask.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(138, 110)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(121, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "%p = word (proper case)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 110)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "%m = word (mixed case)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(138, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(58, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "%w = word"
        '
        'optMask
        '
        Me.optMask.AutoSize = True
        Me.optMask.Location = New System.Drawing.Point(96, 154)
        Me.optMask.Name = "optMask"
        Me.optMask.Size = New System.Drawing.Size(73, 17)
        Me.optMask.TabIndex = 16
        Me.optMask.Text = "Use Mask"
        Me.optMask.UseVisualStyleBackColor = True
        '
        'optStandard
        '
        Me.optStandard.AutoSize = True
        Me.optStandard.Checked = True
        Me.optStandard.Location = New System.Drawing.Point(4, 154)
        Me.optStandard.Name = "optStandard"
        Me.optStandard.Size = New System.Drawing.Size(68, 17)
        Me.optStandard.TabIndex = 17
        Me.optStandard.TabStop = True
        Me.optStandard.Text = "Standard"
        Me.optStandard.UseVisualStyleBackColor = True
        '
        'bttnOK
        '
        Me.bttnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnOK.Location = New System.Drawing.Point(103, 204)
        Me.bttnOK.Name = "bttnOK"
        Me.bttnOK.Size = New System.Drawing.Size(75, 23)
        Me.bttnOK.TabIndex = 18
        Me.bttnOK.Text = "&Save"
        Me.bttnOK.UseVisualStyleBackColor = True
        '
        'bttnCancel
        '
        Me.bttnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnCancel.Location = New System.Drawing.Point(184, 204)
        Me.bttnCancel.Name = "bttnCancel"
        Me.bttnCancel.Size = New System.Drawing.Size(75, 23)
        Me.bttnCancel.TabIndex = 19
        Me.bttnCancel.Text = "Cancel"
        Me.bttnCancel.UseVisualStyleBackColor = True
        '
        'optPassPhrase
        '
        Me.optPassPhrase.AutoSize = True
        Me.optPassPhrase.Location = New System.Drawing.Point(184, 154)
        Me.optPassPhrase.Name = "optPassPhrase"
        Me.optPassPhrase.Size = New System.Drawing.Size(84, 17)
        Me.optPassPhrase.TabIndex = 20
        Me.optPassPhrase.TabStop = True
        Me.optPassPhrase.Text = "Pass Phrase"
        Me.optPassPhrase.UseVisualStyleBackColor = True
        '
        'frmGenerate
        '
        Me.AcceptButton = Me.bttnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(272, 239)
        Me.Controls.Add(Me.optPassPhrase)
        Me.Controls.Add(Me.bttnCancel)
        Me.Controls.Add(Me.bttnOK)
        Me.Controls.Add(Me.optStandard)
        Me.Controls.Add(Me.optMask)
        Me.Controls.Add(Me.pnlMask)
        Me.Controls.Add(Me.pnlStandard)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGenerate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PWD Gen Options"
        CType(Me.updPwdLen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStandard.ResumeLayout(False)
        Me.pnlStandard.PerformLayout()
        Me.pnlMask.ResumeLayout(False)
        Me.pnlMask.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkUppercase As System.Windows.Forms.CheckBox
    Friend WithEvents chkLowercase As System.Windows.Forms.CheckBox
    Friend WithEvents chkDigits As System.Windows.Forms.CheckBox
    Friend WithEvents chkSymbols As System.Windows.Forms.CheckBox
    Friend WithEvents updPwdLen As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMask As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlStandard As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pnlMask As System.Windows.Forms.Panel
    Friend WithEvents optMask As System.Windows.Forms.RadioButton
    Friend WithEvents optStandard As System.Windows.Forms.RadioButton
    Friend WithEvents bttnOK As System.Windows.Forms.Button
    Friend WithEvents bttnCancel As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents optPassPhrase As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
