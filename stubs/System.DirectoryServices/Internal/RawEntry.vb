' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' An entry as the server sent it: its DN and each attribute's values as raw bytes. Novell hands out
' values as sbyte[]; they are copied into Byte() here once.
Imports Novell.Directory.Ldap

Namespace System.DirectoryServices.Internal

    Friend NotInheritable Class RawAttribute
        Public ReadOnly Name As String
        Public ReadOnly Values As New List(Of Byte())

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public Function StringValue(ByVal i As Integer) As String
            Return Text.Encoding.UTF8.GetString(Values(i))
        End Function
    End Class

    Friend NotInheritable Class RawEntry
        Public Dn As String
        ''' <summary>Keyed by attribute name without options (";range=..."), case-insensitive.</summary>
        Public ReadOnly Attributes As New Dictionary(Of String, RawAttribute)(StringComparer.OrdinalIgnoreCase)

        Public Shared Function FromLdap(ByVal e As LdapEntry) As RawEntry
            Dim r As New RawEntry()
            r.Dn = e.DN
            Dim attrs As LdapAttributeSet = e.getAttributeSet()
            Dim en As IEnumerator = attrs.GetEnumerator()
            While en.MoveNext()
                Dim a As LdapAttribute = CType(en.Current, LdapAttribute)
                Dim name As String = a.Name
                Dim semi As Integer = name.IndexOf(";"c)
                If semi > 0 Then name = name.Substring(0, semi)
                Dim ra As RawAttribute = Nothing
                If Not r.Attributes.TryGetValue(name, ra) Then
                    ra = New RawAttribute(name)
                    r.Attributes.Add(name, ra)
                End If
                Dim vals As SByte()() = a.ByteValueArray
                If vals IsNot Nothing Then
                    For Each v As SByte() In vals
                        ra.Values.Add(ToBytes(v))
                    Next
                End If
            End While
            Return r
        End Function

        Public Function GetString(ByVal name As String) As String
            Dim a As RawAttribute = Nothing
            If Attributes.TryGetValue(name, a) AndAlso a.Values.Count > 0 Then
                Return a.StringValue(0)
            End If
            Return Nothing
        End Function

        Public Function GetStrings(ByVal name As String) As List(Of String)
            Dim list As New List(Of String)
            Dim a As RawAttribute = Nothing
            If Attributes.TryGetValue(name, a) Then
                For i As Integer = 0 To a.Values.Count - 1
                    list.Add(a.StringValue(i))
                Next
            End If
            Return list
        End Function

        Public Shared Function ToBytes(ByVal v As SByte()) As Byte()
            If v Is Nothing Then Return New Byte() {}
            Dim b(v.Length - 1) As Byte
            Buffer.BlockCopy(v, 0, b, 0, v.Length)
            Return b
        End Function

        Public Shared Function ToSBytes(ByVal v As Byte()) As SByte()
            If v Is Nothing Then Return New SByte() {}
            Dim b(v.Length - 1) As SByte
            Buffer.BlockCopy(v, 0, b, 0, v.Length)
            Return b
        End Function
    End Class

End Namespace
