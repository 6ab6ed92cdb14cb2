Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The two connection strings of the control. Both are user-scoped because the control writes
    ''' them (CadenaConexion and CadenaConexionContabilidad); their defaults name this machine.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=localhost;Initial Catalog=gestion1;Integrated Security=True")>
        Public Property ConexionGestion() As String
            Get
                Return CType(Me("ConexionGestion"), String)
            End Get
            Set(value As String)
                Me("ConexionGestion") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=localhost;Initial Catalog=contabilidad1;Integrated Security=True")>
        Public Property ConexionContabilidad() As String
            Get
                Return CType(Me("ConexionContabilidad"), String)
            End Get
            Set(value As String)
                Me("ConexionContabilidad") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.FACTURACSTD.My.MySettings
            Get
                Return Global.FACTURACSTD.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
