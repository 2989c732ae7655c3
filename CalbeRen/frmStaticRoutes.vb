''' <summary>
''' A dialog edits a list of static routes (destination, mask, metric) and a bulk modify mode chosen
''' by option buttons. Edits go into a working table bound to the grid. OK copies that table into
''' DTSavedStaticRoutes and stores the mode, while any other way of closing restores both from those
''' saved copies. The working table is built only on the first load, so if the same instance is
''' shown again, its earlier accepted state is kept.
''' </summary>
Public Class frmStaticRoutes
    Public DTSavedStaticRoutes As DataTable = Nothing
    Private dtStaticRoutes As DataTable
    Private savedMode As BulkModifyTemplate.ModifyModes = BulkModifyTemplate.ModifyModes.None
    Private okClicked As Boolean = False

    Public Property StaticRoutesModifyMode() As BulkModifyTemplate.ModifyModes
        Get
            ' If no option is checked, none of the branches returns, and the getter yields the
            ' enum's default value.
            If optNone.Checked Then
                Return BulkModifyTemplate.ModifyModes.None
            ElseIf optAppend.Checked Then
                Return BulkModifyTemplate.ModifyModes.Append
            ElseIf optReplace.Checked Then
                Return BulkModifyTemplate.ModifyModes.Replace
            ElseIf optRemove.Checked Then
                Return BulkModifyTemplate.ModifyModes.Remove
            ElseIf optClear.Checked Then
                Return BulkModifyTemplate.ModifyModes.Clear
            End If
        End Get
        Set(ByVal value As BulkModifyTemplate.ModifyModes)
            Select Case value
                Case BulkModifyTemplate.ModifyModes.None
                    optNone.Checked = True
                Case BulkModifyTemplate.ModifyModes.Append
                    optAppend.Checked = True
                Case BulkModifyTemplate.ModifyModes.Replace
                    optReplace.Checked = True
                Case BulkModifyTemplate.ModifyModes.Remove
                    optRemove.Checked = True
                Case BulkModifyTemplate.ModifyModes.Clear
                    optClear.Checked = True
            End Select
        End Set
    End Property

    Private Sub buildDataTable()
        dtStaticRoutes = New DataTable
        With dtStaticRoutes.Columns
            .Add("Destination", GetType(System.String))
            .Add("Mask", GetType(System.String))
            .Add("Metric", GetType(System.Int32))
        End With

        ' The saved copy starts as an empty table with the same columns, so cancelling on the
        ' first opening restores an empty list.
        DTSavedStaticRoutes = dtStaticRoutes.Copy
        Me.gvStaticRoutes.DataSource = dtStaticRoutes
    End Sub

    Private Sub frmStaticRoutes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Every close except one started by OK reverts the mode and the grid to the last accepted
        ' state.
        If Not okClicked Then
            StaticRoutesModifyMode = savedMode
            dtStaticRoutes = DTSavedStaticRoutes.Copy
            Me.gvStaticRoutes.DataSource = dtStaticRoutes
        Else
            ' The flag is reset so that the next time the form is closed it reverts by default
            ' unless OK is clicked again.
            okClicked = False
        End If
    End Sub

    Private Sub frmStaticRoutes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If dtStaticRoutes Is Nothing Then
            buildDataTable()
        End If
    End Sub

    Private Sub optActions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optReplace.CheckedChanged, optRemove.CheckedChanged, optNone.CheckedChanged, optClear.CheckedChanged, optAppend.CheckedChanged
        ' The route list can only be edited while a mode other than None is selected.
        grpStaticRoutes.Enabled = Not optNone.Checked
    End Sub

    Private Sub bttnAddRoute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnAddRoute.Click
        Dim frmAddRoute As New frmAddStaticRoute
        frmAddRoute.ShowDialog()
        ' An empty Destination is taken to mean the add dialog was abandoned, so no row is added.
        If Not frmAddRoute.Destination = "" Then
            Dim dr As DataRow = dtStaticRoutes.NewRow
            dr("Destination") = frmAddRoute.Destination
            dr("Mask") = frmAddRoute.Mask
            dr("Metric") = frmAddRoute.Metric
            dtStaticRoutes.Rows.Add(dr)
        End If
        frmAddRoute.Dispose()

    End Sub

    Private Sub bttnDeleteRoute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnDeleteRoute.Click
        For Each row As DataGridViewRow In gvStaticRoutes.SelectedRows
            ' Because the grid is bound to dtStaticRoutes, removing a grid row also removes its
            ' DataRow from the working table.
            gvStaticRoutes.Rows.Remove(row)
        Next
    End Sub

    Private Sub bttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCancel.Click
        Me.Close()
    End Sub

    Private Sub bttnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOK.Click
        ' The table is copied so that later edits to the working table do not change the saved
        ' one. The flag is set before Close so that FormClosing keeps these changes.
        DTSavedStaticRoutes = dtStaticRoutes.Copy
        savedMode = StaticRoutesModifyMode
        okClicked = True
        Me.Close()
    End Sub
End Class
