' Typed accessors over a settings store. Each property reads or writes its value by key through
' the indexer Me(...) and casts the stored object to the property's own type. User-scoped
' properties have setters; the one application-scoped address is read-only. A setter changes only
' the in-memory value, which reaches disk on a later My.Settings.Save, as OleDbConnectionCheck in
' ServerCredentials does. MySettingsProperty hands every caller the same Default instance, so all
' code shares one set of unsaved values.
Namespace My

    ' The user settings the program reads and writes that MySettings.Designer.vb does not hold
    ' (kept per user in user.config, like the designer's own settings).
    Partial Public NotInheritable Class MySettings
        ' Address of the ITR-V status web service (itrvstatusService, TaxChallan.EFilingService.vb), by default the service's namespace
        ' as its binding names it; an empty address stops the service's constructor (the pre-filing review makes one).
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl), Global.System.Configuration.DefaultSettingValueAttribute("https://incometaxindiaefiling.gov.in/ditws/ITRVStatus/v_1_0")>
        Public ReadOnly Property eTDS2012_ingovincometaxindiaefiling_itrvstatusService() As String
            Get
                ' There is no setter because an application-scoped value comes from the
                ' application's configuration, falling back to the default attribute's URL. The
                ' key string must stay identical to the property name, since the indexer looks the
                ' setting up by that name.
                Return CType(Me("eTDS2012_ingovincometaxindiaefiling_itrvstatusService"), String)
            End Get
        End Property
        ''' <summary>
        ''' Every user-scoped property below follows one pattern: the attribute's default text is
        ''' converted to the property's type until a user value exists, and the key passed to
        ''' Me(...) matches the property name exactly.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property App_Single_User() As Boolean
            Get
                ' The indexer returns Object, so CType unboxes it to Boolean. The stored value is
                ' already a Boolean converted from the "False" default or from user.config.
                Return CType(Me("App_Single_User"), Boolean)
            End Get
            Set
                ' Assigning marks the setting as changed only in memory. It persists only if
                ' something later calls My.Settings.Save.
                Me("App_Single_User") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property AutoUpdateServicePack() As Boolean
            Get
                Return CType(Me("AutoUpdateServicePack"), Boolean)
            End Get
            Set
                Me("AutoUpdateServicePack") = value
            End Set
        End Property
        ''' <summary>
        ''' Unlike CsiToDate below, no default value is declared here.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute()>
        Public Property CSiFromDate() As Date
            Get
                Return CType(Me("CSiFromDate"), Date)
            End Get
            Set
                Me("CSiFromDate") = value
            End Set
        End Property
        ''' <summary>
        ''' The default "2007-04-01" is text and is converted to a Date when no user value has been
        ''' stored.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2007-04-01")>
        Public Property CsiToDate() As Date
            Get
                Return CType(Me("CsiToDate"), Date)
            End Get
            Set
                Me("CsiToDate") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property DBPassWord() As String
            Get
                Return CType(Me("DBPassWord"), String)
            End Get
            Set
                Me("DBPassWord") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property FdrPermission() As Boolean
            Get
                Return CType(Me("FdrPermission"), Boolean)
            End Get
            Set
                Me("FdrPermission") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property GFiancialYear() As Integer
            Get
                ' The key keeps the property's spelling "GFiancialYear". Renaming the property
                ' without renaming the key, or the reverse, would break the lookup.
                Return CType(Me("GFiancialYear"), Integer)
            End Get
            Set
                Me("GFiancialYear") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property GQuarter() As Integer
            Get
                Return CType(Me("GQuarter"), Integer)
            End Get
            Set
                Me("GQuarter") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property GroupName() As String
            Get
                Return CType(Me("GroupName"), String)
            End Get
            Set
                Me("GroupName") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property GsAutoCsi() As Boolean
            Get
                Return CType(Me("GsAutoCsi"), Boolean)
            End Get
            Set
                Me("GsAutoCsi") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property GsAutoReview() As Boolean
            Get
                Return CType(Me("GsAutoReview"), Boolean)
            End Get
            Set
                Me("GsAutoReview") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property GsBackupRem() As Boolean
            Get
                Return CType(Me("GsBackupRem"), Boolean)
            End Get
            Set
                Me("GsBackupRem") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property GsCurrentVersion() As Integer
            Get
                Return CType(Me("GsCurrentVersion"), Integer)
            End Get
            Set
                Me("GsCurrentVersion") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property GsFinYear() As Integer
            Get
                Return CType(Me("GsFinYear"), Integer)
            End Get
            Set
                Me("GsFinYear") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property GsFormCode() As Integer
            Get
                Return CType(Me("GsFormCode"), Integer)
            End Get
            Set
                Me("GsFormCode") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property GsQtr() As Integer
            Get
                Return CType(Me("GsQtr"), Integer)
            End Get
            Set
                Me("GsQtr") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property GsUpdateBackup() As Boolean
            Get
                Return CType(Me("GsUpdateBackup"), Boolean)
            End Get
            Set
                Me("GsUpdateBackup") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property GsVerifyChallan() As Boolean
            Get
                Return CType(Me("GsVerifyChallan"), Boolean)
            End Get
            Set
                Me("GsVerifyChallan") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Password() As String
            Get
                Return CType(Me("Password"), String)
            End Get
            Set
                Me("Password") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property RemME() As Boolean
            Get
                Return CType(Me("RemME"), Boolean)
            End Get
            Set
                Me("RemME") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property RequestType() As String
            Get
                Return CType(Me("RequestType"), String)
            End Get
            Set
                Me("RequestType") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property SelectedThemeName() As String
            Get
                Return CType(Me("SelectedThemeName"), String)
            End Get
            Set
                Me("SelectedThemeName") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ShowFrm16ListType() As String
            Get
                Return CType(Me("ShowFrm16ListType"), String)
            End Get
            Set
                Me("ShowFrm16ListType") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property TracesFinYear() As String
            Get
                Return CType(Me("TracesFinYear"), String)
            End Get
            Set
                Me("TracesFinYear") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property TracesFormNo() As String
            Get
                Return CType(Me("TracesFormNo"), String)
            End Get
            Set
                Me("TracesFormNo") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property TracesQtr() As String
            Get
                Return CType(Me("TracesQtr"), String)
            End Get
            Set
                Me("TracesQtr") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property TracesRequestFor() As String
            Get
                Return CType(Me("TracesRequestFor"), String)
            End Get
            Set
                Me("TracesRequestFor") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UpdateFldValues() As Boolean
            Get
                Return CType(Me("UpdateFldValues"), Boolean)
            End Get
            Set
                Me("UpdateFldValues") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property UpdatedUptoVersion() As String
            Get
                Return CType(Me("UpdatedUptoVersion"), String)
            End Get
            Set
                Me("UpdatedUptoVersion") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property UserName() As String
            Get
                Return CType(Me("UserName"), String)
            End Get
            Set
                Me("UserName") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property iUpFlag() As Boolean
            Get
                Return CType(Me("iUpFlag"), Boolean)
            End Get
            Set
                Me("iUpFlag") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property lastVerifiedPwd() As String
            Get
                ' ServerCredentials.txtPassword_TextChanged writes this once that form has been
                ' shown, and OleDbConnectionCheck saves it only after a connection opens.
                ' ddlServer_SelectedIndexChanged treats an empty value as nothing verified yet
                ' and, for an etds2021 server, falls back to the sa defaults.
                Return CType(Me("lastVerifiedPwd"), String)
            End Get
            Set
                Me("lastVerifiedPwd") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' HideModuleName lets callers write My.Settings rather than naming MySettingsProperty.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.QUAMEFEN.My.MySettings
            Get
                ' Every call returns the same shared Default instance, so a value set through one
                ' caller is seen by all others, and one Save writes every changed user setting
                ' together.
                Return Global.QUAMEFEN.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
