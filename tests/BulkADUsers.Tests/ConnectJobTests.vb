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
        Dim fill As Action(Of Form, String) = Sub(dlg, pwd)
                                                  CType(Control(dlg, "chkConnectAsSelf"), CheckBox).Checked = False
                                                  Control(dlg, "txtUserName").Text = Admin
                                                  Control(dlg, "txtPwd").Text = pwd
                                                  Control(dlg, "cboDomain").Text = Server
                                                  Click(dlg, "OK_Button")
                                              End Sub
        Dim connectDialog As Form = Nothing
        Answer("frmSyriVanADConnect", Sub(dlg)
                                          connectDialog = dlg
                                          fill(dlg, "wrong")
                                      End Sub)
        Answer("Connection Error", Sub(box)
                                       refused = True
                                       box.Close()
                                       fill(connectDialog, AdminPassword)
                                   End Sub)
        ' A user name without a password makes the program ask for the connection.
        Using frm As frmBulkADUsers = Start("-s", Server, "-u", Admin)
            Assert.True(refused)
            Assert.Equal("Connected to: LDAP://" & Server, frm.tsDomain.Text)
        End Using
    End Sub
End Class
