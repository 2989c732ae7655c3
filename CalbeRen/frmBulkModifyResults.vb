' Shows the results of a bulk modification of directory users, read from an XML log, and can roll
' those changes back. Setting BulkModifyLogFile starts bwkLoad, which parses the file and counts
' attribute results with XPath. Its completion fills the summary labels and sets loadPending,
' which Timer1 turns into a bwkLoadDetail run that builds a tree of users and attributes, filtered
' by the result checkboxes. A rollback runs on bwkRollback: it reapplies the logged old values
' user by user in descending Num order, writes a new log and opens that log in another instance of
' this form. The shared XmlDocument, the nodes array and pState carry data between the workers and
' the UI handlers, and IsBusy checks keep a new load from starting while one is running.
Imports System.Xml
Imports System.IO
Imports System.ComponentModel
Imports System.Threading
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Xml.XPath
Imports SolreNo


Public Class frmBulkModifyResults
    ''' <summary>
    ''' Colors for the labels, the notes line and the tree nodes; getXMLDetail compares node colors
    ''' against these fields to rank results, so the ranking depends on each of them being distinct.
    ''' </summary>
    Private warningColor As Color = Color.Tomato
    Private failureColor As Color = Color.Red
    Private successColor As Color = Color.Green
    Private noChangeColor As Color = Color.Blue
    Private neutralColor As Color = Color.Black
    Private validationErrorColor As Color = Color.Firebrick
    ''' <summary>
    ''' Loaded by bwkLoad on its worker thread, then read by bwkLoadDetail and bwkRollback;
    ''' BulkModifyLogFile waits for bwkLoadDetail before a new load replaces it.
    ''' </summary>
    Private xmlDoc As XmlDocument
    Private logFile As String
    Private usersCount As Integer
    ''' <summary>
    ''' Top-level user nodes built by getXMLDetail on the worker thread and added to tvLog in
    ''' bwkLoadDetail_RunWorkerCompleted; loadDetailAsync resets it to Nothing before each load.
    ''' </summary>
    Private nodes() As TreeNode
    ''' <summary>
    ''' True only while the completion handler copies nodes into tvLog, so Timer1_Tick does not
    ''' start another detail load in between.
    ''' </summary>
    Private isLoading As Boolean = False
    ''' <summary>
    ''' Set by displayXMLStats and by checkbox changes, and cleared by Timer1_Tick when it actually
    ''' starts loadDetailAsync.
    ''' </summary>
    Private loadPending As Boolean = False
    Private successCount As Integer = 0
    Private failedCount As Integer = 0
    Private warningsCount As Integer = 0
    Private noChangeCount As Integer = 0
    Private validationErrorCount As Integer = 0
    Private modDate As Date
    Private modUser As String
    Private modComputer As String
    ''' <summary>
    ''' Number of logged attributes named password, whatever their result; displayXMLStats compares
    ''' it with the other counts to decide whether Rollback is offered.
    ''' </summary>
    Private rollbackUnsupportedCount As Integer = 0
    ''' <summary>
    ''' Built by loadDetailAsync from the checked result boxes and read by getXMLDetail on the
    ''' worker thread.
    ''' </summary>
    Private detailXPath As String = ""
    Public ADBinding As SyriVanLDAPBinding
    ''' <summary>
    ''' Path of the log written by the last rollback, set at the end of rollbackAsync and opened by
    ''' bwkRollback_RunWorkerCompleted.
    ''' </summary>
    Private rollbackLog As String = ""

    'Must be called with ADBinding
    Sub New(ByVal ldapBinding As SyriVanLDAPBinding)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.ADBinding = ldapBinding
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Setting it loads a new log: it waits for any detail load, clears the tree and counts, then
    ''' starts bwkLoad; the detail tree follows later through loadPending and Timer1.
    ''' </summary>
    Public Property BulkModifyLogFile() As String
        Get
            Return logFile
        End Get
        Set(ByVal value As String)
            'If detail log is loading in background, wait until it is done before loading a new file
            While bwkLoadDetail.IsBusy
                ' IsBusy clears only when the completion runs on this thread, so messages are
                ' handled while waiting.
                Application.DoEvents()
                ' Sleeping 100 ms between message pumps keeps the wait from spinning the CPU.
                Threading.Thread.Sleep(100)
            End While

            logFile = value

            lblLogFile.Text = logFile

            tvLog.BeginUpdate()
            tvLog.Nodes.Clear()
            tvLog.EndUpdate()

            ' clearResults also runs displayXMLStats, which sets loadPending; Timer1_Tick holds
            ' that pending load until bwkLoad is no longer busy, so the detail tree is built from
            ' the new document.
            clearResults()
            ' Open stays off until the load below completes and displayXMLStats turns it on.
            bttnOpen.Enabled = False

            'Get all statistics from the log file      
            tsStatus.Text = "Loading log file, please wait..."
            ' Exceptions thrown while loading come back as e.Error in bwkLoad_RunWorkerCompleted.
            bwkLoad.RunWorkerAsync()

        End Set
    End Property

    ''' <summary>
    ''' Empty text hides the Errors tab; any other text shows it and switches to it, adding the tab
    ''' back if an earlier empty value removed it.
    ''' </summary>
    Public Property ErrorLog() As String
        Get
            Return txtErrors.Text
        End Get
        Set(ByVal value As String)
            txtErrors.Text = value

            If value = "" Then
                TabControl1.TabPages.Remove(tabErrors)
            Else
                If Not TabControl1.TabPages.Contains(tabErrors) Then
                    TabControl1.TabPages.Add(tabErrors)
                End If
                TabControl1.SelectTab(tabErrors)
            End If
        End Set
    End Property

    Private _defaultLogFileFolder As String = ""

    Public Property DefaultLogFileFolder() As String
        Get
            Return _defaultLogFileFolder
        End Get
        Set(ByVal value As String)
            ' The token match is case-sensitive, so only these two exact spellings expand; e.g.
            ' "%mydocuments%\Logs" becomes the user's Documents folder followed by \Logs.
            value = value.Replace("%mydocuments%", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            value = value.Replace("%my documents%", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            _defaultLogFileFolder = value
        End Set
    End Property

    ''' <summary>
    ''' Zeroes the counts and redraws the summary with them; the notes text is set after
    ''' displayXMLStats because that call writes its own no-modifications message when all counts
    ''' are zero.
    ''' </summary>
    Private Sub clearResults()
        successCount = 0
        failedCount = 0
        warningsCount = 0
        noChangeCount = 0
        validationErrorCount = 0
        rollbackUnsupportedCount = 0
        usersCount = 0

        displayXMLStats()
        txtInfo.Text = ""
        lblNotes.Text = "Loading XML log..."
    End Sub

    Private Sub bwkLoad_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkLoad.DoWork
        xmlDoc = New XmlDocument
        ' With no resolver, loading does not fetch external DTDs or entities that the file
        ' references.
        xmlDoc.XmlResolver = Nothing

        xmlDoc.Load(logFile)

        ' Runs on the worker thread, so it only fills fields; the labels are updated in the
        ' completion handler on the UI thread.
        getXMLStats()
    End Sub

    ''' <summary>
    ''' Counts attribute entries by result, not users: a user with three successful attributes adds
    ''' 3 to successCount, and only usersCount counts UserMod elements. The XPath result values are
    ''' the enum member names, so they match Result text written as those names.
    ''' </summary>
    Private Sub getXMLStats()
        Dim xpathSuccess As String
        Dim xpathFailed As String
        Dim xpathWarning As String
        Dim xpathNoChange As String
        Dim xpathValidationError As String
        Dim xpathUsers As String
        Dim xpathUnsupported As String

        Dim logNode As XmlNode = xmlDoc.SelectSingleNode("/SyriVanBulkModifyLog")

        ' The root must be SyriVanBulkModifyLog with Date, User and Computer attributes. CDate
        ' parses Date with the current culture.
        modDate = CDate(logNode.Attributes("Date").Value)
        modUser = logNode.Attributes("User").Value
        modComputer = logNode.Attributes("Computer").Value

        'Counts
        xpathSuccess = "/SyriVanBulkModifyLog/UserMod/Attribute[@Result=""" & _
            [Enum].GetName(GetType(BulkModifyResult.ResultType), BulkModifyResult.ResultType.Success) & _
             """]"

        xpathFailed = "/SyriVanBulkModifyLog/UserMod/Attribute[@Result=""" & _
            [Enum].GetName(GetType(BulkModifyResult.ResultType), BulkModifyResult.ResultType.Failure) & _
            """]"

        xpathWarning = "/SyriVanBulkModifyLog/UserMod/Attribute[@Result=""" & _
            [Enum].GetName(GetType(BulkModifyResult.ResultType), BulkModifyResult.ResultType.Warning) & _
            """]"

        xpathNoChange = "/SyriVanBulkModifyLog/UserMod/Attribute[@Result=""" & _
            [Enum].GetName(GetType(BulkModifyResult.ResultType), BulkModifyResult.ResultType.NoChange) & _
            """]"

        xpathValidationError = "/SyriVanBulkModifyLog/UserMod/Attribute[@Result=""" & _
            [Enum].GetName(GetType(BulkModifyResult.ResultType), BulkModifyResult.ResultType.ValidationError) & _
            """]"

        xpathUsers = "/SyriVanBulkModifyLog/UserMod"

        ' This filter ignores the Result value, so each entry counted here is also counted in one
        ' of the result totals above.
        xpathUnsupported = "/SyriVanBulkModifyLog/UserMod/Attribute[@Name=""password""]"

        successCount = xmlDoc.SelectNodes(xpathSuccess).Count
        failedCount = xmlDoc.SelectNodes(xpathFailed).Count
        warningsCount = xmlDoc.SelectNodes(xpathWarning).Count
        noChangeCount = xmlDoc.SelectNodes(xpathNoChange).Count
        validationErrorCount = xmlDoc.SelectNodes(xpathValidationError).Count
        rollbackUnsupportedCount = xmlDoc.SelectNodes(xpathUnsupported).Count

        usersCount = xmlDoc.SelectNodes(xpathUsers).Count

    End Sub

    Private Sub bwkLoad_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkLoad.RunWorkerCompleted

        ' displayXMLStats runs before the error check so that an error message replaces the
        ' summary note it writes; on error the counts hold whatever getXMLStats set before the
        ' exception.
        displayXMLStats()
        If e.Error IsNot Nothing Then
            lblNotes.Text = "The log file could not be loaded: " & e.Error.Message
            lblNotes.ForeColor = failureColor
        End If

        tsStatus.Text = "Ready"

    End Sub

    Private Sub displayXMLStats()
        'Load stats in gui
        lblDate.Text = "Modify Date:" & modDate
        lblUser.Text = "User:" & modUser
        lblComputer.Text = "Computer:" & modComputer

        ' Keeps the designer text up to and including the first colon and appends the count, e.g.
        ' "Successful: 0" with successCount 5 becomes "Successful: 5"; text without a colon is
        ' replaced by just a space and the number.
        lblSuccessful.Text = lblSuccessful.Text.Substring(0, lblSuccessful.Text.IndexOf(":") + 1) & " " & successCount
        lblFailed.Text = lblFailed.Text.Substring(0, lblFailed.Text.IndexOf(":") + 1) & " " & failedCount
        lblWarnings.Text = lblWarnings.Text.Substring(0, lblWarnings.Text.IndexOf(":") + 1) & " " & warningsCount
        lblNumUsers.Text = lblNumUsers.Text.Substring(0, lblNumUsers.Text.IndexOf(":") + 1) & " " & usersCount
        lblNoChange.Text = lblNoChange.Text.Substring(0, lblNoChange.Text.IndexOf(":") + 1) & " " & noChangeCount

        lblValidationErrors.Text = lblValidationErrors.Text.Substring(0, lblValidationErrors.Text.IndexOf(":") + 1) & " " & validationErrorCount

        'Color the links depending on whether there are warnings/failures ...
        If successCount > 0 Then
            lblSuccessful.ForeColor = successColor
        Else
            lblSuccessful.ForeColor = neutralColor
        End If

        If failedCount > 0 Then
            lblFailed.ForeColor = failureColor
        Else
            lblFailed.ForeColor = neutralColor
        End If

        If warningsCount > 0 Then
            lblWarnings.ForeColor = warningColor
        Else
            lblWarnings.ForeColor = neutralColor
        End If

        If noChangeCount > 0 Then
            lblNoChange.ForeColor = noChangeColor
        Else
            lblNoChange.ForeColor = neutralColor
        End If

        If validationErrorCount > 0 Then
            lblValidationErrors.ForeColor = validationErrorColor
        Else
            lblValidationErrors.ForeColor = neutralColor
        End If

        ' Rollback is offered when at least one Success, Failure or Warning entry exists and the
        ' password entries do not account for every counted entry; e.g. 2 password entries with 2
        ' successes disables it, and with 3 successes enables it.
        If successCount + failedCount + warningsCount > 0 Then
            If rollbackUnsupportedCount < validationErrorCount + successCount + failedCount + warningsCount Then
                bttnRollback.Enabled = True
            Else
                bttnRollback.Enabled = False
            End If

            If failedCount + warningsCount + validationErrorCount = 0 Then
                lblNotes.Text = "All modifications completed successfully"
                lblNotes.ForeColor = successColor
            Else
                lblNotes.Text = "One or more failures/warnings occurred.  Please click the 'Detail' tab to review."
                ' Failure is checked last, so its color wins when both warnings and failures
                ' exist.
                If warningsCount > 0 Then
                    lblNotes.ForeColor = warningColor
                End If

                If failedCount > 0 Then
                    lblNotes.ForeColor = failureColor
                End If
            End If

        ElseIf validationErrorCount > 0 Then
            bttnRollback.Enabled = False
            lblNotes.Text = "No modifications were made.  Validation errors occurred and user attributes were not modified.  The 'Rollback' option is not applicable."
            lblNotes.ForeColor = validationErrorColor

        Else
            bttnRollback.Enabled = False
            lblNotes.Text = "No modifications were made.  User property values already matched the new values specified.  The 'Rollback' option is not applicable."
            lblNotes.ForeColor = noChangeColor
        End If

        bttnOpen.Enabled = True
        ' Every stats refresh, including the one from clearResults, requests a detail reload;
        ' Timer1_Tick starts it once no worker is busy.
        loadPending = True
    End Sub

    ''' <summary>
    ''' Builds one TreeNode per UserMod matched by detailXPath into nodes, with a child per logged
    ''' attribute and OldValues/NewValues grandchildren. It runs on bwkLoadDetail's thread and
    ''' touches no controls, leaving tvLog to the completion handler.
    ''' </summary>
    Private Sub getXMLDetail()
        ' A progress state of its own, so a reload during a rollback leaves the rollback's counts
        ' and errors alone.
        Dim pState As New ProgressState

        Dim xnodes As XmlNodeList = xmlDoc.SelectNodes(detailXPath)

        pState.TotalItems = xnodes.Count

        Dim userNode As TreeNode
        Dim userxNode As XmlNode
        Dim childNode As TreeNode
        Dim attribResult As BulkModifyResult.ResultType
        Dim oldValuexNode As XmlNode
        Dim newValuexNode As XmlNode
        Dim oldValuesNode As TreeNode
        Dim newValuesNode As TreeNode
        Dim valueNode As TreeNode
        Dim valuexNode As XmlNode

        For Each userxNode In xnodes
            ' Grows nodes to ItemsProcessed + 1 elements, so the third user (ItemsProcessed 2)
            ' lands in nodes(2).
            ReDim Preserve nodes(pState.ItemsProcessed)

            userNode = New TreeNode
            userNode.Text = userxNode.Attributes("Path").Value
            ' These Tag strings are what tvLog_AfterSelect shows in txtInfo when a node is
            ' selected.
            userNode.Tag = "Path: " & userxNode.Attributes("Path").Value & vbCrLf & _
                "User GUID: " & userxNode.Attributes("UserGUID").Value

            For Each oldValuexNode In userxNode.SelectNodes("Attribute")
                childNode = New TreeNode
                childNode.Text = oldValuexNode.Attributes("Name").Value & " (" & oldValuexNode.Attributes("Mode").Value & ")"

                'Determine result type
                attribResult = [Enum].Parse(GetType(BulkModifyResult.ResultType), oldValuexNode.Attributes("Result").Value)
                ' The user node keeps the color of the worst result among its attributes, ranked
                ' Failure, Warning, ValidationError, Success, NoChange; e.g. Success, then
                ' ValidationError, then NoChange leaves it Firebrick. A new TreeNode starts with
                ' an empty color, so the first attribute always sets it.
                If attribResult = BulkModifyResult.ResultType.Failure Then
                    userNode.ForeColor = failureColor
                    childNode.ForeColor = failureColor
                ElseIf attribResult = BulkModifyResult.ResultType.Warning Then
                    If userNode.ForeColor <> failureColor Then
                        userNode.ForeColor = warningColor
                    End If
                    childNode.ForeColor = warningColor
                ElseIf attribResult = BulkModifyResult.ResultType.Success Then
                    If userNode.ForeColor <> failureColor And userNode.ForeColor <> warningColor _
                        And userNode.ForeColor <> validationErrorColor Then

                        userNode.ForeColor = successColor
                    End If
                    childNode.ForeColor = successColor
                ElseIf attribResult = BulkModifyResult.ResultType.ValidationError Then
                    If userNode.ForeColor <> failureColor And userNode.ForeColor <> warningColor Then

                        userNode.ForeColor = validationErrorColor
                    End If
                    childNode.ForeColor = validationErrorColor
                ElseIf attribResult = BulkModifyResult.ResultType.NoChange Then
                    If userNode.ForeColor <> failureColor And userNode.ForeColor <> warningColor _
                        And userNode.ForeColor <> successColor And userNode.ForeColor <> validationErrorColor Then

                        userNode.ForeColor = noChangeColor
                    End If
                    childNode.ForeColor = noChangeColor
                End If

                'Fill tag with info for user/attrib
                childNode.Tag = "Attribute Name: " & oldValuexNode.Attributes("Name").Value & vbCrLf & _
                    "Mode: " & oldValuexNode.Attributes("Mode").Value & vbCrLf & _
                    "Result: " & oldValuexNode.Attributes("Result").Value & vbCrLf & _
                    "Detail: " & oldValuexNode.Attributes("Detail").Value

                'Don't display old/new values if it is a password (we're not logging password values)
                If oldValuexNode.Attributes("Name").Value.ToLower <> "password" Then
                    ' Value nodes inherit the attribute's color, and the parent's Tag collects all
                    ' values one per line, so selecting OldValues shows the whole list.
                    oldValuesNode = New TreeNode("OldValues")
                    oldValuesNode.ForeColor = childNode.ForeColor

                    For Each valuexNode In oldValuexNode.SelectNodes("OldValues/Value")
                        valueNode = New TreeNode(valuexNode.InnerText)
                        oldValuesNode.Tag &= valuexNode.InnerText & vbCrLf
                        valueNode.Tag = valuexNode.InnerText
                        valueNode.ForeColor = childNode.ForeColor
                        oldValuesNode.Nodes.Add(valueNode)
                    Next

                    newValuesNode = New TreeNode("NewValues")
                    newValuesNode.ForeColor = childNode.ForeColor

                    For Each newValuexNode In oldValuexNode.SelectNodes("NewValues/Value")
                        valueNode = New TreeNode(newValuexNode.InnerText)
                        newValuesNode.Tag &= newValuexNode.InnerText & vbCrLf
                        valueNode.Tag = newValuexNode.InnerText
                        valueNode.ForeColor = childNode.ForeColor
                        newValuesNode.Nodes.Add(valueNode)
                    Next

                    childNode.Nodes.Add(oldValuesNode)
                    childNode.Nodes.Add(newValuesNode)
                Else
                    ' Password attributes get no value subtree and are drawn grey, but the user
                    ' node's color still reflects their result.
                    childNode.ForeColor = Color.Gray
                End If

                userNode.Nodes.Add(childNode)
            Next

            nodes(pState.ItemsProcessed) = userNode

            ' A cancelled run stops after storing the current user, so nodes holds the users built
            ' so far and the completion handler still shows them.
            If bwkLoadDetail.CancellationPending Then
                Exit For
            Else
                pState.ItemsProcessed += 1

                ' Progress is reported only when the whole percent rises, so there are about 100
                ' reports at most, however many users there are; see ProgressState.
                If pState.PercentComplete > pState.PreviousPercentComplete Then
                    bwkLoadDetail.ReportProgress(pState.PercentComplete, pState)
                End If
            End If
        Next

    End Sub

    Private Sub bwkLoadDetail_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkLoadDetail.DoWork
        Try
            ' Exceptions are caught here, so RunWorkerCompleted sees no e.Error and still adds
            ' whatever nodes were built.
            getXMLDetail()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub bwkLoadDetail_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwkLoadDetail.ProgressChanged
        Dim p As ProgressState = CType(e.UserState, ProgressState)

        ' The snapshot's ItemsProcessed counts finished users, so after the third of ten the
        ' status reads "Loading user 3 of 10".
        tsStatus.Text = "Loading user " & p.ItemsProcessed & " of " & p.TotalItems
        tsProgress.Value = p.PercentComplete

    End Sub

    ''' <summary>
    ''' Runs on the UI thread after each detail load, cancelled ones included, and is the only place
    ''' where nodes reach tvLog.
    ''' </summary>
    Private Sub bwkLoadDetail_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkLoadDetail.RunWorkerCompleted
        If Not nodes Is Nothing Then
            isLoading = True

            Try
                tvLog.BeginUpdate()
                tvLog.Nodes.Clear()
                tvLog.Nodes.AddRange(nodes)
                tvLog.EndUpdate()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            isLoading = False
        End If

        ' Cleared because the node whose Tag it showed has been replaced.
        txtInfo.Text = ""
        tsStatus.Text = "Ready"
        tsProgress.Visible = False
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Checkbox changes and stats refreshes only set loadPending. This 200 ms timer starts a
        ' reload once the previous detail worker has finished and the log is loaded, so several
        ' quick changes collapse into one load.
        If loadPending And Not bwkLoadDetail.IsBusy And Not bwkLoad.IsBusy And Not isLoading Then
            ' loadPending is cleared right after the start, so a change made while this load runs
            ' sets it again and triggers another load later.
            loadDetailAsync()
            loadPending = False
        End If

    End Sub

    ''' <summary>
    ''' Each checked box adds one XPath test on a user's Attribute results, and the tests are joined
    ''' with "or" into one UserMod predicate; unchecked boxes add nothing.
    ''' </summary>
    Private Sub loadDetailAsync()

        Dim xpathList As New ArrayList

        If chkSuccessful.Checked Then
            xpathList.Add("Attribute/@Result=""" & _
                [Enum].GetName(GetType(BulkModifyResult.ResultType), BulkModifyResult.ResultType.Success) & _
                 """")
        End If

        If chkFailed.Checked Then
            xpathList.Add("Attribute/@Result=""" & _
                [Enum].GetName(GetType(BulkModifyResult.ResultType), BulkModifyResult.ResultType.Failure) & _
                 """")
        End If

        If chkNoChange.Checked Then
            xpathList.Add("Attribute/@Result=""" & _
                [Enum].GetName(GetType(BulkModifyResult.ResultType), BulkModifyResult.ResultType.NoChange) & _
                 """")
        End If

        If chkValidationError.Checked Then
            xpathList.Add("Attribute/@Result=""" & _
                [Enum].GetName(GetType(BulkModifyResult.ResultType), BulkModifyResult.ResultType.ValidationError) & _
                 """")
        End If

        If chkWarning.Checked Then
            xpathList.Add("Attribute/@Result=""" & _
                [Enum].GetName(GetType(BulkModifyResult.ResultType), BulkModifyResult.ResultType.Warning) & _
                 """")
        End If

        tvLog.Nodes.Clear()

        nodes = Nothing

        ' With no box checked, the tree and nodes are emptied and no worker starts, so the
        ' progress bar and completion handler are not involved.
        If xpathList.Count = 0 Then
            Exit Sub
        End If

        detailXPath = ""

        Dim result As String
        For Each result In xpathList
            If detailXPath <> "" Then
                detailXPath &= " or "
            End If

            detailXPath &= result
        Next

        ' With Succeeded and Failed checked, this gives
        ' /SyriVanBulkModifyLog/UserMod[Attribute/@Result="Success" or
        ' Attribute/@Result="Failure"]. A user matches if any one of its attributes has a checked
        ' result, and getXMLDetail then shows all of that user's attributes, checked or not.
        detailXPath = "/SyriVanBulkModifyLog/UserMod[" & detailXPath & "]"

        tsProgress.Visible = True
        bwkLoadDetail.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Cancels any detail load first, since setting BulkModifyLogFile waits for that worker to
    ''' stop.
    ''' </summary>
    Private Sub bttnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOpen.Click
        bwkLoadDetail.CancelAsync()

        Dim openFile As New OpenFileDialog

        If _defaultLogFileFolder <> "" Then
            openFile.InitialDirectory = _defaultLogFileFolder
        Else
            MsgBox("Default Log File Folder Not Set")
        End If
        openFile.Filter = "XML Files|*.xml"
        openFile.ShowDialog()

        ' A cancelled dialog leaves FileName empty, so the current log stays loaded.
        If openFile.FileName <> "" Then
            bttnOpen.Enabled = False
            BulkModifyLogFile = openFile.FileName
        End If

    End Sub

    ''' <summary>
    ''' Sets only the default folder; ADBinding stays Nothing unless the caller assigns the public
    ''' field before a rollback.
    ''' </summary>
    Public Sub New(ByVal logFileFolder As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me._defaultLogFileFolder = logFileFolder

    End Sub

    Private Sub tvLog_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvLog.AfterSelect
        txtInfo.Text = e.Node.Tag
    End Sub

    ''' <summary>
    ''' Cancels the running detail load and marks a reload, which Timer1_Tick starts after the
    ''' cancelled worker has finished; several boxes toggled in one handler, as the link handlers
    ''' do, produce a single reload.
    ''' </summary>
    Private Sub chkResults_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSuccessful.CheckedChanged, chkFailed.CheckedChanged, chkWarning.CheckedChanged, chkNoChange.CheckedChanged, chkValidationError.CheckedChanged
        bwkLoadDetail.CancelAsync()
        loadPending = True
    End Sub

    ''' <summary>
    ''' Setting the boxes fires chkResults_CheckedChanged for each one that changes, which requests
    ''' a reload through Timer1; chkNoChange is left as it was.
    ''' </summary>
    Private Sub lnkFailures_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFailures.LinkClicked
        chkFailed.Checked = True
        chkWarning.Checked = False
        chkSuccessful.Checked = False
        chkValidationError.Checked = False

        TabControl1.SelectedTab = tabDetail

        'Select first failure
        If tvLog.Nodes.Count > 0 Then
            tvLog.Nodes(0).Expand()
            tvLog.SelectedNode = tvLog.Nodes(0).Nodes(0)
        End If
    End Sub

    Private Sub lnkWarnings_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWarnings.LinkClicked
        chkFailed.Checked = False
        chkWarning.Checked = True
        chkSuccessful.Checked = False
        chkValidationError.Checked = False

        TabControl1.SelectedTab = tabDetail

        'Select first warning
        If tvLog.Nodes.Count > 0 Then
            tvLog.Nodes(0).Expand()
            tvLog.SelectedNode = tvLog.Nodes(0).Nodes(0)
        End If
    End Sub

    Private Sub lnkValidationErrors_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkValidationErrors.LinkClicked
        chkFailed.Checked = False
        chkWarning.Checked = False
        chkSuccessful.Checked = False
        chkValidationError.Checked = True

        TabControl1.SelectedTab = tabDetail

        'Select first validation error
        If tvLog.Nodes.Count > 0 Then
            tvLog.Nodes(0).Expand()
            tvLog.SelectedNode = tvLog.Nodes(0).Nodes(0)
        End If
    End Sub

    Private Sub bttnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnClose.Click
        Me.Close()
    End Sub

    Private Sub bttnRollback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnRollback.Click
        rollback()
    End Sub

    Private Sub bttnExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnExpandAll.Click
        tvLog.ExpandAll()
    End Sub

    Private Sub bttnCollapse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnCollapse.Click
        tvLog.CollapseAll()
    End Sub

    ''' <summary>
    ''' Closing is refused while a rollback runs; otherwise the detail load is cancelled and
    ''' messages are pumped until both load workers finish, so their completion handlers run before
    ''' the form goes away.
    ''' </summary>
    Private Sub frmBulkModifyResults_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If bwkRollback.IsBusy Then
            MessageBox.Show("Please wait until the rollback operation has completed.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            e.Cancel = True
            Exit Sub
        End If

        If bwkLoadDetail.IsBusy Then
            bwkLoadDetail.CancelAsync()
        End If

        While bwkLoadDetail.IsBusy
            Application.DoEvents()
        End While

        While bwkLoad.IsBusy
            Application.DoEvents()
        End While
    End Sub

    Private Sub frmBulkModifyResults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Hides the Errors tab when ErrorLog had no text before the form loaded; later assignments
        ' go through the ErrorLog setter.
        If ErrorLog = "" Then
            TabControl1.TabPages.Remove(tabErrors)
        End If
    End Sub

    ''' <summary>
    ''' Disables Rollback and Open until bwkRollback_RunWorkerCompleted turns them back on, and
    ''' clears rollbackLog so that the path opened afterwards is this run's path.
    ''' </summary>
    Private Sub rollback()
        rollbackLog = ""
        lnkCancelRollback.Visible = True
        bttnRollback.Enabled = False
        bttnOpen.Enabled = False
        tsProgress.Value = 0
        tsProgress.Visible = True
        bwkRollback.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' For each user with any Success, Failure or Warning entry, builds Replace templates from the
    ''' logged old values, applies them through BulkModifyUser and records the outcome in a new log
    ''' created in the default folder.
    ''' </summary>
    Private Sub rollbackAsync()
        Dim newLog As New BulkModifyLog
        newLog.CreateNew(_defaultLogFileFolder, True)

        ' RunWorkerCompleted reads ErrorText from this reset instance.
        pState = New ProgressState

        Dim searchcriteria As String

        Dim node As XPathNodeIterator
        Dim navigator As XPathNavigator = xmlDoc.CreateNavigator()
        Dim compiledExpression As XPathExpression

        'Perform rollback in reverse order of modifications
        searchcriteria = "/SyriVanBulkModifyLog/UserMod[Attribute/@Result=""" & _
                        [Enum].GetName(GetType(BulkModifyResult.ResultType), BulkModifyResult.ResultType.Success) & _
                         """ or Attribute/@Result=""" & _
                        [Enum].GetName(GetType(BulkModifyResult.ResultType), BulkModifyResult.ResultType.Failure) & _
                         """ or Attribute/@Result=""" & _
                        [Enum].GetName(GetType(BulkModifyResult.ResultType), BulkModifyResult.ResultType.Warning) & """]"

        compiledExpression = navigator.Compile(searchcriteria)
        ' XmlDataType.Number sorts numerically, so Num values 1, 2 and 10 are processed as 10, 2,
        ' 1 rather than in text order.
        compiledExpression.AddSort("@Num", XmlSortOrder.Descending, XmlCaseOrder.None, "", XmlDataType.Number)
        node = navigator.Select(compiledExpression)

        pState.TotalItems = node.Count

        Dim userxNav As XPathNavigator
        Dim userGUIDString As String
        Dim userPath As String
        Dim templates As New List(Of BulkModifyTemplate)
        Dim attribxNav As XPathNavigator
        Dim result As String
        Dim attribName As String
        Dim frameworkTypeString As String
        Dim frameworkType As BulkModifyTemplate.FrameworkTypes
        Dim template As BulkModifyTemplate
        Dim oldValuexNav As XPathNavigator
        Dim oldValueString As String
        Dim user As SyriVanUserTools.SyriVanADUser
        Dim userGUID As Guid
        Dim bulkmod As BulkModifyUser

        While node.MoveNext
            userxNav = node.Current

            userGUIDString = userxNav.GetAttribute("UserGUID", "")
            ' New Guid throws on text that is not a GUID, which ends the rollback with e.Error.
            userGUID = New Guid(userGUIDString)
            userPath = userxNav.GetAttribute("Path", "")

            templates = New List(Of BulkModifyTemplate)

            ' Tries the logged path first and keeps that user only if its GUID matches the logged
            ' one, otherwise it looks the user up by GUID. In the Catch branch, a GUID mismatch or
            ' a failing GUID read sets user to Nothing, which is reported below as a missing user.
            Try
                'First try to use DN ...
                user = New SyriVanUserTools.SyriVanADUser(userPath, ADBinding)

                'Verify we got the correct user (by GUID)
                If user.Guid <> userGUID Then
                    'If not, try GUID
                    user = New SyriVanUserTools.SyriVanADUser(userGUID, ADBinding)
                End If
            Catch ex As Exception
                'If DN failed, try GUID
                user = New SyriVanUserTools.SyriVanADUser(userGUID, ADBinding)

                Try
                    If user.Guid <> userGUID Then
                        user = Nothing
                    End If
                Catch ex2 As Exception
                    user = Nothing
                End Try
            End Try

            For Each attribxNav In userxNav.SelectChildren("Attribute", "")
                result = attribxNav.GetAttribute("Result", "")

                ' Every result other than NoChange and ValidationError, Failure included, gets a
                ' template that replaces the attribute with its logged old values.
                Select Case [Enum].Parse(GetType(BulkModifyResult.ResultType), result)
                    Case BulkModifyResult.ResultType.NoChange, BulkModifyResult.ResultType.ValidationError
                        'Don't do anything -- nothing was modified
                    Case Else
                        'Do rollback 
                        attribName = attribxNav.GetAttribute("Name", "")

                        frameworkTypeString = attribxNav.GetAttribute("FrameworkType", "")

                        frameworkType = [Enum].Parse(GetType(BulkModifyTemplate.FrameworkTypes), frameworkTypeString)

                        template = New BulkModifyTemplate(attribName, frameworkType, BulkModifyTemplate.ModifyModes.Replace, False)
                        template.ReplacePlaceHolders = False
                        template.ModifyMode = BulkModifyTemplate.ModifyModes.Replace

                        ' Old values are converted back to the attribute's type: ByteArray values
                        ' are base64 text or an "ExternalFile:" reference into the zip beside the
                        ' log, and the two action enums are parsed by member name. An empty
                        ' OldValues list gives a template with no values.
                        For Each oldValuexNav In attribxNav.SelectSingleNode("OldValues").SelectChildren("Value", "")
                            oldValueString = oldValuexNav.Value

                            If frameworkType = BulkModifyTemplate.FrameworkTypes.ByteArray Then
                                'This is an external pointer
                                If oldValueString.StartsWith("ExternalFile:") Then
                                    ' Substring(13) removes the 13-character "ExternalFile:"
                                    ' prefix, leaving the zip entry name.
                                    template.NewValues.Add(getFile(oldValueString.Substring(13)))
                                Else
                                    template.NewValues.Add(Convert.FromBase64String(oldValueString))
                                End If
                            ElseIf frameworkType = BulkModifyTemplate.FrameworkTypes.BrokenConnectionActions Then
                                template.NewValues.Add([Enum].Parse(GetType(SyriVanUserTools.SyriVanADUser.BrokenConnectionActions), oldValueString))
                            ElseIf frameworkType = BulkModifyTemplate.FrameworkTypes.ReconnectionActions Then
                                template.NewValues.Add([Enum].Parse(GetType(SyriVanUserTools.SyriVanADUser.ReconnectionActions), oldValueString))
                            Else
                                template.NewValues.Add(oldValueString)
                            End If
                        Next

                        'Do not add password (cannot rollback passwords)
                        If attribName.ToLower <> "password" Then
                            ' The template is built before this check, so a password entry still
                            ' has its values parsed and is then dropped.
                            templates.Add(template)
                        End If

                End Select

            Next

            If templates.Count > 0 Then
                ' A missing user is reported only when there was something to restore; users whose
                ' entries were all passwords are skipped silently.
                If user Is Nothing Then
                    pState.AddError("User does not exist: " & userGUID.ToString & " | " & userPath)
                Else
                    bulkmod = New BulkModifyUser(user, templates)

                    bulkmod.ApplyModifications()

                    newLog.AddUser(bulkmod)
                End If
            End If

            If Not user Is Nothing Then
                user.Dispose()
            End If

            pState.ItemsProcessed += 1
            If pState.PercentComplete > pState.PreviousPercentComplete Then
                bwkRollback.ReportProgress(pState.PercentComplete, pState)
            End If
            ' Cancellation is checked after the user is applied and logged, so a cancelled
            ' rollback still closes a log that covers every user it processed.
            If bwkRollback.CancellationPending Then
                Exit While
            End If
        End While

        ' The path is read before Close, and bwkRollback_RunWorkerCompleted opens it in a new
        ' results form.
        rollbackLog = newLog.LogFilePath
        newLog.Close()

    End Sub

    Private Sub bwkRollback_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkRollback.DoWork
        rollbackAsync()
    End Sub

    Private Sub bwkRollback_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwkRollback.ProgressChanged
        Dim p As ProgressState = CType(e.UserState, ProgressState)

        tsProgress.Value = p.PercentComplete
        tsStatus.Text = "Rollback (" & p.ItemsProcessed & " of " & p.TotalItems & " users)"
    End Sub

    ''' <summary>
    ''' The new form gets pState.ErrorText, the missing users collected by rollbackAsync, as its
    ''' Errors tab; on failure no form opens, but the buttons are enabled again either way.
    ''' </summary>
    Private Sub bwkRollback_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkRollback.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            MessageBox.Show("Rollback failed: " & e.Error.Message, "Rollback", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("Rollback completed", "Rollback", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        lnkCancelRollback.Visible = False
        tsProgress.Visible = False
        tsStatus.Text = "Ready"
        If e.Error Is Nothing Then
            'Open result in new form
            Dim rollbackResults As New frmBulkModifyResults(ADBinding)
            rollbackResults.Text = "Rollback Results"
            rollbackResults.BulkModifyLogFile = rollbackLog
            rollbackResults.ErrorLog = pState.ErrorText
            rollbackResults.Show()
        End If
        bttnRollback.Enabled = True
        bttnOpen.Enabled = True

    End Sub

    ''' <summary>
    ''' Reads one entry from the zip beside the log, whose path drops the last four characters of
    ''' the log path and adds "_data", e.g. "C:\Logs\run.xml" becomes "C:\Logs\run_data". The buffer
    ''' is sized from the entry's uncompressed Size.
    ''' </summary>
    Private Function getFile(ByVal filename As String) As Byte()
        Dim zipFilePath As String
        Dim zip As ZipFile
        Dim entry As ZipEntry

        zipFilePath = Strings.Left(logFile, logFile.Length - 4) & "_data"

        zip = New ZipFile(zipFilePath)

        entry = zip.GetEntry(filename)

        Dim stream As Compression.Streams.InflaterInputStream
        stream = zip.GetInputStream(entry)

        Dim buffer As Byte() = New Byte(CInt(entry.Size) - 1) {}

        stream.Read(buffer, 0, entry.Size)

        stream.Close()

        zip.Close()

        Return buffer
    End Function

    ''' <summary>
    ''' Cancellation is requested only after confirmation; the worker stops after it finishes its
    ''' current user.
    ''' </summary>
    Private Sub lnkCancelRollback_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCancelRollback.LinkClicked
        If MessageBox.Show("Are you sure you want to cancel?", "Confirm Cancellation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            bwkRollback.CancelAsync()
        End If
    End Sub

    ''' <summary>
    ''' Shared between rollbackAsync and the rollback completion handler; getXMLDetail uses a local
    ''' of the same type.
    ''' </summary>
    Private pState As ProgressState
    ''' <summary>
    ''' As a Structure it is copied when boxed for ReportProgress, so the progress handlers read a
    ''' snapshot taken at the time of the call.
    ''' </summary>
    Public Structure ProgressState
        Public TotalItems As Integer
        Public ItemsProcessed As Integer
        Public ErrorText As String

        ''' <summary>
        ''' Returns 100 once ItemsProcessed reaches TotalItems, which also covers TotalItems 0
        ''' without dividing by zero; otherwise the percent is floored, e.g. 2 of 3 gives 66.
        ''' </summary>
        Public ReadOnly Property PercentComplete() As Integer
            Get
                If TotalItems <= ItemsProcessed Then
                    Return 100
                Else
                    Return Int(ItemsProcessed / TotalItems * 100)
                End If
            End Get

        End Property

        ''' <summary>
        ''' The percent for one item fewer, used to report only when the whole percent changes; e.g.
        ''' with 300 items, 1 and 2 processed both give 0, so item 2 is not reported, while item 3
        ''' gives 1 and is.
        ''' </summary>
        Public ReadOnly Property PreviousPercentComplete() As Integer
            Get
                If TotalItems <= ItemsProcessed - 1 Then
                    Return 100

                Else
                    Return Int((ItemsProcessed - 1) / TotalItems * 100)

                End If

            End Get

        End Property

        ''' <summary>
        ''' Appends one line per error; ErrorText starts as Nothing, which VB concatenation treats
        ''' as an empty string.
        ''' </summary>
        Public Sub AddError(ByVal strError As String)
            ErrorText &= strError & vbCrLf
        End Sub
    End Structure

End Class
