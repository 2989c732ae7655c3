Imports System.Text.RegularExpressions

Public Class PasswordGeneratorTests

    ''' <summary>
    ''' Four ASCII punctuation ranges totalling 32 characters; the last character of each range is
    ''' checked below.
    ''' </summary>
    Private Const Sym As String = "[!-/:-@\[-`{-~]"

    <Fact>
    Public Sub MaskFillsEachTokenWithItsKind()
        Dim g As New PasswordGenerator
        For i As Integer = 1 To 20
            ' With a mask, %username% becomes the passed name and each %d, %l, %u, %s yields one
            ' digit, lowercase, uppercase or symbol, in mask order.
            Dim p As String = g.GeneratePassword("jdoe", "8", False, False, False, False, "%username%-%d%l%u%s%d")
            Assert.Matches("^jdoe-[0-9][a-z][A-Z]" & Sym & "[0-9]$", p)
        Next
        ' The last letter of each case and of each symbol block can be drawn too.
        Dim drawn As New Text.StringBuilder
        ' 3000 draws per token make it all but certain that a character still in range turns up;
        ' an off-by-one upper bound would leave Z, z or a block end missing.
        For i As Integer = 1 To 3000
            drawn.Append(g.GeneratePassword("x", "8", False, False, False, False, "%u%l%s"))
        Next
        For Each c As Char In "Zz/@`~"
            Assert.Contains(CStr(c), drawn.ToString)
        Next
    End Sub

    <Fact>
    Public Sub MaskWordTokensDrawFromTheWordList()
        Dim words As String() = IO.File.ReadAllLines(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(PasswordGenerator).Assembly.Location), "words.txt"))
        Dim g As New PasswordGenerator
        For i As Integer = 1 To 20
            ' %w gives a word as listed, while %m and %p give words that match once lowercased,
            ' and %p's must start with a capital.
            Dim parts As String() = g.GeneratePassword("x", "8", False, False, False, False, "%w.%m.%p").Split("."c)
            Assert.Contains(parts(0), words)
            Assert.Contains(parts(1).ToLower, words)
            Assert.Contains(parts(2).ToLower, words)
            Assert.Equal(parts(2).Substring(0, 1).ToUpper, parts(2).Substring(0, 1))
        Next
    End Sub

    <Fact>
    Public Sub LengthAndKindsAreKeptWithoutMask()
        Dim g As New PasswordGenerator
        For i As Integer = 1 To 20
            ' An empty mask means the length and the four kind flags govern the result; all four
            ' kinds must appear in eight characters.
            Dim p As String = g.GeneratePassword("x", "8", True, True, True, True, "")
            Assert.Equal(8, p.Length)
            Assert.Matches("[a-z]", p)
            Assert.Matches("[A-Z]", p)
            Assert.Matches("[0-9]", p)
            Assert.Matches(Sym, p)
            ' Under five characters each missing kind is forced in turn: lower, upper, digit.
            Assert.Matches("^[a-z][A-Z][0-9]$", g.GeneratePassword("x", "3", True, True, True, True, ""))
            ' No kind chosen falls back to lowercase.
            Assert.Matches("^[a-z]{6}$", g.GeneratePassword("x", "6", False, False, False, False, ""))
            ' Setting only the second flag yields digits only.
            Assert.Matches("^[0-9]{6}$", g.GeneratePassword("x", "6", False, True, False, False, ""))
        Next
    End Sub
End Class
