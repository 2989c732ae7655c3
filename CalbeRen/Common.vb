Imports System.Text

Public Class Common

    Public Shared Function ConvertDistinguishedNameToDNS(ByVal dn As String) As String
        If dn.IndexOf(",") < 0 Then
            Return dn
        End If
        If dn.StartsWith("LDAP://") Then
            dn = dn.Substring(7)
        End If
        Dim ldnarr() As String = dn.ToLower.Split(New Char() {","c})

        Dim dcnames As String = ""

        For cnt As Integer = 0 To ldnarr.GetUpperBound(0)
            If ldnarr(cnt).StartsWith("dc=") Then
                If dcnames = "" Then
                    dcnames &= ldnarr(cnt).Substring(3)
                Else
                    dcnames &= "." & ldnarr(cnt).Substring(3)
                End If
            End If
        Next
        Return dcnames
    End Function

    Public Shared Function ReplaceSpecialChars(ByVal value As String) As String
        ' Backslash is escaped first because each later replacement adds a backslash. If it came
        ' after them, those new backslashes would be escaped a second time.
        value = value.Replace("\", "\5c")
        value = value.Replace("(", "\28")
        value = value.Replace(")", "\29")
        value = value.Replace("*", "\2a")
        value = value.Replace("/", "\2f")
        Return value
    End Function

    Public Shared Function GetFriendlyPath(ByVal dn As String) As String
        Dim temp As String = dn
        Try
            temp = temp.Replace("LDAP://", "")
            ' Escaped commas are masked here so the split on commas does not break a name apart.
            ' They are put back at the end.
            temp = temp.Replace("\,", "<<comma>>")
            Dim dcNames As String = temp.Substring(temp.IndexOf("DC="))
            dcNames = dcNames.Replace(",DC=", ".").Replace("DC=", "")
            ' The text before the first "DC=" ends with a comma, so the split gives an empty last
            ' element. After reversing, that element makes the joined path start with "/".
            temp = temp.Substring(0, temp.IndexOf("DC="))

            Dim Temparr() As String = temp.Split(","c)
            Array.Reverse(Temparr)
            temp = String.Join("/", Temparr)
            ' Only the "/OU=" prefixes are removed, so other prefixes such as "CN=" stay in the
            ' path.
            temp = dcNames & temp.Replace("/OU=", "/").Replace("<<comma>>", ",")
            Return temp
        Catch ex As Exception
            Return dn
        End Try
    End Function


#Region "Byte Array Converter"

    ''' <summary>
    ''' Each byte becomes two lowercase hex digits, left-padded by Right, followed by a space. For
    ''' example, 10 gives "0a ". The result keeps its trailing space, and the string parsers remove
    ''' those spaces again.
    ''' </summary>
    Public Shared Function ConvertByteArrayToHexString(ByRef bArray As Byte()) As String
        If bArray Is Nothing Then
            Return ""
        End If
        Dim textValue As New StringBuilder
        For Each b As Byte In bArray
            textValue.Append(Right("00" & Convert.ToString(b, 16), 2) & " ")
        Next
        Return textValue.ToString
    End Function

    ''' <summary>
    ''' Same layout as the hex form, with 8 binary digits per byte, so 5 gives "00000101 ".
    ''' </summary>
    Public Shared Function ConvertByteArrayToBinString(ByRef bArray As Byte()) As String
        If bArray Is Nothing Then
            Return ""
        End If
        Dim textValue As New StringBuilder
        For Each b As Byte In bArray
            textValue.Append(Right("00000000" & Convert.ToString(b, 2), 8) & " ")
        Next
        Return textValue.ToString
    End Function

    ''' <summary>
    ''' Same layout with three octal digits per byte, so 255 gives "377 ".
    ''' </summary>
    Public Shared Function ConvertByteArrayToOctString(ByRef bArray As Byte()) As String
        If bArray Is Nothing Then
            Return ""
        End If
        Dim textValue As New StringBuilder
        For Each b As Byte In bArray
            textValue.Append(Right("000" & Convert.ToString(b, 8), 3) & " ")
        Next
        Return textValue.ToString
    End Function

    ''' <summary>
    ''' Same layout with three decimal digits per byte, so 7 gives "007 ".
    ''' </summary>
    Public Shared Function ConvertByteArrayToDecString(ByRef bArray As Byte()) As String
        If bArray Is Nothing Then
            Return ""
        End If
        Dim textValue As New StringBuilder
        For Each b As Byte In bArray
            textValue.Append(Right("000" & Convert.ToString(b, 10), 3) & " ")
        Next
        Return textValue.ToString
    End Function

    Public Shared Function ConvertBinStringToByteArray( _
         ByVal value As String) As Byte()

        Return ConvertStringToByteArray(value, 2)
    End Function

    Public Shared Function ConvertOctStringToByteArray( _
         ByVal value As String) As Byte()

        Return ConvertStringToByteArray(value, 8)
    End Function

    Public Shared Function ConvertDecStringToByteArray( _
         ByVal value As String) As Byte()

        Return ConvertStringToByteArray(value, 10)
    End Function

    Public Shared Function ConvertHexStringToByteArray( _
         ByVal value As String) As Byte()

        Return ConvertStringToByteArray(value, 16)
    End Function

    ''' <summary>
    ''' Parses the fixed-width output of the converters above. Spaces and CRLFs are removed first,
    ''' then the text is cut into blocks of blockSize digits, one block per byte.
    ''' </summary>
    Public Shared Function ConvertStringToByteArray( _
             ByVal value As String, _
             ByVal base As Integer) As Byte()

        value = value.Replace(" ", "").Replace(vbCrLf, "")
        Dim blockSize As Integer
        Dim i As Long = 0

        Select Case base
            Case 2
                blockSize = 8
            Case 8, 10
                blockSize = 3
            Case 16
                blockSize = 2
            Case Else
                Throw New Exception("Base not supported")
        End Select

        ' The division is floating-point before CInt, so a partial block would round. The check
        ' below rejects it instead: a 7-digit hex string gives 3.5, which rounds to 4, and 8 is
        ' not 7, so it throws.
        Dim cnt As Integer = CInt(value.Length / blockSize)
        If cnt * blockSize <> value.Length Then
            Throw New Exception("Invalid Length")
        End If

        ' An empty string gives cnt 0, so this is an empty array and an empty byte array is
        ' returned.
        Dim strArray(cnt - 1) As String

        For i = 0 To cnt - 1
            strArray(i) = value.Substring(CInt(i * blockSize), blockSize)
        Next

        Dim retArray(strArray.Length - 1) As Byte
        i = 0
        For Each s As String In strArray
            ' Convert.ToByte throws on digits that do not belong to the base. It also throws on
            ' values above 255, such as decimal "300" or octal "777".
            retArray(i) = Convert.ToByte(s, base)
            i += CType(1, Long)

        Next

        Return retArray
    End Function

#End Region

End Class
