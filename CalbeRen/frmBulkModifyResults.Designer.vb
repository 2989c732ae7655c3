<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBulkModifyResults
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBulkModifyResults))
        Me.bttnOpen = New System.Windows.Forms.Button
        Me.lblNumUsers = New System.Windows.Forms.Label
        Me.lblSuccessful = New System.Windows.Forms.Label
        Me.lblFailed = New System.Windows.Forms.Label
        Me.lblWarnings = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblUser = New System.Windows.Forms.Label
        Me.lblComputer = New System.Windows.Forms.Label
        Me.tvLog = New System.Windows.Forms.TreeView
        Me.txtInfo = New System.Windows.Forms.TextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabSummary = New System.Windows.Forms.TabPage
        Me.lnkValidationErrors = New System.Windows.Forms.LinkLabel
        Me.lblValidationErrors = New System.Windows.Forms.Label
        Me.lblNotes = New System.Windows.Forms.Label
        Me.lblNoChange = New System.Windows.Forms.Label
        Me.lnkWarnings = New System.Windows.Forms.LinkLabel
        Me.lnkFailures = New System.Windows.Forms.LinkLabel
        Me.tabDetail = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.chkValidationError = New System.Windows.Forms.CheckBox
        Me.chkNoChange = New System.Windows.Forms.CheckBox
        Me.bttnCollapse = New System.Windows.Forms.Button
        Me.bttnExpandAll = New System.Windows.Forms.Button
        Me.chkWarning = New System.Windows.Forms.CheckBox
        Me.chkFailed = New System.Windows.Forms.CheckBox
        Me.chkSuccessful = New System.Windows.Forms.CheckBox
        Me.tabErrors = New System.Windows.Forms.TabPage
        Me.txtErrors = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.bttnRollback = New System.Windows.Forms.Button
        Me.lblLogFile = New System.Windows.Forms.Label
        Me.bttnClose = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lnkCancelRollback = New System.Windows.Forms.LinkLabel
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.tsProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.tsStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.bwkLoad = New System.ComponentModel.BackgroundWorker
        Me.bwkLoadDetail = New System.ComponentModel.BackgroundWorker
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.bwkRollback = New System.ComponentModel.BackgroundWorker
        Me.TabControl1.SuspendLayout()
        Me.tabSummary.SuspendLayout()
        Me.tabDetail.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.tabErrors.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bttnOpen
        '
        Me.bttnOpen.Location = New System.Drawing.Point(12, 17)
        Me.bttnOpen.Name = "bttnOpen"
        Me.bttnOpen.Size = New System.Drawing.Size(130, 23)
        Me.bttnOpen.TabIndex = 1
        Me.bttnOpen.Text = "&Open Log File"
        Me.bttnOpen.UseVisualStyleBackColor = True
        '
        'lblNumUsers
        '
        Me.lblNumUsers.AutoSize = True
        Me.lblNumUsers.Location = New System.Drawing.Point(8, 18)
        Me.lblNumUsers.Name = "lblNumUsers"
        Me.lblNumUsers.Size = New System.Drawing.Size(94, 13)
        Me.lblNumUsers.TabIndex = 2
        Me.lblNumUsers.Text = "Number Of Users: "
        '
        'lblSuccessful
        '
        Me.lblSuccessful.AutoSize = True
        Me.lblSuccessful.Location = New System.Drawing.Point(8, 41)
        Me.lblSuccessful.Name = "lblSuccessful"
        Me.lblSuccessful.Size = New System.Drawing.Size(130, 13)
        Me.lblSuccessful.TabIndex = 3
        Me.lblSuccessful.Text = "Successful Modifications: "
        '
        'lblFailed
        '
        Me.lblFailed.AutoSize = True
        Me.lblFailed.Location = New System.Drawing.Point(8, 64)
        Me.lblFailed.Name = "lblFailed"
        Me.lblFailed.Size = New System.Drawing.Size(106, 13)
        Me.lblFailed.TabIndex = 4
        Me.lblFailed.Text = "Failed Modifications: "
        '
        'lblWarnings
        '
        Me.lblWarnings.AutoSize = True
        Me.lblWarnings.Location = New System.Drawing.Point(8, 87)
        Me.lblWarnings.Name = "lblWarnings"
        Me.lblWarnings.Size = New System.Drawing.Size(55, 13)
        Me.lblWarnings.TabIndex = 5
        Me.lblWarnings.Text = "Warnings:"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(8, 155)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(67, 13)
        Me.lblDate.TabIndex = 6
        Me.lblDate.Text = "Modify Date:"
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(8, 178)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(32, 13)
        Me.lblUser.TabIndex = 7
        Me.lblUser.Text = "User:"
        '
        'lblComputer
        '
        Me.lblComputer.AutoSize = True
        Me.lblComputer.Location = New System.Drawing.Point(8, 201)
        Me.lblComputer.Name = "lblComputer"
        Me.lblComputer.Size = New System.Drawing.Size(55, 13)
        Me.lblComputer.TabIndex = 8
        Me.lblComputer.Text = "Computer:"
        '
        'tvLog
        '
        Me.tvLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvLog.Location = New System.Drawing.Point(3, 61)
        Me.tvLog.Name = "tvLog"
        Me.tvLog.Size = New System.Drawing.Size(533, 131)
        Me.tvLog.TabIndex = 10
        '
        'txtInfo
        '
        Me.txtInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtInfo.Location = New System.Drawing.Point(3, 192)
        Me.txtInfo.Multiline = True
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.ReadOnly = True
        Me.txtInfo.Size = New System.Drawing.Size(533, 95)
        Me.txtInfo.TabIndex = 11
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabSummary)
        Me.TabControl1.Controls.Add(Me.tabDetail)
        Me.TabControl1.Controls.Add(Me.tabErrors)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 117)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(547, 316)
        Me.TabControl1.TabIndex = 12
        '
        'tabSummary
        '
        Me.tabSummary.BackColor = System.Drawing.Color.White
        Me.tabSummary.Controls.Add(Me.lnkValidationErrors)
        Me.tabSummary.Controls.Add(Me.lblValidationErrors)
        Me.tabSummary.Controls.Add(Me.lblNotes)
        Me.tabSummary.Controls.Add(Me.lblNoChange)
        Me.tabSummary.Controls.Add(Me.lnkWarnings)
        Me.tabSummary.Controls.Add(Me.lnkFailures)
        Me.tabSummary.Controls.Add(Me.lblNumUsers)
        Me.tabSummary.Controls.Add(Me.lblComputer)
        Me.tabSummary.Controls.Add(Me.lblWarnings)
        Me.tabSummary.Controls.Add(Me.lblSuccessful)
        Me.tabSummary.Controls.Add(Me.lblDate)
        Me.tabSummary.Controls.Add(Me.lblUser)
        Me.tabSummary.Controls.Add(Me.lblFailed)
        Me.tabSummary.Location = New System.Drawing.Point(4, 22)
        Me.tabSummary.Name = "tabSummary"
        Me.tabSummary.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSummary.Size = New System.Drawing.Size(539, 290)
        Me.tabSummary.TabIndex = 0
        Me.tabSummary.Text = "Summary"
        Me.tabSummary.UseVisualStyleBackColor = True
        '
        'lnkValidationErrors
        '
        Me.lnkValidationErrors.AutoSize = True
        Me.lnkValidationErrors.Location = New System.Drawing.Point(196, 224)
        Me.lnkValidationErrors.Name = "lnkValidationErrors"
        Me.lnkValidationErrors.Size = New System.Drawing.Size(109, 13)
        Me.lnkValidationErrors.TabIndex = 14
        Me.lnkValidationErrors.TabStop = True
        Me.lnkValidationErrors.Text = "View Validation Errors"
        '
        'lblValidationErrors
        '
        Me.lblValidationErrors.AutoSize = True
        Me.lblValidationErrors.Location = New System.Drawing.Point(8, 110)
        Me.lblValidationErrors.Name = "lblValidationErrors"
        Me.lblValidationErrors.Size = New System.Drawing.Size(86, 13)
        Me.lblValidationErrors.TabIndex = 13
        Me.lblValidationErrors.Text = "Validation Errors:"
        '
        'lblNotes
        '
        Me.lblNotes.ForeColor = System.Drawing.Color.Blue
        Me.lblNotes.Location = New System.Drawing.Point(292, 15)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(244, 108)
        Me.lblNotes.TabIndex = 12
        '
        'lblNoChange
        '
        Me.lblNoChange.AutoSize = True
        Me.lblNoChange.Location = New System.Drawing.Point(8, 132)
        Me.lblNoChange.Name = "lblNoChange"
        Me.lblNoChange.Size = New System.Drawing.Size(64, 13)
        Me.lblNoChange.TabIndex = 11
        Me.lblNoChange.Text = "No Change:"
        '
        'lnkWarnings
        '
        Me.lnkWarnings.AutoSize = True
        Me.lnkWarnings.Location = New System.Drawing.Point(96, 224)
        Me.lnkWarnings.Name = "lnkWarnings"
        Me.lnkWarnings.Size = New System.Drawing.Size(78, 13)
        Me.lnkWarnings.TabIndex = 10
        Me.lnkWarnings.TabStop = True
        Me.lnkWarnings.Text = "View Warnings"
        '
        'lnkFailures
        '
        Me.lnkFailures.AutoSize = True
        Me.lnkFailures.Location = New System.Drawing.Point(8, 224)
        Me.lnkFailures.Name = "lnkFailures"
        Me.lnkFailures.Size = New System.Drawing.Size(69, 13)
        Me.lnkFailures.TabIndex = 9
        Me.lnkFailures.TabStop = True
        Me.lnkFailures.Text = "View Failures"
        '
        'tabDetail
        '
        Me.tabDetail.Controls.Add(Me.tvLog)
        Me.tabDetail.Controls.Add(Me.txtInfo)
        Me.tabDetail.Controls.Add(Me.Panel3)
        Me.tabDetail.Location = New System.Drawing.Point(4, 22)
        Me.tabDetail.Name = "tabDetail"
        Me.tabDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDetail.Size = New System.Drawing.Size(539, 290)
        Me.tabDetail.TabIndex = 1
        Me.tabDetail.Text = "Detail"
        Me.tabDetail.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkValidationError)
        Me.Panel3.Controls.Add(Me.chkNoChange)
        Me.Panel3.Controls.Add(Me.bttnCollapse)
        Me.Panel3.Controls.Add(Me.bttnExpandAll)
        Me.Panel3.Controls.Add(Me.chkWarning)
        Me.Panel3.Controls.Add(Me.chkFailed)
        Me.Panel3.Controls.Add(Me.chkSuccessful)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(533, 58)
        Me.Panel3.TabIndex = 12
        '
        'chkValidationError
        '
        Me.chkValidationError.AutoSize = True
        Me.chkValidationError.Location = New System.Drawing.Point(177, 8)
        Me.chkValidationError.Name = "chkValidationError"
        Me.chkValidationError.Size = New System.Drawing.Size(97, 17)
        Me.chkValidationError.TabIndex = 6
        Me.chkValidationError.Text = "Validation Error"
        Me.chkValidationError.UseVisualStyleBackColor = True
        '
        'chkNoChange
        '
        Me.chkNoChange.AutoSize = True
        Me.chkNoChange.Location = New System.Drawing.Point(92, 31)
        Me.chkNoChange.Name = "chkNoChange"
        Me.chkNoChange.Size = New System.Drawing.Size(80, 17)
        Me.chkNoChange.TabIndex = 5
        Me.chkNoChange.Text = "No Change"
        Me.chkNoChange.UseVisualStyleBackColor = True
        '
        'bttnCollapse
        '
        Me.bttnCollapse.Location = New System.Drawing.Point(453, 17)
        Me.bttnCollapse.Name = "bttnCollapse"
        Me.bttnCollapse.Size = New System.Drawing.Size(75, 23)
        Me.bttnCollapse.TabIndex = 4
        Me.bttnCollapse.Text = "Collapse"
        Me.bttnCollapse.UseVisualStyleBackColor = True
        '
        'bttnExpandAll
        '
        Me.bttnExpandAll.Location = New System.Drawing.Point(372, 17)
        Me.bttnExpandAll.Name = "bttnExpandAll"
        Me.bttnExpandAll.Size = New System.Drawing.Size(75, 23)
        Me.bttnExpandAll.TabIndex = 3
        Me.bttnExpandAll.Text = "Expand All"
        Me.bttnExpandAll.UseVisualStyleBackColor = True
        '
        'chkWarning
        '
        Me.chkWarning.AutoSize = True
        Me.chkWarning.Location = New System.Drawing.Point(5, 31)
        Me.chkWarning.Name = "chkWarning"
        Me.chkWarning.Size = New System.Drawing.Size(66, 17)
        Me.chkWarning.TabIndex = 2
        Me.chkWarning.Text = "Warning"
        Me.chkWarning.UseVisualStyleBackColor = True
        '
        'chkFailed
        '
        Me.chkFailed.AutoSize = True
        Me.chkFailed.Location = New System.Drawing.Point(92, 8)
        Me.chkFailed.Name = "chkFailed"
        Me.chkFailed.Size = New System.Drawing.Size(54, 17)
        Me.chkFailed.TabIndex = 1
        Me.chkFailed.Text = "Failed"
        Me.chkFailed.UseVisualStyleBackColor = True
        '
        'chkSuccessful
        '
        Me.chkSuccessful.AutoSize = True
        Me.chkSuccessful.Location = New System.Drawing.Point(5, 8)
        Me.chkSuccessful.Name = "chkSuccessful"
        Me.chkSuccessful.Size = New System.Drawing.Size(81, 17)
        Me.chkSuccessful.TabIndex = 0
        Me.chkSuccessful.Text = "Succeeded"
        Me.chkSuccessful.UseVisualStyleBackColor = True
        '
        'tabErrors
        '
        Me.tabErrors.Controls.Add(Me.txtErrors)
        Me.tabErrors.ForeColor = System.Drawing.Color.Red
        Me.tabErrors.Location = New System.Drawing.Point(4, 22)
        Me.tabErrors.Name = "tabErrors"
        Me.tabErrors.Padding = New System.Windows.Forms.Padding(3)
        Me.tabErrors.Size = New System.Drawing.Size(539, 290)
        Me.tabErrors.TabIndex = 2
        Me.tabErrors.Text = "Error Log"
        Me.tabErrors.UseVisualStyleBackColor = True
        '
        'txtErrors
        '
        Me.txtErrors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtErrors.ForeColor = System.Drawing.Color.Red
        Me.txtErrors.Location = New System.Drawing.Point(3, 3)
        Me.txtErrors.Multiline = True
        Me.txtErrors.Name = "txtErrors"
        Me.txtErrors.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtErrors.Size = New System.Drawing.Size(533, 284)
        Me.txtErrors.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.bttnRollback)
        Me.Panel1.Controls.Add(Me.lblLogFile)
        Me.Panel1.Controls.Add(Me.bttnOpen)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(547, 117)
        Me.Panel1.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(148, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(362, 40)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Revert changes made.  User attributes will be restored to their original values be" & _
            "fore the bulk modification."
        '
        'bttnRollback
        '
        Me.bttnRollback.Enabled = False
        Me.bttnRollback.Location = New System.Drawing.Point(12, 69)
        Me.bttnRollback.Name = "bttnRollback"
        Me.bttnRollback.Size = New System.Drawing.Size(130, 23)
        Me.bttnRollback.TabIndex = 2
        Me.bttnRollback.Text = "&Rollback"
        Me.bttnRollback.UseVisualStyleBackColor = True
        '
        'lblLogFile
        '
        Me.lblLogFile.Location = New System.Drawing.Point(148, 9)
        Me.lblLogFile.Name = "lblLogFile"
        Me.lblLogFile.Size = New System.Drawing.Size(376, 50)
        Me.lblLogFile.TabIndex = 1
        '
        'bttnClose
        '
        Me.bttnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnClose.Location = New System.Drawing.Point(460, 18)
        Me.bttnClose.Name = "bttnClose"
        Me.bttnClose.Size = New System.Drawing.Size(75, 23)
        Me.bttnClose.TabIndex = 0
        Me.bttnClose.Text = "&Close"
        Me.bttnClose.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lnkCancelRollback)
        Me.Panel2.Controls.Add(Me.bttnClose)
        Me.Panel2.Controls.Add(Me.StatusStrip1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 433)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(547, 80)
        Me.Panel2.TabIndex = 13
        '
        'lnkCancelRollback
        '
        Me.lnkCancelRollback.AutoSize = True
        Me.lnkCancelRollback.Location = New System.Drawing.Point(9, 23)
        Me.lnkCancelRollback.Name = "lnkCancelRollback"
        Me.lnkCancelRollback.Size = New System.Drawing.Size(85, 13)
        Me.lnkCancelRollback.TabIndex = 2
        Me.lnkCancelRollback.TabStop = True
        Me.lnkCancelRollback.Text = "Cancel Rollback"
        Me.lnkCancelRollback.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsProgress, Me.tsStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 58)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(547, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsProgress
        '
        Me.tsProgress.Name = "tsProgress"
        Me.tsProgress.Size = New System.Drawing.Size(100, 16)
        Me.tsProgress.Visible = False
        '
        'tsStatus
        '
        Me.tsStatus.Name = "tsStatus"
        Me.tsStatus.Size = New System.Drawing.Size(39, 17)
        Me.tsStatus.Text = "Ready"
        '
        'bwkLoadDetail
        '
        Me.bwkLoadDetail.WorkerReportsProgress = True
        Me.bwkLoadDetail.WorkerSupportsCancellation = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 200
        '
        'bwkRollback
        '
        Me.bwkRollback.WorkerReportsProgress = True
        Me.bwkRollback.WorkerSupportsCancellation = True
        '
        'frmBulkModifyResults
        '
        Me.AcceptButton = Me.bttnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(547, 513)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBulkModifyResults"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bulk Modify Results"
        Me.TabControl1.ResumeLayout(False)
        Me.tabSummary.ResumeLayout(False)
        Me.tabSummary.PerformLayout()
        Me.tabDetail.ResumeLayout(False)
        Me.tabDetail.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.tabErrors.ResumeLayout(False)
        Me.tabErrors.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bttnOpen As System.Windows.Forms.Button
    Friend WithEvents lblNumUsers As System.Windows.Forms.Label
    Friend WithEvents lblSuccessful As System.Windows.Forms.Label
    Friend WithEvents lblFailed As System.Windows.Forms.Label
    Friend WithEvents lblWarnings As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblComputer As System.Windows.Forms.Label
    Friend WithEvents tvLog As System.Windows.Forms.TreeView
    Friend WithEvents txtInfo As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabSummary As System.Windows.Forms.TabPage
    Friend WithEvents tabDetail As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents bttnClose As System.Windows.Forms.Button
    Friend WithEvents bttnRollback As System.Windows.Forms.Button
    Friend WithEvents lblLogFile As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents chkWarning As System.Windows.Forms.CheckBox
    Friend WithEvents chkFailed As System.Windows.Forms.CheckBox
    Friend WithEvents chkSuccessful As System.Windows.Forms.CheckBox
    Friend WithEvents lnkWarnings As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkFailures As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tsStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents bttnExpandAll As System.Windows.Forms.Button
    Friend WithEvents bttnCollapse As System.Windows.Forms.Button
    Friend WithEvents lblNoChange As System.Windows.Forms.Label
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents chkNoChange As System.Windows.Forms.CheckBox
    Friend WithEvents lblValidationErrors As System.Windows.Forms.Label
    Friend WithEvents chkValidationError As System.Windows.Forms.CheckBox
    Friend WithEvents lnkValidationErrors As System.Windows.Forms.LinkLabel
    Friend WithEvents tabErrors As System.Windows.Forms.TabPage
    Friend WithEvents txtErrors As System.Windows.Forms.TextBox
    Friend WithEvents bwkLoad As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwkLoadDetail As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents bwkRollback As System.ComponentModel.BackgroundWorker
    Friend WithEvents lnkCancelRollback As System.Windows.Forms.LinkLabel
End Class
