Namespace My.Resources

    ''' <summary>
    ''' Los recursos del proyecto (su Resources.resx no está en el repositorio): consultas, cadenas de
    ''' conexión, textos del correo y nombres de licencia. Sus valores no están en este repositorio:
    ''' cada uno vale String.Empty.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property ResourceManager As New RecursosPerdidos
    End Module

    Friend NotInheritable Class RecursosPerdidos
        Friend Function GetString(nombre As String) As String
            Return String.Empty
        End Function
    End Class

End Namespace

Namespace My

    ''' <summary>La dirección del servicio de soporte técnico: esta máquina (la prueba pone ahí su sustituto).</summary>
    Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Friend Shared ReadOnly [Default] As MySettings = CType(Synchronized(New MySettings()), MySettings)

        <Global.System.Configuration.ApplicationScopedSetting(),
         Global.System.Configuration.DefaultSettingValue("http://127.0.0.1:8766/asistencia/")>
        Public ReadOnly Property ServicioAsistencia As String
            Get
                Return CStr(Me("ServicioAsistencia"))
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsModule
        Friend ReadOnly Property Settings As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module

End Namespace
