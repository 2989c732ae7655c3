<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultiValuedEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMultiValuedEditor))
        Me.bttnOK = New System.Windows.Forms.Button
        Me.bttnCancel = New System.Windows.Forms.Button
        Me.lblAttributePrompt = New System.Windows.Forms.Label
        Me.MultiValuedString1 = New CalbeRen.MultiValuedString
        Me.SuspendLayout()
        '
        'bttnOK
        '
        Me.bttnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnOK.Location = New System.Drawing.Point(252, 334)
        Me.bttnOK.Name = "bttnOK"
        Me.bttnOK.Size = New System.Drawing.Size(75, 23)
        Me.bttnOK.TabIndex = 1
        Me.bttnOK.Text = "&OK"
        Me.bttnOK.UseVisualStyleBackColor = True
        '
        'bttnCancel
        '
        Me.bttnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttnCancel.Location = New System.Drawing.Point(333, 334)
        Me.bttnCancel.Name = "bttnCancel"
        Me.bttnCancel.Size = New System.Drawing.Size(75, 23)
        Me.bttnCancel.TabIndex = 2
        Me.bttnCancel.Text = "&Cancel"
        Me.bttnCancel.UseVisualStyleBackColor = True
        '
        'lblAttributePrompt
        '
        Me.lblAttributePrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAttributePrompt.ForeColor = System.Drawing.Color.Black
        Me.lblAttributePrompt.Location = New System.Drawing.Point(19, 18)
        Me.lblAttributePrompt.Name = "lblAttributePrompt"
        Me.lblAttributePrompt.Size = New System.Drawing.Size(389, 23)
        Me.lblAttributePrompt.TabIndex = 3
        Me.lblAttributePrompt.Text = "My Attribute"
        '
        'MultiValuedString1
        '
        Me.MultiValuedString1.AttributeName = Nothing
        Me.MultiValuedString1.Instructions = ""
        Me.MultiValuedString1.Location = New System.Drawing.Point(12, 48)
        Me.MultiValuedString1.MaximumLength = 2147483647
        Me.MultiValuedString1.ModifyMode = CalbeRen.BulkModifyTemplate.ModifyModes.None
        Me.MultiValuedString1.Name = "MultiValuedString1"
        Me.MultiValuedString1.Size = New System.Drawing.Size(407, 270)
        Me.MultiValuedString1.TabIndex = 0
        Me.MultiValuedString1.Values = CType(resources.GetObject("MultiValuedString1.Values"), System.Collections.ArrayList)
        '
        'frmMultiValuedEditor
        '
        Me.AcceptButton = Me.bttnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 369)
        Me.Controls.Add(Me.lblAttributePrompt)
        Me.Controls.Add(Me.bttnCancel)
        Me.Controls.Add(Me.bttnOK)
        Me.Controls.Add(Me.MultiValuedString1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMultiValuedEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Multi-Valued String Editor"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MultiValuedString1 As CalbeRen.MultiValuedString
    Friend WithEvents bttnOK As System.Windows.Forms.Button
    Friend WithEvents bttnCancel As System.Windows.Forms.Button
    Friend WithEvents lblAttributePrompt As System.Windows.Forms.Label
End Class
