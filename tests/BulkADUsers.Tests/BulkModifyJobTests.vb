Imports System.DirectoryServices
Imports CalbeRen

''' <summary>
''' Bulk modify, its results and rollback, and edit in the grid, each from the program's start on
''' asmith, bjones and gking, which every test puts back as it found them.
''' </summary>
Public Class BulkModifyJobTests
    ''' <summary>
    ''' names(i) and dns(i) describe the same account, and the DNs stop short of Root, which entry
    ''' appends.
    ''' </summary>
    Private Shared ReadOnly names As String() = {"asmith", "bjones", "gking"}
    Private Shared ReadOnly dns As String() = {"CN=Alice Smith,OU=Staff,", "CN=Bob Jones,OU=Staff,", "CN=George King,OU=Sales,OU=Staff,"}
    ''' <summary>
    ''' Every attribute any test here writes: keep saves all of them on all three accounts and
    ''' restores them afterwards.
    ''' </summary>
    Private Shared ReadOnly attributes As String() = {"description", "displayName", "manager", "logonHours", "msRADIUSFramedIPAddress", "msRASSavedFramedIPAddress", "thumbnailPhoto", "sn", "otherTelephone"}
    Private ReadOnly settings As Global.BulkADUsers.My.MySettings = Global.BulkADUsers.My.MySettings.Default
    ''' <summary>
    ''' Set by keep and read by the tests to find their logs and to write a log of their own.
    ''' </summary>
    Private folder As String

    ''' <summary>
    ''' Each call opens a new admin-bound entry, so every read goes to the directory afresh.
    ''' </summary>
    Private Shared Function entry(ByVal i As Integer) As DirectoryEntry
        Return New DirectoryEntry("LDAP://" & Server & "/" & dns(i) & Root, Admin, AdminPassword, AuthenticationTypes.Secure)
    End Function

    Private Shared Function values(ByVal i As Integer, ByVal attribute As String) As Object()
        Using e As DirectoryEntry = entry(i)
            ' ToArray copies the values before Using disposes the entry, and an unset attribute
            ' gives an empty array.
            Return e.Properties(attribute).Cast(Of Object).ToArray
        End Using
    End Function

    ''' <summary>Puts logs in a temp folder; the action given back restores every attribute and setting.</summary>
    Private Function keep() As Action
        ' One flat array of 3 × 9 = 27 value sets: k \ 9 picks the account and k Mod 9 the
        ' attribute, so k = 10 is bjones's displayName; the restore loop reads the same layout
        ' back with i * 9 + a.
        Dim saved As Object()() = Enumerable.Range(0, 3 * attributes.Length).Select(Function(k) values(k \ attributes.Length, attributes(k Mod attributes.Length))).ToArray
        Dim logsPath As String = settings.BulkModifyLogsPath
        ' Kept because the grid-edit test replaces the list of loaded properties.
        Dim properties As Xml.XmlDocument = settings.PropertiesToLoad
        folder = IO.Path.Combine(IO.Path.GetTempPath(), "BulkModifyLogs" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(folder)
        settings.BulkModifyLogsPath = folder
        ' The returned action puts the settings back, deletes the log folder and writes every
        ' saved value back, with one CommitChanges per account.
        Return Sub()
            settings.BulkModifyLogsPath = logsPath
            settings.PropertiesToLoad = properties
            IO.Directory.Delete(folder, True)
            For i As Integer = 0 To 2
                Using e As DirectoryEntry = entry(i)
                    For a As Integer = 0 To attributes.Length - 1
                        e.Properties(attributes(a)).Value = saved(i * attributes.Length + a)
                    Next
                    e.CommitChanges()
                End Using
            Next
        End Sub
    End Function

    Private Function start() As frmBulkADUsers
        Dim frm As frmBulkADUsers = StartConnected()
        ' The dialog handler must be in place before the menu click that opens it.
        Answer("frmFromList", Sub(d)
            Control(d, "txtUserList").Text = String.Join(vbCrLf, names)
            Click(d, "bttnOK")
        End Sub)
        Run(frm, "FromListToolStripMenuItem_Click", Nothing, Nothing)
        WaitIdle(frm)
        Assert.Equal(3, Users(frm).Rows.Count)
        Return frm
    End Function

    Private Shared Function busy(ByVal o As Object, ByVal worker As String) As Boolean
        ' Reads the worker through its private field, which is the worker's name with a leading
        ' underscore; this works on any form or control the tests pass in.
        Return CType(Field(o, "_" & worker), ComponentModel.BackgroundWorker).IsBusy
    End Function

    ''' <summary>Fills the bulk-modify dialog once its directory workers are done.</summary>
    Private Shared Sub bulkModify(ByVal fill As Action(Of Form))
        ' And, not AndAlso, evaluates both workers on each check, and the fill runs only when both
        ' are idle.
        Answer("frmBulkModify", Sub(f) WhenDone(Function() Not busy(f, "bwkSchema") And Not busy(f, "bwkPrimaryGroupList"), Sub() fill(f)))
    End Sub

    ''' <summary>Answers the next results dialog with the action once its log is read.</summary>
    Private Shared Sub results(ByVal caption As String, ByVal read As Action(Of frmBulkModifyResults))
        ' Reading waits for bwkLoad so the dialog's labels and log data are in place.
        Answer(caption, Sub(r) WhenDone(Function() Not busy(r, "bwkLoad"), Sub() read(CType(r, frmBulkModifyResults))))
    End Sub

    ''' <summary>Presses Rollback on a results dialog; the completion box and the rollback's own results are read and closed.</summary>
    Private Shared Sub rollback(ByVal r As frmBulkModifyResults, ByVal read As Action(Of frmBulkModifyResults))
        ' Both handlers are registered before the click, since clicking Rollback brings up the
        ' completion box and the rollback's results; the results handler closes those results and
        ' then the dialog r.
        Answer("Rollback", Sub(box) box.Close())
        results("Rollback Results", Sub(rr)
            read(rr)
            rr.Close()
            r.Close()
        End Sub)
        Click(r, "bttnRollback")
    End Sub

    Private Shared Function text(ByVal r As Form, ByVal label As String) As String
        ' Control gives an untyped object, hence the cast before reading Text.
        Return CType(Control(r, label), Control).Text
    End Function

    <Fact>
    Public Sub BulkModifyWritesEachTabToEveryUserAndLogsIt()
        ' keep runs before the form starts, so the values it saves are the seeded ones.
        Dim restore As Action = keep()
        Try
            Using frm As frmBulkADUsers = start()
                ' These are filled inside the dialog handlers and checked only after WaitIdle
                ' returns.
                Dim hours As Byte() = Nothing, verified As Boolean, log As String = Nothing, summary As String = Nothing
                bulkModify(Sub(f)
                    Control(f, "svsDescription").ModifyMode = BulkModifyTemplate.ModifyModes.Replace
                    ' The attr tag is filled from each account's sAMAccountName, so asmith gets
                    ' "Account of asmith".
                    Control(f, "svsDescription").Value = "Account of <attr>sAMAccountName</attr>"
                    Control(f, "svsDisplayName").ModifyMode = BulkModifyTemplate.ModifyModes.Replace
                    ' OnLinkClicked is protected, so it is invoked by reflection to act as a click
                    ' on the last-name-first link, which gives asmith the display name "Smith,
                    ' Alice".
                    GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance) _
                        .Invoke(Control(f, "lnkDisplayName_LastNameFirstName"), New Object() {New LinkLabelLinkClickedEventArgs(Nothing)})
                    ' The logon hours grid opens with every hour allowed; Sunday and Saturday are denied.
                    Control(f, "TabC").SelectedTab = Control(f, "tabLogonHours")
                    Control(f, "chkLogonHoursEnabled").Checked = True
                    Control(f, "bttnSunday").PerformClick()
                    Control(f, "bttnSaturday").PerformClick()
                    ' logonHours has one bit per hour of the week, 168 in 21 bytes, so clearing
                    ' the two weekend days' 48 bits leaves the 120 set bits checked below.
                    hours = Control(f, "LogonHours1").LogonHours
                    ' A primary group none of them is in is refused; the changes after it still go in.
                    Control(f, "chkEnablePrimaryGroup").Checked = True
                    Control(f, "cboPrimaryGroup").SelectedIndex = Control(f, "cboPrimaryGroup").FindStringExact("Sales Group")
                    Control(f, "chkEnableAssignStaticIP").Checked = True
                    Control(f, "chkAssignStaticIP").Checked = True
                    Control(f, "IpAddress1").ipAddress = "192.168.1.200"
                    Control(f, "chkTSLocalPath").Checked = True
                    ' The filled path, e.g. C:\Home\gking, shows only in the log, since the
                    ' terminal services attributes are not written.
                    Control(f, "txtTSLocalPath").Text = "C:\Home\<attr>sAMAccountName</attr>"
                    ' The manager's full DN is checked in the background before OK.
                    Control(f, "TabC").SelectedTab = Control(f, "tabOrganization")
                    Dim manager As Object = Control(f, "dnManager")
                    manager.ModifyMode = BulkModifyTemplate.ModifyModes.Replace
                    manager.DistinguishedName = "CN=John Doe,OU=Staff," & Root
                    ' The check runs in the manager control's own worker, and OK is pressed only
                    ' once that worker is idle, after IsVerified has been read.
                    Control(manager, "bttnCheckDN").PerformClick()
                    WhenDone(Function() Not busy(manager, "BackgroundWorker1"), Sub()
                        verified = manager.IsVerified
                        Click(f, "bttnOK")
                    End Sub)
                End Sub)
                results("frmBulkModifyResults", Sub(r)
                    log = r.BulkModifyLogFile
                    ' lblComputer has no space after its colon, so the joined text has "Computer:"
                    ' directly followed by the machine name.
                    summary = text(r, "lblNumUsers") & " " & text(r, "lblComputer")
                    r.Close()
                End Sub)
                Run(frm, "bttnBulkModify_Click", Nothing, Nothing)
                WaitIdle(frm)
                Assert.True(verified)
                Assert.Equal("Number Of Users: 3 Computer:" & Environment.MachineName, summary)
                For i As Integer = 0 To 2
                    ' Every account gets its own name in the description, and all share the same
                    ' logon hours and manager DN.
                    Assert.Equal("Account of " & names(i), values(i, "description").Single)
                    Assert.Equal(hours, values(i, "logonHours").Single)
                    Assert.Equal("CN=John Doe,OU=Staff," & Root, values(i, "manager").Single)
                    ' 192.168.1.200 as a signed integer, also kept as the saved address.
                    Assert.Equal(-1062731320, values(i, "msRASSavedFramedIPAddress").Single)
                Next
                Assert.Equal("Smith, Alice", values(0, "displayName").Single)
                Assert.Equal(120, hours.Sum(Function(b) Convert.ToString(b, 2).Count(Function(c) c = "1"c)))
                ' Terminal services attributes stop at the stand-in, which the log reports.
                Dim xml As String = IO.File.ReadAllText(log)
                Assert.Contains("<Value>C:\Home\gking</Value>", xml)
                Assert.Contains("TsUserEx.dll is required", xml)
                ' The refused primary group is recorded in the log rather than stopping the run.
                Assert.Contains("Failure setting Primary GroupId", xml)
            End Using
        Finally
            restore()
        End Try
    End Sub

    <Fact>
    Public Sub RollbackPutsBackOldValuesFromTheLogAndItsDataZip()
        Dim restore As Action = keep()
        Try
            ' 2000 random bytes, over the 1 KB limit, so the old value must go into the data zip.
            Dim photo(1999) As Byte
            Call New Random().NextBytes(photo)
            Using e As DirectoryEntry = entry(0)
                e.Properties("thumbnailPhoto").Value = photo
                e.CommitChanges()
            End Using
            Using frm As frmBulkADUsers = start()
                Dim log As String = Nothing, summary As String = Nothing
                bulkModify(Sub(f)
                    Control(f, "TabC").SelectedTab = Control(f, "tabOther")
                    Control(f, "cboADProperties").SelectedItem = "thumbnailPhoto"
                    ' Clear removes the photo, leaving the old value as what rollback must bring
                    ' back.
                    Control(f, "OctetString1").ModifyMode = BulkModifyTemplate.ModifyModes.Clear
                    Click(f, "bttnOK")
                End Sub)
                results("frmBulkModifyResults", Sub(r)
                    log = r.BulkModifyLogFile
                    r.Close()
                End Sub)
                Run(frm, "bttnBulkModify_Click", Nothing, Nothing)
                WaitIdle(frm)
                Assert.Empty(values(0, "thumbnailPhoto"))
                ' Values over 1 KB are kept in a zip beside the log.
                Assert.True(IO.File.Exists(log.Substring(0, log.Length - 4) & "_data"))

                results("frmBulkModifyResults", Sub(r)
                    ' The Rollback menu opens a results dialog with no log; setting the log path
                    ' loads it, and rollback waits for that load.
                    r.BulkModifyLogFile = log
                    WhenDone(Function() Not busy(r, "bwkLoad"), Sub() rollback(r, Sub(rr) summary = text(rr, "lblNumUsers") & " " & text(rr, "lblSuccessful")))
                End Sub)
                Run(frm, "RollbackModificationsToolStripMenuItem_Click", Nothing, Nothing)
                WaitIdle(frm)
                Assert.Equal("Number Of Users: 1 Successful Modifications: 1", summary)
                ' The photo comes back byte for byte from the zip.
                Assert.Equal(photo, values(0, "thumbnailPhoto").Single)
                ' The rollback writes exactly one rollback log, in the same folder.
                Assert.Single(IO.Directory.GetFiles(folder, "SyriVanRollbackLog*.xml"))
            End Using
        Finally
            restore()
        End Try
    End Sub

    <Fact>
    Public Sub RollbackFindsAUserByGuidWhenItsLoggedPathHoldsAnother()
        Dim restore As Action = keep()
        Try
            Using frm As frmBulkADUsers = start()
                ' A hand-made log: the GUID is asmith's but the Path is bjones's, dns(1), and the
                ' old value uses XML escapes that read back as "Old & <text>".
                Dim log As String = IO.Path.Combine(folder, "moved.xml")
                IO.File.WriteAllText(log, "<SyriVanBulkModifyLog Date=""" & Now.ToString & """ User=""u"" Computer=""c"">" &
                    "<UserMod UserGUID=""" & Users(frm).Rows.Find("asmith")("GUID").ToString & """ Path=""LDAP://" & Server & "/" & dns(1) & Root & """ Num=""1"">" &
                    "<Attribute Name=""description"" FrameworkType=""String"" Mode=""Replace"" Result=""Success"" Detail="""">" &
                    "<OldValues><Value>Old &amp; &lt;text&gt;</Value></OldValues><NewValues/></Attribute></UserMod></SyriVanBulkModifyLog>")
                results("frmBulkModifyResults", Sub(r)
                    r.BulkModifyLogFile = log
                    ' The rollback results need no reading here, so the read action does nothing.
                    WhenDone(Function() Not busy(r, "bwkLoad"), Sub() rollback(r, Sub(rr) Exit Sub))
                End Sub)
                Run(frm, "RollbackModificationsToolStripMenuItem_Click", Nothing, Nothing)
                WaitIdle(frm)
                ' The value lands on asmith, found by GUID, while bjones at the logged path keeps
                ' an empty description.
                Assert.Equal("Old & <text>", values(0, "description").Single)
                Assert.Empty(values(1, "description"))

                ' A rollback that stops on a GUID it cannot read says so and opens no results.
                IO.File.WriteAllText(log, IO.File.ReadAllText(log).Replace(Users(frm).Rows.Find("asmith")("GUID").ToString, "not a GUID"))
                ' The box text comes from its msgbox_text field, and the Func gives Nothing until
                ' the box has shown, which the WhenDone below waits for.
                Dim box As Func(Of String) = CloseNext("Rollback", Function(b) CStr(Field(b, "msgbox_text")))
                results("frmBulkModifyResults", Sub(r)
                    r.BulkModifyLogFile = log
                    WhenDone(Function() Not busy(r, "bwkLoad"), Sub()
                        Click(r, "bttnRollback")
                        WhenDone(Function() box() IsNot Nothing, AddressOf r.Close)
                    End Sub)
                End Sub)
                Run(frm, "RollbackModificationsToolStripMenuItem_Click", Nothing, Nothing)
                WaitIdle(frm)
                Assert.StartsWith("Rollback failed: ", box())
                Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(x) x.Text = "Rollback Results")
            End Using
        Finally
            restore()
        End Try
    End Sub

    <Fact>
    Public Sub GridEditsApplyAndRollBackAndCancelledEditsDoNot()
        Dim restore As Action = keep()
        Try
            Dim doc As New Xml.XmlDocument
            ' Two extra grid columns: sn, single-valued, and otherTelephone, which takes several
            ' values.
            doc.LoadXml("<list><Item Key=""sn"" Value=""Last Name""/><Item Key=""otherTelephone"" Value=""Other Telephone""/></list>")
            settings.PropertiesToLoad = doc
            Using frm As frmBulkADUsers = start()
                Dim rows As DataTable = Users(frm), applied As String = Nothing
                ' Once modifications are allowed, edits go straight into the DataTable, and
                ' nothing is written until Apply.
                Run(frm, "AllowModificationsToolStripMenuItem_Click", Nothing, Nothing)
                rows.Rows.Find("bjones")("sn") = ""
                ' A semicolon splits a cell into separate values, so "111;222" is stored as two
                ' numbers and shows below as "111,222" once joined with a comma.
                rows.Rows.Find("asmith")("otherTelephone") = "111;222"
                results("frmBulkModifyResults", Sub(r)
                    ' Read when the results open, after the apply and before the rollback the next
                    ' line starts.
                    applied = String.Join(",", values(1, "sn")) & "|" & String.Join(",", values(0, "otherTelephone"))
                    rollback(r, Sub(rr) Exit Sub)
                End Sub)
                Run(frm, "ApplyModificationsToolStripMenuItem_Click", Nothing, Nothing)
                WaitIdle(frm)
                ' The empty string for bjones's cleared sn, then "|", then asmith's two phone
                ' numbers.
                Assert.Equal("|111,222", applied)
                ' The rollback put bjones's sn back and removed asmith's phone numbers.
                Assert.Equal("Jones", values(1, "sn").Single)
                Assert.Empty(values(0, "otherTelephone"))
                ' A rollback from the results of a grid edit writes its log to the log folder too.
                Assert.Single(IO.Directory.GetFiles(folder, "SyriVanRollbackLog*.xml"))

                Run(frm, "AllowModificationsToolStripMenuItem_Click", Nothing, Nothing)
                rows.Rows.Find("gking")("sn") = "Other"
                ' Cancel reverts the unapplied edit in the table, puts the grid back to
                ' programmatic editing and writes nothing to the directory.
                Run(frm, "CancelModificationsToolStripMenuItem_Click", Nothing, Nothing)
                Assert.Equal("King", rows.Rows.Find("gking")("sn"))
                Assert.Equal(DataGridViewEditMode.EditProgrammatically, frm.gvUsers.EditMode)
                Assert.Equal("King", values(2, "sn").Single)

                ' A value typed into a cell and entered is applied, leaves no pending change to
                ' ask about, and Properties To Load afterwards reloads the grid with its new column.
                Run(frm, "AllowModificationsToolStripMenuItem_Click", Nothing, Nothing)
                ' The cell is chosen through the grid itself, so this edit goes through its
                ' editing control rather than the DataTable.
                frm.gvUsers.CurrentCell = frm.gvUsers.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("sAMAccountName").Value = "bjones").Cells("sn")
                frm.gvUsers.EditingControl.Text = "Jonesx"
                ' Enter goes through the grid's protected key handler, which ends the edit and
                ' commits the typed text.
                Run(frm.gvUsers, "ProcessDataGridViewKey", New KeyEventArgs(Keys.Enter))
                ' Armed to catch any Pending Updates prompt: Forget drops the handler after Apply,
                ' and a null result shows that no prompt appeared.
                Dim prompt As Func(Of String) = CloseNext("Pending Updates", Function(d) d.Text)
                results("frmBulkModifyResults", Sub(r) r.Close())
                Run(frm, "ApplyModificationsToolStripMenuItem_Click", Nothing, Nothing)
                Forget("Pending Updates")
                Assert.Null(prompt())
                Assert.Equal("Jonesx", values(1, "sn").Single)
                ' Ticking Mail in Properties To Load reloads the grid, so mail appears and sn
                ' keeps the applied "Jonesx".
                LoadProperty(frm, "chkMail")
                Assert.Equal("bjones@corp.example", rows.Rows.Find("bjones")("mail"))
                Assert.Equal("Jonesx", rows.Rows.Find("bjones")("sn"))
            End Using
        Finally
            restore()
        End Try
    End Sub
End Class
