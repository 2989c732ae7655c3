''' <summary>
''' Entry of an IPv4 address as four octets. ipAddress holds the dotted-quad text, "" when empty.
''' </summary>
Public Class IPAddress
    Inherits System.Windows.Forms.UserControl

    Private octets(3) As TextBox

    Public Sub New()
        Me.Size = New System.Drawing.Size(193, 23)
        For i As Integer = 3 To 0 Step -1
            octets(i) = New TextBox
            octets(i).MaxLength = 3
            octets(i).TextAlign = HorizontalAlignment.Center
            ' Each box is 40 pixels wide on a 48-pixel pitch, so the dot label for box i fills the
            ' 8-pixel gap after it, e.g. box 1 spans 48 to 88 and its dot 88 to 96.
            octets(i).SetBounds(i * 48, 0, 40, 20)
            Me.Controls.Add(octets(i))
            If i < 3 Then
                Dim dot As New Label
                dot.Text = "."
                dot.SetBounds(i * 48 + 40, 0, 8, 20)
                Me.Controls.Add(dot)
            End If
        Next
    End Sub

    Public Property ipAddress() As String
        Get
            ' Only all four boxes empty gives "". Partial entry such as "10" alone still returns
            ' "10...".
            If octets(0).Text & octets(1).Text & octets(2).Text & octets(3).Text = "" Then Return ""
            Return octets(0).Text & "." & octets(1).Text & "." & octets(2).Text & "." & octets(3).Text
        End Get
        Set(ByVal value As String)
            ' The appended dots ensure at least four parts, so "10.1" fills "10", "1", "", "".
            ' Parts past the fourth are ignored.
            Dim parts() As String = (value & "...").Split("."c)
            For i As Integer = 0 To 3
                octets(i).Text = parts(i)
            Next
        End Set
    End Property

    Public ReadOnly Property isValidIPAddress() As Boolean
        Get
            For i As Integer = 0 To 3
                Dim octet As Integer
                ' The range check catches text that TryParse accepts but no octet allows, such as
                ' "-1" or "300".
                If Not Integer.TryParse(octets(i).Text, octet) OrElse octet < 0 OrElse octet > 255 Then Return False
            Next
            Return True
        End Get
    End Property
End Class
