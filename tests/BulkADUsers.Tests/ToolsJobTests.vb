Imports System.IO

''' <summary>
''' Exports, CSV update, edit in Excel, scripts, settings, about, the nag and exit, each from the
''' program's start. Nothing here writes to the directory: jobs that would are run on a row whose
''' account no longer exists.
''' </summary>
Public Class ToolsJobTests
    ''' <summary>
    ''' These are the shared default settings. Every test that changes them puts them back through
    ''' keepSettings or a Finally block.
    ''' </summary>
    Private ReadOnly settings As Global.BulkADUsers.My.MySettings = Global.BulkADUsers.My.MySettings.Default

    Private Function startWithUsers(ByVal ParamArray names() As String) As frmBulkADUsers
        Dim frm As frmBulkADUsers = StartConnected()
        Answer("frmFromList", Sub(d)
                                  ' Names are joined with CRLF. The assertion below expects one
                                  ' row per name, so every name passed must exist in the
                                  ' directory.
                                  Control(d, "txtUserList").Text = String.Join(vbCrLf, names)
                                  Click(d, "bttnOK")
                              End Sub)
        Run(frm, "FromListToolStripMenuItem_Click", Nothing, Nothing)
        WaitIdle(frm)
        Assert.Equal(names.Length, Users(frm).Rows.Count)
        Return frm
    End Function

    ''' <summary>A grid row whose account has been deleted since it was loaded.</summary>
    Private Sub addGone(ByVal frm As frmBulkADUsers)
        ' The row has a path under the Staff OU with no account behind it and a random GUID. Jobs
        ' run on it therefore find nothing to change in the directory.
        Users(frm).Rows.Add("LDAP://" & Server & "/CN=Gone,OU=Staff," & Root, Guid.NewGuid.ToString, Nothing, "gone")
    End Sub

    ''' <summary>Answers the next file dialog of that caption ("Save As", "Open") with the file.</summary>
    Private Sub chooseFile(ByVal caption As String, ByVal file As String)
        Answer(caption, Sub(d)
                            ' The file-name box is taken as the dialog's last ComboBox of exactly
                            ' that type; the type check skips subclasses.
                            d.Controls.OfType(Of ComboBox).Last(Function(c) c.GetType() Is GetType(ComboBox)).Text = file
                            ' The button whose text is the caption's first word is pressed: "Save
                            ' As" presses "Save" and "Open" presses "Open". BeginInvoke defers the
                            ' click until this answer returns.
                            Dim b As Button = d.Controls.OfType(Of Button).First(Function(x) x.Text = caption.Split(" "c)(0))
                            d.BeginInvoke(New MethodInvoker(AddressOf b.PerformClick))
                        End Sub)
    End Sub

    ''' <summary>Answers the next message box of that caption by closing it and gives back its text.</summary>
    Private Function message(ByVal caption As String) As Func(Of String)
        Return CloseNext(caption, Function(box) CStr(Field(box, "msgbox_text")))
    End Function

    ''' <summary>Counts the forms of that type that show while the timer runs, closing each.</summary>
    Private Function counter(ByVal formName As String, ByVal count As List(Of Form)) As Timer
        ' The timer ticks every 50 ms, so forms that are shown only briefly are still counted.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In New ArrayList(Application.OpenForms)
                                   If f.GetType().Name = formName AndAlso f.Visible AndAlso Not count.Contains(f) Then
                                       count.Add(f)
                                       ' The registration nag is only counted, not closed, so that
                                       ' Start's own answer can still press Register Later on it.
                                       If formName <> "frmRegister" Then f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>Gives back what puts the named settings back as they are now, and saves them.</summary>
    Private Function keepSettings(ByVal ParamArray names() As String) As Action
        ' Values are read when keepSettings is called, so the returned action restores what was
        ' set before the test changed anything.
        Dim values() As Object = names.Select(Function(n) settings(n)).ToArray()
        Return Sub()
                   For i As Integer = 0 To names.Length - 1
                       settings(names(i)) = values(i)
                   Next
                   ' Saving after restoring also writes the old values back to the stored
                   ' settings, which the tests read again through new MySettings instances.
                   settings.Save()
               End Sub
    End Function

    ''' <summary>Points the ScriptsPath setting at a new folder holding hello.vbs.</summary>
    Private Function scriptsFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ToolsScripts" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        ' The script prints a single line, so the status text it produces for each row can be
        ' matched exactly.
        File.WriteAllText(Path.Combine(folder, "hello.vbs"), "WScript.Echo ""hello""")
        ' The setting is changed in memory only. Callers keep the old value first with
        ' keepSettings so that it is restored.
        settings("ScriptsPath") = folder
        Return folder
    End Function

    <Fact>
    Public Sub ExportsWriteTheGridToCsvTextAndExcel()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ToolsExport" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            Using frm As frmBulkADUsers = startWithUsers("jdoe", "asmith")
                ' The last three letters of each handler name give the file extension, so
                ' "MicrosoftExcelXLS" writes grid.XLS. Each Save As answer is queued just before
                ' its own handler runs.
                For Each handler As String In New String() {"CSV", "TABSeperatedTXT", "MicrosoftExcelXLS"}
                    chooseFile("Save As", Path.Combine(folder, "grid." & handler.Substring(handler.Length - 3)))
                    Run(frm, handler & "ToolStripMenuItem_Click", Nothing, Nothing)
                Next
                ' The expected files keep the table's column order without the GUID and image
                ' columns, with a header line first.
                Dim cols() As String = Users(frm).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).Where(Function(c) c <> "GUID" AndAlso c <> "Img").ToArray()
                Dim lines As New List(Of String()) From {cols}
                For Each row As DataRow In Users(frm).Rows
                    lines.Add(cols.Select(Function(c) row(c).ToString()).ToArray())
                Next
                ' q quotes every cell and joins the cells with the separator; for cells a and b
                ' with "," it gives "a","b".
                Dim q As Func(Of String, String(), String) = Function(sep, cells) """" & String.Join("""" & sep & """", cells) & """"
                Assert.Equal(lines.Select(Function(l) q(",", l)), File.ReadAllLines(Path.Combine(folder, "grid.CSV")))
                Assert.Equal(lines.Select(Function(l) q(vbTab, l)), File.ReadAllLines(Path.Combine(folder, "grid.TXT")))
                ' The XLS export is expected as plain tab-separated text with no quotes.
                Assert.Equal(lines.Select(Function(l) String.Join(vbTab, l)), File.ReadAllLines(Path.Combine(folder, "grid.XLS")))
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog asks for what it lacks and, cancelled, changes nothing. Choosing a file goes on to
    ''' Mono's OleDbConnection, whose finalizer ends the process, so no test goes that far.
    ''' </summary>
    <Fact>
    Public Sub CsvUpdateDialogAsksForAFileAndCancelLeavesTheGrid()
        Using frm As frmBulkADUsers = startWithUsers("jdoe")
            Dim shown As Func(Of String) = Nothing
            Answer("frmCSVUpdate", Sub(d)
                                       ' The message answer is queued from inside the dialog's
                                       ' answer, so it can only catch a box that opens after the
                                       ' dialog shows.
                                       shown = message("Additional Input Required")
                                       ' Update with no binding column chosen brings up the
                                       ' message. Cancel is clicked only once it is enabled again.
                                       Click(d, "bttnUpdate")
                                       ClickWhenEnabled(d, "bttnCancel")
                                   End Sub)
            Run(frm, "CSVUpdateToolStripMenuItem_Click", Nothing, Nothing)
            ' The handler returns only after its modal dialog closes, so the message text has
            ' already been read here.
            Assert.StartsWith("Please select a binding column.", shown())
            Assert.Equal(1, Users(frm).Rows.Count)
            Assert.False(frm.bwkUpdateUsers.IsBusy)
        End Using
    End Sub

    <Fact>
    Public Sub EditInExcelExportsTheGridThenStopsWhereExcelIsStarted()
        Using frm As frmBulkADUsers = startWithUsers("jdoe")
            ' Existing temp files are listed first, so the sheet the export writes can be found as
            ' the only new one.
            Dim before() As String = Directory.GetFiles(Path.GetTempPath(), "tmp*.xls")
            Answer("frmBindingColumnWarning", Sub(d) Click(d, "bttnOK"))
            Dim shown As Func(Of String) = message("Error")
            Run(frm, "EditInExcelToolStripMenuItem_Click", Nothing, Nothing)
            Assert.StartsWith("Error starting Excel Application: ", shown())
            Dim sheet As String = Directory.GetFiles(Path.GetTempPath(), "tmp*.xls").Except(before).Single()
            Dim lines() As String = File.ReadAllLines(sheet)
            File.Delete(sheet)
            ' The .tmp file with the same base name is deleted as well.
            File.Delete(Path.ChangeExtension(sheet, "tmp"))
            ' The sheet starts with the path, the account name and a Password column, ahead of the
            ' other columns.
            Assert.StartsWith("ADsPath" & vbTab & "sAMAccountName" & vbTab & "Password" & vbTab, lines(0))
            Assert.StartsWith(Users(frm).Rows(0)("ADsPath").ToString & vbTab & "jdoe" & vbTab, lines(1))
            Assert.Equal(1, Users(frm).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ScriptsRunForEachUserAndShowTheOutput()
        Dim restore As Action = keepSettings("ScriptsPath")
        Dim folder As String = scriptsFolder()
        Try
            Using frm As frmBulkADUsers = startWithUsers("jdoe", "asmith")
                ' Setting DialogResult on the confirmation box answers Yes and closes it.
                Answer("Confirm Script Execution", Sub(box) box.DialogResult = DialogResult.Yes)
                ' The first Scripts menu entry is the one script placed in the folder.
                CType(frm.ScriptsMenuItem.DropDownItems(0), ToolStripMenuItem).PerformClick()
                WaitIdle(frm)
                For Each row As DataRow In Users(frm).Rows
                    ' Each row's status holds a result line, then the script name and one argument
                    ' for each passed attribute (path and account name). The lines after the first
                    ' end in LF only.
                    Assert.Equal("Script Result: Succeeded*" & vbCrLf & "script: hello.vbs" & vbLf & "argument: /ADsPath:" & row("ADsPath").ToString & vbLf & "argument: /sAMAccountName:" & row("sAMAccountName").ToString, row("Status"))
                Next
            End Using
        Finally
            restore()
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub PasswordOptionsAreSavedAndUsedByTheNextGeneratedPassword()
        Dim restore As Action = keepSettings("GeneratePasswordLength", "GeneratePasswordIncludeDigit", "GeneratePasswordIncludeSymbols")
        Try
            ' The length is stored as a string. The dialog then sets 12, and a fresh settings
            ' instance must read back the saved "12".
            settings.GeneratePasswordLength = "10"
            Using frm As frmBulkADUsers = StartConnected()
                Answer("frmGenerate", Sub(d)
                                          CType(Control(d, "updPwdLen"), NumericUpDown).Value = 12
                                          CType(Control(d, "chkDigits"), CheckBox).Checked = False
                                          CType(Control(d, "chkSymbols"), CheckBox).Checked = False
                                          Click(d, "bttnOK")
                                      End Sub)
                Run(frm, "PasswordGenerationOptionsToolStripMenuItem_Click", Nothing, Nothing)
                ' A new MySettings instance reads the stored values, which shows the dialog saved
                ' them rather than only changing the default object.
                Assert.Equal("12", New Global.BulkADUsers.My.MySettings().GeneratePasswordLength)
                ' The gone row receives a generated password without any account being changed.
                addGone(frm)
                frm.chkUnique.Checked = True
                ' The Change Passwords dialog is closed without an answer; the generated password
                ' must still be in the row.
                Answer("Change Passwords", Sub(d) d.Close())
                Run(frm, "bttnChangePassword_Click", Nothing, Nothing)
                WaitIdle(frm)
                ' With digits and symbols turned off and length 12, the password is exactly twelve
                ' letters.
                Assert.Matches("^[A-Za-z]{12}$", CStr(Users(frm).Rows(0)("Password")))
            End Using
        Finally
            restore()
        End Try
    End Sub

    <Fact>
    Public Sub BulkModifyConfigIsSavedAndUsedByTheNextJobs()
        ' These are all the settings the config dialog writes, plus ScriptsPath, which
        ' scriptsFolder changes.
        Dim restore As Action = keepSettings("BulkModifyLogsPath", "DisplayResultsAfterAccountControl", "DisplayResultsAfterBulkModify", "BulkModifyAutoRefresh", "MultiValuedAttributeSeparator", "ScriptsPath")
        Dim name As String = "ToolsLogs" & Guid.NewGuid.ToString("N")
        Dim logs As String = Path.Combine(Global.BulkADUsers.My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments, name)
        Directory.CreateDirectory(logs)
        Dim scripts As String = scriptsFolder()
        Dim results As New List(Of Form)
        ' The counter records any results window that shows during the test. With both display
        ' options turned off, none should show.
        Dim watch As Timer = counter("frmBulkModifyResults", results)
        Try
            Using frm As frmBulkADUsers = StartConnected()
                Answer("frmBulkConfig", Sub(d)
                                            Control(d, "txtPath").Text = "%mydocuments%\" & name
                                            Control(d, "txtMVSep").Text = "|"
                                            For Each box As String In New String() {"chkAutoShowAccountControl", "chkAutoShowBulkModify", "chkAutoRefresh"}
                                                CType(Control(d, box), CheckBox).Checked = False
                                            Next
                                            Click(d, "bttnOK")
                                        End Sub)
                Run(frm, "ConfigToolStripMenuItem_Click", Nothing, Nothing)
                With New Global.BulkADUsers.My.MySettings()
                    ' A fresh settings instance shows what the dialog saved. The expected values
                    ' are listed in the same order as the properties beside them.
                    Assert.Equal(New Object() {"%mydocuments%\" & name, False, False, False, "|"}, New Object() {.BulkModifyLogsPath, .DisplayResultsAfterAccountControl, .DisplayResultsAfterBulkModify, .BulkModifyAutoRefresh, .MultiValuedAttributeSeparator})
                End With

                ' Each job logs into that folder and shows no results, nor does a script run after them.
                addGone(frm)
                Run(frm, "bttnEnableAccounts_Click", Nothing, Nothing)
                WaitIdle(frm)
                ' The enable job on the gone row writes exactly one XML log into the folder.
                ' Deleting it lets the next assertion count only the bulk-modify log.
                File.Delete(Directory.GetFiles(logs, "*.xml").Single())
                Answer("frmBulkModify", Sub(d)
                                            ' Setting the description field to Clear gives the
                                            ' bulk-modify job one change to apply to the row.
                                            CType(Control(d, "svsDescription"), CalbeRen.SingleValuedString).ModifyMode = CalbeRen.BulkModifyTemplate.ModifyModes.Clear
                                            Click(d, "bttnOK")
                                        End Sub)
                Run(frm, "bttnBulkModify_Click", Nothing, Nothing)
                WaitIdle(frm)
                Assert.Single(Directory.GetFiles(logs, "*.xml"))
                Answer("Confirm Script Execution", Sub(box) box.DialogResult = DialogResult.Yes)
                CType(frm.ScriptsMenuItem.DropDownItems(0), ToolStripMenuItem).PerformClick()
                WaitIdle(frm)
                ' One more message pass lets a results window that opened late be counted before
                ' the check.
                Application.DoEvents()
                Assert.Empty(results)
            End Using
        Finally
            watch.Stop()
            restore()
            Directory.Delete(logs, True)
            Directory.Delete(scripts, True)
        End Try
    End Sub

    <Fact>
    Public Sub StartShowsTheNagAndAboutShowsNoLatestVersionOffline()
        Dim nag As New List(Of Form)
        ' The counter leaves the nag open so Start can press Register Later, and records it once.
        Dim watch As Timer = counter("frmRegister", nag)
        Try
            Using frm As frmBulkADUsers = StartConnected()
                Assert.Single(nag)
                Dim labels() As String = Nothing
                Answer("frmAbout", Sub(d)
                                       ' The About box shows "Checking" while it looks for the
                                       ' latest version; the labels are read only after that ends.
                                       WhenDone(Function() Not Control(d, "lblLatestVersion").Text.StartsWith("Checking"),
                                                Sub()
                                                    labels = New String() {Control(d, "lblVersion").Text, Control(d, "lblLatestVersion").Text, Control(d, "lblUserEmail").Text}
                                                    d.Close()
                                                End Sub)
                                   End Sub)
                Run(frm, "AboutToolStripMenuItem_Click", Nothing, Nothing)
                ' When the latest-version lookup fails, its label reads "Unknown - Error", and the
                ' e-mail label is empty.
                Assert.Equal(New String() {Global.BulkADUsers.My.MyProject.Application.Info.Version.ToString, "Unknown - Error", ""}, labels)
            End Using
        Finally
            watch.Stop()
        End Try
    End Sub

    ''' <summary>While a worker runs the menu is off, so closing the window is what is refused.</summary>
    <Fact>
    Public Sub ExitIsRefusedWhileAWorkerIsBusy()
        Dim frm As frmBulkADUsers = startWithUsers("jdoe")
        Try
            ' This answer is queued before Close so that the refusal's WARNING box is caught and
            ' closed.
            Dim refused As Func(Of String) = message("WARNING")
            ' Refresh starts the acquire worker, so the Close that follows comes while that worker
            ' is busy.
            Run(frm, "RefreshToolStripMenuItem_Click", Nothing, Nothing)
            frm.Close()
            Assert.StartsWith("Please wait for the current operation", refused())
            ' The refused Close leaves the form open and undisposed.
            Assert.False(frm.IsDisposed)
            WaitIdle(frm)
            ' Once the workers are idle, Exit closes and disposes the form.
            Run(frm, "ExitToolStripMenuItem_Click", Nothing, Nothing)
            Assert.True(frm.IsDisposed)
        Finally
            ' Dispose runs in any case, so the form is released even when an assertion fails
            ' first.
            frm.Dispose()
        End Try
    End Sub
End Class
