''' <summary>
''' Checks how the main form connects to the directory: from command-line switches with a user and
''' password, through the connection dialog when only a user name is given, with an explicit port,
''' and again from the File menu over a loaded grid. Each test queues its dialog answers before the
''' step that opens them, because answers are matched by form type or caption as each dialog shows.
''' The status text is read back to tell which binding is in effect: the server, then the port after
''' a colon, then the root after a slash.
''' </summary>
Public Class ConnectJobTests

    <Fact>
    Public Sub StartWithSwitchesConnectsBehindTheNag()
        Using frm As frmBulkADUsers = StartConnected()
            Assert.Equal("Connected to: LDAP://" & Server & "/" & Root, frm.tsDomain.Text)
            Assert.Equal(7, frm.MinPasswordLength)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectionDialogRefusesAWrongPasswordThenConnects()
        Dim refused As Boolean = False
        ' Both attempts use this routine. It clears the connect-as-self box so the typed name and
        ' password are used, then clicks OK through Click, which defers the click so that an error
        ' box it opens can still be answered.
        Dim fill As Action(Of Form, String) = Sub(dlg, pwd)
                                                  CType(Control(dlg, "chkConnectAsSelf"), CheckBox).Checked = False
                                                  Control(dlg, "txtUserName").Text = Admin
                                                  Control(dlg, "txtPwd").Text = pwd
                                                  Control(dlg, "cboDomain").Text = Server
                                                  Click(dlg, "OK_Button")
                                              End Sub
        Dim connectDialog As Form = Nothing
        ' The dialog is kept so that the error-box answer can refill it with the right password.
        ' This answer must be queued before Start, because the dialog opens while the form starts.
        Answer("frmSyriVanADConnect", Sub(dlg)
                                          connectDialog = dlg
                                          fill(dlg, "wrong")
                                      End Sub)
        ' Message boxes are matched by caption, so the refused attempt's box is caught here. After
        ' it closes, the same connection dialog is still open and is filled a second time.
        Answer("Connection Error", Sub(box)
                                       refused = True
                                       box.Close()
                                       fill(connectDialog, AdminPassword)
                                   End Sub)
        ' A user name without a password makes the program ask for the connection.
        Using frm As frmBulkADUsers = Start("-s", Server, "-u", Admin)
            Assert.True(refused)
            ' No root switch was given, so the status path ends at the server with no slash.
            Assert.Equal("Connected to: LDAP://" & Server, frm.tsDomain.Text)
        End Using
    End Sub

    <Fact>
    Public Sub StartWithAPortBindsThroughIt()
        Using frm As frmBulkADUsers = Start("-s", Server, "-port", "389", "-u", Admin, "-p", AdminPassword, "-root", Root)
            Assert.Equal("Connected to: LDAP://" & Server & ":389/" & Root, frm.tsDomain.Text)
        End Using
    End Sub

    ''' <summary>
    ''' File > Connect over a loaded grid: "No" keeps grid and connection, "Yes" clears the grid
    ''' and the dialog's connection replaces the old one.
    ''' </summary>
    <Fact>
    Public Sub ConnectMenuAsksBeforeClearingTheGridThenRebinds()
        Using frm As frmBulkADUsers = StartConnected()
            Answer("frmFromList", Sub(d)
                                      Control(d, "txtUserList").Text = "jdoe"
                                      Click(d, "bttnOK")
                                  End Sub)
            Run(frm, "FromListToolStripMenuItem_Click", Nothing, Nothing)
            WaitIdle(frm)
            ' The No pass runs first, so the grid row and the old connection are still there to be
            ' kept. The Yes pass then clears them.
            For Each yes As Boolean In New Boolean() {False, True}
                Answer("Change Connection", Sub(box) box.Controls.OfType(Of Button).First(Function(b) b.Text = If(yes, "Yes", "No")).PerformClick())
                ' Only Yes leads to the connection dialog, so its answer is queued only then. An
                ' unused answer would be taken by a later dialog and would keep WaitIdle waiting
                ' until it times out.
                If yes Then Answer("frmSyriVanADConnect", Sub(dlg)
                                                             Control(dlg, "cboDomain").Text = "127.0.0.1"
                                                             Click(dlg, "OK_Button")
                                                         End Sub)
                Run(frm, "ConnectToolStripMenuItem_Click", Nothing, Nothing)
                WaitIdle(frm)
                Assert.Equal(If(yes, 0, 1), Users(frm).Rows.Count)
                ' After Yes the expected path keeps the root, even though the dialog was given
                ' only a new server.
                Assert.Equal("Connected to: LDAP://" & If(yes, "127.0.0.1", Server) & "/" & Root, frm.tsDomain.Text)
            Next
        End Using
    End Sub
End Class
