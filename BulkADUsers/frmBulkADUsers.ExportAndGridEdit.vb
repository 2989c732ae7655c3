' Handles the user grid's export, display and in-place editing actions. It writes the loaded user
' table to delimited text, or to an Excel workbook driven through late-bound COM, and it switches
' column headers and attribute columns on or off. Entering edit mode accepts all current changes,
' so the table's original and current row versions then track only grid edits. Applying those
' edits compares the two versions, turns each difference into a modify template, applies the
' templates per user and logs them for a results dialog. Leaving edit mode discards or accepts
' pending edits and re-enables the rest of the form, which stays disabled while editing.
Imports System.Text
Imports SolreNo
Imports System.DirectoryServices
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Image
Imports CalbeRen

Partial Public Class frmBulkADUsers
    Inherits System.Windows.Forms.Form

    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        ' With MinPasswordLength 8 and five characters typed, the button is enabled only when
        ' chkUnique is checked; at eight or more characters it is always enabled.
        If txtPassword.Text.Length < MinPasswordLength Then
            bttnChangePassword.Enabled = chkUnique.Checked
        Else
            bttnChangePassword.Enabled = True
        End If
    End Sub

    Private Sub LogEntry(ByVal message As String, ByVal type As EventLogEntryType)
        ' Errors are written only when failed events are audited, information entries only when
        ' successful events are audited, and any other entry type is never written.
        If (My.Settings.AuditFailedEvents And type = EventLogEntryType.Error) Or (My.Settings.AuditSuccessfulEvents And type = EventLogEntryType.Information) Then
            Dim DebugLog As System.Diagnostics.EventLog
            DebugLog = New System.Diagnostics.EventLog("ApplicationLog", "localhost")
            ' The shared EventLog.WriteEntry writes under the "PasswordControl" source; the
            ' instance created just above plays no part in it.
            EventLog.WriteEntry("PasswordControl", message, type)
        End If
    End Sub

    Public Function IsExcelInstalled() As Boolean
        'HKEY_CLASSES_ROOT\Excel.Application\CurVer
        Dim objRegistryKey, objExcel As Microsoft.Win32.RegistryKey
        Dim strVersion As String
        Dim result As Boolean
        objRegistryKey = Microsoft.Win32.Registry.ClassesRoot
        ' The key is opened read-only, and a missing key is taken to mean Excel is absent.
        objExcel = objRegistryKey.OpenSubKey("Excel.Application\CurVer", False)
        If objExcel Is Nothing Then
            result = False
        Else
            ' The default value holds a ProgID such as "Excel.Application.16"; stripping the
            ' prefix leaves "16", which passes the test below and switches exports to xlsx.
            strVersion = objExcel.GetValue("")
            strVersion = strVersion.Replace("Excel.Application.", "")
            result = True
            objExcel.Close()
            ' Below 12 msExcelExtension keeps whatever value it already had, yet the function
            ' still returns True.
            If (CInt(strVersion) >= 12) Then
                msExcelExtension = "xlsx"
            End If
        End If
        Return result
    End Function

    Private Sub lnkPassword_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPassword.LinkClicked
        ' Setting PasswordChar to Nothing (character zero) shows the text unmasked; the other
        ' branch masks it again.
        If Me.txtPassword.PasswordChar = My.Settings.PasswordChar Then 'password visible!
            Me.txtPassword.PasswordChar = Nothing
        Else
            Me.txtPassword.PasswordChar = My.Settings.PasswordChar
        End If
    End Sub

    Private Sub setStatusCenter()
        Dim newPoint As Point
        ' For example, a 400-wide pnlStatus and a 150-wide pnlStatusData give (400 - 150) / 2 =
        ' 125.
        Dim newX As Integer = CInt((pnlStatus.Width - pnlStatusData.Width) / 2)
        Dim newY As Integer = CInt((pnlStatus.Height - pnlStatusData.Height) / 2)
        newPoint = New Point(newX, newY)
        pnlStatusData.Location = newPoint
    End Sub

    Private Sub frmBulkPasswordControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        setStatusCenter()
    End Sub

    Private Sub showHideUserAttributes()
        ' Only columns from index 6 onward follow the menu item's check state; the first six
        ' columns are left as they are.
        For index As Integer = 6 To gvUsers.Columns.Count - 1
            gvUsers.Columns.Item(index).Visible = UserAttributesInGridToolStripMenuItem.Checked
        Next
    End Sub

    Private Sub UseFriendlyNamesInGridToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseFriendlyNamesInGridToolStripMenuItem.Click
        showFriendlyNames(UseFriendlyNamesInGridToolStripMenuItem.Checked)
        My.Settings.UseFriendlyNamesInGrid = UseFriendlyNamesInGridToolStripMenuItem.Checked
        My.Settings.Save()
    End Sub

    Private Sub showFriendlyNames(ByVal useFriendly As Boolean)
        If useFriendly Then
            gvUsers.Columns.Item("sAMAccountName").HeaderText = "UserName"
            ' propertiesToLoad maps each attribute name to a friendly name. Friendly mode uses the
            ' friendly name as the header and the attribute name as the tooltip, and the other
            ' branch swaps the two.
            For Each key As String In propertiesToLoad.Keys
                gvUsers.Columns.Item(key).HeaderText = propertiesToLoad(key)
                gvUsers.Columns.Item(key).ToolTipText = key
            Next
        Else
            gvUsers.Columns.Item("sAMAccountName").HeaderText = "sAMAccountName"
            gvUsers.Columns.Item("sAMAccountName").ToolTipText = "UserName"
            For Each key As String In propertiesToLoad.Keys
                gvUsers.Columns.Item(key).HeaderText = key
                gvUsers.Columns.Item(key).ToolTipText = propertiesToLoad(key)
            Next
        End If
    End Sub

    Private Sub datatable2Excel(ByVal dt As DataTable, ByVal fileName As String, ByVal excludeColumns As Hashtable)
        ' Refusing an existing file keeps Excel's SaveAs from meeting an existing target; the menu
        ' handler deletes any existing file before calling this method.
        If System.IO.File.Exists(fileName) Then
            Throw New Exception("The specified file already exists")
        End If
        Dim rownm As Integer = 0
        Dim nCol As Integer = 0
        Dim appXL As Object = Nothing
        Dim wbXl As Object
        Dim shXL As Object
        Dim raCells As Object
        Try
            appXL = CreateObject("Excel.Application")
            wbXl = appXL.Workbooks.Add
            Dim colCount As Integer = 0
            For Each col As DataColumn In dt.Columns
                If Not excludeColumns.ContainsKey(col.ColumnName) Then
                    colCount += 1
                End If
            Next

            ' VB array bounds are inclusive, so row 0 holds the headers and rows 1..Rows.Count
            ' hold data. For 3 rows and 4 kept columns the array is 4 by 5, and the range below is
            ' resized to that same shape, A1:E4, with the fifth column left empty.
            Dim values(dt.Rows.Count, colCount) As Object


            'dump 1st line as text
            For Each col As DataColumn In dt.Columns
                If Not excludeColumns.ContainsKey(col.ColumnName) Then
                    values(rownm, nCol) = col.ColumnName 'line
                    nCol += 1
                End If
            Next 'loop fo next column


            For Each row As DataRow In dt.Rows
                nCol = 0
                rownm = rownm + 1
                For Each col As DataColumn In dt.Columns
                    If Not excludeColumns.ContainsKey(col.ColumnName) Then
                        values(rownm, nCol) = row(col.ColumnName)
                        nCol = nCol + 1
                    End If
                Next
            Next
            ' put my array in excel
            shXL = wbXl.Worksheets(1)
            ' Assigning the whole two-dimensional array to one range writes every cell in a single
            ' COM call.
            shXL.Range("A1").Resize(dt.Rows.Count + 1, colCount + 1).Value = values
            'Make that row bold
            raCells = shXL.Range("A1").Resize(1, colCount)
            raCells.Font.Bold = True
            raCells.Font.ColorIndex = 2
            raCells.Interior.ColorIndex = 41
            'Select everything for autofit
            raCells = shXL.UsedRange
            raCells.EntireColumn.Autofit()

            wbXl.SaveAs(fileName)
            wbXl.Close()
            raCells = Nothing
            shXL = Nothing
            wbXl = Nothing

            'quit
            appXL.Quit()
            appXL = Nothing
        Catch oError As Exception
            ' Cleanup after a failure quits Excel, ignoring any error from that, removes any
            ' partly saved file and rethrows for the caller to report.
            Try
                appXL.Quit()
            Catch ex As Exception

            End Try
            'release memory
            appXL = Nothing
            GC.Collect()
            If System.IO.File.Exists(fileName) Then
                System.IO.File.Delete(fileName)
            End If
            Throw oError
        End Try
    End Sub

    Public Sub DataTable2CSV(ByRef table As DataTable, ByVal filename As String)
        Dim excludeColumns As Hashtable
        excludeColumns = New Hashtable
        ' GUID is always left out of CSV output; the TSV overload below does the same with a tab
        ' separator.
        excludeColumns.Add("GUID", "GUID")
        DataTable2CSV(table, filename, ",", """", excludeColumns)
    End Sub

    Public Sub DataTable2TSV(ByRef table As DataTable, ByVal filename As String)
        Dim excludeColumns As Hashtable
        excludeColumns = New Hashtable
        excludeColumns.Add("GUID", "GUID")
        DataTable2CSV(table, filename, vbTab, """", excludeColumns)
    End Sub

    Public Sub DataTable2CSV(ByVal table As DataTable, ByVal filename As String, ByVal sepChar As String, ByVal qualChar As String, ByVal excludeColumns As Hashtable)
        Dim writer As IO.StreamWriter = Nothing
        Try
            writer = New IO.StreamWriter(filename)
            Dim sep As String = ""
            Dim builder As New StringBuilder
            For Each col As DataColumn In table.Columns
                ' Image-typed columns are skipped in both the header and every data row, which
                ' keeps the field counts equal on each line.
                If col.DataType IsNot GetType(Drawing.Image) Then
                    If Not excludeColumns.ContainsKey(col.ColumnName) Then
                        Dim s As String = col.ColumnName
                        ' The separator is empty before the first field and becomes sepChar after
                        ' it, so no line starts with a separator.
                        builder.Append(sep).Append(qualChar).Append(s).Append(qualChar)
                        sep = sepChar
                    End If
                End If
            Next
            writer.WriteLine(builder.ToString())

            For Each row As DataRow In table.Rows
                sep = ""
                builder = New StringBuilder
                For Each col As DataColumn In table.Columns
                    If col.DataType IsNot GetType(Drawing.Image) Then
                        If Not excludeColumns.ContainsKey(col.ColumnName) Then
                            ' Double quotes inside values become single quotes, so a value never
                            ' closes the qualifier early; He said "hi" is written as "He said
                            ' 'hi'". Header names are written without this replacement.
                            builder.Append(sep).Append(qualChar).Append(row(col.ColumnName).ToString().Replace("""", "'")).Append(qualChar)
                            sep = sepChar
                        End If
                    End If
                Next
                writer.WriteLine(builder.ToString())
            Next
        Finally
            ' The Finally block closes the writer even when a row throws, leaving whatever lines
            ' were written so far.
            If writer IsNot Nothing Then writer.Close()
        End Try
    End Sub

    Private Sub CSVToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSVToolStripMenuItem.Click
        Dim savedlg As New SaveFileDialog
        savedlg.DefaultExt = "csv"
        savedlg.Filter = "CSV Files (*.CSV)|*.csv"
        savedlg.ShowDialog()
        ' A cancelled dialog leaves FileName empty, so nothing is exported.
        If Not savedlg.FileName = "" Then
            DataTable2CSV(dtUsers, savedlg.FileName)
        End If
    End Sub

    Private Sub TABSeperatedTXTToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABSeperatedTXTToolStripMenuItem.Click
        Dim savedlg As New SaveFileDialog
        savedlg.DefaultExt = "txt"
        savedlg.Filter = "Text Files (*.TXT)|*.txt"
        savedlg.ShowDialog()
        If Not savedlg.FileName = "" Then
            DataTable2TSV(dtUsers, savedlg.FileName)
        End If
    End Sub

    Private Sub MicrosoftExcelXLSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicrosoftExcelXLSToolStripMenuItem.Click
        Dim savedlg As New SaveFileDialog
        savedlg.DefaultExt = msExcelExtension
        savedlg.Filter = "Excel Files (*." & msExcelExtension & ")|*." & msExcelExtension
        savedlg.ShowDialog()
        Dim excludeColumns As Hashtable
        excludeColumns = New Hashtable
        ' Img and GUID are excluded here because this method does not skip image-typed columns
        ' itself.
        excludeColumns.Add("Img", "Img")
        excludeColumns.Add("GUID", "GUID")
        If Not savedlg.FileName = "" Then
            ' The file the user chose is deleted first because datatable2Excel throws when its
            ' target already exists.
            If IO.File.Exists(savedlg.FileName) Then
                IO.File.Delete(savedlg.FileName)
            End If
            Try
                datatable2Excel(dtUsers, savedlg.FileName, excludeColumns)
            Catch ex As Exception
                MessageBox.Show("Error exporting to Excel:" & ex.Message & ControlChars.NewLine & "Please check that Microsoft Excel is installed.", "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub AllowModificationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllowModificationsToolStripMenuItem.Click
        ' It passes the opposite of the current check state; toggleAllowModifications sets Checked
        ' itself at the end, including when the user declines to discard edits, in which case
        ' nothing changes.
        toggleAllowModifications(Not AllowModificationsToolStripMenuItem.Checked)
    End Sub

    Private Sub toggleAllowModifications(ByVal isAllowed As Boolean)
        If Not isAllowed Then
            ' Only modified rows count as pending. Answering No returns before any control is
            ' touched, so edit mode stays on.
            If Not dtUsers.GetChanges(DataRowState.Modified) Is Nothing Then
                If MessageBox.Show("Pending changes will be discarded. Are you sure you want to continue?", "Pending Updates", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    dtUsers.RejectChanges()
                Else
                    Exit Sub
                End If
            End If
            gvUsers.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            gvUsers.EditMode = DataGridViewEditMode.EditProgrammatically
            gvUsers.AllowUserToDeleteRows = True
        Else
            ' Accepting here resets every row to Unchanged, so GetChanges(Modified) later reports
            ' only edits made in the grid.
            dtUsers.AcceptChanges()
            gvUsers.SelectionMode = DataGridViewSelectionMode.CellSelect
            gvUsers.EditMode = DataGridViewEditMode.EditOnEnter
            gvUsers.AllowUserToDeleteRows = False
        End If

        ' While editing, every path that loads, exports, moves or bulk-modifies users is disabled,
        ' so the table cannot be replaced under pending edits. Three of these tools also stay off
        ' whenever their Disable settings are set.
        tsbAllowEdit.Checked = isAllowed
        tsbApplyModifications.Enabled = isAllowed
        tsbUndoEdit.Enabled = isAllowed
        PropertiesToLoadToolStripMenuItem.Enabled = Not isAllowed
        RefreshToolStripMenuItem.Enabled = Not isAllowed
        tsbBulkModify.Enabled = Not isAllowed And Not My.Settings.DisableBulkModify
        tsbClear.Enabled = Not isAllowed
        tsbCSVUpdate.Enabled = Not isAllowed And Not My.Settings.DisableCSVUpdate
        tsbExportToCSV.Enabled = Not isAllowed
        tsbExportToExcel.Enabled = Not isAllowed
        tsbExportToTSV.Enabled = Not isAllowed
        tsbFromGroup.Enabled = Not isAllowed
        tsbFromList.Enabled = Not isAllowed
        tsbFromQuery.Enabled = Not isAllowed
        tsbMove.Enabled = Not isAllowed
        tsbRefresh.Enabled = Not isAllowed
        tsbRollback.Enabled = Not isAllowed
        tsbFromOU.Enabled = Not isAllowed
        tslBulkModify.Enabled = Not isAllowed
        tslExport.Enabled = Not isAllowed
        tslGetUsers.Enabled = Not isAllowed
        tsbEditInExcel.Enabled = Not isAllowed And Not My.Settings.DisableEditInExcel
        tsbRefresh.Enabled = Not isAllowed
        ClearListToolStripMenuItem.Enabled = Not isAllowed
        ExportListToolStripMenuItem.Enabled = Not isAllowed
        AllowModificationsToolStripMenuItem.Checked = isAllowed
        gvUsers.Columns.Item("Status").ReadOnly = True
        pnlControls.Enabled = Not isAllowed
        FileToolStripMenuItem.Enabled = Not isAllowed
        ScriptsMenuItem.Enabled = Not isAllowed
        BulkModifyToolStripMenuItem.Enabled = Not isAllowed
    End Sub

    Private Sub ApplyModificationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyModificationsToolStripMenuItem.Click
        ' The cell being edited is committed first so that its value counts as a change.
        gvUsers.EndEdit()
        ' Validate commits any value still pending in the bound controls before the table is
        ' checked for modified rows.
        Me.Validate()
        If dtUsers.GetChanges(DataRowState.Modified) Is Nothing Then
            MessageBox.Show("Nothing to update!", "Grid Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
            toggleAllowModifications(False)
            Exit Sub
        End If

        bmLog.CreateNew(Common.LogFileFolder(True), False)
        Dim changes As DataTable
        Dim results As frmBulkModifyResults
        Dim colNames As New ArrayList
        Try
            ' colNames collects the attributes the schema reports as single-valued. A failed
            ' lookup is shown and skipped, so that column is then treated as multi-valued below.
            For index As Integer = 0 To dtUsers.Columns.Count - 1
                Dim colName As String = dtUsers.Columns(index).ColumnName
                If colName = "Img" Or colName = "ADsPath" Or colName = "Password" Or colName = "GUID" Or colName = "Status" Then
                    'ignore!
                Else
                    Dim prop As SyriVanADSchemaProperty = Nothing
                    Try
                        prop = New SyriVanADSchemaProperty(adBinding, colName)
                        If prop.IsSingleValued Then
                            colNames.Add(colName)
                        End If
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    Finally
                        If prop IsNot Nothing Then prop.Dispose()
                    End Try
                End If
            Next
        Catch ex As Exception

        End Try
        changes = dtUsers.GetChanges(DataRowState.Modified)
        Dim intCount As Integer = 0
        Dim intTotal As Integer = changes.Rows.Count
        For Each modifiedRow As DataRow In changes.Rows
            Dim templates As New List(Of BulkModifyTemplate)
            For col As Integer = 0 To dtUsers.Columns.Count - 1
                Dim colName As String = dtUsers.Columns(col).ColumnName
                ' Columns that are not image-typed are compared, and Password and Status are
                ' compared in any case.
                If Not dtUsers.Columns(col).DataType Is GetType(Drawing.Image) Or colName = "Password" Or colName = "Status" Then
                    Dim newVal As String
                    Dim oldVal As String
                    ' DBNull becomes an empty string, so a null original and a cleared value
                    ' compare equal and produce no template.
                    If modifiedRow.Item(col, DataRowVersion.Current) Is DBNull.Value Then
                        newVal = ""
                    Else
                        newVal = modifiedRow.Item(col, DataRowVersion.Current)
                    End If
                    If modifiedRow.Item(col, DataRowVersion.Original) Is DBNull.Value Then
                        oldVal = ""
                    Else
                        oldVal = modifiedRow.Item(col, DataRowVersion.Original)
                    End If

                    If Not oldVal = newVal Then
                        ' An emptied value becomes a Clear template; any other change becomes a
                        ' Replace template.
                        If newVal = "" Then
                            Dim template As BulkModifyTemplate = New BulkModifyTemplate(dtUsers.Columns(col).ColumnName, BulkModifyTemplate.FrameworkTypes.String, BulkModifyTemplate.ModifyModes.Clear, False)
                            templates.Add(template)
                        Else
                            Dim template As BulkModifyTemplate = New BulkModifyTemplate(dtUsers.Columns(col).ColumnName, BulkModifyTemplate.FrameworkTypes.String, BulkModifyTemplate.ModifyModes.Replace, False)
                            If colNames.Contains(colName) Then
                                template.NewValues.Add(newVal)
                            Else
                                ' With ";" as the separator, "a;b" becomes two values on a
                                ' multi-valued attribute but stays the single value "a;b" on a
                                ' single-valued one.
                                For Each s As String In newVal.Split(My.Settings.MultiValuedAttributeSeparator)
                                    template.NewValues.Add(s)
                                Next
                            End If
                            templates.Add(template)
                        End If
                    End If
                End If
            Next
            ' Rows whose differences were all in ignored columns produce no templates and are
            ' neither applied nor logged.
            If templates.Count > 0 Then
                Dim bmUser As New BulkModifyUser(getUserFromRow(modifiedRow), templates)
                bmUser.ApplyModifications()
                bmLog.AddUser(bmUser)
            End If
            intCount += 1
        Next
        ' The log is closed before the results dialog opens, and the dialog reads it through
        ' LogFilePath.
        bmLog.Close()

        results = New frmBulkModifyResults(adBinding)
        results.BulkModifyLogFile = bmLog.LogFilePath
        results.DefaultLogFileFolder = My.Settings.BulkModifyLogsPath
        results.ShowDialog()

        ' Runs after the results dialog whatever each user's outcome, so the grid keeps the edited
        ' values as its new originals and the toggle below finds nothing to discard. The grid
        ' rebinds its rows then and puts the current cell back into an edit that holds nothing
        ' typed, so that edit is cancelled.
        dtUsers.AcceptChanges()
        gvUsers.CancelEdit()
        toggleAllowModifications(False)
    End Sub

    Private Sub CancelModificationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelModificationsToolStripMenuItem.Click
        gvUsers.EndEdit()
        Me.Validate()
        ' The pending edit is committed first so that RejectChanges reverts it too. With no
        ' modified rows left, the toggle then closes edit mode without asking.
        dtUsers.RejectChanges()
        toggleAllowModifications(False)
    End Sub

    Private Sub GridToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridToolStripMenuItem.DropDownOpening
        Me.Validate()
        If gvUsers.Rows.Count > 0 Then
            ' Edit mode can be offered only when the grid has rows and the DisableGridViewEdit
            ' setting is off.
            AllowModificationsToolStripMenuItem.Enabled = Not My.Settings.DisableGridViewEdit

            ' Apply and Cancel are enabled only in edit mode with at least one modified row.
            If dtUsers.GetChanges(DataRowState.Modified) Is Nothing Or Not AllowModificationsToolStripMenuItem.Checked Then
                ApplyModificationsToolStripMenuItem.Enabled = False
                CancelModificationsToolStripMenuItem.Enabled = False
            Else
                ApplyModificationsToolStripMenuItem.Enabled = True
                CancelModificationsToolStripMenuItem.Enabled = True
            End If
        Else
            ' With an empty grid every edit action is disabled, Edit in Excel included.
            EditInExcelToolStripMenuItem.Enabled = False
            ApplyModificationsToolStripMenuItem.Enabled = False
            CancelModificationsToolStripMenuItem.Enabled = False
            AllowModificationsToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub ClearListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearListToolStripMenuItem.Click
        ' Only rows are removed; columns and their header settings stay for the next load.
        dtUsers.Rows.Clear()
        GC.Collect()
        resetStatus()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ToolbarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolbarToolStripMenuItem.Click
        ' Each of these display settings is saved as soon as it changes, so it persists across
        ' sessions.
        My.Settings.DisplayBulkPasswordControlToolbar = ToolbarToolStripMenuItem.Checked
        My.Settings.Save()
        ToolStrip1.Visible = ToolbarToolStripMenuItem.Checked
    End Sub

    Private Sub UserAttributesInGridToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserAttributesInGridToolStripMenuItem.Click
        My.Settings.DisplayUserAttributesInGrid = UserAttributesInGridToolStripMenuItem.Checked
        My.Settings.Save()
        showHideUserAttributes()
    End Sub
End Class
