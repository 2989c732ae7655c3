''' <summary>
''' Holds the registration state of an installed copy, kept in a license file of Base64-encoded XML
''' with an email and a code. The constructor reads and checks that file once, which sets IsValid,
''' Email and Reg. Validate shows frmRegister only when that check failed. It saves details that
''' vReg accepts back to the same file, then opens the completion page on a background thread. vReg
''' is the test used both when reading and before writing.
''' </summary>
Public Class SyriVanReg
    Private _email As String
    Private _reg As String
    Private _isValid As Boolean = False
    Private _licensePath As String
    Private _registrationCodeURL As String = "http://www.vendor.example/products/PasswordControl/register.aspx"
    ''' <summary>
    ''' regCompleted puts the URL-encoded registration code in place of #REG#.
    ''' </summary>
    Private _registrationCompletedURL As String = "http://www.vendor.example/Products/PasswordControl/default.aspx?Reg=#REG#"

    Public ReadOnly Property IsValid() As Boolean
        Get
            Return _isValid
        End Get
    End Property

    Public ReadOnly Property Email() As String
        Get
            Return _email
        End Get
    End Property

    Public ReadOnly Property Reg() As String
        Get
            Return _reg
        End Get
    End Property

    Public Property RegistrationCompletedURL() As String
        Get
            Return _registrationCompletedURL
        End Get
        Set(ByVal Value As String)
            _registrationCompletedURL = Value
        End Set
    End Property

    Public Property RegistrationCodeURL() As String
        Get
            Return _registrationCodeURL
        End Get
        Set(ByVal Value As String)
            _registrationCodeURL = Value
        End Set
    End Property

    Public Sub New(ByVal licensePath As String)
        _licensePath = licensePath
        getRegInfo()
    End Sub

    Public Sub Validate()
        validateReg()
    End Sub

    Private Sub validateReg()

        If (_isValid = False) Then
            Dim frm As New frmRegister()
            frm.RegistrationEmail = _email
            frm.RegistrationCode = _reg
            frm.RegistrationCodeURL = _registrationCodeURL

            frm.ShowDialog()

            If (frm.DialogResult = Windows.Forms.DialogResult.OK) Then
                _reg = frm.RegistrationCode
                _email = frm.RegistrationEmail
                Try
                    ' The thread is started only after updateReg returns, so the completion page
                    ' opens only for details that were checked and saved.
                    Dim t As New System.Threading.Thread(AddressOf regCompleted)
                    updateReg(_email, _reg)
                    t.Start()

                Catch ex As Exception
                    MessageBox.Show("Error updating registration details:" + vbCrLf + ex.Message, "Registration Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Reopens the dialog, prefilled with the rejected values.
                    Validate()

                End Try
            End If
        End If

    End Sub

    Private Sub regCompleted()
        Dim url As String = _registrationCompletedURL.Replace("#REG#", System.Web.HttpUtility.UrlEncode(Reg))
        Common.OpenWebPage(url)
    End Sub

    Private Sub getRegInfo()

        ' A missing file, text that is not Base64, bad XML or a missing Email or Reg node all land
        ' in the Catch and leave the copy unregistered.
        Try

            Dim regContents As String
            Dim regReader As New System.IO.StreamReader(_licensePath)
            regContents = regReader.ReadToEnd()
            regReader.Close()

            Dim xmlFileByteArray() As Byte = Convert.FromBase64String(regContents)
            Dim xmlSourceStream As New System.IO.MemoryStream()
            xmlSourceStream.Write(System.Convert.FromBase64String(regContents), 0, xmlFileByteArray.Length)

            ' Write leaves the position at the end; without rewinding, Load would find no data.
            xmlSourceStream.Seek(0, IO.SeekOrigin.Begin)

            Dim xmlDoc As New System.Xml.XmlDocument
            xmlDoc.XmlResolver = Nothing

            xmlDoc.Load(xmlSourceStream)

            Dim emailNode As System.Xml.XmlNode
            Dim regNode As System.Xml.XmlNode

            emailNode = xmlDoc.SelectSingleNode("/LicenseData/Email")
            regNode = xmlDoc.SelectSingleNode("/LicenseData/Reg")

            _email = emailNode.Attributes("Value").Value
            _reg = regNode.Attributes("Value").Value
            _isValid = vReg(_email, _reg)

        Catch ex As Exception
            _isValid = False
        End Try
    End Sub

    Public Shared Function vReg(ByVal email As String, ByVal reg As String) As Boolean

        'Basic checks
        If (email.Length = 0 Or reg.Length = 0) Then
            Return False
        End If

        If (email.IndexOf("@") < 0) Then
            Return False
        End If

        Dim dynamicPart As String
        Dim salt As String
        salt = "REGISTRATION_SALT_PLACEHOLDER"
        dynamicPart = salt & email.ToLower
        Dim crypt As New System.Security.Cryptography.MD5CryptoServiceProvider()

        If (Convert.ToBase64String(crypt.ComputeHash(System.Text.Encoding.UTF8.GetBytes(dynamicPart))) = reg) Then
            Return True
        End If

        Return False
    End Function

    Private Sub updateReg(ByVal email As String, ByVal reg As String)
        If (vReg(email, reg) = True) Then
            Dim _memStream As New System.IO.MemoryStream
            ' The XML is written in memory in the LicenseData/Email/Reg shape that getRegInfo
            ' reads, then Base64-encoded as a whole.
            Dim xmlWriter As New Xml.XmlTextWriter(_memStream, System.Text.Encoding.UTF8)

            xmlWriter.WriteStartDocument()

            xmlWriter.WriteStartElement("LicenseData")
            xmlWriter.WriteStartElement("Email")
            xmlWriter.WriteAttributeString("Value", email)
            xmlWriter.WriteEndElement()

            xmlWriter.WriteStartElement("Reg")
            xmlWriter.WriteAttributeString("Value", reg)
            xmlWriter.WriteEndElement()

            xmlWriter.WriteEndElement()

            xmlWriter.WriteEndDocument()

            xmlWriter.Close()

            Dim regWriter As New System.IO.StreamWriter(_licensePath)
            ' Overwrites the license file; ToArray still works after the writer has closed the
            ' memory stream.
            regWriter.Write(Convert.ToBase64String(_memStream.ToArray))
            regWriter.Close()
        Else
            ' validateReg catches this, shows the message and reopens the dialog.
            Throw New Exception("The registration information given is not valid.")
        End If
    End Sub

End Class
