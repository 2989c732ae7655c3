<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DistinguishedName
    Inherits System.Windows.Forms.UserControl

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblPleaseWait = New System.Windows.Forms.Label
        Me.bttnCheckDN = New System.Windows.Forms.Button
        Me.lblDNError = New System.Windows.Forms.Label
        Me.lblDNOK = New System.Windows.Forms.Label
        Me.chkEnable = New System.Windows.Forms.CheckBox
        Me.txtDN = New System.Windows.Forms.TextBox
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblUnverified = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblPleaseWait
        '
        Me.lblPleaseWait.AutoSize = True
        Me.lblPleaseWait.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPleaseWait.Location = New System.Drawing.Point(127, 31)
        Me.lblPleaseWait.Name = "lblPleaseWait"
        Me.lblPleaseWait.Size = New System.Drawing.Size(61, 13)
        Me.lblPleaseWait.TabIndex = 42
        Me.lblPleaseWait.Text = "Please wait"
        Me.lblPleaseWait.Visible = False
        '
        'bttnCheckDN
        '
        Me.bttnCheckDN.Location = New System.Drawing.Point(23, 26)
        Me.bttnCheckDN.Name = "bttnCheckDN"
        Me.bttnCheckDN.Size = New System.Drawing.Size(98, 23)
        Me.bttnCheckDN.TabIndex = 39
        Me.bttnCheckDN.Text = "Check Name"
        Me.bttnCheckDN.UseVisualStyleBackColor = True
        '
        'lblDNError
        '
        Me.lblDNError.AutoSize = True
        Me.lblDNError.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDNError.ForeColor = System.Drawing.Color.Red
        Me.lblDNError.Location = New System.Drawing.Point(127, 31)
        Me.lblDNError.Name = "lblDNError"
        Me.lblDNError.Size = New System.Drawing.Size(131, 13)
        Me.lblDNError.TabIndex = 41
        Me.lblDNError.Text = "DN Verification Failed"
        Me.lblDNError.Visible = False
        '
        'lblDNOK
        '
        Me.lblDNOK.AutoSize = True
        Me.lblDNOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDNOK.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblDNOK.Location = New System.Drawing.Point(127, 31)
        Me.lblDNOK.Name = "lblDNOK"
        Me.lblDNOK.Size = New System.Drawing.Size(72, 13)
        Me.lblDNOK.TabIndex = 40
        Me.lblDNOK.Text = "DN Verified"
        Me.lblDNOK.Visible = False
        '
        'chkEnable
        '
        Me.chkEnable.AutoSize = True
        Me.chkEnable.Location = New System.Drawing.Point(4, 4)
        Me.chkEnable.Name = "chkEnable"
        Me.chkEnable.Size = New System.Drawing.Size(15, 14)
        Me.chkEnable.TabIndex = 43
        Me.chkEnable.ThreeState = True
        Me.chkEnable.UseVisualStyleBackColor = True
        '
        'txtDN
        '
        Me.txtDN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDN.Enabled = False
        Me.txtDN.Location = New System.Drawing.Point(25, 1)
        Me.txtDN.Name = "txtDN"
        Me.txtDN.Size = New System.Drawing.Size(300, 20)
        Me.txtDN.TabIndex = 44
        '
        'BackgroundWorker1
        '
        '
        'Timer1
        '
        Me.Timer1.Interval = 400
        '
        'lblUnverified
        '
        Me.lblUnverified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnverified.ForeColor = System.Drawing.Color.Maroon
        Me.lblUnverified.Location = New System.Drawing.Point(130, 31)
        Me.lblUnverified.Name = "lblUnverified"
        Me.lblUnverified.Size = New System.Drawing.Size(182, 18)
        Me.lblUnverified.TabIndex = 45
        Me.lblUnverified.Text = "DN Unverified "
        Me.lblUnverified.Visible = False
        '
        'DistinguishedName
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtDN)
        Me.Controls.Add(Me.chkEnable)
        Me.Controls.Add(Me.bttnCheckDN)
        Me.Controls.Add(Me.lblDNError)
        Me.Controls.Add(Me.lblDNOK)
        Me.Controls.Add(Me.lblUnverified)
        Me.Controls.Add(Me.lblPleaseWait)
        Me.Name = "DistinguishedName"
        Me.Size = New System.Drawing.Size(325, 49)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblPleaseWait As System.Windows.Forms.Label
    Friend WithEvents bttnCheckDN As System.Windows.Forms.Button
    Friend WithEvents lblDNError As System.Windows.Forms.Label
    Friend WithEvents lblDNOK As System.Windows.Forms.Label
    Friend WithEvents chkEnable As System.Windows.Forms.CheckBox
    Friend WithEvents txtDN As System.Windows.Forms.TextBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblUnverified As System.Windows.Forms.Label

End Class
