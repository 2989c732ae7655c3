''' <summary>
''' Checks the shared static helpers against fixed inputs. Distinguished names turn into lower-case
''' DNS names built from their DC parts. They also turn into friendly paths that put the DNS name
''' first, then the OUs from outermost in, ending with the leaf's own part. Text with no DC parts
''' comes back unchanged, and an escaped comma stays inside the name. Filter escaping writes a
''' backslash, parenthesis, slash or asterisk as a backslash and two hex digits. Byte arrays print
''' in hex, binary, octal or decimal with a space after each byte and parse back: line breaks and
''' upper-case hex are accepted, Nothing or empty text gives empty results, and a short hex group,
''' base 3 or a decimal above 255 is refused.
''' </summary>
Public Class CommonTests

    <Fact>
    Public Sub DistinguishedNamesBecomeDnsNamesAndFriendlyPaths()
        Assert.Equal("corp.example", Common.ConvertDistinguishedNameToDNS("LDAP://CN=Ann,OU=Staff,DC=Corp,dc=Example"))
        Assert.Equal("corp", Common.ConvertDistinguishedNameToDNS("corp"))
        Assert.Equal("corp.example/Staff/Sales/CN=Ann", Common.GetFriendlyPath("LDAP://CN=Ann,OU=Sales,OU=Staff,DC=corp,DC=example"))
        Assert.Equal("CN=Ann,O=Org", Common.GetFriendlyPath("CN=Ann,O=Org"))
        ' An escaped comma must not cut the name, nor leave the split marker behind.
        Dim escaped As String = Common.GetFriendlyPath("CN=Smith\, Ann,OU=Staff,DC=corp,DC=example")
        Assert.StartsWith("corp.example/Staff/CN=Smith", escaped)
        Assert.DoesNotContain("<<comma>>", escaped)
    End Sub

    <Fact>
    Public Sub SpecialCharsAreEscapedForFilters()
        Assert.Equal("a\5cb\28c\29\2fd", Common.ReplaceSpecialChars("a\b(c)/d"))
        Assert.Equal("jo\2a", Common.ReplaceSpecialChars("jo*"))
    End Sub

    <Fact>
    Public Sub ByteArraysRoundTripThroughEachBase()
        Dim b As Byte() = {0, 7, 128, 255}
        Assert.Equal("00 07 80 ff ", Common.ConvertByteArrayToHexString(b))
        Assert.Equal("00000000 00000111 10000000 11111111 ", Common.ConvertByteArrayToBinString(b))
        Assert.Equal("000 007 200 377 ", Common.ConvertByteArrayToOctString(b))
        Assert.Equal("000 007 128 255 ", Common.ConvertByteArrayToDecString(b))
        Assert.Equal(b, Common.ConvertHexStringToByteArray("00 07" & vbCrLf & "80 FF"))
        Assert.Equal(b, Common.ConvertBinStringToByteArray(Common.ConvertByteArrayToBinString(b)))
        Assert.Equal(b, Common.ConvertOctStringToByteArray(Common.ConvertByteArrayToOctString(b)))
        Assert.Equal(b, Common.ConvertDecStringToByteArray(Common.ConvertByteArrayToDecString(b)))
        Assert.Equal("", Common.ConvertByteArrayToHexString(Nothing))
        Assert.Empty(Common.ConvertHexStringToByteArray(""))
    End Sub

    <Fact>
    Public Sub BadByteTextIsRefused()
        Assert.Equal("Invalid Length", Assert.Throws(Of Exception)(Function() Common.ConvertHexStringToByteArray("0a 1")).Message)
        Assert.Equal("Base not supported", Assert.Throws(Of Exception)(Function() Common.ConvertStringToByteArray("01", 3)).Message)
        Assert.Throws(Of OverflowException)(Function() Common.ConvertDecStringToByteArray("256"))
    End Sub
End Class
