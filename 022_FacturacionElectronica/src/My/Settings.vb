' Declares one read-only application setting and a module property that returns the shared
' synchronized instance, so callers read My.Settings.ServicioHacienda.
Namespace My

    ''' <summary>La dirección del servicio de la hacienda (token, recepción y estado): esta máquina, donde está su sustituto (stubs/ServicioHacienda).</summary>
    Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps the instance so that concurrent callers share one locked settings
        ''' object.
        ''' </summary>
        Friend Shared ReadOnly [Default] As MySettings = CType(Synchronized(New MySettings()), MySettings)

        <Global.System.Configuration.ApplicationScopedSetting(),
         Global.System.Configuration.DefaultSettingValue("http://127.0.0.1:8768/hacienda/")>
        Public ReadOnly Property ServicioHacienda As String
            Get
                ' ApplicationSettingsBase falls back to the DefaultSettingValue above when the
                ' configuration file gives no value.
                Return CStr(Me("ServicioHacienda"))
            End Get
        End Property
    End Class

    ''' <summary>
    ''' HideModuleName lets callers write My.Settings without naming the module.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsModule
        Friend ReadOnly Property Settings As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module

End Namespace
