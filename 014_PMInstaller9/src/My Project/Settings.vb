' Instellingen van PM-InstallerR9 (My.Settings): het adres van de licentie-webservice (web reference nl.welralor.licentieservice).
Option Strict On
Option Explicit On

Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("https://licentieservice.vendor.example/Service.asmx")>
        Public ReadOnly Property PM_Installer9_nl_welralor_webservice_Service() As String
            Get
                Return CType(Me("PM_Installer9_nl_welralor_webservice_Service"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.PM_Installer9.My.MySettings
            Get
                Return Global.PM_Installer9.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
