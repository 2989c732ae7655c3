''' <summary>
''' Records the user's choice in the public Result, which stays Cancel unless OK is pressed, so
''' closing the window counts as Cancel; OK with the box checked also saves the setting that turns
''' this warning off.
''' </summary>
Public Class frmBindingColumnWarning

    Public Result As DialogResult = DialogResult.Cancel

    Private Sub bttnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOK.Click
        If chkDontShow.Checked Then
            My.Settings.ShowBindingColumnWarning = False
            My.Settings.Save()
        End If
        Me.Result = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub bttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCancel.Click
        Me.Result = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
