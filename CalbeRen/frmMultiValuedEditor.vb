' Dialog for editing a bulk modification of a multi-valued string attribute through an embedded
' editor control. Callers set AttributeName, AttributePrompt and optionally Template to preload
' the control's mode, instructions and values, show the form, then read IsCancelled and Template.
' OK checks the control's state and builds a new template from it; Cancel or closing the window
' leaves IsCancelled True.
Option Explicit On
Option Strict On

Public Class frmMultiValuedEditor
    ''' <summary>
    ''' Starts True, so closing the form without pressing OK counts as a cancel.
    ''' </summary>
    Private _isCancelled As Boolean = True
    Private _attributeName As String
    Private _template As BulkModifyTemplate = Nothing


    Public ReadOnly Property IsCancelled() As Boolean
        Get
            Return _isCancelled
        End Get
    End Property

    Public Property AttributePrompt() As String
        Get
            Return lblAttributePrompt.Text
        End Get
        Set(ByVal Value As String)
            lblAttributePrompt.Text = Value
        End Set
    End Property

    Public Property Template() As BulkModifyTemplate
        Get
            ' Returns the template built when OK was accepted, or Nothing if the chosen mode was
            ' None.
            Return _template
        End Get
        Set(ByVal Value As BulkModifyTemplate)
            ' A Nothing value leaves the editor control's current settings unchanged.
            If Not (Value Is Nothing) Then
                MultiValuedString1.ModifyMode = Value.ModifyMode
                MultiValuedString1.Instructions = Value.Instructions
                MultiValuedString1.Values = Value.NewValues
            End If
        End Set
    End Property

    Public Property AttributeName() As String
        Get
            Return _attributeName
        End Get
        Set(ByVal Value As String)
            _attributeName = Value
            MultiValuedString1.AttributeName = Value
        End Set
    End Property

    Private Sub bttnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCancel.Click
        _isCancelled = True
        Me.Close()
    End Sub

    Private Sub bttnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOK.Click
        Select Case MultiValuedString1.ModifyMode
            Case BulkModifyTemplate.ModifyModes.Replace, BulkModifyTemplate.ModifyModes.Append, BulkModifyTemplate.ModifyModes.Remove
                ' Replace, Append and Remove need at least one value; any other mode skips this
                ' check.
                If MultiValuedString1.Values.Count = 0 Then
                    MessageBox.Show("No values have been selected to Replace/Append/Remove", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
        End Select

        ' Only set after the check passes, so a warning keeps the dialog open and not accepted.
        _isCancelled = False

        If MultiValuedString1.ModifyMode = BulkModifyTemplate.ModifyModes.None Then
            _template = Nothing
        Else
            _template = New BulkModifyTemplate(_attributeName, BulkModifyTemplate.FrameworkTypes.String, MultiValuedString1.ModifyMode, True)
            _template.NewValues = MultiValuedString1.Values
            _template.Instructions = MultiValuedString1.Instructions
        End If
        Me.Close()
    End Sub
End Class
