' Stand-in for the Windows (ADSI-based) System.DirectoryServices, which Mono can't run here.
' Filters go to the server as the caller wrote them, except for two forms ADSI accepts and Novell's
' filter parser doesn't: a filter without outer parentheses, and a negation of a single item
' without its own parentheses, "(!attr=value)", which means "(!(attr=value))".
Imports System.Text

Namespace System.DirectoryServices.Internal

    Friend NotInheritable Class FilterText

        Private Sub New()
        End Sub

        Public Const DefaultFilter As String = "(objectClass=*)"

        Public Shared Function Normalize(ByVal filter As String) As String
            If filter Is Nothing Then Return DefaultFilter
            Dim f As String = filter.Trim()
            If f = "" Then Return DefaultFilter
            If Not f.StartsWith("(") Then f = "(" & f & ")"
            Dim sb As New StringBuilder(f.Length + 8)
            Dim i As Integer = 0
            While i < f.Length
                Dim c As Char = f(i)
                If c = "("c AndAlso i + 1 < f.Length AndAlso f(i + 1) = "!"c Then
                    Dim k As Integer = i + 2
                    While k < f.Length AndAlso f(k) = " "c
                        k += 1
                    End While
                    If k < f.Length AndAlso f(k) <> "("c Then
                        ' A simple item can't hold a raw ")", so the next one closes it.
                        Dim close As Integer = f.IndexOf(")"c, k)
                        If close > k Then
                            sb.Append("(!(").Append(f, k, close - k).Append("))")
                            i = close + 1
                            Continue While
                        End If
                    End If
                End If
                sb.Append(c)
                i += 1
            End While
            Return sb.ToString()
        End Function

        ''' <summary>Escapes a value for use inside a filter item (RFC 4515).</summary>
        Public Shared Function EscapeValue(ByVal value As String) As String
            Dim sb As New StringBuilder()
            For Each c As Char In value
                Select Case c
                    Case "\"c : sb.Append("\5c")
                    Case "*"c : sb.Append("\2a")
                    Case "("c : sb.Append("\28")
                    Case ")"c : sb.Append("\29")
                    Case ChrW(0) : sb.Append("\00")
                    Case Else : sb.Append(c)
                End Select
            Next
            Return sb.ToString()
        End Function
    End Class

End Namespace
