' Records the outcome of a bulk attribute modification as an XML log and prepares the
' per-attribute results that go into it. BulkModifyTemplate describes one requested change.
' BulkModifyResult copies that change for one user, expanding <attr> placeholders from the user's
' properties or loading a file's bytes as the new value. BulkModifyLog must be opened with
' CreateNew, then fed users through AddUser (and free text through AddComment), and finished with
' Close. Byte arrays over 1024 bytes are moved into a companion zip file and referenced by entry
' name, with identical content stored once per log.
Imports System.Xml
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO

<CLSCompliant(True)> Public Class BulkModifyLog

    ''' <summary>
    ''' Created by CreateNew and stays Nothing until then, so every writing member depends on
    ''' CreateNew having been called first.
    ''' </summary>
    Public xmlWriter As XmlTextWriter
    ''' <summary>
    ''' This and the next four tallies are incremented in addResult according to each result's type
    ''' and reset in CreateNew; a result still marked Undefined is counted in none of them.
    ''' </summary>
    Private failureCount As Integer
    Private warningCount As Integer
    Private successCount As Integer
    Private noChangeCount As Integer
    Private validationErrorCount As Integer
    ''' <summary>
    ''' Counts UserMod elements opened by writeStartUser, not distinct users, so adding the same
    ''' user twice counts twice.
    ''' </summary>
    Private userCount As Integer
    Private _logFilePath As String
    ''' <summary>
    ''' Maps the base64 SHA-512 hash of each externalized byte array to its zip entry name, so
    ''' repeated identical content within one log reuses a single entry.
    ''' </summary>
    Private fileHashes As New Hashtable
    ''' <summary>
    ''' Opened lazily by addFileData on the first large byte array, so a log with none has no
    ''' companion data file.
    ''' </summary>
    Private strmZipOutputStream As ZipOutputStream
    ''' <summary>
    ''' Sequence number written as the Num attribute of each UserMod; it starts at 1 and advances
    ''' after each user is written.
    ''' </summary>
    Private num As Integer = 1


    Public ReadOnly Property LogFilePath() As String
        Get
            Return _logFilePath
        End Get
    End Property
    ''' <summary>
    ''' Writes one UserMod element holding an Attribute element per result, then closes it and
    ''' advances the sequence number, so the results appear in list order under their user.
    ''' </summary>
    Public Sub AddUser(ByRef bmu As BulkModifyUser)
        writeStartUser(bmu.User.Guid, bmu.User.Path)
        For Each r As BulkModifyResult In bmu.BulkModifyResults
            addResult(r)
        Next

        WriteEndUser()
        num += 1
    End Sub
    ''' <summary>
    ''' XML comments may not contain "--" or end with "-", so a trailing dash is wrapped in
    ''' parentheses and each double dash is altered; for example "a--b-" becomes "(a--b-)" and then
    ''' "(a-~b-)".
    ''' </summary>
    Public Sub AddComment(ByVal commentText As String)
        If commentText.EndsWith("-") Then
            commentText = "(" & commentText & ")"
        End If
        commentText = commentText.Replace("--", "-~")
        xmlWriter.WriteComment(commentText)
    End Sub
    ''' <summary>
    ''' Leaves the UserMod element open so result elements nest inside it; every call must be
    ''' matched by WriteEndUser or the document structure breaks.
    ''' </summary>
    Private Sub writeStartUser(ByVal userGUID As Guid, ByVal path As String)
        userCount += 1
        With xmlWriter
            .WriteStartElement("UserMod")
            .WriteAttributeString("UserGUID", userGUID.ToString)
            .WriteAttributeString("Path", path)
            .WriteAttributeString("Num", CStr(num))
        End With
    End Sub
    Public Sub WriteEndUser()
        xmlWriter.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Tallies the result, then writes an Attribute element whose Name, FrameworkType, Mode, Result
    ''' and Detail attributes come from the result, followed by OldValues and NewValues lists.
    ''' </summary>
    Private Sub addResult(ByVal r As BulkModifyResult)
        Select Case r.Result
            Case BulkModifyResult.ResultType.Failure
                failureCount += 1
            Case BulkModifyResult.ResultType.Warning
                warningCount += 1
            Case BulkModifyResult.ResultType.Success
                successCount += 1
            Case BulkModifyResult.ResultType.NoChange
                noChangeCount += 1
            Case BulkModifyResult.ResultType.ValidationError
                validationErrorCount += 1
        End Select
        With xmlWriter
            .WriteStartElement("Attribute")
            .WriteAttributeString("Name", r.AttributeName)
            ' Enum values are logged by name via Enum.GetName, so renaming an enum member changes
            ' what appears in the log.
            .WriteAttributeString("FrameworkType", [Enum].GetName(GetType(BulkModifyTemplate.FrameworkTypes), r.FrameworkType))
            .WriteAttributeString("Mode", [Enum].GetName(GetType(BulkModifyTemplate.ModifyModes), r.ModifyMode))
            .WriteAttributeString("Result", [Enum].GetName(GetType(BulkModifyResult.ResultType), r.Result))
            .WriteAttributeString("Detail", r.Detail)
            Dim oldValue, newValue As Object
            ' The comparison is case-insensitive, so "Password" or "PASSWORD" also omit both value
            ' lists while the Attribute element and its Result and Detail are still written.
            If r.AttributeName.ToLower <> "password" Then
                'do not record passwords in log
                .WriteStartElement("OldValues")
                For Each oldValue In r.OldValues
                    If r.FrameworkType = BulkModifyTemplate.FrameworkTypes.ByteArray Then
                        ' Arrays longer than 1024 bytes go to the zip file and are logged as
                        ' "ExternalFile:" plus the entry name; a 2000-byte value gets a reference,
                        ' a 500-byte one is written inline as base64.
                        If CType(oldValue, Byte()).Length > 1024 Then
                            'externalize file
                            .WriteElementString("Value", "ExternalFile:" + addFileData(CType(oldValue, Byte())))
                        Else
                            .WriteElementString("Value", Convert.ToBase64String(CType(oldValue, Byte())))
                        End If
                    Else
                        ' Nothing entries in a non-byte-array list are skipped, so the number of
                        ' Value elements can be smaller than the number of values held.
                        If Not oldValue Is Nothing Then
                            .WriteElementString("Value", oldValue.ToString)
                        End If
                    End If
                Next
                .WriteEndElement()
                .WriteStartElement("NewValues")
                For Each newValue In r.NewValues
                    If r.FrameworkType = BulkModifyTemplate.FrameworkTypes.ByteArray Then
                        If CType(newValue, Byte()).Length > 1024 Then
                            'externalize file
                            .WriteElementString("Value", "ExternalFile:" + addFileData(CType(newValue, Byte())))
                        Else
                            .WriteElementString("Value", Convert.ToBase64String(CType(newValue, Byte())))
                        End If
                    ElseIf Not newValue Is Nothing Then
                        .WriteElementString("Value", newValue.ToString)
                    End If
                Next
                .WriteEndElement()
            End If
            .WriteEndElement()
        End With
    End Sub
    ''' <summary>
    ''' Resets all tallies and the sequence number, builds a timestamped file name in the given
    ''' folder, creates the folder if absent, and opens the writer with the root element left open
    ''' for Close to end.
    ''' </summary>
    Public Sub CreateNew(ByVal path As String, ByVal isRollback As Boolean)
        failureCount = 0
        successCount = 0
        warningCount = 0
        userCount = 0
        noChangeCount = 0
        validationErrorCount = 0
        num = 1

        Dim fileName As String
        If isRollback Then
            fileName = "SyriVanRollbackLog"
        Else
            fileName = "SyriVanBulkModifyLog"
        End If

        ' String.Replace is case-sensitive, so only these exact lower-case tokens are swapped for
        ' the Personal (My Documents) folder.
        path = path.Replace("%my documents%", Environment.GetFolderPath(Environment.SpecialFolder.Personal))
        path = path.Replace("%mydocuments%", Environment.GetFolderPath(Environment.SpecialFolder.Personal))
        If Not Directory.Exists(path) Then
            Directory.CreateDirectory(path)
        End If
        ' Month and day are padded to two digits, e.g. month 3 becomes "03" via Right("0" & 3, 2),
        ' and colons are removed from the long time string so the name is usable as a file name.
        fileName = fileName & Now.Year & Right("0" & Now.Month, 2) & Right("0" & Now.Day, 2) & _
                Now.ToLongTimeString.Replace(":", "") & ".xml"

        path = System.IO.Path.Combine(path, fileName)
        _logFilePath = path
        ' The log is written as UTF-16 (Encoding.Unicode).
        xmlWriter = New XmlTextWriter(path, System.Text.Encoding.Unicode)
        xmlWriter.Formatting = Formatting.Indented
        xmlWriter.WriteStartDocument()
        xmlWriter.WriteStartElement("SyriVanBulkModifyLog")
        xmlWriter.WriteAttributeString("Date", Now.ToLongDateString & " " & Now.ToLongTimeString)
        xmlWriter.WriteAttributeString("User", Environment.UserName)
        xmlWriter.WriteAttributeString("Computer", Environment.MachineName)
        xmlWriter.WriteAttributeString("PasswordControlVersion", Application.ProductVersion)

    End Sub
    ''' <summary>
    ''' Stores a byte array as a zip entry named by a new GUID and returns that name, or returns the
    ''' existing name when the same content was already stored in this log.
    ''' </summary>
    Private Function addFileData(ByVal data As Byte()) As String
        If strmZipOutputStream Is Nothing Then
            ' Drops the last four characters of the log path, the ".xml" added by CreateNew, and
            ' appends "_data", so "…Log.xml" gets the companion "…Log_data".
            Dim filepath As String = Left(LogFilePath, Len(LogFilePath) - 4) & "_data"
            strmZipOutputStream = New ZipOutputStream(System.IO.File.Create(filepath))
        End If

        Dim mgr As New Security.Cryptography.SHA512Managed
        Dim hash As String = Convert.ToBase64String(mgr.ComputeHash(data))

        ' Keyed by content hash, so two results carrying the same file bytes both point to a
        ' single zip entry.
        If fileHashes.ContainsKey(hash) Then
            Return CType(fileHashes.Item(hash), String)
        Else
            Dim strFileName As String = Guid.NewGuid.ToString()
            Dim objZipEntry As ZipEntry
            objZipEntry = New ZipEntry(strFileName)
            objZipEntry.Size = data.Length
            strmZipOutputStream.PutNextEntry(objZipEntry)
            strmZipOutputStream.Write(data, 0, data.Length)
            fileHashes.Add(hash, strFileName)
            Return strFileName
        End If
    End Function
    ''' <summary>
    ''' Appends summary comments, closes the root element opened in CreateNew, and closes the
    ''' writer; the zip stream is then finished and cleared so a later CreateNew starts a fresh data
    ''' file.
    ''' </summary>
    Public Sub Close()
        xmlWriter.WriteComment("Total Failures:" & failureCount.ToString)
        xmlWriter.WriteComment("Total Warnings:" & warningCount.ToString)
        xmlWriter.WriteComment("Total Successful:" & successCount.ToString)
        xmlWriter.WriteComment("Total Users:" & userCount.ToString)
        xmlWriter.WriteEndElement()
        xmlWriter.WriteEndDocument()
        xmlWriter.Close()
        If Not strmZipOutputStream Is Nothing Then
            ' The hash table is reset together with the zip stream because its entry names refer
            ' only to the file being closed.
            fileHashes = New Hashtable
            strmZipOutputStream.Finish()
            strmZipOutputStream.Close()
            strmZipOutputStream = Nothing
        End If

    End Sub
End Class
''' <summary>
''' Holds the outcome of applying one template to one user; the constructor fills NewValues and may
''' already set a ValidationError before any modification is attempted.
''' </summary>
<CLSCompliant(True)> Public Class BulkModifyResult
    Public AttributeName As String
    Public Detail As String
    Public Instructions As String
    Public ModifyMode As BulkModifyTemplate.ModifyModes
    Public OldValues As New ArrayList
    Public NewValues As New ArrayList
    Public Result As ResultType = ResultType.Undefined
    Public FrameworkType As BulkModifyTemplate.FrameworkTypes

    Public Enum ResultType
        Failure
        Success
        Warning
        NoChange
        ValidationError
        Undefined
    End Enum
    ''' <summary>
    ''' Copies the template's settings, then fills NewValues either with placeholder-expanded
    ''' strings or with the raw template values, and finally, for ByteArray templates whose
    ''' Instructions start with "PATH:", replaces them with the contents of the named file.
    ''' </summary>
    Public Sub New(ByVal t As BulkModifyTemplate, ByRef user As SyriVanADUser)
        Me.AttributeName = t.Attribute
        Me.Instructions = t.Instructions
        Me.ModifyMode = t.ModifyMode
        Me.FrameworkType = t.FrameworkType

        'OK now replace placeholders <attr>...</attr> by actual values
        If t.ReplacePlaceHolders Then
            Try
                For counter As Integer = 0 To t.NewValues.Count - 1
                    NewValues.Add(replacePlaceholders(t.NewValues.Item(counter).ToString, user))
                Next
            Catch ex As Exception
                ' Values expanded before the failing one stay in NewValues; any exception from
                ' placeholder parsing, a missing property or a bad transform ends up here.
                Result = ResultType.ValidationError
                Detail = "Error Replacing Placeholders: " & ex.Message
            End Try
        Else
            For counter As Integer = 0 To t.NewValues.Count - 1
                NewValues.Add(t.NewValues.Item(counter))
            Next
        End If
        ' The path after the five-character "PATH:" prefix is always placeholder-expanded,
        ' whatever ReplacePlaceHolders says, so it can differ per user.
        If t.Instructions.StartsWith("PATH:") And t.FrameworkType = BulkModifyTemplate.FrameworkTypes.ByteArray Then
            Dim filepath As String = Instructions.Substring(5)
            Try
                filepath = replacePlaceholders(filepath, user)
                If File.Exists(filepath) Then
                    Dim f As New System.IO.FileInfo(filepath)
                    Dim strm As System.IO.FileStream = f.OpenRead()
                    Dim len As Long = strm.Length
                    Dim data(CInt(len) - 1) As Byte
                    strm.Read(data, 0, CInt(len))
                    strm.Close()

                    NewValues.Clear()
                    NewValues.Add(data)
                    ' On success NewValues holds just the file's bytes and Result is left as it
                    ' was, normally Undefined, for the caller to decide.
                    Exit Sub
                Else
                    Result = ResultType.ValidationError
                    Detail = "File Not Found"
                End If

            Catch ex As Exception
                Result = ResultType.ValidationError
                Detail = "Error Loading file '" & filepath & "': " & ex.Message
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Expands the first &lt;attr&gt;…&lt;/attr&gt; placeholder using the named user property and
    ''' recurses on the text after it. For example, "x&lt;attr
    ''' transform=\"UPPER\"&gt;sn&lt;/attr&gt;y" with sn = "doe" yields "xDOEy".
    ''' </summary>
    Private Function replacePlaceholders(ByVal value As String, ByRef user As SyriVanADUser) As String

        Dim attrStartTag As Integer = value.IndexOf("<attr")
        Dim attrEndTag As Integer = value.IndexOf("</attr>")
        If attrEndTag > 0 Then
            ' Seven is the length of "</attr>", so attrEndTag now points just past the closing tag
            ' and the substring below includes it.
            attrEndTag += 7
        End If

        ' Returns the input unchanged when no "<attr" occurs or no closing tag follows the opening
        ' one.
        If attrStartTag < 0 Or attrEndTag < attrStartTag Then
            'no placeholders to replace
            Return value
        Else

            Dim placeHolder As String = value.Substring(attrStartTag, attrEndTag - attrStartTag)
            Dim prefix As String = value.Substring(0, attrStartTag)
            Dim suffix As String = ""
            If attrEndTag < value.Length Then
                suffix = value.Substring(attrEndTag, value.Length - attrEndTag)
            End If
            Dim xmlDoc As New XmlDocument
            Dim attributeValue As String

            ' The placeholder is parsed as an XML fragment, so malformed markup throws and the
            ' constructor reports it as a validation error.
            xmlDoc.LoadXml(placeHolder)
            Dim attrElement As XmlElement = xmlDoc("attr")
            Dim attrText As String = attrElement.InnerText


            Dim transform As String = ""
            Dim transform2 As String = ""
            Dim findText As String = ""
            Dim replaceWith As String = ""
            Dim prefixText As String = ""
            Dim postfixText As String = ""
            If attrElement.HasAttribute("transform") Then
                transform = attrElement.Attributes("transform").Value
            End If
            If attrElement.HasAttribute("transform2") Then
                transform2 = attrElement.Attributes("transform2").Value
            End If
            If attrElement.HasAttribute("findtext") Then
                findText = attrElement.Attributes("findtext").Value
            End If
            If attrElement.HasAttribute("replacewith") Then
                replaceWith = attrElement.Attributes("replacewith").Value
            End If
            If attrElement.HasAttribute("prefixtext") Then
                prefixText = attrElement.Attributes("prefixtext").Value
            End If
            If attrElement.HasAttribute("postfixtext") Then
                postfixText = attrElement.Attributes("postfixtext").Value
            End If


            ' A property the user lacks throws unless a nullvalue attribute supplies a fallback.
            If user.Properties.Contains(attrText) Then
                attributeValue = CStr(user.Properties.Item(attrText).Value)
            Else
                ' With nullvalue the fallback is used as is. Find/replace, transforms and
                ' prefixtext/postfixtext are not applied; later placeholders still are.
                If attrElement.HasAttribute("nullvalue") Then
                    attributeValue = attrElement.Attributes("nullvalue").Value
                    Return prefix & attributeValue & replacePlaceholders(suffix, user)
                Else
                    Throw New Exception("Attribute '" & attrText & "' not found")
                End If

            End If
            ' Steps run in a fixed order: find/replace, transform, transform2, then prefixtext and
            ' postfixtext wrap the result, so a transform such as LEFT never cuts into the added
            ' prefix or postfix.
            If findText <> "" Then
                attributeValue = attributeValue.Replace(findText, replaceWith)
            End If
            If transform <> "" Then
                attributeValue = applyTransform(transform, attributeValue)
            End If
            If transform2 <> "" Then
                attributeValue = applyTransform(transform2, attributeValue)
            End If
            ' Recursion handles each further placeholder in turn, so "<attr>givenName</attr>
            ' <attr>sn</attr>" expands both.
            If suffix.IndexOf("<attr") >= 0 Then
                suffix = replacePlaceholders(suffix, user)
            End If
            value = prefix & prefixText & attributeValue & postfixText & suffix
            Return value

        End If
    End Function
    ''' <summary>
    ''' Applies one named string operation; keywords are matched case-insensitively, and numeric
    ''' arguments that do not parse as integers throw.
    ''' </summary>
    Private Function applyTransform(ByVal transform As String, ByVal attributeValue As String) As String
        If transform.ToUpper.StartsWith("LEFT(") Then
            ' The count sits between "LEFT(" and the first ")": in "LEFT(3)" the ")" is at index
            ' 6, giving Substring(5, 1) = "3", so "Jonathan" becomes "Jon"; shorter values are
            ' left whole.
            Dim charCount As Integer = CType(transform.Substring(5, transform.IndexOf(")") - 5), Integer)

            If attributeValue.Length > charCount Then
                attributeValue = attributeValue.Substring(0, charCount)
            End If
        ElseIf transform.ToUpper.StartsWith("RIGHT(") Then
            ' "RIGHT(2)" keeps the last two characters, so "Jonathan" becomes "an".
            Dim charCount As Integer = CType(transform.Substring(6, transform.IndexOf(")") - 6), Integer)
            If attributeValue.Length > charCount Then
                attributeValue = attributeValue.Substring(attributeValue.Length - charCount, charCount)
            End If
        ElseIf transform.ToUpper.StartsWith("SUBSTRING(") Then
            ' SUBSTRING takes a zero-based start and a length; "*" as the length means the rest of
            ' the value, so "SUBSTRING(2,*)" on "Jonathan" gives start 2, length 6, result
            ' "nathan".
            Dim startpos As Integer = CType(transform.Substring(10, transform.IndexOf(",") - 10), Integer)
            Dim endpos As Integer = 0
            Dim endposString As String = transform.Substring(transform.IndexOf(",") + 1, transform.IndexOf(")") - transform.IndexOf(",") - 1)
            If endposString.Trim = "*" Then
                endpos = (attributeValue.Length - startpos)
            Else
                endpos = CType(endposString, Integer)
            End If
            ' A length running past the end is cut back, so "SUBSTRING(1,20)" on "abc" uses length
            ' 2 and returns "bc".
            If endpos + startpos > attributeValue.Length Then
                endpos = attributeValue.Length - startpos
            End If
            attributeValue = attributeValue.Substring(startpos, endpos)

        ElseIf transform.ToUpper = "UPPER" Then
            attributeValue = attributeValue.ToUpper
        ElseIf transform.ToUpper = "LOWER" Then
            attributeValue = attributeValue.ToLower
        ElseIf transform.ToUpper = "PROPERCASE" Then
            attributeValue = StrConv(attributeValue, VbStrConv.ProperCase)
        ElseIf transform.ToUpper = "LTRIM" Then
            attributeValue = attributeValue.TrimStart
        ElseIf transform.ToUpper = "RTRIM" Then
            attributeValue = attributeValue.TrimEnd
        ElseIf transform.ToUpper = "TRIM" Then
            attributeValue = attributeValue.Trim
        Else
            ' Unknown keywords throw, which the constructor records as a ValidationError.
            Throw New Exception("Transform option is not valid")
        End If

        Return attributeValue
    End Function
End Class

''' <summary>
''' Describes one requested change: target attribute, values, mode, value type, and optional
''' Instructions such as a "PATH:" file reference.
''' </summary>
<CLSCompliant(True)> Public Class BulkModifyTemplate
    Public Enum FrameworkTypes
        [String]
        Int32
        [Boolean]
        ByteArray
        [DateTime]
        IADsLargeInteger
        IADsDNWithString
        IADsDNWithBinary
        IADsSecurityDescriptor
        NotApplicable
        BrokenConnectionActions
        ReconnectionActions
    End Enum
    Public Enum ModifyModes
        Replace
        Append
        Remove
        Clear
        None
    End Enum
    Public Attribute As String
    Public NewValues As New ArrayList
    Public Instructions As String = ""
    Public ModifyMode As ModifyModes = ModifyModes.Replace
    ''' <summary>
    ''' Both constructors assign this from their optional parameter, which defaults to False, so the
    ''' True here applies only if neither constructor sets it.
    ''' </summary>
    Public ReplacePlaceHolders As Boolean = True
    Public FrameworkType As FrameworkTypes

    ''' <summary>
    ''' Stores the single value except in Clear mode, where NewValues stays empty.
    ''' </summary>
    Sub New(ByVal attribute As String, ByVal newValue As Object, ByVal type As FrameworkTypes, ByVal modifyMode As ModifyModes, Optional ByVal replacePlaceHolders As Boolean = False)
        Me.Attribute = attribute
        Me.FrameworkType = type
        If modifyMode <> ModifyModes.Clear Then
            Me.NewValues.Add(newValue)
        End If

        Me.ModifyMode = modifyMode
        Me.ReplacePlaceHolders = replacePlaceHolders
    End Sub
    ''' <summary>
    ''' Leaves NewValues empty, for callers that add values themselves or need none.
    ''' </summary>
    Sub New(ByVal attribute As String, ByVal type As FrameworkTypes, ByVal modifyMode As ModifyModes, Optional ByVal replacePlaceHolders As Boolean = False)
        Me.Attribute = attribute
        Me.FrameworkType = type
        Me.ModifyMode = modifyMode
        Me.ReplacePlaceHolders = replacePlaceHolders
    End Sub
End Class
