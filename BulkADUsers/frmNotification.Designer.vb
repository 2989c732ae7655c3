<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNotification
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNotification))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lblNoChange = New System.Windows.Forms.Label()
        Me.picSucceeded = New System.Windows.Forms.PictureBox()
        Me.picInfo = New System.Windows.Forms.PictureBox()
        Me.lblNotification = New System.Windows.Forms.Label()
        Me.lblWarnings = New System.Windows.Forms.Label()
        Me.lblFailed = New System.Windows.Forms.Label()
        Me.lblSucceeded = New System.Windows.Forms.Label()
        Me.picWarning = New System.Windows.Forms.PictureBox()
        Me.picError = New System.Windows.Forms.PictureBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtErrorLog = New System.Windows.Forms.TextBox()
        Me.bttnOK = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabControl1.SuspendLayout
        Me.TabPage1.SuspendLayout
        CType(Me.picSucceeded,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picInfo,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picWarning,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.picError,System.ComponentModel.ISupportInitialize).BeginInit
        Me.TabPage2.SuspendLayout
        Me.Panel1.SuspendLayout
        Me.SuspendLayout
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(384, 112)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.lblNoChange)
        Me.TabPage1.Controls.Add(Me.picSucceeded)
        Me.TabPage1.Controls.Add(Me.picInfo)
        Me.TabPage1.Controls.Add(Me.lblNotification)
        Me.TabPage1.Controls.Add(Me.lblWarnings)
        Me.TabPage1.Controls.Add(Me.lblFailed)
        Me.TabPage1.Controls.Add(Me.lblSucceeded)
        Me.TabPage1.Controls.Add(Me.picWarning)
        Me.TabPage1.Controls.Add(Me.picError)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(376, 86)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Notification"
        '
        'lblNoChange
        '
        Me.lblNoChange.AutoSize = true
        Me.lblNoChange.ForeColor = System.Drawing.Color.Blue
        Me.lblNoChange.Location = New System.Drawing.Point(198, 62)
        Me.lblNoChange.Name = "lblNoChange"
        Me.lblNoChange.Size = New System.Drawing.Size(67, 13)
        Me.lblNoChange.TabIndex = 2
        Me.lblNoChange.Text = "No Change: "
        '
        'picSucceeded
        '
        Me.picSucceeded.Image = My.Resources.Resources.check
        Me.picSucceeded.Location = New System.Drawing.Point(8, 6)
        Me.picSucceeded.Name = "picSucceeded"
        Me.picSucceeded.Size = New System.Drawing.Size(56, 50)
        Me.picSucceeded.TabIndex = 7
        Me.picSucceeded.TabStop = false
        '
        'picInfo
        '
        Me.picInfo.Image = My.Resources.Resources.about1
        Me.picInfo.Location = New System.Drawing.Point(8, 6)
        Me.picInfo.Name = "picInfo"
        Me.picInfo.Size = New System.Drawing.Size(56, 50)
        Me.picInfo.TabIndex = 4
        Me.picInfo.TabStop = false
        '
        'lblNotification
        '
        Me.lblNotification.Location = New System.Drawing.Point(70, 6)
        Me.lblNotification.Name = "lblNotification"
        Me.lblNotification.Size = New System.Drawing.Size(289, 37)
        Me.lblNotification.TabIndex = 3
        Me.lblNotification.Text = "Finished Changing Passwords"
        '
        'lblWarnings
        '
        Me.lblWarnings.AutoSize = true
        Me.lblWarnings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.lblWarnings.Location = New System.Drawing.Point(198, 43)
        Me.lblWarnings.Name = "lblWarnings"
        Me.lblWarnings.Size = New System.Drawing.Size(55, 13)
        Me.lblWarnings.TabIndex = 2
        Me.lblWarnings.Text = "Warnings:"
        '
        'lblFailed
        '
        Me.lblFailed.AutoSize = true
        Me.lblFailed.ForeColor = System.Drawing.Color.Red
        Me.lblFailed.Location = New System.Drawing.Point(70, 62)
        Me.lblFailed.Name = "lblFailed"
        Me.lblFailed.Size = New System.Drawing.Size(38, 13)
        Me.lblFailed.TabIndex = 1
        Me.lblFailed.Text = "Failed:"
        '
        'lblSucceeded
        '
        Me.lblSucceeded.AutoSize = true
        Me.lblSucceeded.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblSucceeded.Location = New System.Drawing.Point(70, 43)
        Me.lblSucceeded.Name = "lblSucceeded"
        Me.lblSucceeded.Size = New System.Drawing.Size(68, 13)
        Me.lblSucceeded.TabIndex = 0
        Me.lblSucceeded.Text = "Succeeded: "
        '
        'picWarning
        '
        Me.picWarning.Image = My.Resources.Resources.warning1
        Me.picWarning.Location = New System.Drawing.Point(8, 6)
        Me.picWarning.Name = "picWarning"
        Me.picWarning.Size = New System.Drawing.Size(56, 50)
        Me.picWarning.TabIndex = 6
        Me.picWarning.TabStop = false
        '
        'picError
        '
        Me.picError.Image = My.Resources.Resources._error
        Me.picError.Location = New System.Drawing.Point(8, 6)
        Me.picError.Name = "picError"
        Me.picError.Size = New System.Drawing.Size(56, 50)
        Me.picError.TabIndex = 5
        Me.picError.TabStop = false
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtErrorLog)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(376, 86)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Error Log"
        Me.TabPage2.UseVisualStyleBackColor = true
        '
        'txtErrorLog
        '
        Me.txtErrorLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtErrorLog.Location = New System.Drawing.Point(3, 3)
        Me.txtErrorLog.MaxLength = 0
        Me.txtErrorLog.Multiline = true
        Me.txtErrorLog.Name = "txtErrorLog"
        Me.txtErrorLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtErrorLog.Size = New System.Drawing.Size(370, 80)
        Me.txtErrorLog.TabIndex = 0
        '
        'bttnOK
        '
        Me.bttnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.bttnOK.Location = New System.Drawing.Point(288, 13)
        Me.bttnOK.Name = "bttnOK"
        Me.bttnOK.Size = New System.Drawing.Size(75, 23)
        Me.bttnOK.TabIndex = 1
        Me.bttnOK.Text = "&OK"
        Me.bttnOK.UseVisualStyleBackColor = true
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.bttnOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 112)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(384, 48)
        Me.Panel1.TabIndex = 2
        '
        'frmNotification
        '
        Me.AcceptButton = Me.bttnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 160)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Name = "frmNotification"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.TabControl1.ResumeLayout(false)
        Me.TabPage1.ResumeLayout(false)
        Me.TabPage1.PerformLayout
        CType(Me.picSucceeded,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picInfo,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picWarning,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.picError,System.ComponentModel.ISupportInitialize).EndInit
        Me.TabPage2.ResumeLayout(false)
        Me.TabPage2.PerformLayout
        Me.Panel1.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lblFailed As System.Windows.Forms.Label
    Friend WithEvents lblSucceeded As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtErrorLog As System.Windows.Forms.TextBox
    Friend WithEvents bttnOK As System.Windows.Forms.Button
    Friend WithEvents lblWarnings As System.Windows.Forms.Label
    Friend WithEvents lblNotification As System.Windows.Forms.Label
    Friend WithEvents picInfo As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents picError As System.Windows.Forms.PictureBox
    Friend WithEvents picWarning As System.Windows.Forms.PictureBox
    Friend WithEvents picSucceeded As System.Windows.Forms.PictureBox
    Friend WithEvents lblNoChange As System.Windows.Forms.Label
End Class
