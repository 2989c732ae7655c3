
''' <summary>
''' Tests program rules that need no directory: command-line parsing, the log-folder setting, and
''' the CSV and tab-separated exports. parse sets the command line, runs the form's private
''' parseCommandLine on a form that is never shown, and lets a timer close any window carrying the
''' application's title, which marks a usage box as shown. Switches are accepted with "-", "/" or no
''' prefix; a missing value, an unknown switch or a non-numeric port brings up usage. LogFileFolder
''' expands %mydocuments%, creates the last level, and gives an empty string when the parent folder
''' is missing. Exports drop the GUID and image columns and quote each value, turning inner double
''' quotes into single ones.
''' </summary>
Public Class ProgramRulesTests

    ''' <summary>
    ''' Runs the form's parseCommandLine on the given arguments. A usage box is closed as soon as it
    ''' shows, and its text is returned through usage.
    ''' </summary>
    Private Function parse(ByRef usage As String, ByVal ParamArray args() As String) As Object
        SetCommandLine(args)
        Dim shown As String = Nothing
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In New ArrayList(Application.OpenForms)
                                        If f.Text = Global.BulkADUsers.My.MyProject.Application.Info.Title Then
                                            shown = f.Text
                                            f.Close()
                                        End If
                                    Next
                                End Sub
        closer.Start()
        Using frm As New frmBulkADUsers
            parse = Run(frm, "parseCommandLine")
        End Using
        closer.Stop()
        ' parseCommandLine calls Application.Exit after the usage box; this takes its quit message.
        Application.DoEvents()
        usage = shown
    End Function

    <Fact>
    Public Sub CommandLineTakesEachSwitchForm()
        Dim usage As String = Nothing
        Dim args As Object = parse(usage, "-s", "dc1", "/u", "admin", "p", "secret", "-port", "3389", "/root", "DC=corp,DC=example")
        Assert.Null(usage)
        Assert.Equal("dc1", field(args, "Server"))
        Assert.Equal("admin", field(args, "UserName"))
        Assert.Equal("secret", field(args, "Password"))
        Assert.Equal(3389, field(args, "Port"))
        Assert.Equal("DC=corp,DC=example", field(args, "Root"))
    End Sub

    <Fact>
    Public Sub CommandLineShowsUsageOnMissingValueOrUnknownSwitch()
        For Each bad As String() In New String()() {New String() {"-s"}, New String() {"-x", "y"}, New String() {"-port", "abc"}}
            Dim usage As String = Nothing
            parse(usage, bad)
            Assert.NotNull(usage)
        Next
    End Sub

    <Fact>
    Public Sub LogFileFolderExpandsMyDocumentsAndCreatesTheLastLevel()
        Dim name As String = "BulkLogs" & Guid.NewGuid.ToString("N")
        Dim settings As Global.BulkADUsers.My.MySettings = Global.BulkADUsers.My.MySettings.Default
        Dim saved As String = settings.BulkModifyLogsPath
        Try
            settings.BulkModifyLogsPath = "%mydocuments%\" & name & "\"
            Dim folder As String = Common.LogFileFolder(False)
            Assert.True(IO.Directory.Exists(folder))
            Assert.Equal(IO.Path.Combine(Global.BulkADUsers.My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments, name), folder.Replace("\", "/"))
            IO.Directory.Delete(folder)
            settings.BulkModifyLogsPath = "/no-such-folder-" & name & "/logs"
            Assert.Equal("", Common.LogFileFolder(False))
        Finally
            settings.BulkModifyLogsPath = saved
        End Try
    End Sub

    <Fact>
    Public Sub ExportsQuoteValuesAndLeaveOutGuidAndImages()
        Dim table As New DataTable("Users")
        table.Columns.Add("GUID")
        table.Columns.Add("Img", GetType(Drawing.Image))
        table.Columns.Add("sAMAccountName")
        table.Columns.Add("description")
        table.Rows.Add("guid", Nothing, "jdoe", "says ""hi""")
        Dim file As String = IO.Path.GetTempFileName()
        Using frm As New frmBulkADUsers
            frm.DataTable2CSV(table, file)
            Assert.Equal(New String() {"""sAMAccountName"",""description""", """jdoe"",""says 'hi'"""}, IO.File.ReadAllLines(file))
            frm.DataTable2TSV(table, file)
            Assert.Equal("""jdoe""" & vbTab & """says 'hi'""", IO.File.ReadAllLines(file)(1))
        End Using
        IO.File.Delete(file)
    End Sub
End Class
