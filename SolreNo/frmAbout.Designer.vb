<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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

    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents lblVersionLabel As System.Windows.Forms.Label
    Friend WithEvents lblCreatedByLabel As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bttnOK As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblLatestVersionLabel As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblLatestVersion As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblVersionDiffers As System.Windows.Forms.Label
    Friend WithEvents picDonate As System.Windows.Forms.PictureBox
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents chkCheckForNewVersionsOnStartup As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblUserEmail As System.Windows.Forms.Label
    Friend WithEvents lblNotice As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.lblProduct = New System.Windows.Forms.Label
        Me.lblVersionLabel = New System.Windows.Forms.Label
        Me.lblCreatedByLabel = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.bttnOK = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.lblNotice = New System.Windows.Forms.Label
        Me.lblLatestVersionLabel = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblLatestVersion = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.lblVersionDiffers = New System.Windows.Forms.Label
        Me.chkCheckForNewVersionsOnStartup = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblUserEmail = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.picIcon = New System.Windows.Forms.PictureBox
        Me.picDonate = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDonate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.Font = New System.Drawing.Font("Verdana", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProduct.Location = New System.Drawing.Point(117, 9)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(219, 25)
        Me.lblProduct.TabIndex = 0
        Me.lblProduct.Text = "Application Name"
        '
        'lblVersionLabel
        '
        Me.lblVersionLabel.Location = New System.Drawing.Point(76, 43)
        Me.lblVersionLabel.Name = "lblVersionLabel"
        Me.lblVersionLabel.Size = New System.Drawing.Size(66, 20)
        Me.lblVersionLabel.TabIndex = 1
        Me.lblVersionLabel.Text = "Version:"
        '
        'lblCreatedByLabel
        '
        Me.lblCreatedByLabel.Location = New System.Drawing.Point(76, 86)
        Me.lblCreatedByLabel.Name = "lblCreatedByLabel"
        Me.lblCreatedByLabel.Size = New System.Drawing.Size(81, 20)
        Me.lblCreatedByLabel.TabIndex = 2
        Me.lblCreatedByLabel.Text = "Created By: "
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(163, 107)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(112, 20)
        Me.LinkLabel1.TabIndex = 3
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "www.vendor.example"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(76, 107)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Website:"
        '
        'bttnOK
        '
        Me.bttnOK.Location = New System.Drawing.Point(311, 276)
        Me.bttnOK.Name = "bttnOK"
        Me.bttnOK.Size = New System.Drawing.Size(73, 44)
        Me.bttnOK.TabIndex = 5
        Me.bttnOK.Text = "&OK"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(76, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 20)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Email:"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Location = New System.Drawing.Point(163, 128)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(200, 20)
        Me.LinkLabel2.TabIndex = 8
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "developer@vendor.example"
        '
        'lblNotice
        '
        Me.lblNotice.BackColor = System.Drawing.SystemColors.Control
        Me.lblNotice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNotice.Location = New System.Drawing.Point(79, 202)
        Me.lblNotice.Name = "lblNotice"
        Me.lblNotice.Size = New System.Drawing.Size(305, 63)
        Me.lblNotice.TabIndex = 6
        Me.lblNotice.Text = resources.GetString("lblNotice.Text")
        '
        'lblLatestVersionLabel
        '
        Me.lblLatestVersionLabel.Location = New System.Drawing.Point(76, 65)
        Me.lblLatestVersionLabel.Name = "lblLatestVersionLabel"
        Me.lblLatestVersionLabel.Size = New System.Drawing.Size(81, 20)
        Me.lblLatestVersionLabel.TabIndex = 12
        Me.lblLatestVersionLabel.Text = "Latest Version:"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'lblLatestVersion
        '
        Me.lblLatestVersion.ForeColor = System.Drawing.Color.Blue
        Me.lblLatestVersion.Location = New System.Drawing.Point(163, 65)
        Me.lblLatestVersion.Name = "lblLatestVersion"
        Me.lblLatestVersion.Size = New System.Drawing.Size(199, 20)
        Me.lblLatestVersion.TabIndex = 13
        Me.lblLatestVersion.Text = "Checking for updates"
        '
        'lblVersion
        '
        Me.lblVersion.ForeColor = System.Drawing.Color.Maroon
        Me.lblVersion.Location = New System.Drawing.Point(163, 43)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(199, 20)
        Me.lblVersion.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(163, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(199, 20)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Alex Example"
        '
        'BackgroundWorker1
        '
        '
        'lblVersionDiffers
        '
        Me.lblVersionDiffers.ForeColor = System.Drawing.Color.Red
        Me.lblVersionDiffers.Location = New System.Drawing.Point(76, 331)
        Me.lblVersionDiffers.Name = "lblVersionDiffers"
        Me.lblVersionDiffers.Size = New System.Drawing.Size(272, 28)
        Me.lblVersionDiffers.TabIndex = 16
        Me.lblVersionDiffers.Text = "out of date notice"
        Me.lblVersionDiffers.Visible = False
        '
        'chkCheckForNewVersionsOnStartup
        '
        Me.chkCheckForNewVersionsOnStartup.AutoSize = True
        Me.chkCheckForNewVersionsOnStartup.Location = New System.Drawing.Point(79, 175)
        Me.chkCheckForNewVersionsOnStartup.Name = "chkCheckForNewVersionsOnStartup"
        Me.chkCheckForNewVersionsOnStartup.Size = New System.Drawing.Size(187, 17)
        Me.chkCheckForNewVersionsOnStartup.TabIndex = 0
        Me.chkCheckForNewVersionsOnStartup.Text = "Check for new versions on startup"
        Me.chkCheckForNewVersionsOnStartup.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(76, 149)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Registered To: "
        '
        'lblUserEmail
        '
        Me.lblUserEmail.AutoSize = True
        Me.lblUserEmail.Location = New System.Drawing.Point(163, 149)
        Me.lblUserEmail.Name = "lblUserEmail"
        Me.lblUserEmail.Size = New System.Drawing.Size(0, 13)
        Me.lblUserEmail.TabIndex = 22
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox2.Image = My.Resources.Resources.syrivan_smalllogo2
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(70, 325)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 19
        Me.PictureBox2.TabStop = False
        '
        'picIcon
        '
        Me.picIcon.Location = New System.Drawing.Point(79, 7)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(32, 32)
        Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picIcon.TabIndex = 18
        Me.picIcon.TabStop = False
        '
        'picDonate
        '
        Me.picDonate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picDonate.Image = My.Resources.Resources.donate
        Me.picDonate.Location = New System.Drawing.Point(76, 276)
        Me.picDonate.Name = "picDonate"
        Me.picDonate.Size = New System.Drawing.Size(73, 44)
        Me.picDonate.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picDonate.TabIndex = 17
        Me.picDonate.TabStop = False
        '
        'frmAbout
        '
        Me.AcceptButton = Me.bttnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(396, 325)
        Me.Controls.Add(Me.lblUserEmail)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkCheckForNewVersionsOnStartup)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.picDonate)
        Me.Controls.Add(Me.lblVersionDiffers)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblLatestVersion)
        Me.Controls.Add(Me.lblLatestVersionLabel)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblNotice)
        Me.Controls.Add(Me.bttnOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.lblCreatedByLabel)
        Me.Controls.Add(Me.lblVersionLabel)
        Me.Controls.Add(Me.lblProduct)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDonate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
