Imports System.Net
Imports System.IO
Imports System.Xml

Imports System.Text
Imports System.Collections.Specialized


Public Class Common
    Public Enum VersionCompare
        Current = 0
        Older = 1
        Newer = 2
        Unknown = 3
    End Enum

    ''' <summary>
    ''' Compares dotted numeric versions part by part and reports where thisVersion stands against
    ''' latestVersion. For this "1.2" and latest "1.3", the second part gives 2 &lt; 3, so the
    ''' result is Older.
    ''' </summary>
    Public Shared Function VersionCheck(ByVal latestVersion As String, ByVal thisVersion As String) As VersionCompare
        Try
            Dim thisV() As String = thisVersion.Split("."c)
            Dim thatV() As String = latestVersion.Split("."c)
            Dim maxIdx As Short
            ' maxIdx is the smaller upper bound, so the first loop only reads indexes that both
            ' arrays have.
            If (thatV.GetUpperBound(0) > thisV.GetUpperBound(0)) Then
                maxIdx = CShort(thisV.GetUpperBound(0))
            Else
                maxIdx = CShort(thatV.GetUpperBound(0))
            End If

            For i As Integer = 0 To maxIdx
                ' A non-numeric part makes CInt throw, and a Nothing argument makes Split throw.
                ' Both end in the catch and return Unknown.
                If (CInt(thisV(i)) < CInt(thatV(i))) Then
                    Return VersionCompare.Older
                End If
                If (CInt(thisV(i)) > CInt(thatV(i))) Then
                    Return VersionCompare.Newer
                End If
            Next

            ' Only latestVersion's extra parts are checked. For this "1.2" and latest "1.2.3", the
            ' extra 3 gives Older, while latest "1.2.0" gives Current.
            For i As Integer = maxIdx + 1 To thatV.GetUpperBound(0)
                If (CInt(thatV(i)) > 0) Then
                    Return VersionCompare.Older
                End If
            Next

            Return VersionCompare.Current
        Catch ex As Exception
            Return VersionCompare.Unknown
        End Try
    End Function

    ''' <summary>
    ''' Any exception while creating, sending or reading the request returns "", the same result as
    ''' an empty response body.
    ''' </summary>
    Public Shared Function ReadFromURL(ByVal url As String) As String
        Try
            Dim req As WebRequest = WebRequest.Create(url)
            Using rsp As WebResponse = req.GetResponse
                Using vReader As StreamReader = New StreamReader(rsp.GetResponseStream)
                    Dim contents As String = vReader.ReadToEnd
                    vReader.Close()
                    Return contents
                End Using
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Shared Sub OpenWebPage(ByVal url As String)
        Try
            System.Diagnostics.Process.Start(url)

        Catch ex As Exception
            ' Shows the URL in the message so the user can open it by hand.
            MessageBox.Show("Error loading web page. Please visit " & url, "Open Web Page", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' script becomes CSCRIPT's command line, so it holds the script file and its arguments,
    ''' resolved against workingDir.
    ''' </summary>
    Public Shared Function RunCScriptVBS(ByVal script As String, ByVal workingDir As String) As String
        Dim cscriptprocess As New System.Diagnostics.Process()

        cscriptprocess.StartInfo.UseShellExecute = False
        cscriptprocess.StartInfo.RedirectStandardOutput = True
        cscriptprocess.StartInfo.CreateNoWindow = True
        cscriptprocess.StartInfo.RedirectStandardError = True
        cscriptprocess.StartInfo.WorkingDirectory = workingDir
        cscriptprocess.StartInfo.FileName = "CSCRIPT"
        cscriptprocess.StartInfo.Arguments = script
        cscriptprocess.Start()

        Dim strOut, strErr As String
        ' Stderr is read in the background while stdout is read here. Reading the two streams one
        ' after the other could block if the child fills the unread pipe and waits for it to
        ' drain.
        Dim errTask As System.Threading.Tasks.Task(Of String) = cscriptprocess.StandardError.ReadToEndAsync()
        strOut = cscriptprocess.StandardOutput.ReadToEnd()
        strErr = errTask.Result
        cscriptprocess.WaitForExit()
        strOut = trimCommandLineOutput(strOut)

        ' Success is judged only by whether anything was written to stderr, not by the exit code.
        ' On failure, stderr comes first, then a separator line, then the trimmed stdout.
        If strErr <> "" Then
            strErr = "Script Result: Failed" + vbCrLf + strErr
            Return strErr + vbCrLf + vbCrLf + "*****************************" + vbCrLf + vbCrLf + strOut
        Else
            Return "Script Result: Succeeded*" + vbCrLf + strOut
        End If
    End Function

    Private Shared Function trimCommandLineOutput(ByVal strOut As String) As String
        trimCommandLineOutput = strOut

        Try
            Dim outputLines As New StringBuilder()

            For Each line As String In strOut.Split(CChar(vbCr))
                If (Not line.StartsWith("Microsoft (R) Windows Script Host Version")) _
                    AndAlso _
                    (line.IndexOf("Copyright (C) Microsoft Corporation") < 0) Then

                    outputLines.AppendLine(line)
                End If
            Next

            trimCommandLineOutput = outputLines.ToString().Trim()
        Catch ex As Exception
            trimCommandLineOutput = strOut
        End Try
    End Function

#Region "NameValueCollection To/From XML"

    ' XML document style....
    ' 
    ' <list>
    '   <Item Key='mail' Value='user@mail.example' />
    '   <Item Key='sn' Value='Surname'/>
    ' </list>
    Public Shared Function NameValueCollectionToXML(ByVal col As NameValueCollection) As String
        Dim s As New StringWriter
        ' Because the writer sits over a StringWriter, the XML declaration reports the
        ' StringWriter's UTF-16 encoding.
        Dim w As New XmlTextWriter(s)

        w.WriteStartDocument()

        w.WriteStartElement("list")

        For Each key As String In col.Keys
            w.WriteStartElement("Item")
            w.WriteAttributeString("Key", key)
            ' For a key with several values, the NameValueCollection indexer returns them joined
            ' by commas, so they are written as one attribute.
            w.WriteAttributeString("Value", col(key))
            w.WriteEndElement()
        Next

        w.WriteEndElement()

        w.WriteEndDocument()

        w.Flush()
        ' Flush and Close come before s is read, so the closing tags are in the returned string.
        w.Close()

        NameValueCollectionToXML = s.ToString()
    End Function

    Public Shared Function XMLToNameValueCollection(ByRef xmlDoc As XmlDocument) As NameValueCollection
        Dim vCollection As New NameValueCollection

        If (xmlDoc Is Nothing) Then
            ' With no document, the result is a default mapping of two attributes.
            vCollection.Add("sn", "Surname")
            vCollection.Add("givenName", "First Name")
        Else
            For Each itemNode As XmlNode In xmlDoc.SelectNodes("list/Item")
                Try
                    ' A missing Value attribute makes this line throw, so the catch uses the
                    ' element's text as the value instead.
                    vCollection.Add(itemNode.Attributes("Key").Value, itemNode.Attributes("Value").Value)
                Catch ex As Exception
                    ' Just in case someone typed the mapping into the config by hand...send it in straight, no attributes
                    vCollection.Add(itemNode.Attributes("Key").Value, itemNode.InnerText)
                End Try
            Next
        End If

        Return vCollection
    End Function
#End Region

End Class
