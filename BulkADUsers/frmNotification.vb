''' <summary>
''' Shows the result of a bulk run: a message, a window title, an error log, one of four icons and
''' four outcome counts. Each count is kept in a backing field, and its label is colored when the
''' count is positive and gray at zero. The text properties keep no state of their own; they read
''' and write the controls directly. The constructor fills every property after InitializeComponent,
''' and the OK button closes the form.
''' </summary>
Public Class frmNotification
    Public Property FailedCount() As Integer
        Get
            Return _failedCount
        End Get
        Set(ByVal value As Integer)
            _failedCount = value
            ' The label is rebuilt on each set; for example, 3 shows "Failed: 3" in red, and 0
            ' shows "Failed: 0" in gray.
            lblFailed.Text = "Failed: " & value.ToString
            If value > 0 Then
                lblFailed.ForeColor = Color.Red
            Else
                lblFailed.ForeColor = Color.Gray
            End If
        End Set
    End Property
    ''' <summary>
    ''' Only toggles visibility; setting NoChangeCount never shows or hides this label.
    ''' </summary>
    Public Property IsNoChangeVisible() As Boolean
        Get
            Return lblNoChange.Visible
        End Get
        Set(ByVal value As Boolean)
            lblNoChange.Visible = value
        End Set
    End Property

    Public Property SucceededCount() As Integer
        Get
            Return _succeededCount
        End Get
        Set(ByVal value As Integer)
            _succeededCount = value
            lblSucceeded.Text = "Succeeded: " & value.ToString
            If value > 0 Then
                lblSucceeded.ForeColor = Color.Green
            Else
                lblSucceeded.ForeColor = Color.Gray
            End If
        End Set
    End Property
    Public Property WarningCount() As Integer
        Get
            Return _warningCount
        End Get
        Set(ByVal value As Integer)
            _warningCount = value
            lblWarnings.Text = "Warnings: " & value.ToString
            If value > 0 Then
                ' Uses orange, built from RGB 255, 128, 0, because there is no named color for it
                ' here.
                lblWarnings.ForeColor = Color.FromArgb(255, 128, 0)
            Else
                lblWarnings.ForeColor = Color.Gray
            End If
        End Set
    End Property
    Public Property NoChangeCount() As Integer
        Get
            Return _noChangeCount
        End Get
        Set(ByVal value As Integer)
            _noChangeCount = value
            lblNoChange.Text = "No Change: " & value.ToString
            If value > 0 Then
                lblNoChange.ForeColor = Color.Blue
            Else
                lblNoChange.ForeColor = Color.Gray
            End If
        End Set
    End Property

    ''' <summary>
    ''' The count getters return these fields rather than parsing the label text.
    ''' </summary>
    Private _failedCount As Integer
    Private _succeededCount As Integer
    Private _warningCount As Integer
    Private _noChangeCount As Integer
    ''' <summary>
    ''' Reading returns whatever the label currently shows.
    ''' </summary>
    Public Property MessageText() As String
        Get
            Return lblNotification.Text
        End Get
        Set(ByVal value As String)
            lblNotification.Text = value
        End Set
    End Property
    Public Property ErrorLog() As String
        Get
            Return txtErrorLog.Text
        End Get
        Set(ByVal value As String)
            txtErrorLog.Text = value
        End Set
    End Property
    Public Property TitleText() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Remembers the last icon chosen, because the picture boxes alone would not report which one
    ''' was selected.
    ''' </summary>
    Dim _icon As NotificationIcons
    Public Property NotificationIcon() As NotificationIcons
        Get
            Return _icon
        End Get
        Set(ByVal value As NotificationIcons)
            _icon = value
            ' Each comparison shows one picture box and hides the other three; a value outside the
            ' enum hides all four.
            picSucceeded.Visible = (value = NotificationIcons.Succeeded)
            picError.Visible = (value = NotificationIcons.Failed)
            picInfo.Visible = (value = NotificationIcons.Information)
            picWarning.Visible = (value = NotificationIcons.Warning)
        End Set
    End Property

    Public Sub New(ByVal Icon As NotificationIcons, ByVal MessageText As String, ByVal TitleText As String, ByVal ErrorLog As String, ByVal SucceededCount As Integer, ByVal WarningCount As Integer, ByVal FailedCount As Integer, ByVal NoChangeCount As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' These assignments must follow InitializeComponent, because each setter writes to
        ' controls that it creates.
        Me.MessageText = MessageText
        Me.WarningCount = WarningCount
        Me.SucceededCount = SucceededCount
        Me.FailedCount = FailedCount
        Me.NoChangeCount = NoChangeCount
        Me.ErrorLog = ErrorLog
        Me.TitleText = TitleText
        Me.NotificationIcon = Icon

    End Sub
    ''' <summary>
    ''' The values serve only to pick which picture box is visible.
    ''' </summary>
    Public Enum NotificationIcons
        Information = 0
        Warning = 1
        Failed = 2
        Succeeded = 3
    End Enum

    Private Sub bttnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnOK.Click
        Me.Close()
    End Sub
End Class
