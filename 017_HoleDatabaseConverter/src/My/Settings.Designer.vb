Option Strict On
Option Explicit On

Namespace My

    'The user settings of Settings.settings: the output folder is kept between runs.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property sOutputLoc() As String
            Get
                Return CType(Me("sOutputLoc"), String)
            End Get
            Set(value As String)
                Me("sOutputLoc") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.HoleDatabaseConverter.My.MySettings
            Get
                Return Global.HoleDatabaseConverter.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
