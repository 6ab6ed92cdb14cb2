Namespace My

    ''' <summary>
    ''' Settings of the framework, which the applicationSettings section Zalrera.My.MySettings of the
    ''' host program's configuration can change. ServidorCorreo is the SMTP server through which
    ''' Logica.Correo sends its mail.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("10.10.10.10")>
        Public ReadOnly Property ServidorCorreo() As String
            Get
                Return CType(Me("ServidorCorreo"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module
End Namespace
