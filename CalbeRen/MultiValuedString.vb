' Edits a list of string values for one attribute and picks how those values apply in a bulk
' change. The checked radio button sets the mode, which controls whether the value panel is
' enabled and whether getValues returns the listed items. The Add button screens entered text
' before listing it: empty text is ignored, duplicates and over-long values need confirmation, and
' text failing the optional regex pattern is rejected. ActionChanged is raised after the
' mode-button handler runs.
Imports System.Text.RegularExpressions

Public Class MultiValuedString
    Dim _attributeName As String
    ''' <summary>
    ''' Starts at Integer.MaxValue, so the length warning in bttnAdd_Click cannot appear until a
    ''' smaller limit is set.
    ''' </summary>
    Dim _maxLength As Integer = Integer.MaxValue
    Public Event ActionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Property AttributeName() As String
        Get
            Return _attributeName
        End Get
        Set(ByVal value As String)
            _attributeName = value
        End Set
    End Property

    Public Property MaximumLength() As Integer
        Get
            Return _maxLength
        End Get
        Set(ByVal value As Integer)
            _maxLength = value
        End Set
    End Property

    Public Property Values() As ArrayList
        Get
            Return getValues()
        End Get
        Set(ByVal value As ArrayList)
            Dim strItem As String
            ' Items are appended to those already listed; nothing is cleared first.
            For Each strItem In value
                lbMultiValuedString.Items.Add(strItem)
            Next
        End Set
    End Property

    Public Function getValues() As ArrayList
        Dim strItem As String
        Dim alValues As New ArrayList

        ' In None or Clear mode the list is ignored and an empty ArrayList comes back, even if
        ' items are listed.
        If Not (optNone.Checked Or optClear.Checked) Then
            For Each strItem In lbMultiValuedString.Items
                alValues.Add(strItem)
            Next
        End If
        Return alValues
    End Function

    Public Property Instructions() As String
        Get
            ' Only the exact text "AllowDuplicates" round-trips; any other assigned string
            ' unchecks the box and reads back as "".
            If chkDuplicates.Checked Then
                Return "AllowDuplicates"
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            If value = "AllowDuplicates" Then
                chkDuplicates.Checked = True
            Else
                chkDuplicates.Checked = False
            End If
        End Set
    End Property

    Public Property ModifyMode() As BulkModifyTemplate.ModifyModes
        Get
            If optNone.Checked Then
                Return BulkModifyTemplate.ModifyModes.None
            ElseIf optReplace.Checked Then
                Return BulkModifyTemplate.ModifyModes.Replace
            ElseIf optRemove.Checked Then
                Return BulkModifyTemplate.ModifyModes.Remove
            ElseIf optClear.Checked Then
                Return BulkModifyTemplate.ModifyModes.Clear
            ElseIf optAppend.Checked Then
                Return BulkModifyTemplate.ModifyModes.Append
            End If
        End Get
        Set(ByVal value As BulkModifyTemplate.ModifyModes)
            ' Checking optAppend, optNone, optRemove or optReplace raises its CheckedChanged
            ' event, so opt_CheckedChanged updates the panel and raises ActionChanged.
            Select Case value
                Case BulkModifyTemplate.ModifyModes.Append
                    optAppend.Checked = True
                Case BulkModifyTemplate.ModifyModes.Clear
                    optClear.Checked = True
                Case BulkModifyTemplate.ModifyModes.None
                    optNone.Checked = True
                Case BulkModifyTemplate.ModifyModes.Remove
                    optRemove.Checked = True
                Case BulkModifyTemplate.ModifyModes.Replace
                    optReplace.Checked = True
            End Select
        End Set
    End Property

    Private Sub opt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNone.CheckedChanged, optRemove.CheckedChanged, optReplace.CheckedChanged, optAppend.CheckedChanged

        ' Values are editable only in modes that use them. The duplicates option belongs to Append
        ' alone and is unchecked on leaving it, so Instructions then returns "".
        pnlMVString.Enabled = Not (optNone.Checked Or optClear.Checked)
        chkDuplicates.Enabled = optAppend.Checked
        If Not optAppend.Checked Then
            chkDuplicates.Checked = False
        End If
        RaiseEvent ActionChanged(sender, e)
    End Sub

    Private Sub bttnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnAdd.Click
        If txtValue.Text = "" Then
            Exit Sub
        End If

        ' Contains uses string equality, which is case-sensitive, so "abc" and "ABC" count as
        ' different values.
        If lbMultiValuedString.Items.Contains(txtValue.Text) Then
            If MessageBox.Show("The has already been added to the list.  Are you sure you want to add a duplicate value?", "Confirm Duplicate", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Exit Sub
            End If
        End If

        ' The limit only warns: with a maximum of 5, "abcdef" (length 6) prompts, and answering
        ' Yes still adds it.
        If txtValue.Text.Length > _maxLength Then
            If MessageBox.Show("The value entered is longer than the maximum length of " & _maxLength & " specified for this attribute.  Areyou sure you want to add this value?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Exit Sub
            End If

        End If


        ' An empty pattern skips this check. An unanchored pattern matches anywhere in the text,
        ' and a failing value is refused with no override.
        If RegExValidation <> "" Then
            If Regex.IsMatch(txtValue.Text, RegExValidation) = False Then
                MessageBox.Show(RegExValidationFailureNotice, "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        lbMultiValuedString.Items.Add(txtValue.Text)
        txtValue.Text = ""
    End Sub

    Private Sub bttnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnRemove.Click
        lbMultiValuedString.Items.Remove(lbMultiValuedString.SelectedItem)
    End Sub

    ''' <summary>
    ''' Public fields set by the host; bttnAdd_Click shows the notice text when the pattern fails.
    ''' </summary>
    Public RegExValidation As String = ""
    Public RegExValidationFailureNotice As String = ""
End Class
