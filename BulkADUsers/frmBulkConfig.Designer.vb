<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBulkConfig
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.bttnOpen = New System.Windows.Forms.Button
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.bttnCancel = New System.Windows.Forms.Button
        Me.bttnOK = New System.Windows.Forms.Button
        Me.chkAutoShowBulkModify = New System.Windows.Forms.CheckBox
        Me.chkAutoShowAccountControl = New System.Windows.Forms.CheckBox
        Me.chkAutoRefresh = New System.Windows.Forms.CheckBox
        Me.txtMVSep = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(157, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Location of bulk modify log files:"
        '
        'bttnOpen
        '
        Me.bttnOpen.Image = My.Resources.Resources.folder
        Me.bttnOpen.Location = New System.Drawing.Point(360, 44)
        Me.bttnOpen.Name = "bttnOpen"
        Me.bttnOpen.Size = New System.Drawing.Size(32, 23)
        Me.bttnOpen.TabIndex = 1
        Me.bttnOpen.UseVisualStyleBackColor = True
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(15, 44)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(339, 20)
        Me.txtPath.TabIndex = 2
        '
        'bttnCancel
        '
        Me.bttnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnCancel.Location = New System.Drawing.Point(317, 190)
        Me.bttnCancel.Name = "bttnCancel"
        Me.bttnCancel.Size = New System.Drawing.Size(75, 23)
        Me.bttnCancel.TabIndex = 3
        Me.bttnCancel.Text = "&Cancel"
        Me.bttnCancel.UseVisualStyleBackColor = True
        '
        'bttnOK
        '
        Me.bttnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnOK.Location = New System.Drawing.Point(236, 190)
        Me.bttnOK.Name = "bttnOK"
        Me.bttnOK.Size = New System.Drawing.Size(75, 23)
        Me.bttnOK.TabIndex = 4
        Me.bttnOK.Text = "&OK"
        Me.bttnOK.UseVisualStyleBackColor = True
        '
        'chkAutoShowBulkModify
        '
        Me.chkAutoShowBulkModify.AutoSize = True
        Me.chkAutoShowBulkModify.Location = New System.Drawing.Point(15, 101)
        Me.chkAutoShowBulkModify.Name = "chkAutoShowBulkModify"
        Me.chkAutoShowBulkModify.Size = New System.Drawing.Size(206, 17)
        Me.chkAutoShowBulkModify.TabIndex = 5
        Me.chkAutoShowBulkModify.Text = "Display results dialog after Bulk Modify"
        Me.chkAutoShowBulkModify.UseVisualStyleBackColor = True
        '
        'chkAutoShowAccountControl
        '
        Me.chkAutoShowAccountControl.AutoSize = True
        Me.chkAutoShowAccountControl.Location = New System.Drawing.Point(15, 124)
        Me.chkAutoShowAccountControl.Name = "chkAutoShowAccountControl"
        Me.chkAutoShowAccountControl.Size = New System.Drawing.Size(267, 17)
        Me.chkAutoShowAccountControl.TabIndex = 6
        Me.chkAutoShowAccountControl.Text = "Display results dialog after Account Enable/Disable"
        Me.chkAutoShowAccountControl.UseVisualStyleBackColor = True
        '
        'chkAutoRefresh
        '
        Me.chkAutoRefresh.AutoSize = True
        Me.chkAutoRefresh.Location = New System.Drawing.Point(15, 148)
        Me.chkAutoRefresh.Name = "chkAutoRefresh"
        Me.chkAutoRefresh.Size = New System.Drawing.Size(140, 17)
        Me.chkAutoRefresh.TabIndex = 7
        Me.chkAutoRefresh.Text = "Bulk Modify auto refresh"
        Me.chkAutoRefresh.UseVisualStyleBackColor = True
        '
        'txtMVSep
        '
        Me.txtMVSep.Location = New System.Drawing.Point(163, 75)
        Me.txtMVSep.MaxLength = 1
        Me.txtMVSep.Name = "txtMVSep"
        Me.txtMVSep.Size = New System.Drawing.Size(39, 20)
        Me.txtMVSep.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Multi-Valued Separator Char:"
        '
        'frmBulkConfig
        '
        Me.AcceptButton = Me.bttnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 225)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtMVSep)
        Me.Controls.Add(Me.chkAutoRefresh)
        Me.Controls.Add(Me.chkAutoShowAccountControl)
        Me.Controls.Add(Me.chkAutoShowBulkModify)
        Me.Controls.Add(Me.bttnOK)
        Me.Controls.Add(Me.bttnCancel)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.bttnOpen)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBulkConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Config"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bttnOpen As System.Windows.Forms.Button
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents bttnCancel As System.Windows.Forms.Button
    Friend WithEvents bttnOK As System.Windows.Forms.Button
    Friend WithEvents chkAutoShowBulkModify As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoShowAccountControl As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoRefresh As System.Windows.Forms.CheckBox
    Friend WithEvents txtMVSep As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
