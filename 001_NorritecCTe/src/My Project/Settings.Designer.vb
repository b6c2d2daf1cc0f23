' Written by hand in the form the settings designer generates (the SDK build does not generate it):
' the application settings of My Project/Settings.settings, overridable in the exe's config file.
Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>Licence server (stand-in on this machine): GetLicense.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8791/api/licenca/GetLicense")>
        Public ReadOnly Property UrlGetLicense() As String
            Get
                Return CType(Me("UrlGetLicense"), String)
            End Get
        End Property

        ''' <summary>Licence server (stand-in on this machine): GetActivationCode.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8791/api/licenca/GetActivationCode")>
        Public ReadOnly Property UrlGetActivationCode() As String
            Get
                Return CType(Me("UrlGetActivationCode"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.Norritec.CTe.My.MySettings
            Get
                Return Global.Norritec.CTe.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
