<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegister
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegister))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtEmailAddress = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtRegistrationCode = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.bttnRegister = New System.Windows.Forms.Button
        Me.bttnGetRegistrationCode = New System.Windows.Forms.Button
        Me.bttnRegisterLater = New System.Windows.Forms.Button
        Me.lblMessage = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 102)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Email Address:"
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Location = New System.Drawing.Point(127, 99)
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(233, 20)
        Me.txtEmailAddress.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Registration Code:"
        '
        'txtRegistrationCode
        '
        Me.txtRegistrationCode.Location = New System.Drawing.Point(127, 125)
        Me.txtRegistrationCode.Name = "txtRegistrationCode"
        Me.txtRegistrationCode.Size = New System.Drawing.Size(233, 20)
        Me.txtRegistrationCode.TabIndex = 5
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(8, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(203, 16)
        Me.lblTitle.TabIndex = 6
        Me.lblTitle.Text = "Please register your copy of"
        '
        'bttnRegister
        '
        Me.bttnRegister.Enabled = False
        Me.bttnRegister.Location = New System.Drawing.Point(261, 181)
        Me.bttnRegister.Name = "bttnRegister"
        Me.bttnRegister.Size = New System.Drawing.Size(98, 35)
        Me.bttnRegister.TabIndex = 7
        Me.bttnRegister.Text = "&Register"
        Me.bttnRegister.UseVisualStyleBackColor = True
        '
        'bttnGetRegistrationCode
        '
        Me.bttnGetRegistrationCode.Location = New System.Drawing.Point(136, 181)
        Me.bttnGetRegistrationCode.Name = "bttnGetRegistrationCode"
        Me.bttnGetRegistrationCode.Size = New System.Drawing.Size(98, 35)
        Me.bttnGetRegistrationCode.TabIndex = 8
        Me.bttnGetRegistrationCode.Text = "Get Registration &Code"
        Me.bttnGetRegistrationCode.UseVisualStyleBackColor = True
        '
        'bttnRegisterLater
        '
        Me.bttnRegisterLater.Enabled = False
        Me.bttnRegisterLater.Location = New System.Drawing.Point(11, 181)
        Me.bttnRegisterLater.Name = "bttnRegisterLater"
        Me.bttnRegisterLater.Size = New System.Drawing.Size(98, 35)
        Me.bttnRegisterLater.TabIndex = 9
        Me.bttnRegisterLater.Text = "Register &Later (5)"
        Me.bttnRegisterLater.UseVisualStyleBackColor = True
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(8, 34)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(352, 38)
        Me.lblMessage.TabIndex = 10
        Me.lblMessage.Text = "Thank you for dowloading and installing <app>.  Please register your FREE copy o" & _
            "f <app>. "
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'frmRegister
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(375, 245)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.bttnRegisterLater)
        Me.Controls.Add(Me.bttnGetRegistrationCode)
        Me.Controls.Add(Me.bttnRegister)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtRegistrationCode)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtEmailAddress)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegister"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Register"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtRegistrationCode As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents bttnRegister As System.Windows.Forms.Button
    Friend WithEvents bttnGetRegistrationCode As System.Windows.Forms.Button
    Friend WithEvents bttnRegisterLater As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
