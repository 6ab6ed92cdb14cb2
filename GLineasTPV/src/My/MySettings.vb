' Holds two user-scoped SQL Server connection strings, one for the accounting catalog and one for
' the management catalog, in one shared settings object. Callers reach it through My.Settings,
' which returns the shared Default instance. Each property reads and writes through the base
' class's string-keyed indexer, which falls back to the declared default when the user has stored
' nothing.
Option Strict On
Option Explicit On

Namespace My
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"), _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
Partial Friend NotInheritable Class MySettings
    Inherits Global.System.Configuration.ApplicationSettingsBase
    
    ''' <summary>
    ''' Synchronized serializes access from several threads; the cast is needed because it returns
    ''' the base type.
    ''' </summary>
    Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)
    
    Public Sub New()
    End Sub
    
    Public Shared ReadOnly Property [Default]() As MySettings
        Get
            Return defaultInstance
        End Get
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("Data Source=localhost;Initial Catalog=""CONTABILIDAD1"";Integrated Security=True"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Property ConexionContabilidad() As String
        Get
            ' The key must match the property name exactly, or the indexer throws for an unknown
            ' setting.
            Return CType(Me("ConexionContabilidad"),String)
        End Get
        Set
            Me("ConexionContabilidad") = value
        End Set
    End Property
    
    ''' <summary>
    ''' Integrated Security makes the connection log in as the Windows account running the process.
    ''' </summary>
    <Global.System.Configuration.DefaultSettingValueAttribute("Data Source=localhost;Initial Catalog=""GESTION1"";Integrated Security=True"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.UserScopedSettingAttribute()> _
    Public Property ConexionGestion() As String
        Get
            Return CType(Me("ConexionGestion"),String)
        End Get
        Set
            Me("ConexionGestion") = value
        End Set
    End Property
End Class

''' <summary>
''' Hiding the module name lets callers write My.Settings directly.
''' </summary>
<Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
Friend Module MySettingsProperty
    <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
    Friend ReadOnly Property Settings() As Global.GLineasTPV.My.MySettings
        Get
            Return Global.GLineasTPV.My.MySettings.Default
        End Get
    End Property
End Module
End Namespace
