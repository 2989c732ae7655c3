Imports System.Diagnostics
Imports System.DirectoryServices
Imports CalbeRen

''' <summary>
''' Change passwords, enable / disable, unlock and move, each from the program's start on cwhite,
''' dgreen, ebrown and fblack, which every test puts back as seeded.
''' </summary>
Public Class AccountJobTests
    ''' <summary>
    ''' Prefix for LDAP paths on the test server: Base &amp; Sales names the Sales OU as restore's
    ''' move target, and the Move test builds its expected user path the same way.
    ''' </summary>
    Private Const Base As String = "LDAP://" & Server & "/"
    ''' <summary>
    ''' Sales sits inside Staff, so a path under Sales ends in ",OU=Staff,..." with a comma before
    ''' it, never "/OU=Staff,...", which keeps restore's EndsWith check from mistaking one OU for
    ''' the other.
    ''' </summary>
    Private Const Staff As String = "OU=Staff," & Root
    Private Const Sales As String = "OU=Sales,OU=Staff," & Root
    ''' <summary>
    ''' The application's shared default settings: tests that change one save it first and write it
    ''' back in Finally, so later tests find the seeded values.
    ''' </summary>
    Private ReadOnly settings As Global.BulkADUsers.My.MySettings = Global.BulkADUsers.My.MySettings.Default

    ''' <summary>Loads the accounts into the grid through the From List dialog.</summary>
    Private Sub load(ByVal frm As frmBulkADUsers, ByVal ParamArray names() As String)
        ' The handler is registered before the menu click that opens the dialog, and the names go
        ' in one per line, joined with CR LF.
        Answer("frmFromList", Sub(d)
                                  Control(d, "txtUserList").Text = String.Join(vbCrLf, names)
                                  Click(d, "bttnOK")
                              End Sub)
        Run(frm, "FromListToolStripMenuItem_Click", Nothing, Nothing)
        WaitIdle(frm)
        ' Each listed name must end up as one grid row, so the test stops here if loading drops
        ' any.
        Assert.Equal(names.Length, Users(frm).Rows.Count)
    End Sub

    Private Function status(ByVal frm As frmBulkADUsers, ByVal name As String) As String
        ' Rows.Find looks rows up by the table's primary key, so this relies on the grid being
        ' keyed by account name; a name not in the grid gives Nothing and the indexer then throws.
        Return CStr(Users(frm).Rows.Find(name)("Status"))
    End Function

    Private Function notification(ByVal caption As String) As Func(Of String)
        ' Armed before the click and read after WaitIdle: the text is the icon name followed by
        ' the two count labels, e.g. "Succeeded Succeeded: 1 No Change: 0" for one changed user.
        Return CloseNext(caption, Function(d) CType(d, frmNotification).NotificationIcon.ToString & " " & Control(d, "lblSucceeded").Text & " " & Control(d, "lblNoChange").Text)
    End Function

    Private Function user(ByVal frm As frmBulkADUsers, ByVal name As String) As SyriVanADUser
        ' Reads the account through the form's private binding field, so checks go to the
        ' directory over the form's own binding rather than to the grid's copy.
        Return SyriVanADUser.GetUser(name, CType(Field(frm, "adBinding"), SyriVanLDAPBinding))
    End Function

    ''' <summary>A simple bind as the account, made by ldapsearch (password from a file).</summary>
    Private Function binds(ByVal name As String, ByVal password As String) As Boolean
        ' The password goes in a temporary file passed with -y, not on the command line, and
        ' Finally deletes the file whether or not the bind ran.
        Dim file As String = IO.Path.GetTempFileName()
        Try
            IO.File.WriteAllText(file, password)
            ' -x makes a simple bind, and the search reads only the dn of the empty base at base
            ' scope, so the exit code reflects the bind: 0 when the name and password are
            ' accepted.
            Dim info As New ProcessStartInfo("ldapsearch", "-x -H ldap://127.0.0.1 -s base -b """" -D " & name & "@corp.example -y " & file & " dn") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
            Using p As Process = Process.Start(info)
                ' Standard output is drained before WaitForExit so a full pipe can't stall the
                ' child process.
                p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                Return p.ExitCode = 0
            End Using
        Finally
            IO.File.Delete(file)
        End Try
    End Function

    ''' <summary>Puts an account back in its OU with its password and flags; five bad binds lock it.</summary>
    Private Sub restore(ByVal frm As frmBulkADUsers, ByVal name As String, ByVal parentDn As String, ByVal flags As Integer, Optional ByVal locked As Boolean = False)
        Using u As SyriVanADUser = user(frm, name)
            ' The move happens only when the parent path doesn't already end in "/" plus the OU
            ' DN, and the target entry is bound with the admin credentials.
            If Not u.Parent.Path.EndsWith("/" & parentDn) Then u.MoveTo(New DirectoryEntry(Base & parentDn, Admin, AdminPassword, AuthenticationTypes.Secure))
            ' Every restored account gets AdminPassword, the password the binds checks expect an
            ' untouched account to accept.
            u.SetPassword(AdminPassword)
            ' These are the standard userAccountControl bits: 512 is a normal account, 514 adds
            ' the disabled bit 2, and &H10200 adds &H10000, password never expires.
            u.Properties("userAccountControl").Value = flags
            u.CommitChanges()
        End Using
        ' Runs five times only when locked is True, because with False the range 1 To 0 is empty;
        ' each wrong bind is a failed logon, which is how the account gets locked.
        For i As Integer = 1 To If(locked, 5, 0)
            binds(name, "wrong")
        Next
    End Sub

    ''' <summary>
    ''' Under the runner the library's My.Application.Info names the VB runtime's folder, not the
    ''' build folder with words.txt; this swaps it and gives the old value back.
    ''' </summary>
    Private Function libraryInfo(ByVal info As Object) As Object
        ' The library's My.Application is a non-public shared property of its MyProject type, so
        ' it is reached by reflection.
        Dim app As Object = GetType(PasswordGenerator).Assembly.GetType("CalbeRen.My.MyProject").GetProperty("Application", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing, Nothing)
        Dim f As FieldInfo = GetType(ApplicationServices.ApplicationBase).GetField("m_AssemblyInfo", BindingFlags.Instance Or BindingFlags.NonPublic)
        ' Assigning to the function name sets the result before the overwrite, so the caller gets
        ' the old value and can pass it back later to undo the swap.
        libraryInfo = f.GetValue(app)
        f.SetValue(app, info)
    End Function

    <Fact>
    Public Sub ChangePasswordsGeneratesUniqueOnesFromTheMask()
        Dim mask As String = settings.GeneratePasswordMask
        Dim info As Object = libraryInfo(New ApplicationServices.AssemblyInfo(GetType(PasswordGenerator).Assembly))
        Using frm As frmBulkADUsers = StartConnected()
            Try
                load(frm, "cwhite")
                ' The regex below expects this mask to give a capitalised word, an upper-case and
                ' a lower-case letter, two digits, one non-alphanumeric character and a final run
                ' of letters.
                settings.GeneratePasswordMask = "%p%u%l%d%d%s%m"
                ' With unique on, each user gets a password drawn from the mask instead of the
                ' password box; with force change off, the must-change flag should stay clear,
                ' which the last assert checks.
                frm.chkUnique.Checked = True
                frm.chkForceChange.Checked = False
                Dim shown As Func(Of String) = notification("Change Passwords")
                Run(frm, "bttnChangePassword_Click", Nothing, Nothing)
                WaitIdle(frm)
                ' The generated password shows in the Password column of the only loaded row,
                ' which is how the test learns it.
                Dim password As String = CStr(Users(frm).Rows(0)("Password"))
                Assert.Matches("^[A-Z][a-z]+[A-Z][a-z][0-9]{2}[^A-Za-z0-9][A-Za-z]+$", password)
                Assert.Equal("Succeeded", status(frm, "cwhite"))
                Assert.Equal("Succeeded Succeeded: 1 No Change: 0", shown())
                Assert.True(binds("cwhite", password))
                Assert.False(user(frm, "cwhite").UserMustChangePasswordAtNextLogon)
            Finally
                settings.GeneratePasswordMask = mask
                libraryInfo(info)
                ' Back to a normal account (512) with the admin password, even when an assert
                ' above failed.
                restore(frm, "cwhite", Staff, 512)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ChangePasswordsSetsOneForAllForcesAChangeAndRefusesWeakOnes()
        Using frm As frmBulkADUsers = StartConnected()
            Try
                ' Starting cwhite with never-expires set is what later gives its result a warning.
                restore(frm, "cwhite", Staff, &H10200) ' password never expires
                load(frm, "cwhite", "dgreen")
                frm.chkUnique.Checked = False
                frm.chkForceChange.Checked = True
                ' Shorter than the domain's minimum (7): the button is off and a click does nothing.
                frm.txtPassword.Text = "Sh0rt!"
                Assert.False(frm.bttnChangePassword.Enabled)
                Run(frm, "bttnChangePassword_Click", Nothing, Nothing)
                ' Run calls the handler directly and bypasses the disabled button, so this checks
                ' that the handler itself refuses the short password and starts no update worker.
                Assert.False(frm.bwkUpdateUsers.IsBusy)
                ' Long enough, but the domain's complexity rule refuses it.
                frm.txtPassword.Text = "abcdefgh"
                Dim refused As Func(Of String) = notification("Change Passwords")
                Run(frm, "bttnChangePassword_Click", Nothing, Nothing)
                WaitIdle(frm)
                ' No account succeeds, and dgreen gets a status text yet still accepts its old
                ' password, so nothing was written.
                Assert.StartsWith("Failed Succeeded: 0", refused())
                Assert.NotEqual("", status(frm, "dgreen"))
                Assert.True(binds("dgreen", AdminPassword))

                frm.txtPassword.Text = "N3w!Pass"
                Dim shown As Func(Of String) = notification("Change Passwords")
                Run(frm, "bttnChangePassword_Click", Nothing, Nothing)
                WaitIdle(frm)
                ' Only dgreen counts as succeeded: the overall icon is Warning, and cwhite's
                ' status carries the never-expires warning.
                Assert.Equal("Warning Succeeded: 1 No Change: 0", shown())
                Assert.StartsWith("Warning: Password Never Expires", status(frm, "cwhite"))
                For Each name As String In New String() {"cwhite", "dgreen"}
                    ' With one password for all users, the grid masks it as five asterisks instead
                    ' of showing it.
                    Assert.Equal("*****", Users(frm).Rows.Find(name)("Password"))
                    ' True only for dgreen: even with force change on, cwhite, whose flag says the
                    ' password never expires, ends without the must-change flag.
                    Assert.Equal(name = "dgreen", user(frm, name).UserMustChangePasswordAtNextLogon)
                    Assert.False(binds(name, AdminPassword))
                Next
            Finally
                restore(frm, "cwhite", Staff, 512)
                restore(frm, "dgreen", Sales, 512)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DisableAndEnableWriteTheLogAndShowTheResults()
        Dim logsPath As String = settings.BulkModifyLogsPath
        ' A fresh folder per run, named with a GUID in N format (32 hex digits), so the newest
        ' file in it can only be this test's log.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "AccountJobLogs" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Using frm As frmBulkADUsers = StartConnected()
            Try
                settings.BulkModifyLogsPath = folder
                load(frm, "cwhite", "fblack")
                ' Disable runs first and enable second on the same form, so the enable round
                ' starts from the disabled state the first round left.
                For Each disable As Boolean In New Boolean() {True, False}
                    Dim shown As Func(Of String) = CloseNext("frmBulkModifyResults", Function(d) CType(d, frmBulkModifyResults).BulkModifyLogFile)
                    Run(frm, If(disable, "bttnDisableAccounts_Click", "bttnEnableAccounts_Click"), Nothing, Nothing)
                    WaitIdle(frm)
                    ' The last file in name order is taken as the newest, and it must be the log
                    ' file the results dialog reports.
                    Dim log As String = IO.Directory.GetFiles(folder).OrderBy(Function(f) f).Last()
                    Assert.Equal(log, shown())
                    Assert.Contains("<Attribute Name=""AccountIsDisabled""", IO.File.ReadAllText(log))
                    ' 514 is 512 plus the disabled bit 2, and enabling brings the value back to
                    ' 512.
                    Assert.Equal(If(disable, 514, 512), user(frm, "cwhite").UserAccountControl)
                    Assert.Equal("Success", status(frm, "cwhite"))
                    ' fblack is seeded disabled, so disabling it again is NoChange while enabling
                    ' it succeeds; StartsWith allows a detail after the word.
                    Assert.StartsWith(If(disable, "NoChange", "Success"), status(frm, "fblack"))
                Next
            Finally
                settings.BulkModifyLogsPath = logsPath
                IO.Directory.Delete(folder, True)
                restore(frm, "cwhite", Staff, 512)
                ' fblack is put back disabled (514), its seeded state.
                restore(frm, "fblack", Sales, 514)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UnlockClearsTheLockout()
        Using frm As frmBulkADUsers = StartConnected()
            Try
                ' Makes sure ebrown starts locked, because restore with locked True ends with five
                ' wrong binds.
                If Not user(frm, "ebrown").IsAccountLocked Then restore(frm, "ebrown", Sales, 512, True)
                Assert.True(user(frm, "ebrown").IsAccountLocked)
                load(frm, "ebrown", "cwhite")
                Dim shown As Func(Of String) = notification("Unlock Users")
                Run(frm, "bttnUnlock_Click", Nothing, Nothing)
                WaitIdle(frm)
                ' ebrown counts as succeeded, and cwhite, which was not locked, counts as no
                ' change.
                Assert.Equal("Succeeded Succeeded: 1 No Change: 1", shown())
                Assert.Equal("Succeeded", status(frm, "ebrown"))
                Assert.Equal("NoChange", status(frm, "cwhite"))
                Assert.False(user(frm, "ebrown").IsAccountLocked)
                Assert.Equal("2 / 2", frm.lblProgress.Text)
            Finally
                ' ebrown is left locked again, its seeded state.
                restore(frm, "ebrown", Sales, 512, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MoveTakesUsersToTheChosenOU()
        Dim logsPath As String = settings.BulkModifyLogsPath
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "AccountJobLogs" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Using frm As frmBulkADUsers = StartConnected()
            Try
                settings.BulkModifyLogsPath = folder
                load(frm, "dgreen")
                ' Closed by its close box (neither OK nor Cancel), the picker moves nothing.
                Answer("frmSyriVanSelectOU", Sub(d) d.Close())
                Run(frm, "MoveUsersToolStripMenuItem_Click", Nothing, Nothing)
                Assert.False(frm.bwkUpdateUsers.IsBusy)
                ' These are captured by the picker's handler so the later Invalid Selection
                ' handler can still reach the open picker and its tree.
                Dim tree As TreeView = Nothing
                Dim picker As Form = Nothing
                Answer("frmSyriVanSelectOU", Sub(d)
                                                 picker = d
                                                 tree = CType(Control(d, "TreeView1"), TreeView)
                                                 ' The domain root can't be a target: a box says so and the picker stays open.
                                                 tree.SelectedNode = tree.Nodes(0)
                                                 Click(d, "bttnOK")
                                             End Sub)
                ' Registered before the run because the box appears while the picker is open: it
                ' closes the box, picks the root's child "Moved" and presses OK again; First
                ' throws if no such node exists.
                Answer("Invalid Selection", Sub(box)
                                                box.Close()
                                                tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Moved")
                                                Click(picker, "bttnOK")
                                            End Sub)
                Dim shown As Func(Of String) = CloseNext("frmBulkModifyResults", Function(d) CType(d, frmBulkModifyResults).BulkModifyLogFile)
                Run(frm, "MoveUsersToolStripMenuItem_Click", Nothing, Nothing)
                WaitIdle(frm)
                ' The user keeps its CN, and only the parent changes, to the Moved OU under Root.
                Dim moved As String = Base & "CN=David Green,OU=Moved," & Root
                Assert.Equal(moved, user(frm, "dgreen").Path)
                Assert.Equal(moved, Users(frm).Rows(0)("ADsPath"))
                Assert.Equal("Success", status(frm, "dgreen"))
                ' The move is logged as a ParentContainer change in the file the results dialog
                ' names.
                Assert.Contains("<Attribute Name=""ParentContainer""", IO.File.ReadAllText(shown()))
            Finally
                settings.BulkModifyLogsPath = logsPath
                IO.Directory.Delete(folder, True)
                restore(frm, "dgreen", Sales, 512)
            End Try
        End Using
    End Sub
End Class
