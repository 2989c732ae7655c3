' An About dialog that shows the product name, version, icon, notice and registration email, and
' checks a remote address in the background for the latest version. Setting VersionCheckURL starts
' BackgroundWorker1, whose DoWork stores the downloaded text in latestVersion. The completion
' handler then stops Timer1, compares that text with thisVersion through Common.VersionCheck, and
' recolours the labels. Because the comparison reads thisVersion, Version should be assigned
' before VersionCheckURL. Version and IsBetaVersion both rebuild lblVersion, so the BETA suffix
' comes out right whichever is set first.
#Region " Option Statements "

Option Explicit On
Option Infer Off

#End Region

#Region " Imports "

Imports System.Security.Permissions
Imports System.ComponentModel
Imports System.Threading

#End Region

Public Class frmAbout

    Private latestVersion As String = ""
    Private thisVersion As String = ""
    Private _versionCheckURL As String = ""
    Private _isBeta As Boolean

#Region " Link clicks "

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        OpenEmail("developer@vendor.example")
    End Sub

#End Region

    ''' <summary>
    ''' Builds a mailto URI and passes it to the shell, returning False if Process.Start throws. For
    ''' example, OpenEmail("a@b", "Hi", "Yo") yields "mailto:a@b?subject=Hi&amp;body=Yo".
    ''' </summary>
    Public Function OpenEmail(ByVal EmailAddress As String, Optional ByVal Subject As String = "", Optional ByVal Body As String = "") As Boolean
        Dim eml As String = EmailAddress  ' Email Address

        ' Check to see if it starts with mailto: if it does leave it alone
        If LCase(Strings.Left(eml, 7)) <> "mailto:" Then
            eml = "mailto:" & eml
        End If

        ' Check to see if there is a subject add it on "?subject=abc""
        If Subject <> "" Then eml = eml & "?subject=" & Subject

        ' Check to see if there is a body and add it on  " & body=pqr"
        If Body <> "" Then
            ' The body opens the query with "?" when no subject was added, and otherwise joins it
            ' with "&".
            eml = eml & IIf(Subject = "", "?", "&") & "body=" & Body
        End If

        ' Now Open the Address
        Try
            Process.Start(eml)
            Return True
        Catch
            Return False
        End Try
    End Function

#Region " Form Load "

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs when the form is first shown, so it overwrites any VersionDiffersNotice
        ' assigned before then.
        lblVersionDiffers.Text = "Your version of " & My.Application.Info.ProductName & "" & _
        " appears to be out of date.  Please check the website for updates."

        Dim licpath As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "SyriVan.lic")

        ' Any exception while reading the license, including a missing file, shows the
        ' unregistered text instead.
        Try
            Dim wsl As New SyriVanReg(licpath)
            RegisteredTo = wsl.Email
        Catch ex As Exception
            RegisteredTo = "Unknown/Not Registered"
        End Try

    End Sub

#End Region

#Region " OK bttn_click"

    Private Sub bttnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOK.Click
        Me.Close()
    End Sub

#End Region

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Appends one dot per tick and resets once the text passes 30 characters. The 20-character
        ' message grows by eleven dots to 31 characters, then restarts on the next tick.
        If lblLatestVersion.Text.Length > 30 Or lblLatestVersion.Text.Length = 0 Then
            lblLatestVersion.Text = "Checking for updates"
        Else
            lblLatestVersion.Text = lblLatestVersion.Text & "."
        End If
    End Sub

#Region " Background worker DoWork / Complete "

    ''' <summary>
    ''' Runs on a worker thread and only stores the result in the field. The completed handler reads
    ''' it back on the UI thread, where touching controls is allowed.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        latestVersion = Common.ReadFromURL(_versionCheckURL)
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Timer1.Enabled = False

        ' An empty result counts as a failed download, so the comparison is skipped and lblVersion
        ' gets no suffix or colour.
        If latestVersion = "" Then
            latestVersion = "Unknown - Error"
            lblLatestVersion.Text = latestVersion
            lblLatestVersion.ForeColor = Drawing.Color.Red
            Exit Sub
        End If

        ' The Older and Unknown cases reveal lblVersionDiffers and grow the form by 40 pixels to
        ' make room for it.
        Select Case Common.VersionCheck(latestVersion, thisVersion)
            Case Common.VersionCompare.Current
                Me.lblVersion.Text = Me.lblVersion.Text & "  OK"
                Me.lblVersion.ForeColor = System.Drawing.Color.Green
            Case Common.VersionCompare.Older
                Me.lblVersion.ForeColor = System.Drawing.Color.Red
                Me.lblVersionDiffers.Visible = True
                Me.Height += 40
            Case Common.VersionCompare.Newer
                Me.lblVersion.Text = Me.lblVersion.Text & " (Newer)"
                Me.lblVersion.ForeColor = System.Drawing.Color.Blue
            Case Common.VersionCompare.Unknown
                Me.lblVersion.Text = Me.lblVersion.Text & " (Check Failed)"
                Me.lblVersion.ForeColor = System.Drawing.Color.Red
                Me.lblVersionDiffers.Visible = True
                Me.Height += 40
        End Select
        Me.lblLatestVersion.Text = latestVersion
        Me.lblLatestVersion.ForeColor = System.Drawing.Color.Black
    End Sub

#End Region

    Private Sub picDonate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picDonate.Click
        Common.OpenWebPage("http://www.vendor.example/contribute.aspx")
    End Sub

    Private Sub chkCheckForNewVersionsOnStartup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCheckForNewVersionsOnStartup.CheckedChanged
        ' Saving here writes every current My.Settings value, not only this option.
        My.Settings.Save()
    End Sub

#Region " Properties "

    ''' <summary>
    ''' The setter rebuilds the label from thisVersion each time, so toggling the flag repeatedly
    ''' never stacks BETA suffixes.
    ''' </summary>
    Public Property IsBetaVersion As Boolean
        Set(ByVal value As Boolean)
            _isBeta = value
            Me.lblVersion.Text = Me.thisVersion
            If value Then Me.lblVersion.Text = Me.lblVersion.Text & " BETA"
        End Set
        Get
            Return _isBeta
        End Get
    End Property

    Public Property Version As String
        Set(ByVal value As String)
            Me.lblVersion.Text = value
            If IsBetaVersion Then Me.lblVersion.Text = Me.lblVersion.Text & " BETA"
            ' The completed handler compares against thisVersion, so this must be set before a
            ' check finishes.
            Me.thisVersion = value
        End Set
        Get
            Return thisVersion
        End Get
    End Property

    Public Property VersionCheckURL As String
        Set(ByVal value As String)
            ' RunWorkerAsync throws while the worker is busy, so this waits for any running check.
            ' It pumps messages every 200 ms so the UI stays responsive and the completed handler
            ' can run.
            Do While BackgroundWorker1.IsBusy
                Application.DoEvents()
                Threading.Thread.Sleep(200)
            Loop

            _versionCheckURL = value
            BackgroundWorker1.RunWorkerAsync()
        End Set
        Get
            Return _versionCheckURL
        End Get
    End Property

    ''' <summary>
    ''' The property is untyped, so it holds an Object, and CBool converts the incoming value. A
    ''' string such as "abc" would raise InvalidCastException.
    ''' </summary>
    Public Property CheckForNewVersionsOnStartUp()
        Set(ByVal value)
            Me.chkCheckForNewVersionsOnStartup.Checked = CBool(value)
        End Set
        Get
            Return Me.chkCheckForNewVersionsOnStartup.Checked
        End Get
    End Property

    Public Property ApplicationName() As String
        Set(ByVal value As String)
            Me.lblProduct.Text = value
        End Set
        Get
            Return Me.lblProduct.Text
        End Get
    End Property

    Public Property AppIcon32x32() As Image
        Set(ByVal value As Image)
            Me.picIcon.Image = value
        End Set
        Get
            Return Me.picIcon.Image
        End Get
    End Property

    Public Property Notice As String
        Set(ByVal value As String)
            Me.lblNotice.Text = value
        End Set
        Get
            Return Me.lblNotice.Text
        End Get
    End Property

    ''' <summary>
    ''' Load fills this from the license file, replacing any value assigned before the form is
    ''' shown.
    ''' </summary>
    Public Property RegisteredTo As String
        Set(ByVal value As String)
            Me.lblUserEmail.Text = value
        End Set
        Get
            Return Me.lblUserEmail.Text
        End Get
    End Property

    Public Property VersionDiffersNotice As String
        Set(ByVal value As String)
            Me.lblVersionDiffers.Text = value
        End Set
        Get
            Return Me.lblVersionDiffers.Text
        End Get
    End Property

#End Region

End Class
