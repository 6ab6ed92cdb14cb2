' Exposes two user-scoped connection strings, one for gestion and one for contabilidad, on a
' single synchronized shared instance reached through My.Settings. Each getter reads the same key
' its setter writes.
Namespace My

    ''' <summary>
    ''' The connections of the control: the host sets them through CadenaConexion and
    ''' CadenaConexionContabilidad; until then they name company 1's databases on this machine.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=localhost;Initial Catalog=gestion1;Integrated Security=True")>
        Public Property ConexionGestion() As String
            Get
                ' The key must equal the property name, because ApplicationSettingsBase registers
                ' each setting under the name of the property that carries the attributes. A
                ' different key finds no setting.
                Return CType(Me("ConexionGestion"), String)
            End Get
            Set(ByVal value As String)
                Me("ConexionGestion") = value
            End Set
        End Property

        ''' <summary>
        ''' This setting is independent of ConexionGestion: assigning one leaves the other at its
        ''' stored or default value, so the two are set separately.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=localhost;Initial Catalog=contabilidad1;Integrated Security=True")>
        Public Property ConexionContabilidad() As String
            Get
                Return CType(Me("ConexionContabilidad"), String)
            End Get
            Set(ByVal value As String)
                Me("ConexionContabilidad") = value
            End Set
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
