''' <summary>
''' Lets the user pick one account when a name matches several. SelectedADsPath is "" when no
''' account was chosen.
''' </summary>
Public Class frmSyriVanSelectADUser
    Inherits System.Windows.Forms.Form

    Private WithEvents dgvUsers As New DataGridView
    Private WithEvents bttnOK As New Button
    Private bttnCancel As New Button
    Private _selectedADsPath As String = ""

    Public Sub New(ByVal users As DataTable)
        Me.Text = "Select User"
        Me.ClientSize = New System.Drawing.Size(520, 300)
        dgvUsers.SetBounds(8, 8, 504, 250)
        dgvUsers.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvUsers.ReadOnly = True
        dgvUsers.AllowUserToAddRows = False
        dgvUsers.MultiSelect = False
        dgvUsers.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' The table must have an "_ADsPath" column. The binding handler hides it, and the OK
        ' handler reads the chosen row's value from it.
        dgvUsers.DataSource = users
        bttnOK.Text = "OK"
        bttnOK.SetBounds(356, 266, 75, 23)
        bttnCancel.Text = "Cancel"
        bttnCancel.SetBounds(437, 266, 75, 23)
        bttnOK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        bttnCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        ' Cancel closes the modal dialog through its DialogResult without running any handler, so
        ' SelectedADsPath stays "". OK has no DialogResult of its own, so its handler decides
        ' whether the dialog closes.
        bttnCancel.DialogResult = DialogResult.Cancel
        Me.Controls.AddRange(New Control() {dgvUsers, bttnOK, bttnCancel})
        Me.AcceptButton = bttnOK
        Me.CancelButton = bttnCancel
    End Sub

    Public ReadOnly Property SelectedADsPath() As String
        Get
            Return _selectedADsPath
        End Get
    End Property

    Private Sub dgvUsers_DataBindingComplete(ByVal sender As Object, ByVal e As DataGridViewBindingCompleteEventArgs) Handles dgvUsers.DataBindingComplete
        dgvUsers.Columns("_ADsPath").Visible = False
    End Sub

    ''' <summary>
    ''' Handles both the OK click and a double-click on a grid cell, so either one confirms the
    ''' current row. With no current row, for example an empty table, nothing is set and the dialog
    ''' stays open.
    ''' </summary>
    Private Sub bttnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bttnOK.Click, dgvUsers.CellDoubleClick
        If dgvUsers.CurrentRow IsNot Nothing Then
            ' The grid is bound to a DataTable, so each row's DataBoundItem is a DataRowView.
            _selectedADsPath = CType(dgvUsers.CurrentRow.DataBoundItem, DataRowView).Item("_ADsPath").ToString
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
End Class
