' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' Typing of attribute values by the attribute's syntax in the server's schema, as ADSI does:
'   2.5.5.8  Boolean                         -> Boolean
'   2.5.5.9  Integer / Enumeration           -> Integer
'   2.5.5.16 Large integer                   -> ActiveDs.IADsLargeInteger (DirectoryEntry), Long (SearchResult)
'   2.5.5.10 Octet string, 2.5.5.17 SID,
'   2.5.5.15 Security descriptor             -> Byte()
'   2.5.5.11 UTC / generalized time          -> DateTime (UTC)
'   everything else (DN, strings, OID, DN-Binary, DN-String, ...) and names the schema lacks -> String
' and the reverse for values written back.
Imports System.Globalization
Imports System.Text

Namespace System.DirectoryServices.Internal

    Friend Enum ValueKind
        [String]
        Int32
        Int64
        [Boolean]
        Bytes
        Time
    End Enum

    Friend NotInheritable Class ValueConverter

        Private Sub New()
        End Sub

        Public Shared Function KindOf(ByVal info As AttributeInfo) As ValueKind
            If info Is Nothing OrElse info.Syntax Is Nothing Then Return ValueKind.String
            Select Case info.Syntax
                Case "2.5.5.8" : Return ValueKind.Boolean
                Case "2.5.5.9" : Return ValueKind.Int32
                Case "2.5.5.16" : Return ValueKind.Int64
                Case "2.5.5.10", "2.5.5.17", "2.5.5.15" : Return ValueKind.Bytes
                Case "2.5.5.11" : Return ValueKind.Time
                Case Else : Return ValueKind.String
            End Select
        End Function

        ''' <summary>One raw value to its .NET type. forSearch: large integers as Long (SearchResult).</summary>
        Public Shared Function ToDotNet(ByVal raw As Byte(), ByVal info As AttributeInfo, ByVal forSearch As Boolean) As Object
            Select Case KindOf(info)
                Case ValueKind.Bytes
                    Return raw
                Case ValueKind.Boolean
                    Return String.Equals(AsText(raw), "TRUE", StringComparison.OrdinalIgnoreCase)
                Case ValueKind.Int32
                    Dim l As Long
                    If Long.TryParse(AsText(raw), NumberStyles.Integer, CultureInfo.InvariantCulture, l) Then
                        Return WrapToInt32(l)
                    End If
                    Return AsText(raw)
                Case ValueKind.Int64
                    Dim l As Long
                    If Not Long.TryParse(AsText(raw), NumberStyles.Integer, CultureInfo.InvariantCulture, l) Then Return AsText(raw)
                    If forSearch Then Return l
                    Return ToLargeInteger(l)
                Case ValueKind.Time
                    Dim t As DateTime
                    If TryParseTime(AsText(raw), t) Then Return t
                    Return AsText(raw)
                Case Else
                    Return AsText(raw)
            End Select
        End Function

        Public Shared Function ToLargeInteger(ByVal value As Long) As ActiveDs.IADsLargeInteger
            Dim li As New ActiveDs.LargeIntegerClass()
            li.HighPart = CInt(value >> 32)
            li.LowPart = WrapToInt32(value And &HFFFFFFFFL)
            Return li
        End Function

        Public Shared Function FromLargeInteger(ByVal li As ActiveDs.IADsLargeInteger) As Long
            Return (CLng(li.HighPart) << 32) + (CLng(li.LowPart) And &HFFFFFFFFL)
        End Function

        Private Shared Function WrapToInt32(ByVal l As Long) As Integer
            l = l And &HFFFFFFFFL
            If l > Integer.MaxValue Then l -= &H100000000L
            Return CInt(l)
        End Function

        Private Shared Function AsText(ByVal raw As Byte()) As String
            Return Encoding.UTF8.GetString(raw)
        End Function

        ''' <summary>Generalized time ("20240102030405.0Z") or UTC time ("240102030405Z"), as UTC.</summary>
        Public Shared Function TryParseTime(ByVal s As String, ByRef value As DateTime) As Boolean
            If s Is Nothing Then Return False
            Dim core As String = s.Trim()
            If core.EndsWith("Z", StringComparison.OrdinalIgnoreCase) Then core = core.Substring(0, core.Length - 1)
            Dim frac As String = ""
            Dim dot As Integer = core.IndexOfAny(New Char() {"."c, ","c})
            If dot >= 0 Then
                frac = core.Substring(dot + 1)
                core = core.Substring(0, dot)
            End If
            Dim formats As String() = {"yyyyMMddHHmmss", "yyyyMMddHHmm", "yyMMddHHmmss", "yyMMddHHmm"}
            Dim t As DateTime
            If Not DateTime.TryParseExact(core, formats, CultureInfo.InvariantCulture, DateTimeStyles.AssumeUniversal Or DateTimeStyles.AdjustToUniversal, t) Then
                Return False
            End If
            If frac <> "" AndAlso frac.TrimEnd("0"c) <> "" Then
                Dim f As Double
                If Double.TryParse("0." & frac, NumberStyles.Float, CultureInfo.InvariantCulture, f) Then t = t.AddTicks(CLng(f * TimeSpan.TicksPerSecond))
            End If
            ' The Kind is set to Utc here, whereas a DateTime that ADSI returns for such an
            ' attribute has Unspecified kind. Calling ToUniversalTime on it leaves the value
            ' unchanged here, but shifts it by the machine's offset on Windows.
            value = DateTime.SpecifyKind(t, DateTimeKind.Utc)
            Return True
        End Function

        ''' <summary>A .NET value to the bytes sent to the server for an attribute of the given syntax.</summary>
        Public Shared Function ToLdap(ByVal value As Object, ByVal info As AttributeInfo) As Byte()
            Dim kind As ValueKind = KindOf(info)
            If value Is Nothing Then Return New Byte() {}
            If TypeOf value Is Byte() Then Return CType(value, Byte())
            If TypeOf value Is ActiveDs.IADsLargeInteger Then
                Return Bytes(FromLargeInteger(CType(value, ActiveDs.IADsLargeInteger)).ToString(CultureInfo.InvariantCulture))
            End If
            If TypeOf value Is Boolean Then
                Return Bytes(If(CBool(value), "TRUE", "FALSE"))
            End If
            If TypeOf value Is DateTime Then
                Dim t As DateTime = CType(value, DateTime)
                If t.Kind = DateTimeKind.Local Then t = t.ToUniversalTime()
                If info IsNot Nothing AndAlso info.OmSyntax = 23 Then
                    Return Bytes(t.ToString("yyMMddHHmmss", CultureInfo.InvariantCulture) & "Z")
                End If
                Return Bytes(t.ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture) & ".0Z")
            End If
            If TypeOf value Is Guid Then Return CType(value, Guid).ToByteArray()
            If TypeOf value Is Security.Principal.SecurityIdentifier Then
                Dim sid As Security.Principal.SecurityIdentifier = CType(value, Security.Principal.SecurityIdentifier)
                Dim b(sid.BinaryLength - 1) As Byte
                sid.GetBinaryForm(b, 0)
                Return b
            End If
            If TypeOf value Is [Enum] Then
                value = Convert.ToInt64(value, CultureInfo.InvariantCulture)
            End If
            Select Case Type.GetTypeCode(value.GetType())
                Case TypeCode.SByte, TypeCode.Byte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64
                    If kind = ValueKind.Int32 Then
                        Return Bytes(WrapToInt32(Convert.ToInt64(value, CultureInfo.InvariantCulture)).ToString(CultureInfo.InvariantCulture))
                    End If
                    If kind = ValueKind.Boolean Then
                        Return Bytes(If(Convert.ToInt64(value, CultureInfo.InvariantCulture) <> 0, "TRUE", "FALSE"))
                    End If
                    Return Bytes(Convert.ToString(value, CultureInfo.InvariantCulture))
                Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return Bytes(Convert.ToString(value, CultureInfo.InvariantCulture))
                Case TypeCode.String
                    Dim s As String = CStr(value)
                    If kind = ValueKind.Boolean Then
                        If String.Equals(s, "true", StringComparison.OrdinalIgnoreCase) Then Return Bytes("TRUE")
                        If String.Equals(s, "false", StringComparison.OrdinalIgnoreCase) Then Return Bytes("FALSE")
                    End If
                    Return Bytes(s)
                Case Else
                    Return Bytes(value.ToString())
            End Select
        End Function

        Private Shared Function Bytes(ByVal s As String) As Byte()
            Return Encoding.UTF8.GetBytes(s)
        End Function
    End Class

End Namespace
