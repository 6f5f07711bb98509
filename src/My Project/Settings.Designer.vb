Namespace My

    'The project's settings (Settings.settings); the values are read from App.config.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("server=127.0.0.1;database=addrep;uid=iusr_read;pwd=<password>")> _
        Public ReadOnly Property addrepConnectionString() As String
            Get
                Return CType(Me("addrepConnectionString"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.AWSTray2.My.MySettings
            Get
                Return Global.AWSTray2.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
