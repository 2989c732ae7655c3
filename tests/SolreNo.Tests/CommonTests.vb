Imports SolreNo

Public Class CommonTests

    <Fact>
    Public Sub VersionCheckComparesEachPart()
        ' The result describes the second version relative to the first; parts compare
        ' numerically, so 2.0.9 is Older than 2.1.0.
        Assert.Equal(Common.VersionCompare.Older, Common.VersionCheck("2.1.0", "2.0.9"))
        Assert.Equal(Common.VersionCompare.Newer, Common.VersionCheck("2.0.9", "2.1.0"))
        Assert.Equal(Common.VersionCompare.Current, Common.VersionCheck("2.1.0", "2.1.0"))
        ' A first version with an extra fourth part makes the shorter second one Older.
        Assert.Equal(Common.VersionCompare.Older, Common.VersionCheck("2.1.0.1", "2.1.0"))
        ' An empty version cannot be compared and gives Unknown.
        Assert.Equal(Common.VersionCompare.Unknown, Common.VersionCheck("", "2.1.0"))
    End Sub

    <Fact>
    Public Sub NameValueCollectionRoundTripsThroughXml()
        Dim col As New NameValueCollection
        col.Add("mail", "E-mail")
        col.Add("sn", "Surname")
        Dim doc As New XmlDocument
        doc.LoadXml(Common.NameValueCollectionToXML(col))
        Dim back As NameValueCollection = Common.XMLToNameValueCollection(doc)
        ' Keys come back in the order they were added.
        Assert.Equal(New String() {"mail", "sn"}, back.AllKeys)
        Assert.Equal("Surname", back("sn"))
    End Sub

    <Fact>
    Public Sub NoDocumentGivesTheDefaultMapping()
        ' With no document the built-in mapping of attribute names to labels is returned.
        Dim back As NameValueCollection = Common.XMLToNameValueCollection(Nothing)
        Assert.Equal("Surname", back("sn"))
        Assert.Equal("First Name", back("givenName"))
    End Sub

    <Fact>
    Public Sub ReadFromURLGivesEmptyWhenUnreachable()
        ' An unreachable address yields an empty string instead of an exception.
        Assert.Equal("", Common.ReadFromURL("http://localhost:9/version.txt"))
    End Sub

    <Fact>
    Public Sub LicenceStaysInvalidWhenMissingOrWrong()
        ' A licence file that does not exist is invalid.
        Assert.False(New SyriVanReg(IO.Path.Combine(IO.Path.GetTempPath(), "no-such.lic")).IsValid)
        Dim wrong As String = IO.Path.GetTempFileName()
        ' Well-formed, Base64-encoded licence data whose values do not match each other is still
        ' invalid.
        IO.File.WriteAllText(wrong, Convert.ToBase64String(Text.Encoding.UTF8.GetBytes( _
            "<LicenseData><Email Value='someone@mail.example'/><Reg Value='ABCD-1234'/></LicenseData>")))
        Assert.False(New SyriVanReg(wrong).IsValid)
        IO.File.Delete(wrong)
    End Sub
End Class
