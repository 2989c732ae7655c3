' Declares the state of a tabbed Windows Forms dialog: a TabControl with general, address,
' account, profile, telephones, organization, logon-hours and member-of pages, the controls on
' them, and a few plain fields. Every control is a Friend WithEvents field, so a Handles clause on
' any method of this partial class attaches to that control's events, and the handlers move to a
' new instance if the field is reassigned. Besides controls, the form holds a manager
' distinguished-name string, a country BindingSource, a reference to a static-routes form, a
' background worker, an attribute list and the LDAP binding exposed through ADBinding.
Imports System.IO
Imports System.DirectoryServices
Imports System.Security.Principal
Imports ActiveDs
Imports SolreNo
Imports SolreNo.WinAPI
Imports System.Text.RegularExpressions

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBulkModify
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' TabC is the only TabControl declared here, and every TabPage field below is named as one of
    ''' its pages, so adding a page means declaring a new TabPage field alongside these.
    ''' </summary>
    Friend WithEvents TabC As System.Windows.Forms.TabControl
    Friend WithEvents tabLogonHours As System.Windows.Forms.TabPage
    Friend WithEvents chkLogonHoursEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents tabAccount As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Account flags are declared in pairs sharing a suffix, chkEnableX next to chkX (for example
    ''' chkEnableUseDES and chkUseDES); rename both members of a pair together so the pairing stays
    ''' readable.
    ''' </summary>
    Friend WithEvents chkEnableUserMustChangePassword As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserMustChangePassword As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUserCannotChangePassword As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableUserCannotChangePassword As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccountIsTrusted As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableAccountIsTrusted As System.Windows.Forms.CheckBox
    Friend WithEvents chkSmartCardIsRequired As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableSmartCardIsRequired As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccountIsDisabled As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableAccountIsDisabled As System.Windows.Forms.CheckBox
    Friend WithEvents chkReversibleEncryption As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableReversibleEncryption As System.Windows.Forms.CheckBox
    Friend WithEvents chkPasswordNeverExpires As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnablePasswordNeverExpires As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableDoNotRequireKerberos As System.Windows.Forms.CheckBox
    Friend WithEvents chkDoNotRequireKerberos As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableUseDES As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseDES As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccountIsSensitive As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableAccountIsSensitive As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' LogonHours1 is typed as the program's own SyriVanADLogonHours control rather than a standard
    ''' WinForms control, and bttnLogonHours and chkLogonHoursEnabled are declared beside it on the
    ''' logon-hours page.
    ''' </summary>
    Friend WithEvents LogonHours1 As SyriVanADLogonHours
    Friend WithEvents bttnLogonHours As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpAccountExpires As System.Windows.Forms.GroupBox
    Friend WithEvents dtmAccountExpires As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' RadioButtons are mutually exclusive only among siblings in the same parent container, so
    ''' optExpireEndOf and optNeverExpire exclude each other only while they share a container such
    ''' as grpAccountExpires.
    ''' </summary>
    Friend WithEvents optExpireEndOf As System.Windows.Forms.RadioButton
    Friend WithEvents optNeverExpire As System.Windows.Forms.RadioButton
    Friend WithEvents chkEnableAccountExpires As System.Windows.Forms.CheckBox
    Friend WithEvents bttnOK As System.Windows.Forms.Button
    Friend WithEvents bttnCancel As System.Windows.Forms.Button
    Friend WithEvents lnkUPN_sAMAccountName As System.Windows.Forms.LinkLabel
    Friend WithEvents lnksAMAccountName As System.Windows.Forms.LinkLabel
    Friend WithEvents chkUPNConflictResolution As System.Windows.Forms.CheckBox
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lnkCN_FirstNameLastName As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCN_LastNameFirstName As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDisplayName_FirstNameLastName As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDisplayName_LastNameFirstName As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tabAddress As System.Windows.Forms.TabPage
    Friend WithEvents tabProfile As System.Windows.Forms.TabPage
    Friend WithEvents tabTelephones As System.Windows.Forms.TabPage
    Friend WithEvents tabOrganization As System.Windows.Forms.TabPage
    Friend WithEvents tabMemberOf As System.Windows.Forms.TabPage
    Friend WithEvents chkEnableCountry As System.Windows.Forms.CheckBox
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtHomeFolder As System.Windows.Forms.TextBox
    Friend WithEvents chkEnableHomeDrive As System.Windows.Forms.CheckBox
    Friend WithEvents cboHomeDrive As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlManager As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents grpAction As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' optNone and optRemove are RadioButtons too, so they only exclude each other while they share
    ''' grpAction as parent.
    ''' </summary>
    Friend WithEvents optNone As System.Windows.Forms.RadioButton
    Friend WithEvents optRemove As System.Windows.Forms.RadioButton
    Friend WithEvents chkStartProgramAtLogon As System.Windows.Forms.CheckBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents chkEnableDefaultToMainPrinter As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableConnectPrinters As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableConnectDrives As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefaultToMainPrinter As System.Windows.Forms.CheckBox
    Friend WithEvents chkConnectPrinters As System.Windows.Forms.CheckBox
    Friend WithEvents chkConnectDrives As System.Windows.Forms.CheckBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents chkClearUserParameters As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    ''' <summary>
    ''' svsTSProfilePath uses the program's own SingleValuedString control type instead of a plain
    ''' TextBox like txtTSHomeFolder and txtTSLocalPath.
    ''' </summary>
    Friend WithEvents svsTSProfilePath As SingleValuedString
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents chkEnableAllowLogon As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowLogon As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents chkClearTSHomeFolder As System.Windows.Forms.CheckBox
    Friend WithEvents txtTSLocalPath As System.Windows.Forms.TextBox
    Friend WithEvents chkTSLocalPath As System.Windows.Forms.CheckBox
    Friend WithEvents cboTSHomeDrive As System.Windows.Forms.ComboBox
    Friend WithEvents txtTSHomeFolder As System.Windows.Forms.TextBox
    Friend WithEvents chkTSConnect As System.Windows.Forms.CheckBox
    Friend WithEvents lnkTSHomeFolder As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTSProfile As System.Windows.Forms.LinkLabel
    Friend WithEvents Label55 As System.Windows.Forms.Label
    ''' <summary>
    ''' End, Idle and Active limits each get a days, hours and minutes NumericUpDown plus a Never
    ''' checkbox. VB names are case-insensitive, so NumEndMin and numEndMin refer to the same field.
    ''' </summary>
    Friend WithEvents NumEndMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents numEndHours As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents numEndDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkEndNever As System.Windows.Forms.CheckBox
    Friend WithEvents chkIdleNever As System.Windows.Forms.CheckBox
    Friend WithEvents numIdleMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents numIdleHours As System.Windows.Forms.NumericUpDown
    Friend WithEvents numIdleDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents chkActiveNever As System.Windows.Forms.CheckBox
    Friend WithEvents numActiveMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents numActiveHours As System.Windows.Forms.NumericUpDown
    Friend WithEvents numActiveDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    ''' <summary>
    ''' dnManager and dnOther share the program's DistinguishedName control type but are separate
    ''' instances, one in pnlManager and one in grpDNEditor.
    ''' </summary>
    Friend WithEvents dnManager As DistinguishedName
    Friend WithEvents grpDNEditor As System.Windows.Forms.GroupBox
    Friend WithEvents dnOther As DistinguishedName
    Friend WithEvents grpMVDN As System.Windows.Forms.GroupBox
    Friend WithEvents MultiValuedDN1 As MultiValuedDN
    Friend WithEvents Label62 As System.Windows.Forms.Label
    ''' <summary>
    ''' DoWork of a BackgroundWorker runs on a thread-pool thread, so it must not touch the controls
    ''' above directly. ProgressChanged and RunWorkerCompleted return to the UI thread when
    ''' RunWorkerAsync is called from it.
    ''' </summary>
    Friend WithEvents bwkPrimaryGroupList As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Dim at class level makes this field Private; it starts as Nothing and is kept apart from the
    ''' dnManager control's own value.
    ''' </summary>
    Dim managerDN As String

    ''' <summary>
    ''' Private and Nothing until assigned, so any binding of cboCountry to it has to wait until it
    ''' is created.
    ''' </summary>
    Dim countryList As BindingSource
    ''' <summary>
    ''' Holds a reference to another form instance; it is Nothing until assigned, so each use must
    ''' either check it or create it first.
    ''' </summary>
    Dim frmStRoutes As frmStaticRoutes

    ''' <summary>
    ''' Private backing field for ADBinding; it starts as Nothing until a caller sets the property.
    ''' </summary>
    Dim _adBinding As SyriVanLDAPBinding

    ''' <summary>
    ''' Plain pass-through property: the setter stores the value as given, with no check for Nothing
    ''' and no change notification, so code that reads it gets whatever binding was last assigned.
    ''' </summary>
    Public Property ADBinding() As SyriVanLDAPBinding
        Get
            Return _adBinding
        End Get
        Set(ByVal value As SyriVanLDAPBinding)
            _adBinding = value
        End Set
    End Property

    ''' <summary>
    ''' An untyped ArrayList stores its items as Object, so each read needs a cast, and a wrongly
    ''' typed item only fails at that cast. It is Nothing until created.
    ''' </summary>
    Dim userAttributeList As ArrayList

End Class
