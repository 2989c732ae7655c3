''' <summary>
''' A dialog that lets the user pick a CSV file, read it through the Jet OLE DB text driver, choose
''' one column that maps rows to Active Directory users, and check the other columns to update.
''' loadCSV fills both the binding combo and the attribute checklist, then picks a likely binding
''' column. setBindingCol keeps that column out of the checklist and puts earlier ones back. The
''' Update button copies the choices into fields and clears the cancelled flag before closing.
''' Callers read the read-only properties once the form has closed.
''' </summary>
Public Class frmCSVUpdate

    Private _filename As String
    Private _bindingColumn As String
    Private _updateAttributes As New Collections.Specialized.StringCollection
    ''' <summary>
    ''' Starts True, so closing by Cancel or the window's close box reports cancellation; only
    ''' bttnUpdate_Click sets it False.
    ''' </summary>
    Private _isCancelled As Boolean = True

    Public ReadOnly Property MultiValuedSeparatorChar() As Char
        Get
            If chkEnableMVSep.Checked Then
                Return CChar(txtMVSep.Text)
            Else
                ' Returning Nothing from a Char property gives Chr(0), which callers can treat as
                ' "no separator".
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property IsCancelled() As Boolean
        Get
            Return _isCancelled
        End Get
    End Property

    Public ReadOnly Property FileName() As String
        Get
            Return _filename
        End Get
    End Property

    Public ReadOnly Property BindingColumn() As String
        Get
            Return _bindingColumn
        End Get
    End Property

    Public ReadOnly Property updateAttributes() As Specialized.StringCollection
        Get
            Return _updateAttributes
        End Get
    End Property

    Public ReadOnly Property AllowMultiple() As Boolean
        Get
            Return (chkAllowMultiple.Checked)
        End Get
    End Property

    Private Sub bttnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOpen.Click

        Dim strFileName As String

        With New OpenFileDialog
            .DefaultExt = "csv"
            .Filter = "CSV Files (*.CSV)|*.csv"
            .ShowDialog()
            ' If the dialog is dismissed, FileName is an empty string, so the File.Exists check in
            ' loadCSV skips the load.
            strFileName = .FileName
            .Dispose()
        End With

        loadCSV(strFileName)

    End Sub

    Private Sub loadCSV(ByVal fullPath As String)

        If System.IO.File.Exists(fullPath) Then

            ' The options panel is disabled and the lists cleared before reading, and they are
            ' re-enabled only at the end, so a failed read leaves the panel disabled and empty.
            lbl2.ForeColor = Color.DimGray
            lbl3.ForeColor = Color.DimGray
            lbl4.ForeColor = Color.DimGray

            pnlcsvoptions.Enabled = False
            chklUpdateAttributes.Items.Clear()
            cboBinding.Items.Clear()
            Dim adspath As String = ""

            Dim fullDir As String = System.IO.Path.GetDirectoryName(fullPath)
            Dim strFileName As String = System.IO.Path.GetFileName(fullPath)
            Dim csvData As New DataTable
            Try
                Dim csvConn As New OleDb.OleDbConnection
                Dim csvComm As New OleDb.OleDbCommand
                Dim csvAdap As New OleDb.OleDbDataAdapter

                ' The text driver treats the folder as the database and the file as a table;
                ' HDR=Yes turns the first row into column names.
                csvConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & fullDir & ";Extended Properties='text;HDR=Yes;FMT=Delimited;'"
                ' The brackets let file names containing spaces or dots act as a table name.
                csvComm.CommandText = "SELECT * FROM [" & strFileName & "]"
                csvComm.Connection = csvConn

                csvAdap.SelectCommand = csvComm

                csvAdap.Fill(csvData)
            Catch ex As Exception
                MessageBox.Show("Error loading CSV File:" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            ' This counts data rows only, because the header row became the column names.
            Dim rowcount As Integer = csvData.Rows.Count

            For Each col As DataColumn In csvData.Columns
                Dim colName As String = col.ColumnName
                Dim colCheck As Boolean = True

                cboBinding.Items.Add(colName)

                ' Binding priority: adspath always wins, samaccountname replaces anything but
                ' adspath, and userprincipalname is used only if nothing is chosen yet. For
                ' example, with columns userPrincipalName, sAMAccountName, mail, the UPN is taken
                ' first and sAMAccountName then replaces it. The column's own casing is kept.
                If colName.ToLower = "adspath" Then
                    adspath = colName
                End If

                If colName.ToLower = "samaccountname" And adspath.ToLower <> "adspath" Then
                    adspath = colName
                End If

                If colName.ToLower = "userprincipalname" And adspath = "" Then
                    adspath = colName
                End If

                ' Status and password columns are listed but left unchecked by default, matched
                ' without regard to case.
                If colName.ToLower = "status" Or colName.ToLower = "password" Then colCheck = False
                chklUpdateAttributes.Items.Add(colName, colCheck)
            Next

            If adspath <> "" Then setBindingCol(adspath)

            lblRows.Text = "Rows in CSV: " & rowcount.ToString
            _filename = fullPath
            lblFileName.Text = strFileName
            pnlcsvoptions.Enabled = True

            lbl2.ForeColor = Color.Black
            lbl3.ForeColor = Color.Black
            lbl4.ForeColor = Color.Black
        End If
    End Sub

    Private Sub setBindingCol(ByVal name As String)

        ' Setting SelectedIndex raises cboBinding_SelectedIndexChanged, which calls this method
        ' again with the same name; that repeat selects the same index, so no further event fires.
        cboBinding.SelectedIndex = cboBinding.FindStringExact(name)
        cboBinding.SelectedText = name

        ' Remove the BindingColumn from the checklist of attributes to update
        If chklUpdateAttributes.FindStringExact(name) >= 0 Then chklUpdateAttributes.Items.RemoveAt(chklUpdateAttributes.FindStringExact(name))

        ' Make sure we check the boxes for the attributes that should be updated...
        For Each Item As String In cboBinding.Items
            Dim colCheck As Boolean = True
            ' Here the match is case-sensitive, so only all-lowercase status or password columns
            ' come back unchecked.
            If Item = "status" Or Item = "password" Then colCheck = False
            If Item <> name Then
                ' A former binding column removed earlier is added back at the end of the list.
                ' For example, switching from mail to cn re-adds mail below the others.
                If chklUpdateAttributes.FindStringExact(Item) = -1 Then
                    chklUpdateAttributes.Items.Add(Item, colCheck)
                End If
            End If
        Next

    End Sub

    Private Sub chklUpdateAttributes_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chklUpdateAttributes.ItemCheck
        If Not (cboBinding.Text Is Nothing) Then
            ' Stops the user from ticking the item whose text matches the current binding
            ' selection.
            If chklUpdateAttributes.Items.Item(e.Index).ToString = cboBinding.Text And e.NewValue = CheckState.Checked Then
                chklUpdateAttributes.SetItemChecked(e.Index, False)
                MessageBox.Show("This attribute is selected as the binding attribute and cannot be updated", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub bttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCancel.Click
        Me.Close()
    End Sub

    Private Sub cboBinding_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBinding.SelectedIndexChanged
        If cboBinding.SelectedIndex >= 0 Then
            setBindingCol(cboBinding.Items.Item(cboBinding.SelectedIndex).ToString)
        End If
    End Sub

    Private Sub bttnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnUpdate.Click
        If cboBinding.SelectedIndex >= 0 Then
            _bindingColumn = cboBinding.Items.Item(cboBinding.SelectedIndex).ToString
            ' Before any file is loaded _filename is Nothing, which VB compares as equal to "", so
            ' this branch then shows the select-a-file warning.
            If _filename <> "" Then
                If _bindingColumn <> "" Then
                    If chklUpdateAttributes.CheckedItems.Count > 0 Then
                        ' Clearing first keeps repeated Update clicks from piling up duplicate
                        ' entries.
                        _updateAttributes.Clear()
                        For Each Item As Object In chklUpdateAttributes.CheckedItems
                            _updateAttributes.Add(Item.ToString)
                        Next
                        _isCancelled = False
                        Me.Close()
                    Else
                        MessageBox.Show("Please select one or more attributes to update", "Additional Input Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                Else
                    MessageBox.Show("Please select a binding column.  The binding column is used to map rows in your CSV file to users in Active Directory", "Additional Input Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                MessageBox.Show("Please select a CSV file.", "Additional Input Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            MessageBox.Show("Please select a binding column.  The binding column is used to map rows in your CSV file to users in Active Directory", "Additional Input Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub lnkNone_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNone.LinkClicked
        For i As Integer = 0 To chklUpdateAttributes.Items.Count - 1
            chklUpdateAttributes.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub lnkAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAll.LinkClicked
        For i As Integer = 0 To chklUpdateAttributes.Items.Count - 1
            chklUpdateAttributes.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub frmCSVUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The separator text comes from application settings; chkEnableMVSep decides whether
        ' MultiValuedSeparatorChar uses it.
        txtMVSep.Text = My.Settings.MultiValuedAttributeSeparator
    End Sub

    Private Sub chkEnableMVSep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableMVSep.CheckedChanged
        ' The separator can be edited only while the checkbox is ticked.
        txtMVSep.Enabled = chkEnableMVSep.Checked
    End Sub
End Class
