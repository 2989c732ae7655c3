' Hosts a three-state checkbox and a text box for editing one string attribute in a bulk modify,
' mapping the checkbox state to a ModifyModes value of Replace, Clear or None. The text box's Tag
' holds the pending value while the box is not checked, and the CheckStateChanged handler swaps
' text and Tag as the state moves. Every text change reruns validation: length, UPN suffix, then
' an optional regex. Each failure shows a warning icon with a tooltip and restyles the text box,
' and the result is exposed through ValidationOK.
Imports System.Drawing
Imports System.Text.RegularExpressions

Public Class SingleValuedString

    Private _attributeName As String
    ''' <summary>
    ''' Checked only by validateInput and never copied to txtValue.MaxLength, so longer input can
    ''' still be typed but is flagged. The Int32.MaxValue default leaves length unchecked in
    ''' practice.
    ''' </summary>
    Private _maxLength As Integer = Int32.MaxValue
    ''' <summary>
    ''' Starts True so a control that has never validated reports OK. Only setValidationOK and
    ''' SetValidationFailed change it.
    ''' </summary>
    Private _validationOK As Boolean = True
    ''' <summary>
    ''' An empty pattern skips the regex check. Otherwise Regex.IsMatch searches anywhere in the
    ''' text unless the pattern itself is anchored.
    ''' </summary>
    Public RegExValidation As String = ""
    Public RegExValidationFailureNotice As String = ""

    ''' <summary>
    ''' Raised at the end of every checkbox state change, after the text box has been updated,
    ''' passing the checkbox's own sender and arguments.
    ''' </summary>
    Event ModeChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Property AttributeName() As String
        Get
            Return _attributeName
        End Get
        Set(ByVal Value As String)
            _attributeName = Value
        End Set
    End Property

    ''' <summary>
    ''' Maps to the checkbox's ThreeState, which is what lets a user click through to the
    ''' Indeterminate (Clear) state.
    ''' </summary>
    Property AllowClear() As Boolean
        Get
            Return chkEnabled.ThreeState
        End Get
        Set(ByVal Value As Boolean)
            chkEnabled.ThreeState = Value
        End Set
    End Property

    Property MultiLine() As Boolean
        Get
            Return txtValue.Multiline
        End Get
        Set(ByVal Value As Boolean)
            txtValue.Multiline = Value
        End Set
    End Property

    Property MaxLength() As Integer
        Get
            Return _maxLength
        End Get
        Set(ByVal Value As Integer)
            _maxLength = Value
        End Set
    End Property

    ''' <summary>
    ''' Derived purely from the checkbox: Checked is Replace, Indeterminate is Clear, and Unchecked
    ''' is None.
    ''' </summary>
    Property ModifyMode() As BulkModifyTemplate.ModifyModes
        Get
            If chkEnabled.CheckState = CheckState.Checked Then
                Return BulkModifyTemplate.ModifyModes.Replace
            ElseIf chkEnabled.CheckState = CheckState.Indeterminate Then
                Return BulkModifyTemplate.ModifyModes.Clear
            Else
                Return BulkModifyTemplate.ModifyModes.None
            End If
        End Get
        Set(ByVal value As BulkModifyTemplate.ModifyModes)
            ' Setting CheckState fires chkEnabled_CheckStateChanged, so the text box and the
            ' ModeChanged event follow a programmatic mode change.
            Select Case value
                Case BulkModifyTemplate.ModifyModes.Clear
                    chkEnabled.CheckState = CheckState.Indeterminate
                Case BulkModifyTemplate.ModifyModes.None
                    chkEnabled.CheckState = CheckState.Unchecked
                Case BulkModifyTemplate.ModifyModes.Replace
                    chkEnabled.CheckState = CheckState.Checked
                Case Else
                    Throw New Exception("Invalid Mode")
            End Select
        End Set

    End Property

    ''' <summary>
    ''' Returns "" for Clear and None, so callers must read ModifyMode to tell an empty replacement
    ''' apart from no change.
    ''' </summary>
    Property Value() As String
        Get
            If chkEnabled.CheckState = CheckState.Checked Then
                Return txtValue.Text
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            ' While not checked the value is parked in Tag and only appears when the box becomes
            ' Checked.
            If chkEnabled.CheckState = CheckState.Checked Then
                txtValue.Text = Value
            Else
                txtValue.Tag = Value
            End If
        End Set
    End Property

    Private Sub chkEnabled_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnabled.CheckStateChanged
        Select Case chkEnabled.CheckState
            Case CheckState.Checked
                txtValue.Enabled = True
                ' Restores whatever was parked in Tag, either by the Value setter or by a previous
                ' switch to Indeterminate. CStr of an unset Tag gives "".
                txtValue.Text = CStr(txtValue.Tag)
            Case CheckState.Unchecked
                txtValue.Enabled = False
                txtValue.Text = ""
                ' Assigning Text has already fired TextChanged and validation, so this call
                ' overrides any failure that validation raised, for example from a regex that
                ' rejects "".
                setValidationOK()
            Case CheckState.Indeterminate
                txtValue.Enabled = False
                ' Saves the typed text so that returning to Checked brings it back in place of the
                ' placeholder. Unchecked does not save it, so leaving Replace that way keeps the
                ' older Tag.
                txtValue.Tag = txtValue.Text
                txtValue.Text = "<Clear Attribute>"
                setValidationOK()
        End Select
        ' Fires for all three states, including after a programmatic ModifyMode assignment.
        RaiseEvent ModeChanged(sender, e)
    End Sub

    Private Sub txtValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue.TextChanged
        validateInput()
    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first failure, so only one message is shown. For
    ''' example, with _maxLength 20 and 21 characters the message is "WARNING: Max Length of 20
    ''' exceeded." even if the regex would also fail.
    ''' </summary>
    Private Sub validateInput()
        'First, check length:
        If (txtValue.Text.Length > _maxLength) And (chkEnabled.CheckState = CheckState.Checked) Then
            SetValidationFailed("WARNING: Max Length of " & _maxLength.ToString & " exceeded.")
            Return
        End If

        'Next, check UPN format 
        If (chkEnabled.CheckState = CheckState.Checked) And (AttributeName = "userPrincipalName") And (txtValue.Text.IndexOf("@") < 0) Then
            SetValidationFailed("Domain not specified.  User Principal Name should have a UPN suffix.  e.g. username@domainname.com")
            Return
        End If

        ' Unlike the two checks above, this one is not limited to the Checked state.
        If RegExValidation <> "" Then
            If Regex.IsMatch(txtValue.Text, RegExValidation) = False Then
                SetValidationFailed(RegExValidationFailureNotice)
                Return
            End If
        End If
        setValidationOK()
    End Sub

    Private Sub setValidationOK()
        If txtValue.Font.Style <> FontStyle.Regular Then
            txtValue.Font = New Font(txtValue.Font, FontStyle.Regular)
        End If
        ' An uninitialized Color is Color.Empty, and assigning it makes the text box fall back to
        ' its default background.
        Dim defaultColor As Color
        txtValue.BackColor = defaultColor
        txtValue.ForeColor = Color.Black
        picWarning.Visible = False
        _validationOK = True
    End Sub

    ''' <summary>
    ''' msg becomes the tooltip on the warning icon, which is the only place the failure text is
    ''' shown.
    ''' </summary>
    Private Sub SetValidationFailed(ByVal msg As String)
        ToolTip1.SetToolTip(picWarning, msg)
        picWarning.Visible = True
        txtValue.BackColor = Color.AntiqueWhite
        txtValue.ForeColor = Color.Red
        If txtValue.Font.Style <> FontStyle.Bold Then
            txtValue.Font = New Font(txtValue.Font, FontStyle.Bold)
        End If
        _validationOK = False
    End Sub


    ReadOnly Property ValidationOK() As Boolean
        Get
            Return _validationOK
        End Get
    End Property


End Class
