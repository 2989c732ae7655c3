''' <summary>
''' Builds the log folder path from settings and audit messages for the Windows event log.
''' LogFileFolder expands %mydocuments% in the configured path and creates the folder when its
''' parent exists. When asked to resolve, it opens the configuration dialog and calls itself again
''' until a folder exists. LogEntry formats operation, operator, user and status, then writes the
''' entry only when the audit setting for that entry type is on.
''' </summary>
Public Class Common
    Public Shared Function LogFileFolder(ByVal resolve As Boolean) As String
        Dim retVal As String = My.Settings.BulkModifyLogsPath
        Try
            retVal = retVal.Replace("%mydocuments%", My.Computer.FileSystem.SpecialDirectories.MyDocuments)
        Catch ex As Exception

        End Try

        ' A trailing backslash is trimmed so GetDirectoryName returns the parent folder, e.g.
        ' "C:\Logs\" becomes "C:\Logs", whose parent is "C:\".
        If retVal.EndsWith("\") Then
            retVal = retVal.Substring(0, retVal.Length - 1)
        End If

        If IO.Directory.Exists(retVal) Then
            Return retVal
        ElseIf IO.Directory.Exists(IO.Path.GetDirectoryName(retVal)) Then
            Try
                IO.Directory.CreateDirectory(retVal)
            Catch ex As Exception

            End Try
        End If

        If IO.Directory.Exists(retVal) Then
            Return retVal
        ElseIf resolve Then
            MessageBox.Show("Please select a folder for storing log files.", "Error checking log folder", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Dim bc As New frmBulkConfig
            bc.ShowDialog()
            ' The recursion repeats the whole check with the settings as changed by the dialog,
            ' and keeps prompting until a folder exists.
            Return LogFileFolder(resolve)
        Else
            Return ""
        End If

    End Function

    Public Shared Sub LogEntry(ByVal operation As String, ByVal user As String, ByVal status As String, ByVal evtType As System.Diagnostics.EventLogEntryType)
        LogEntry("Operation: " & operation & vbCrLf & "Operator: " & Environment.UserName & vbCrLf & "User: " & user & vbCrLf & "Status: " & status, evtType)
    End Sub

    Private Shared Sub LogEntry(ByVal message As String, ByVal type As System.Diagnostics.EventLogEntryType)
        ' Error and FailureAudit entries depend on AuditFailedEvents, Information and SuccessAudit
        ' on AuditSuccessfulEvents; Warning entries match no branch and are never written.
        If (My.Settings.AuditFailedEvents And type = EventLogEntryType.Error) Or _
            (My.Settings.AuditSuccessfulEvents And type = EventLogEntryType.Information) Or _
            (My.Settings.AuditFailedEvents And type = EventLogEntryType.FailureAudit) Or _
            (My.Settings.AuditSuccessfulEvents And type = EventLogEntryType.SuccessAudit) Then
            Dim logEvents As New EventLog("ApplicationLog", "localhost")
            ' The entry is written under the "BulkPasswordControl" source through the shared
            ' WriteEntry call.
            EventLog.WriteEntry("BulkPasswordControl", message, type)
        End If
    End Sub


End Class
