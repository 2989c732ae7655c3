Namespace My

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Mono's settings provider saves every setting that was not assigned as blank, so all are
        ''' assigned their own values first.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each setting As Global.System.Configuration.SettingsProperty In Me.Properties
                Me(setting.Name) = Me(setting.Name)
            Next
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property BulkModifyAutoRefresh() As Boolean
            Get
                Return CType(Me("BulkModifyAutoRefresh"),Boolean)
            End Get
            Set
                Me("BulkModifyAutoRefresh") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("%mydocuments%\BulkModifyLogs")>  _
        Public Property BulkModifyLogsPath() As String
            Get
                Return CType(Me("BulkModifyLogsPath"),String)
            End Get
            Set
                Me("BulkModifyLogsPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CheckForNewVersionOnStartup() As Boolean
            Get
                Return CType(Me("CheckForNewVersionOnStartup"),Boolean)
            End Get
            Set
                Me("CheckForNewVersionOnStartup") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property DisplayBulkPasswordChanger() As Boolean
            Get
                Return CType(Me("DisplayBulkPasswordChanger"),Boolean)
            End Get
            Set
                Me("DisplayBulkPasswordChanger") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property DisplayBulkPasswordControlToolbar() As Boolean
            Get
                Return CType(Me("DisplayBulkPasswordControlToolbar"),Boolean)
            End Get
            Set
                Me("DisplayBulkPasswordControlToolbar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property DisplayResultsAfterAccountControl() As Boolean
            Get
                Return CType(Me("DisplayResultsAfterAccountControl"),Boolean)
            End Get
            Set
                Me("DisplayResultsAfterAccountControl") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property DisplayResultsAfterBulkModify() As Boolean
            Get
                Return CType(Me("DisplayResultsAfterBulkModify"),Boolean)
            End Get
            Set
                Me("DisplayResultsAfterBulkModify") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property DisplayUserAttributesInGrid() As Boolean
            Get
                Return CType(Me("DisplayUserAttributesInGrid"),Boolean)
            End Get
            Set
                Me("DisplayUserAttributesInGrid") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property GeneratePasswordIncludeDigit() As Boolean
            Get
                Return CType(Me("GeneratePasswordIncludeDigit"),Boolean)
            End Get
            Set
                Me("GeneratePasswordIncludeDigit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property GeneratePasswordIncludeLowerCase() As Boolean
            Get
                Return CType(Me("GeneratePasswordIncludeLowerCase"),Boolean)
            End Get
            Set
                Me("GeneratePasswordIncludeLowerCase") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property GeneratePasswordIncludeSymbols() As Boolean
            Get
                Return CType(Me("GeneratePasswordIncludeSymbols"),Boolean)
            End Get
            Set
                Me("GeneratePasswordIncludeSymbols") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property GeneratePasswordIncludeUpperCase() As Boolean
            Get
                Return CType(Me("GeneratePasswordIncludeUpperCase"),Boolean)
            End Get
            Set
                Me("GeneratePasswordIncludeUpperCase") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10")>  _
        Public Property GeneratePasswordLength() As String
            Get
                Return CType(Me("GeneratePasswordLength"),String)
            End Get
            Set
                Me("GeneratePasswordLength") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property GeneratePasswordMask() As String
            Get
                Return CType(Me("GeneratePasswordMask"),String)
            End Get
            Set
                Me("GeneratePasswordMask") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute(";")>  _
        Public Property MultiValuedAttributeSeparator() As String
            Get
                Return CType(Me("MultiValuedAttributeSeparator"),String)
            End Get
            Set
                Me("MultiValuedAttributeSeparator") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()>  _
        Public Property PropertiesToLoad() As Global.System.Xml.XmlDocument
            Get
                Return CType(Me("PropertiesToLoad"),Global.System.Xml.XmlDocument)
            End Get
            Set
                Me("PropertiesToLoad") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowBindingColumnWarning() As Boolean
            Get
                Return CType(Me("ShowBindingColumnWarning"),Boolean)
            End Get
            Set
                Me("ShowBindingColumnWarning") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property UseFriendlyNamesInGrid() As Boolean
            Get
                Return CType(Me("UseFriendlyNamesInGrid"),Boolean)
            End Get
            Set
                Me("UseFriendlyNamesInGrid") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public ReadOnly Property AuditFailedEvents() As Boolean
            Get
                Return CType(Me("AuditFailedEvents"),Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public ReadOnly Property AuditSuccessfulEvents() As Boolean
            Get
                Return CType(Me("AuditSuccessfulEvents"),Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public ReadOnly Property ConfirmBulkPasswordScripts() As Boolean
            Get
                Return CType(Me("ConfirmBulkPasswordScripts"),Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1000")>  _
        Public ReadOnly Property DefaultPageSize() As String
            Get
                Return CType(Me("DefaultPageSize"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public ReadOnly Property DisableAccountDisable() As Boolean
            Get
                Return CType(Me("DisableAccountDisable"),Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public ReadOnly Property DisableAccountEnable() As Boolean
            Get
                Return CType(Me("DisableAccountEnable"),Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public ReadOnly Property DisableBulkModify() As Boolean
            Get
                Return CType(Me("DisableBulkModify"),Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public ReadOnly Property DisableCSVUpdate() As Boolean
            Get
                Return CType(Me("DisableCSVUpdate"),Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public ReadOnly Property DisableEditInExcel() As Boolean
            Get
                Return CType(Me("DisableEditInExcel"),Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public ReadOnly Property DisableGridViewEdit() As Boolean
            Get
                Return CType(Me("DisableGridViewEdit"),Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public ReadOnly Property DisableMoveUser() As Boolean
            Get
                Return CType(Me("DisableMoveUser"),Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public ReadOnly Property ExcludeCriticalSystemObjects() As Boolean
            Get
                Return CType(Me("ExcludeCriticalSystemObjects"),Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public ReadOnly Property ForcePasswordChangeAtLogonDefault() As Boolean
            Get
                Return CType(Me("ForcePasswordChangeAtLogonDefault"),Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("*")>  _
        Public ReadOnly Property PasswordChar() As String
            Get
                Return CType(Me("PasswordChar"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public ReadOnly Property RefreshDataBeforeExcelEdit() As Boolean
            Get
                Return CType(Me("RefreshDataBeforeExcelEdit"),Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("%apppath%\Scripts")>  _
        Public ReadOnly Property ScriptsPath() As String
            Get
                Return CType(Me("ScriptsPath"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.BulkADUsers.My.MySettings
            Get
                Return Global.BulkADUsers.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
