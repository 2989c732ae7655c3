''' <summary>
''' Dialog that collects password-generation settings and exposes them through properties wrapping
''' its controls. The three radio options (standard, mask, pass-phrase) and the mask text box drive
''' each other through their change handlers: choosing pass-phrase fills the mask with "%w %w", and
''' any other mask text switches the choice to plain mask. Setting these properties fires those same
''' handlers, so the order of assignments decides the final option.
''' </summary>
Public Class frmGenerate

    Public Property PasswordMask() As String
        Get
            ' Mask and pass-phrase both count as mask mode, so the pass-phrase preset is returned
            ' as an ordinary mask.
            If UseMask Then Return txtMask.Text
            Return ""
        End Get
        Set(ByVal value As String)
            If value = "%w %w" Then
                optPassPhrase.Checked = True
            ElseIf value = "" Then
                txtMask.Text = value
                optStandard.Checked = True
            Else
                optPassPhrase.Checked = True
            End If
            txtMask.Text = value
        End Set
    End Property

    Public Property IncludeUpperCase() As Boolean
        Get
            Return chkUppercase.Checked
        End Get
        Set(ByVal value As Boolean)
            chkUppercase.Checked = value
        End Set
    End Property

    Public Property PasswordLength() As Integer
        Get
            ' The control's value is converted to Integer. Assigning a value outside the control's
            ' Minimum/Maximum throws ArgumentOutOfRangeException.
            Return updPwdLen.Value
        End Get
        Set(ByVal value As Integer)
            updPwdLen.Value = (value)
        End Set
    End Property

    Public Property IncludeLowerCase() As Boolean
        Get
            Return chkLowercase.Checked
        End Get
        Set(ByVal value As Boolean)
            chkLowercase.Checked = value
        End Set
    End Property

    Public Property IncludeDigit() As Boolean
        Get
            Return chkDigits.Checked
        End Get
        Set(ByVal value As Boolean)
            chkDigits.Checked = value
        End Set
    End Property

    Public Property IncludeSymbols() As Boolean
        Get
            Return chkSymbols.Checked
        End Get
        Set(ByVal value As Boolean)
            chkSymbols.Checked = value
        End Set
    End Property

    Public Property UseMask() As Boolean
        Get
            Return optMask.Checked Or optPassPhrase.Checked
        End Get
        Set(ByVal value As Boolean)
            ' True always selects plain mask, never pass-phrase.
            If value Then
                optMask.Checked = True
            Else
                optStandard.Checked = True
            End If
        End Set
    End Property

    Private Sub bttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub bttnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOK.Click
        ' The caller of ShowDialog sees OK and can then read the properties.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmGenerate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub optMask_optStandard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMask.CheckedChanged, optStandard.CheckedChanged, optPassPhrase.CheckedChanged
        pnlMask.Visible = optMask.Checked Or optPassPhrase.Checked
        pnlStandard.Visible = optStandard.Checked
        ' Writing the preset fires txtMask_TextChanged, which keeps pass-phrase checked.
        If optPassPhrase.Checked Then txtMask.Text = "%w %w"
    End Sub

    Private Sub txtMask_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMask.TextChanged
        If txtMask.Text = "%w %w" Then
            optPassPhrase.Checked = True
        Else
            ' Editing the preset text turns it into an ordinary mask.
            optMask.Checked = True
        End If
    End Sub
End Class
