''' <summary>
''' Dialog that gathers a block of user text, typed in or loaded from a .txt file, and hands it back
''' through UserList after closing. OK copies the text box into UserList and Cancel empties it, so
''' callers should check DialogResult before reading it.
''' </summary>
Public Class frmFromList

    Public UserList As String

    Private Sub bttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCancel.Click
        UserList = ""
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub bttnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOK.Click
        UserList = txtUserList.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub bttnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOpen.Click
        Dim userFile As New OpenFileDialog
        userFile.Filter = "Text Files (*.txt)|*.txt"
        userFile.ShowDialog()

        ' An empty FileName means the picker was dismissed without choosing a file, so the text
        ' box is left unchanged.
        If userFile.FileName <> "" Then
            openTextFile(userFile.FileName)
        End If
    End Sub

    Private Sub openTextFile(ByVal fileName As String)
        Dim fileToOpen As System.IO.FileStream = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim fileReader As System.IO.StreamReader = New System.IO.StreamReader(fileToOpen)
        ' The file's whole contents replace whatever the box held.
        txtUserList.Text = fileReader.ReadToEnd()
        fileReader.Close()
        fileToOpen.Close()
    End Sub
End Class
