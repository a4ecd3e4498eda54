Namespace My

    ''' <summary>
    ''' Application settings; their defaults are here and in app.config.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://fps-server.example/fps/fps.asmx")> _
        Public ReadOnly Property VelreVan_FPS_FPS() As String
            Get
                Return CType(Me("VelreVan_FPS_FPS"), String)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.VelreVan.My.MySettings
            Get
                Return Global.VelreVan.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
