Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports T = CalbeRen.BulkModifyTemplate
Imports RT = CalbeRen.BulkModifyResult.ResultType

Public Class BulkModifyLogTests

    ''' <summary>
    ''' Calls a non-public instance method by name through reflection; the name must match one
    ''' method, and whatever it throws arrives wrapped in a TargetInvocationException.
    ''' </summary>
    Private Shared Function Run(ByVal o As Object, ByVal name As String, ByVal ParamArray args As Object()) As Object
        Return o.GetType.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(o, args)
    End Function

    ''' <summary>
    ''' Reads a non-public instance field, so the tests can check counters the form keeps to itself.
    ''' </summary>
    Private Shared Function Field(ByVal o As Object, ByVal name As String) As Object
        Return o.GetType.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(o)
    End Function

    ''' <summary>
    ''' Builds a result by hand with a chosen outcome, so the log receives every outcome without the
    ''' directory; old values are added as passed, Nothing included.
    ''' </summary>
    Private Shared Function Result(ByVal t As T, ByVal res As RT, ByVal ParamArray old As Object()) As BulkModifyResult
        Dim r As New BulkModifyResult(t, Nothing)
        r.Result = res
        r.OldValues.AddRange(old)
        Return r
    End Function

    <Fact>
    Public Sub ResultTakesTemplateValuesOrTheFileNamedByPath()
        ' Expanding <attr> reads the user's attributes from the directory; these paths need no user.
        Dim t As New T("description", "plain", T.FrameworkTypes.String, T.ModifyModes.Append, True)
        ' The tag is malformed, so expansion fails inside the constructor, and the result keeps
        ' the template's value and mode.
        t.NewValues.Add("<attr bad>sn</attr>")
        Dim r As New BulkModifyResult(t, Nothing)
        Assert.Equal(RT.ValidationError, r.Result)
        Assert.StartsWith("Error Replacing Placeholders: ", r.Detail)
        Assert.Equal(New Object() {"plain"}, r.NewValues.ToArray)
        Assert.Equal(T.ModifyModes.Append, r.ModifyMode)

        Dim file As String = Path.GetTempFileName
        IO.File.WriteAllBytes(file, New Byte() {9, 8, 7})
        Dim photo As New T("thumbnailPhoto", New Byte() {1}, T.FrameworkTypes.ByteArray, T.ModifyModes.Replace)
        ' With a PATH: instruction the constructor uses the file's bytes, {9, 8, 7}, instead of
        ' the template's {1}, and sets no outcome yet.
        photo.Instructions = "PATH:" & file
        r = New BulkModifyResult(photo, Nothing)
        Assert.Equal(RT.Undefined, r.Result)
        Assert.Equal(New Object() {New Byte() {9, 8, 7}}, r.NewValues.ToArray)
        IO.File.Delete(file)
        ' The file is read again for each new result, so once it is gone the same template gives a
        ' validation error and falls back to {1}.
        r = New BulkModifyResult(photo, Nothing)
        Assert.Equal(RT.ValidationError, r.Result)
        Assert.Equal("File Not Found", r.Detail)
        Assert.Equal(New Object() {New Byte() {1}}, r.NewValues.ToArray)
    End Sub

    <Fact>
    Public Sub PlaceholderTransformsCutAndCaseTheValue()
        Dim r As New BulkModifyResult(New T("sn", T.FrameworkTypes.String, T.ModifyModes.Replace), Nothing)
        ' Each row is option, input, expected. Option names match in any case. SUBSTRING starts
        ' counting at 0, and * runs to the end. Counts past the end stop there: LEFT(9) of five
        ' letters gives all five, and SUBSTRING(3,10) gives the last two.
        Dim cases As String(,) = {{"LEFT(3)", "Smith", "Smi"}, {"left(9)", "Smith", "Smith"}, {"RIGHT(2)", "Smith", "th"},
            {"SUBSTRING(1,*)", "Smith", "mith"}, {"SUBSTRING(3,10)", "Smith", "th"}, {"Upper", "Smith", "SMITH"},
            {"LOWER", "Smith", "smith"}, {"PROPERCASE", "mary ANN", "Mary Ann"}, {"LTRIM", " a ", "a "},
            {"RTRIM", " a ", " a"}, {"TRIM", " a ", "a"}}
        For i As Integer = 0 To cases.GetUpperBound(0)
            Assert.Equal(cases(i, 2), Run(r, "applyTransform", cases(i, 0), cases(i, 1)))
        Next
        ' An unlisted option raises an exception rather than passing the value through.
        Dim ex As Exception = Assert.Throws(Of TargetInvocationException)(Function() Run(r, "applyTransform", "MIDDLE", "Smith"))
        Assert.Equal("Transform option is not valid", ex.InnerException.Message)
    End Sub

    <Fact>
    Public Sub LogIsWrittenAndReadBackByTheResultsForm()
        ' A fresh folder keeps the date-named log clear of files from earlier runs.
        Dim dir As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)
        ' One second early, so the stored time still falls in the range checked after loading.
        Dim started As Date = Now.AddSeconds(-1)
        ' Patterned by i Mod 251, so a truncated or shifted read-back would not match; unlike the
        ' three-byte value, this one goes to the data archive.
        Dim big(2047) As Byte
        For i As Integer = 0 To big.Length - 1
            big(i) = CByte(i Mod 251)
        Next
        ' The four-argument constructor must keep a Boolean or Byte() as the value, with the mode given.
        Dim dialIn As New T("msNPAllowDialIn", True, T.FrameworkTypes.Boolean, T.ModifyModes.Remove)
        Dim photo As New T("thumbnailPhoto", big, T.FrameworkTypes.ByteArray, T.ModifyModes.Replace)
        Assert.Equal(New Object() {True}, dialIn.NewValues.ToArray)
        Assert.Equal(T.ModifyModes.Remove, dialIn.ModifyMode)
        Assert.Same(big, photo.NewValues(0))
        Assert.Empty(New T("mail", "x", T.FrameworkTypes.String, T.ModifyModes.Clear).NewValues)

        Dim log As New BulkModifyLog
        log.CreateNew(dir, False)
        Dim userGuid As Guid = Guid.NewGuid
        ' AddUser reads the user's GUID from the directory, so its steps are called directly.
        Run(log, "writeStartUser", userGuid, "LDAP://CN=Ann,DC=corp,DC=example")
        ' One failure, two successes, a no-change and a validation error give the totals 2, 1, 1
        ' and 0 warnings; the validation error counts in none of them.
        For Each res As BulkModifyResult In New BulkModifyResult() {
                Result(dialIn, RT.Failure, False),
                Result(photo, RT.Success, big, New Byte() {1, 2, 3}, big.Clone),
                Result(New T("Password", "Secret1", T.FrameworkTypes.String, T.ModifyModes.Replace), RT.Success, "old"),
                Result(New T("description", "new", T.FrameworkTypes.String, T.ModifyModes.Replace), RT.NoChange, Nothing, "x"),
                Result(New T("mail", Nothing, T.FrameworkTypes.String, T.ModifyModes.Replace), RT.ValidationError)}
            Run(log, "addResult", res)
        Next
        ' The user section is ended before the log is closed, and only then is the file read back.
        log.WriteEndUser()
        log.Close()

        ' The name is the folder, a fixed prefix and today's date as yyyyMMdd.
        Assert.StartsWith(Path.Combine(dir, "SyriVanBulkModifyLog" & Now.ToString("yyyyMMdd")), log.LogFilePath)
        Assert.EndsWith(".xml", log.LogFilePath)
        Dim doc As New XmlDocument
        doc.Load(log.LogFilePath)
        Dim user As XmlNode = doc.SelectSingleNode("/SyriVanBulkModifyLog/UserMod")
        Assert.Equal(userGuid.ToString, user.Attributes("UserGUID").Value)
        Assert.Equal("1", user.Attributes("Num").Value)
        Dim a As XmlNode = user.SelectSingleNode("Attribute[@Name='msNPAllowDialIn']")
        Assert.Equal("Boolean Remove Failure", a.Attributes("FrameworkType").Value & " " & a.Attributes("Mode").Value & " " & a.Attributes("Result").Value)
        Assert.Equal("True", a.SelectSingleNode("NewValues/Value").InnerText)
        Dim old As XmlNodeList = user.SelectNodes("Attribute[@Name='thumbnailPhoto']/OldValues/Value")
        Assert.StartsWith("ExternalFile:", old(0).InnerText)
        Assert.Equal(old(0).InnerText, old(2).InnerText)
        Assert.Equal("AQID", old(1).InnerText)
        Assert.Null(user.SelectSingleNode("Attribute[@Name='Password']/OldValues"))
        Assert.Equal(1, user.SelectNodes("Attribute[@Name='description']/OldValues/Value").Count)
        ' A new value of Nothing writes no Value element, as an old one does.
        Assert.Empty(user.SelectNodes("Attribute[@Name='mail']/NewValues/Value"))
        Assert.Contains("Total Failures:1", doc.OuterXml)
        Assert.Contains("Total Successful:2", doc.OuterXml)
        ' The archive path is the log path less its four-character ".xml", plus "_data".
        Using z As New ICSharpCode.SharpZipLib.Zip.ZipFile(log.LogFilePath.Substring(0, log.LogFilePath.Length - 4) & "_data")
            Assert.Equal(1L, z.Count)
        End Using

        Using f As New frmBulkModifyResults(dir)
            ' Setting the private path and calling DoWork directly runs the load on this thread,
            ' with no worker started.
            f.GetType.GetField("logFile", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, log.LogFilePath)
            Run(f, "bwkLoad_DoWork", Nothing, Nothing)
            Assert.InRange(CDate(Field(f, "modDate")), started, Now)
            Assert.Equal(New Object() {2, 1, 1, 0, 1}, New Object() {Field(f, "successCount"), Field(f, "failedCount"),
                Field(f, "noChangeCount"), Field(f, "warningsCount"), Field(f, "usersCount")})
            ' After its 13-character "ExternalFile:" prefix, the reference is the key getFile uses
            ' to return the original 2048 bytes.
            Assert.Equal(big, Run(f, "getFile", old(0).InnerText.Substring(13)))
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub ResultsFormReportsALogItCannotLoad()
        Dim broken As String = Path.GetTempFileName
        File.WriteAllText(broken, "<SyriVanBulkModifyLog>")
        Using f As New frmBulkModifyResults(Path.GetTempPath)
            ' Fetched before the path is set, because setting the path starts the worker.
            Dim load As ComponentModel.BackgroundWorker = Field(f, "_bwkLoad")
            f.BulkModifyLogFile = broken
            ' Open stays off while the log loads, so it cannot start the loader a second time.
            Assert.False(f.Controls.Find("bttnOpen", True)(0).Enabled)
            ' Capped at 30 seconds so a stuck load fails rather than hangs; DoEvents lets the form
            ' process messages meanwhile.
            Dim until As Date = Now.AddSeconds(30)
            Do While load.IsBusy And Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
            ' The completion may run on the test host's own threads, a moment after IsBusy clears.
            Threading.Thread.Sleep(200)
            Application.DoEvents()
            Assert.StartsWith("The log file could not be loaded: ", f.Controls.Find("lblNotes", True)(0).Text)
            Assert.True(f.Controls.Find("bttnOpen", True)(0).Enabled)
        End Using
        File.Delete(broken)
    End Sub
End Class
