' Holds the state and controls of a Windows Forms window for working on a list of directory users
' in bulk. The window keeps a binding, a user table, a password generator and a log, next to a
' status area with a progress bar and a cancel link. There are two background workers, image
' buttons and menus for enabling, disabling, unlocking, refreshing and exporting users. The
' constructor builds the controls, and Dispose releases them.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel.Design
Imports System.Drawing.Imaging
Imports CalbeRen
Imports SolreNo
Imports System.DirectoryServices


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBulkADUsers
    Inherits System.Windows.Forms.Form

    Private adBinding As SyriVanLDAPBinding                    'binding object to the LDAP server / domain
    Private propertiesToLoad As System.Collections.Specialized.NameValueCollection      'the properties that should be loaded in memory
    Public MinPasswordLength As Integer                         'the minimum length for the password
    ''' <summary>
    ''' Created with the form, so the table exists before InitializeComponent runs and is never
    ''' Nothing. Code that loads users fills this one shared table rather than replacing it.
    ''' </summary>
    Private dtUsers As New DataTable("Users")                   'datatable that holds the list of users
    Private passwordGen As New PasswordGenerator                'generates passwords
    Private bmLog As New BulkModifyLog                          'logging utility
    ''' <summary>
    ''' Stored without a leading dot, so a dot must be added when building a file name from it.
    ''' </summary>
    Private msExcelExtension As String = "xls"
    ''' <summary>
    ''' Has no initializer, so it is Nothing until something assigns it. Any lookup must check for
    ''' Nothing first.
    ''' </summary>
    Private excludedUsers As Hashtable
    ''' <summary>
    ''' A class-level Dim is Private, like the fields above. The explicit Nothing matches the
    ''' default, so a check for Nothing shows whether an instance has been made yet.
    ''' </summary>
    Dim getUsersInfo As AcquireUserInfo = Nothing
    ''' <summary>
    ''' Also Private, and also Nothing until assigned.
    ''' </summary>
    Dim updateInfo As UpdateUserInfo

    ''' <summary>
    ''' Field initializers have already run when the body starts. InitializeComponent must come
    ''' first so the WithEvents controls below exist before any other code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when called from the finalizer, and then managed objects must not be
        ' touched. components stays Nothing when the designer added no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always called, even when components is Nothing, so the base form still releases its
        ' window handle.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a new instance moves the
    ''' handlers to it.
    ''' </summary>
    Friend WithEvents pnlStatus As System.Windows.Forms.Panel
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents pbStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents lnkCancel As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlStatusData As System.Windows.Forms.Panel
    Friend WithEvents picUsers As System.Windows.Forms.PictureBox
    Friend WithEvents picUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents picEnable As System.Windows.Forms.PictureBox
    Friend WithEvents picDisable As System.Windows.Forms.PictureBox
    Friend WithEvents picUnlock As System.Windows.Forms.PictureBox
    Friend WithEvents picPasswords As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Runs the user update off the UI thread. Its ProgressChanged and RunWorkerCompleted events
    ''' come back on the UI thread when it is started from there, so that is where the status panel,
    ''' label and progress bar can be updated.
    ''' </summary>
    Friend WithEvents bwkUpdateUsers As System.ComponentModel.BackgroundWorker
    Friend WithEvents picMove As System.Windows.Forms.PictureBox
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents tsView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolbarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasswordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserAttributesInGridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents picScript As System.Windows.Forms.PictureBox
    Friend WithEvents EnableUsersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisableUsersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditInExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CSVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TABSeperatedTXTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MicrosoftExcelXLSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnlockUsersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblStatusDetail As System.Windows.Forms.Label
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasswordGenerationOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesToLoadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UseFriendlyNamesInGridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A separate worker, so it can run alongside bwkUpdateUsers. Each worker allows one run at a
    ''' time, and RunWorkerAsync throws while IsBusy is True.
    ''' </summary>
    Friend WithEvents bwkVersionCheck As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
