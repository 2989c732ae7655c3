''' <summary>
''' Collects LDAP connection settings in a dialog, tests them, and records whether the user
''' accepted. The SyriVanLDAPBinding property converts between a binding object and the form's
''' controls. OK builds a binding from the controls and closes only when VerifyConnection does not
''' throw. On load, a background worker fetches the trusted domains of the current user's domain
''' into a field, and its completion handler adds them to the domain combo box. Basic and Advanced
''' modes hide or show the advanced panel and shrink or grow the group box and window by 56 pixels.
''' </summary>
Public Class frmSyriVanADConnect

#Region "Public Interface and Functions"
    Public Property SyriVanLDAPBinding() As SyriVanLDAPBinding
        Get
            ' Each Get builds a fresh binding. Credentials stay unset when connecting as self, an
            ' empty port becomes -1, and non-numeric port text makes CInt throw, which the OK
            ' handler shows in a message box.
            Dim objConn As New SyriVanLDAPBinding
            With objConn
                If (chkConnectAsSelf.Checked = False) Then
                    .UserName = txtUserName.Text
                    .Password = txtPwd.Text
                End If
                If txtPort.Text = "" Then
                    .Port = -1
                Else
                    .Port = CInt(txtPort.Text)
                End If
                .ServerOrDomain = cboDomain.Text
                .RootDN = txtRootDN.Text
            End With
            Return objConn
        End Get
        Set(ByVal value As SyriVanLDAPBinding)
            With value
                txtUserName.Text = value.UserName
                txtPwd.Text = value.Password
                ' This only unchecks the box; if both values are empty, the checkbox keeps
                ' whatever state it already had.
                If (value.UserName <> "") Or (value.Password <> "") Then chkConnectAsSelf.Checked = False
                txtRootDN.Text = value.RootDN
                cboDomain.Text = value.ServerOrDomain
                If value.Port = -1 Then
                    txtPort.Text = ""
                Else
                    txtPort.Text = CStr(value.Port)
                End If
                ' Basic mode is chosen only when there is no port (-1) and no root DN, so either
                ' setting being present opens the advanced panel.
                If value.Port = -1 And (value.RootDN = Nothing Or value.RootDN = "") Then
                    setMode(displayMode.Basic)
                Else
                    setMode(displayMode.Advanced)
                End If
            End With
        End Set
    End Property
#End Region

#Region "Advanced/Basic Mode Code"
    Private Enum displayMode
        Basic = 0
        Advanced = 1
    End Enum

    ''' <summary>
    ''' Starts as Advanced so the constructor's setMode(Basic) passes the early exit and actually
    ''' hides the panel and shrinks the form.
    ''' </summary>
    Private currentMode As displayMode = displayMode.Advanced

#Region "Window Resizing Code"
    Private Sub setMode(ByVal mode As displayMode)
        ' Without this guard, repeating a mode would resize again, for example shrinking the form
        ' by 112 pixels after two Basic calls.
        If mode = currentMode Then Exit Sub
        If mode = displayMode.Basic Then
            pnlAdv.Visible = False
            grpConnection.Height -= 56
            Me.Height = Me.Height - 56
            bttnAdvanced.Text = "Advanced"
        Else
            pnlAdv.Visible = True
            grpConnection.Height += 56
            Me.Height = Me.Height + 56
            bttnAdvanced.Text = "Basic"
        End If
        currentMode = mode
    End Sub
#End Region

    Private Sub bttnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnAdvanced.Click
        If currentMode = displayMode.Advanced Then
            setMode(displayMode.Basic)
        Else
            setMode(displayMode.Advanced)
        End If
    End Sub

#End Region

    Private Sub bttnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim objConn As SyriVanLDAPBinding
        Me.Cursor = Cursors.WaitCursor
        Try
            objConn = Me.SyriVanLDAPBinding
            objConn.VerifyConnection()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
        ' Reached only when building and verifying the binding did not throw.
        IsCancelled = False
        Close()
    End Sub

    Private Sub bttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        IsCancelled = True
        Close()
    End Sub

    ''' <summary>
    ''' Defaults to True, so closing the window any way other than OK counts as cancelled.
    ''' </summary>
    Public IsCancelled As Boolean = True

    Public Sub New()
        InitializeComponent()
        setMode(displayMode.Basic)
    End Sub

    Private trustedDomains As ArrayList

    Private Sub frmADConnect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        bwkGetTrusted.RunWorkerAsync()

    End Sub

    Private Sub getTrustedDomains()
        Dim objConn As New SyriVanLDAPBinding
        objConn.ServerOrDomain = Environment.UserDomainName
        ' Runs on the worker thread, and any failure is swallowed, which leaves trustedDomains as
        ' Nothing so no domains are added.
        Try
            objConn.VerifyConnection()
            trustedDomains = objConn.GetTrustedDomains
        Catch ex As Exception
        End Try
    End Sub

    Private Sub bwkGetTrusted_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkGetTrusted.DoWork
        getTrustedDomains()
    End Sub

    Private Sub bwkGetTrusted_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkGetTrusted.RunWorkerCompleted
        ' RunWorkerCompleted is raised on the UI thread, so the combo box can be changed here. The
        ' Contains check skips domains already listed.
        If Not trustedDomains Is Nothing Then
            For Each f As String In trustedDomains
                If Not cboDomain.Items.Contains(f) Then
                    cboDomain.Items.Add(f)
                End If
            Next
        End If
    End Sub

    Private Sub chkConnectAsSelf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConnectAsSelf.CheckedChanged
        ' Disabling the credential boxes matches the getter, which ignores them while connecting
        ' as self.
        txtUserName.Enabled = Not chkConnectAsSelf.Checked
        txtPwd.Enabled = Not chkConnectAsSelf.Checked
    End Sub
End Class
