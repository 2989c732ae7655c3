''' <summary>
''' Collects a registration email and code for SyriVanReg, which fills the properties before
''' ShowDialog and reads them back after an OK result. Register is enabled only while both boxes
''' hold text, and it copies them into the backing fields before ending with OK. Register Later is
''' enabled only after a countdown of five timer ticks, and the form refuses to close until then.
''' </summary>
Public Class frmRegister
    ''' <summary>
    ''' Ticks left in the countdown; Timer1_Tick shows it on the Register Later button.
    ''' </summary>
    Private counter As Integer = 5
    Private _title As String = "Please register your copy of " & My.Application.Info.ProductName
    Private _message As String = "Thank you for dowloading and installing " & _
        My.Application.Info.ProductName & ".  Please register your FREE copy of " & _
        My.Application.Info.ProductName & "."
    Private _registrationCode As String
    Private _registrationEmail As String
    Private _registrationCodeURL As String

    Public Property RegistrationCodeURL() As String
        Get
            Return _registrationCodeURL
        End Get
        Set(ByVal Value As String)
            _registrationCodeURL = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return _title
        End Get
        Set(ByVal Value As String)
            _title = Value
            lblTitle.Text = Value
        End Set
    End Property

    Public Property Message() As String
        Get
            Return _message
        End Get
        Set(ByVal Value As String)
            _message = Value
            lblMessage.Text = Value
        End Set
    End Property

    Public Property RegistrationCode() As String
        Get
            Return _registrationCode
        End Get
        Set(ByVal Value As String)
            _registrationCode = Value
            ' Setting the box raises TextChanged, so a prefilled value updates the Register button
            ' at once; the getter follows the box only after Register is clicked.
            txtRegistrationCode.Text = Value
        End Set
    End Property

    Public Property RegistrationEmail() As String
        Get
            Return _registrationEmail
        End Get
        Set(ByVal Value As String)
            _registrationEmail = Value
            txtEmailAddress.Text = Value
        End Set
    End Property

    Private Sub bttnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnRegister.Click
        _registrationEmail = txtEmailAddress.Text
        _registrationCode = txtRegistrationCode.Text
        ' Setting DialogResult on a modal form starts closing it with that result.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub bttnRegisterLater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnRegisterLater.Click
        ' Closing this way gives ShowDialog a Cancel result, so SyriVanReg keeps its old details.
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        counter -= 1
        ' Example: starting at 5, ticks one to four show (4) down to (1), and the fifth enables
        ' the button and stops the timer.
        If (counter <= 0) Then
            bttnRegisterLater.Text = "Register Later"
            bttnRegisterLater.Enabled = True
            Timer1.Enabled = False
        Else
            bttnRegisterLater.Text = "Register Later (" & counter.ToString() & ")"
        End If
    End Sub

    Private Sub validate1()
        If txtEmailAddress.Text.Length > 0 And txtRegistrationCode.Text.Length > 0 Then
            bttnRegister.Enabled = True
        Else
            bttnRegister.Enabled = False
        End If
    End Sub


    Private Sub txtEmailAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmailAddress.TextChanged
        validate1()
    End Sub

    Private Sub txtRegistrationCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRegistrationCode.TextChanged
        validate1()
    End Sub

    Private Sub frmRegister_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If (Timer1.Enabled = True) Then
            ' Any close is cancelled while the countdown runs.
            e.Cancel = True
        End If

    End Sub

    Private Sub frmRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows the default texts, or those set through Title and Message before loading.
        lblTitle.Text = _title
        lblMessage.Text = _message
    End Sub

    Private Sub bttnGetRegistrationCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnGetRegistrationCode.Click
        Common.OpenWebPage(RegistrationCodeURL)
    End Sub
End Class
