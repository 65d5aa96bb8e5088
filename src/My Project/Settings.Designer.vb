Option Strict On
Option Explicit On

Namespace My

    ' The servers' addresses, as Settings.settings and app.config hold them.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("https://app-info.example/quranapp.txt")>
        Public ReadOnly Property AppInfoUrl() As String
            Get
                Return CType(Me("AppInfoUrl"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.everyayah.com/data/")>
        Public ReadOnly Property AudioUrl() As String
            Get
                Return CType(Me("AudioUrl"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.QuranAlone.My.MySettings
            Get
                Return Global.QuranAlone.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
