''' <summary>
''' Loading users into the grid (list, groups, OUs, query), refresh and clear, properties to load
''' and the View menu, each from the program's start. Nothing here writes to the directory.
''' </summary>
Public Class LoadUsersJobTests
    ''' <summary>
    ''' These are the shared default settings. Tests that change them write the old values back and
    ''' save in Finally blocks, so later tests and starts see the old values.
    ''' </summary>
    Private ReadOnly settings As Global.BulkADUsers.My.MySettings = Global.BulkADUsers.My.MySettings.Default

    ''' <summary>
    ''' Reads every setting, so that a Save the program makes keeps them: Mono's Save writes the
    ''' string settings not read yet as blanks and reads them back so.
    ''' </summary>
    Private Sub readSettings()
        For Each p As Configuration.SettingsProperty In settings.Properties
            ' Reading each value through the indexer is enough to load it; the value itself is
            ' thrown away.
            Dim value As Object = settings(p.Name)
        Next
    End Sub

    Private Function names(ByVal frm As frmBulkADUsers) As String()
        ' Only the account-name column is read, from the form's private users table. CStr fails on
        ' a null cell, so every loaded row is expected to carry an account name.
        Return Users(frm).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("sAMAccountName"))).ToArray()
    End Function

    ''' <summary>Runs a Get Users handler and answers its dialog with pick.</summary>
    Private Sub load(ByVal frm As frmBulkADUsers, ByVal handler As String, ByVal dialog As String, ByVal pick As Action(Of Form))
        ' The answer must be queued before the handler runs, because the watcher timer answers a
        ' dialog only once it is visible.
        Answer(dialog, pick)
        Run(frm, handler, Nothing, Nothing)
        ' WaitIdle returns once both workers are idle and every queued answer has been used, so
        ' the grid is filled when load returns.
        WaitIdle(frm)
    End Sub

    Private Sub loadList(ByVal frm As frmBulkADUsers, ByVal list As String)
        load(frm, "FromListToolStripMenuItem_Click", "frmFromList", Sub(d)
                                                                       Control(d, "txtUserList").Text = list
                                                                       Click(d, "bttnOK")
                                                                   End Sub)
    End Sub

    ''' <summary>The Error Log and Succeeded texts of the next notification, closing it.</summary>
    Private Function notification() As Func(Of String)
        ' The answer is queued when the Func is made. Calling the Func returns Nothing until the
        ' notification has shown and been read.
        Return CloseNext("frmNotification", Function(d) Control(d, "txtErrorLog").Text & Control(d, "lblSucceeded").Text)
    End Function

    <Fact>
    Public Sub ListLoadsKnownNamesAndReportsUnknownAndHiddenOnes()
        Using frm As frmBulkADUsers = StartConnected()
            ' This is taken before the load so that WaitIdle, which waits for queued answers, also
            ' waits until the notification has shown.
            Dim note As Func(Of String) = notification()
            ' Lines as Mono's text box gives them, ending in LF only.
            loadList(frm, "jdoe" & vbLf & "nosuchuser" & vbLf & "ijames" & vbLf)
            ' Only the one known, visible account reaches the grid. The unknown name is reported
            ' as an error and the excluded one as a warning, so the succeeded count is 1.
            Assert.Equal({"jdoe"}, names(frm))
            Assert.Contains("nosuchuser (Error): User account does not exist", note())
            Assert.Contains("ijames (Warning): Excluded", note())
            Assert.EndsWith("Succeeded: 1", note())
        End Using
    End Sub

    <Fact>
    Public Sub GroupLoadsItsMembersAndNestedGroupsOnlyWhenAsked()
        Using frm As frmBulkADUsers = StartConnected()
            For Each nested As Boolean In New Boolean() {False, True}
                load(frm, "FromGroupToolStripMenuItem_Click", "frmSyriVanADGroupPicker",
                     Sub(d)
                         Dim gv As DataGridView = CType(Control(d, "gvGroups"), DataGridView)
                         ' The picker fills its grid in the background, so the selection waits
                         ' until the progress panel is hidden and at least one row is present.
                         WhenDone(Function() Not (Control(d, "pnlProgress").Visible OrElse gv.Rows.Count = 0),
                                  Sub()
                                      gv.ClearSelection()
                                      ' Clearing the selection first leaves exactly the one named
                                      ' group selected.
                                      gv.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("colName").Value) = "Staff Group").Selected = True
                                      CType(Control(d, "chkNested"), CheckBox).Checked = nested
                                      Click(d, "bttnOK")
                                  End Sub)
                     End Sub)
                Assert.Contains("jdoe", names(frm))
                ' The nested-only member appears only in the pass where nested groups were asked
                ' for.
                Assert.Equal(nested, names(frm).Contains("dgreen"))
                ' Every member added counts as succeeded.
                Assert.Equal(Users(frm).Rows.Count, Field(frm, "getUsersInfo").Progress.SucceededCount)
                ' Clearing between passes keeps the second pass from counting the first pass's
                ' rows.
                Run(frm, "ClearListToolStripMenuItem_Click", Nothing, Nothing)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub OULoadsOneLevelOrTheWholeSubtree()
        Using frm As frmBulkADUsers = StartConnected()
            For Each scope As String In New String() {"optOneLevel", "optSubtree"}
                ' This is set inside the dialog answer and read after load returns, because the
                ' answer runs on the message loop that WaitIdle pumps.
                Dim children As String = Nothing
                load(frm, "FromOUToolStripMenuItem_Click", "frmSyriVanSelectOU",
                     Sub(d)
                         CType(Control(d, scope), RadioButton).Checked = True
                         Dim staff As TreeNode = CType(Control(d, "TreeView1"), TreeView).Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Staff")
                         ' Its one child OU stays when the node is expanded a second time.
                         staff.Expand() : staff.Collapse() : staff.Expand()
                         children = String.Join(",", staff.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                         staff.Checked = True
                         Click(d, "bttnOK")
                     End Sub)
                ' Both scopes show the same single child under the node; only the loaded rows
                ' differ.
                Assert.Equal("Sales", children)
                Assert.Contains("jdoe", names(frm))
                ' Rows from the child OU carry ",OU=Sales," in their path, so they are present
                ' only with the subtree scope.
                Assert.Equal(scope = "optSubtree", Users(frm).Rows.Cast(Of DataRow).Any(Function(r) CStr(r("ADsPath")).Contains(",OU=Sales,")))
                Run(frm, "ClearListToolStripMenuItem_Click", Nothing, Nothing)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub QueryLoadsWhatItsFilterFinds()
        Using frm As frmBulkADUsers = StartConnected()
            load(frm, "FromQueryToolStripMenuItem_Click", "frmSyriVanLDAPQuery",
                 Sub(d)
                     ' The filter matches person objects by surname. The assertions expect exactly
                     ' one match, carrying that surname.
                     Control(d, "txtFilter").Text = "(&(objectCategory=person)(sn=Doe))"
                     Click(d, "bttnOK")
                 End Sub)
            Assert.Equal({"jdoe"}, names(frm))
            Assert.Equal("Doe", Users(frm).Rows(0)("sn"))
        End Using
    End Sub

    <Fact>
    Public Sub RefreshRereadsTheRowsAndClearEmptiesTheGrid()
        Using frm As frmBulkADUsers = StartConnected()
            loadList(frm, "jdoe")
            ' The change is made only in the local table, so a refresh that rereads the directory
            ' puts the stored surname back.
            Users(frm).Rows(0)("sn") = "changed"
            Run(frm, "RefreshToolStripMenuItem_Click", Nothing, Nothing)
            WaitIdle(frm)
            Assert.Equal("Doe", Users(frm).Rows(0)("sn"))
            Run(frm, "ClearListToolStripMenuItem_Click", Nothing, Nothing)
            Assert.Equal(0, Users(frm).Rows.Count)
            ' Clearing also resets the status bar text to its idle value.
            Assert.Equal("Ready", frm.tsStatus.Text)
        End Using
    End Sub

    ''' <summary>
    ''' A row whose path no longer binds is found again by its GUID and gets the new path; a row
    ''' whose account is gone is dropped with a warning.
    ''' </summary>
    <Fact>
    Public Sub RefreshFollowsTheGuidAndDropsAccountsThatAreGone()
        Using frm As frmBulkADUsers = StartConnected()
            loadList(frm, "jdoe")
            ' This path names an OU that is not in the directory, so binding it fails and the
            ' refresh has to find the row again by its GUID.
            Dim stale As String = "LDAP://" & Server & "/CN=Old,OU=Moved," & Root
            Users(frm).Rows(0)("ADsPath") = stale
            ' The values fill the table's first four columns in order: a path with no account
            ' behind it, a fresh GUID that matches nothing, an empty third column and the account
            ' name.
            Users(frm).Rows.Add("LDAP://" & Server & "/CN=Gone,OU=Staff," & Root, Guid.NewGuid.ToString, Nothing, "gone")
            Dim warning As String = Nothing
            Answer("WARNING", Sub(box)
                                  ' The box text is read from its private msgbox_text field rather
                                  ' than from its controls.
                                  warning = CStr(Field(box, "msgbox_text"))
                                  box.Close()
                              End Sub)
            Run(frm, "RefreshToolStripMenuItem_Click", Nothing, Nothing)
            WaitIdle(frm)
            Assert.Equal({"jdoe"}, names(frm))
            Assert.NotEqual(stale, Users(frm).Rows(0)("ADsPath"))
            ' Of the two rows, only the one whose account is gone counts as removed, so the
            ' message says 1. The row with the stale path is kept under its new path.
            Assert.Equal("1 user account has been removed because it no longer exists in Active Directory.", warning)
        End Using
    End Sub

    <Fact>
    Public Sub PropertiesToLoadAddsAColumnAndKeepsTheChoice()
        ' Both values are kept so that Finally can restore and save them, because the program
        ' saves its settings during the test.
        Dim saved As Xml.XmlDocument = settings.PropertiesToLoad
        Dim separator As String = settings.MultiValuedAttributeSeparator
        Try
            readSettings()
            ' With ";" as the separator, the attribute's two values come out as one string joined
            ' by ";".
            settings.MultiValuedAttributeSeparator = ";"
            Using frm As frmBulkADUsers = StartConnected()
                loadList(frm, "jdoe")
                ' LoadProperty ticks the box in the properties dialog, saves, and waits for the
                ' reload that brings the new column into the table.
                LoadProperty(frm, "chkOtherTelephone")
                ' Multiple values are joined with the separator.
                Assert.Equal("+1 555 0102;+1 555 0103", Users(frm).Rows(0)("otherTelephone"))
                ' The saved choice is checked in the XML document held by the setting.
                Assert.Contains("otherTelephone", settings.PropertiesToLoad.OuterXml)
            End Using
        Finally
            settings.PropertiesToLoad = saved
            settings.MultiValuedAttributeSeparator = separator
            settings.Save()
        End Try
    End Sub

    ''' <summary>
    ''' Each View toggle changes the grid or window at once and is kept: a load does not undo it
    ''' and the next start applies it.
    ''' </summary>
    <Fact>
    Public Sub ViewTogglesApplyAtOnceAndAtTheNextStart()
        ' The four View settings are kept in this order and written back by index in Finally.
        Dim keep() As Boolean = {settings.UseFriendlyNamesInGrid, settings.DisplayUserAttributesInGrid, settings.DisplayBulkPasswordControlToolbar, settings.DisplayBulkPasswordChanger}
        Dim check As Action(Of frmBulkADUsers) = Sub(frm)
                                                     ' After the four toggles, the check expects a
                                                     ' friendly column header, a hidden attribute column,
                                                     ' a hidden toolbar and a hidden password panel.
                                                     Assert.Equal("UserName", frm.gvUsers.Columns("sAMAccountName").HeaderText)
                                                     Assert.False(frm.gvUsers.Columns("sn").Visible)
                                                     Assert.False(frm.ToolStrip1.Visible)
                                                     Assert.False(frm.pnlControls.Visible)
                                                 End Sub
        Try
            readSettings()
            Using frm As frmBulkADUsers = StartConnected()
                frm.UseFriendlyNamesInGridToolStripMenuItem.PerformClick()
                frm.UserAttributesInGridToolStripMenuItem.PerformClick()
                frm.ToolbarToolStripMenuItem.PerformClick()
                frm.PasswordToolStripMenuItem.PerformClick()
                loadList(frm, "jdoe")
                check(frm)
            End Using
            ' A second start reads the saved settings, so the same check must hold without
            ' clicking again.
            Using frm As frmBulkADUsers = StartConnected()
                check(frm)
            End Using
        Finally
            settings.UseFriendlyNamesInGrid = keep(0)
            settings.DisplayUserAttributesInGrid = keep(1)
            settings.DisplayBulkPasswordControlToolbar = keep(2)
            settings.DisplayBulkPasswordChanger = keep(3)
            settings.Save()
        End Try
    End Sub
End Class
