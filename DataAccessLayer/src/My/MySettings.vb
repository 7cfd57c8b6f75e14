' Exposes typed user-scoped settings through one shared, synchronized instance, reached as
' My.Settings through the module below. Each property reads and writes the settings base indexer
' under a string key, so the key has to match the property name.
Namespace My

    ' The DataAccessLayer's user settings: the challan serial kept while a return file is imported
    ' and the path of the last opened data file.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps the instance so that reads and writes from different threads all go
        ''' through this one lock-protected object.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property ChallanSerial() As Integer
            Get
                ' Until a value is stored, this returns 0, which comes from the
                ' DefaultSettingValue attribute above.
                Return CType(Me("ChallanSerial"), Integer)
            End Get
            Set(value As Integer)
                Me("ChallanSerial") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property SerialFilled() As Boolean
            Get
                ' Returns False until it is first set.
                Return CType(Me("SerialFilled"), Boolean)
            End Get
            Set(value As Boolean)
                Me("SerialFilled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property OldFilePath() As String
            Get
                Return CType(Me("OldFilePath"), String)
            End Get
            Set(value As String)
                Me("OldFilePath") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' HideModuleName lets callers write My.Settings without naming MySettingsProperty.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.DataAccessLayer.My.MySettings
            Get
                Return Global.DataAccessLayer.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
