' A user control for entering one octet-string value as binary, decimal, octal or hexadecimal
' text, or as a file path, and for choosing how that value modifies existing ones. getByteArray
' parses the text in the format recorded in currentEditAs into _value. Values wraps that array in
' a one-element list. Changing the format re-parses the text under the old format and rewrites it
' in the new one. In file-path mode Values is empty and Instructions carries the path with a
' "PATH:" prefix instead.
Imports System.IO

Public Class OctetString
    Dim _isMultiValued As Boolean

    ''' <summary>
    ''' Format the text box is currently written in. It lags behind cboEditAs.Text until the change
    ''' handler ends, so the old text can still be parsed.
    ''' </summary>
    Dim currentEditAs As String = "Binary"
    Private valueLong As Long
    Dim _value As Byte()
    Dim _values As New ArrayList

    Public ReadOnly Property Instructions() As String
        Get
            If cboEditAs.Text = "Path to file" Then
                Return "PATH:" & txtFilePath.Text
            End If

            Return ""
        End Get
    End Property

    Public Property Values() As ArrayList
        Get
            ' None, Clear, empty text and file-path mode all return an empty list. Otherwise the
            ' text is parsed and exactly one array is returned, and any parse error escapes this
            ' getter.
            If optNone.Checked Or optClear.Checked Or txtValue.Text = "" Then
                _values.Clear()
            ElseIf cboEditAs.Text = "Path to file" Then
                _values.Clear()
            Else
                getByteArray()

                _values.Clear()
                _values.Add(_value)
            End If

            Return _values
        End Get
        Set(ByVal value As ArrayList)
            ' Only a single value can be shown. Zero or several values blank the box instead.
            If value.Count = 1 Then
                cboEditAs.Text = "Hexadecimal"
                txtValue.Text = ConvertByteArrayTohexString(value(0))
            Else
                txtValue.Text = ""
            End If
        End Set
    End Property

    Property isMultiValued() As Boolean
        Get
            Return _isMultiValued
        End Get
        Set(ByVal value As Boolean)
            _isMultiValued = value
            ' Append and Remove are offered only for multi-valued attributes.
            optAppend.Enabled = value
            optRemove.Enabled = value
        End Set
    End Property

    Property ModifyMode() As BulkModifyTemplate.ModifyModes
        Get
            ' If no option is checked, the getter falls off the end and returns the enum's default
            ' value.
            If optNone.Checked Then Return BulkModifyTemplate.ModifyModes.None
            If optReplace.Checked Then Return BulkModifyTemplate.ModifyModes.Replace
            If optRemove.Checked Then Return BulkModifyTemplate.ModifyModes.Remove
            If optClear.Checked Then Return BulkModifyTemplate.ModifyModes.Clear
            If optAppend.Checked Then Return BulkModifyTemplate.ModifyModes.Append
        End Get
        Set(ByVal value As BulkModifyTemplate.ModifyModes)
            Select Case value
                Case BulkModifyTemplate.ModifyModes.Append : optAppend.Checked = True
                Case BulkModifyTemplate.ModifyModes.Clear : optClear.Checked = True
                Case BulkModifyTemplate.ModifyModes.None : optNone.Checked = True
                Case BulkModifyTemplate.ModifyModes.Remove : optRemove.Checked = True
                Case BulkModifyTemplate.ModifyModes.Replace : optReplace.Checked = True
            End Select
        End Set
    End Property

    Private Sub cboEditAs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEditAs.SelectedIndexChanged
        If cboEditAs.Text = "Path to file" Then
            pnlPath.Visible = True
            pnlTextBox.Visible = False
            Exit Sub
        Else
            pnlPath.Visible = False
            pnlTextBox.Visible = True

            ' Example: "FF" in Hexadecimal switched to Binary. getByteArray still reads
            ' currentEditAs, so it yields one byte 255, which is then rewritten with the binary
            ' converter. On failure the combo is reset, and Exit Sub skips the update of
            ' currentEditAs.
            If Not txtValue.Text = "" And Not cboEditAs.Text = currentEditAs Then

                Try
                    getByteArray()
                Catch ex As Exception
                    MessageBox.Show("An error occurred converting the input:" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cboEditAs.Text = currentEditAs
                    Exit Sub
                End Try

                Select Case cboEditAs.Text
                    Case "Binary" : txtvalue.text = convertbytearraytobinstring(_value)
                    Case "Decimal" : txtvalue.text = convertbytearraytodecstring(_value)
                    Case "Octal" : txtvalue.text = convertbytearraytoOctstring(_value)
                    Case "Hexadecimal" : txtvalue.text = convertbytearraytoHexstring(_value)
                End Select
            End If
        End If

        currentEditAs = cboEditAs.Text
    End Sub

    ''' <summary>
    ''' Parses by currentEditAs, not by the combo text, so callers always get the format the text
    ''' was last rendered in. An unlisted format leaves _value unchanged.
    ''' </summary>
    Private Sub getByteArray()
        Select Case currentEditAs
            Case "Binary" : _value = ConvertBinStringToByteArray(txtValue.text)
            Case "Decimal" : _value = ConvertDecStringToByteArray(txtValue.text)
            Case "Octal" : _value = ConvertOctStringToByteArray(txtValue.text)
            Case "Hexadecimal" : _value = ConvertHexStringToByteArray(txtValue.text)
        End Select
    End Sub

    Private Sub OctetString_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboEditAs.Text = "Hexadecimal"
    End Sub

    Private Sub optNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNone.CheckedChanged, optClear.CheckedChanged, optRemove.CheckedChanged, optReplace.CheckedChanged, optAppend.CheckedChanged
        ' Shared by all five options: value editing is disabled when the mode needs no value.
        pnlEdit.Enabled = Not (optNone.Checked Or optClear.Checked)
    End Sub

    Private Sub bttnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnLoad.Click
        Dim dia As New OpenFileDialog
        dia.Filter = "All Files|*.*"
        dia.ShowDialog()

        ' An empty name means the dialog was closed without choosing a file. Otherwise the whole
        ' file is read and shown as hexadecimal.
        If Not dia.FileName = "" Then
            Dim finfo As New FileInfo(dia.FileName)
            Dim fstrea As FileStream = finfo.OpenRead
            Dim bin(CInt(fstrea.Length) - 1) As Byte
            fstrea.Read(bin, 0, fstrea.Length)
            fstrea.Close()

            cboEditAs.Text = "Hexadecimal"
            txtValue.Text = ConvertByteArrayToHexString(bin)
        End If
    End Sub

    Private Sub lnkUserShare_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkUserShare.LinkClicked
        ' Fills the path box with a sample template that contains an attribute tag.
        txtFilePath.Text = "\\server1\photoshare\<attr>sAMAccountName</attr>.jpg"
    End Sub
End Class
