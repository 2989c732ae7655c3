' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' The few BER encodings the LDAP controls need (paged results, SD flags), which Novell's library
' doesn't provide: SEQUENCE { INTEGER size, OCTET STRING cookie } and SEQUENCE { INTEGER flags }.
Imports System.IO

Namespace System.DirectoryServices.Internal

    Friend NotInheritable Class Ber

        Private Sub New()
        End Sub

        Public Shared Function PagedRequest(ByVal size As Integer, ByVal cookie As Byte()) As Byte()
            Dim body As New MemoryStream()
            WriteTlv(body, &H2, IntegerBytes(size))
            WriteTlv(body, &H4, If(cookie, New Byte() {}))
            Dim outer As New MemoryStream()
            WriteTlv(outer, &H30, body.ToArray())
            Return outer.ToArray()
        End Function

        Public Shared Function IntegerSequence(ByVal value As Integer) As Byte()
            Dim body As New MemoryStream()
            WriteTlv(body, &H2, IntegerBytes(value))
            Dim outer As New MemoryStream()
            WriteTlv(outer, &H30, body.ToArray())
            Return outer.ToArray()
        End Function

        ''' <summary>Server-side sort request: SEQUENCE OF SEQUENCE { attributeType, reverseOrder [1] BOOLEAN }.</summary>
        Public Shared Function SortRequest(ByVal attribute As String, ByVal reverse As Boolean) As Byte()
            Dim key As New MemoryStream()
            WriteTlv(key, &H4, Text.Encoding.UTF8.GetBytes(attribute))
            If reverse Then WriteTlv(key, &H81, New Byte() {&HFF})
            Dim keys As New MemoryStream()
            WriteTlv(keys, &H30, key.ToArray())
            Dim outer As New MemoryStream()
            WriteTlv(outer, &H30, keys.ToArray())
            Return outer.ToArray()
        End Function

        ''' <summary>The cookie of a paged-results response control value; Nothing when unreadable.</summary>
        Public Shared Function PagedResponseCookie(ByVal value As Byte()) As Byte()
            If value Is Nothing OrElse value.Length < 2 Then Return Nothing
            Dim pos As Integer = 0
            Dim tag As Integer, len As Integer
            If Not ReadHeader(value, pos, tag, len) OrElse tag <> &H30 Then Return Nothing
            If Not ReadHeader(value, pos, tag, len) OrElse tag <> &H2 Then Return Nothing
            pos += len
            If Not ReadHeader(value, pos, tag, len) OrElse tag <> &H4 Then Return Nothing
            If pos + len > value.Length Then Return Nothing
            Dim cookie(len - 1) As Byte
            Array.Copy(value, pos, cookie, 0, len)
            Return cookie
        End Function

        Private Shared Function ReadHeader(ByVal b As Byte(), ByRef pos As Integer, ByRef tag As Integer, ByRef len As Integer) As Boolean
            If pos + 2 > b.Length Then Return False
            tag = b(pos)
            pos += 1
            Dim first As Integer = b(pos)
            pos += 1
            If first < &H80 Then
                len = first
            Else
                Dim n As Integer = first And &H7F
                If n = 0 OrElse n > 4 OrElse pos + n > b.Length Then Return False
                len = 0
                For i As Integer = 1 To n
                    len = (len << 8) Or b(pos)
                    pos += 1
                Next
            End If
            Return True
        End Function

        Private Shared Sub WriteTlv(ByVal s As Stream, ByVal tag As Integer, ByVal content As Byte())
            s.WriteByte(CByte(tag))
            Dim len As Integer = content.Length
            If len < &H80 Then
                s.WriteByte(CByte(len))
            Else
                Dim lenBytes As New List(Of Byte)
                While len > 0
                    lenBytes.Insert(0, CByte(len And &HFF))
                    len >>= 8
                End While
                s.WriteByte(CByte(&H80 Or lenBytes.Count))
                For Each lb As Byte In lenBytes
                    s.WriteByte(lb)
                Next
            End If
            s.Write(content, 0, content.Length)
        End Sub

        ''' <summary>Two's-complement big-endian, shortest form.</summary>
        Private Shared Function IntegerBytes(ByVal value As Integer) As Byte()
            Dim b As Byte() = BitConverter.GetBytes(value)
            If BitConverter.IsLittleEndian Then Array.Reverse(b)
            Dim start As Integer = 0
            While start < 3 AndAlso ((b(start) = 0 AndAlso (b(start + 1) And &H80) = 0) OrElse (b(start) = &HFF AndAlso (b(start + 1) And &H80) <> 0))
                start += 1
            End While
            Dim r(b.Length - start - 1) As Byte
            Array.Copy(b, start, r, 0, r.Length)
            Return r
        End Function
    End Class

End Namespace
