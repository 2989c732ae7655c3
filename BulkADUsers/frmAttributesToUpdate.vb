' A dialog for choosing which attributes to update. The caller loads the names through the
' UpdateAttributes setter, and every item starts unchecked. The user ticks items one by one or
' with the All and None links. OK closes the dialog with DialogResult.OK only when at least one
' item is ticked. The caller then reads the ticked names back through the getter.
Imports System.Collections.Specialized


Public Class frmAttributesToUpdate

    Public Property UpdateAttributes() As StringCollection
        Get
            ' Each read builds a new collection from the items ticked at that moment.
            Dim collToReturn As New StringCollection
            For Each attr As String In chklColumns.CheckedItems
                collToReturn.Add(attr)
            Next
            Return collToReturn
        End Get
        Set(ByVal value As StringCollection)
            ' Any previous list is replaced, and every added item starts unticked.
            chklColumns.Items.Clear()
            For Each attr As String In value
                chklColumns.Items.Add(attr, False)
            Next
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With nothing ticked, the warning is shown and the dialog stays open.
        If UpdateAttributes.Count = 0 Then
            MessageBox.Show("Please select the attributes you want to update", "Select attributes", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lnkAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAll.LinkClicked
        For i As Integer = 0 To chklColumns.Items.Count - 1
            chklColumns.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub lnkNone_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNone.LinkClicked
        For i As Integer = 0 To chklColumns.Items.Count - 1
            chklColumns.SetItemChecked(i, False)
        Next
    End Sub
End Class
