Namespace My

    ''' <summary>
    ''' The program's settings (app.config).
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString),
         Global.System.Configuration.DefaultSettingValueAttribute("server=localhost;user id=root;database=phpmy1_zaltelin_com")>
        Public ReadOnly Property phpmy1_zaltelin_comConnectionString() As String
            Get
                Return CType(Me("phpmy1_zaltelin_comConnectionString"), String)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("fr")>
        Public Property Langue() As String
            Get
                Return CType(Me("Langue"), String)
            End Get
            Set(ByVal value As String)
                Me("Langue") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.MLMNetworkMarketingHelper.My.MySettings
            Get
                Return Global.MLMNetworkMarketingHelper.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
