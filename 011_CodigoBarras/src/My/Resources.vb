Namespace My.Resources

    ''' <summary>
    ''' The project's string resources (its .resx is not in this repository): their texts were lost with it
    ''' and stay empty.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property StrAccessProv As String = ""
        Friend ReadOnly Property StrArchivoConec As String = ""
        Friend ReadOnly Property ConsultaDiscoProcesador As String = ""
        Friend ReadOnly Property StrProcesoFirst As String = ""
        Friend ReadOnly Property SimbExtDispMDB As String = ""
        Friend ReadOnly Property NomConexSQLSERVER_Impl As String = ""
        Friend ReadOnly Property NomConexSQLSERVER_Interm As String = ""
        Friend ReadOnly Property castellano As String = ""
        Friend ReadOnly Property numWhatsApp_Impl As String = ""
        Friend ReadOnly Property numManual_Impl As String = ""
        Friend ReadOnly Property webSoporteImpl As String = ""
        Friend ReadOnly Property webSoporteInterm As String = ""
        Friend ReadOnly Property telefImpl As String = ""
        Friend ReadOnly Property msgWhatsaappMelvatix As String = ""
        Friend ReadOnly Property mensajeEnviarWhatsaappInter As String = ""
    End Module

    Friend NotInheritable Class Resource
        Friend Shared ReadOnly Property TxtPredeterminado As String = ""
    End Class

End Namespace

Namespace My

    ''' <summary>The address of the assistant's chat service: this machine (the test puts its stand-in there).</summary>
    Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Friend Shared ReadOnly [Default] As MySettings = CType(Synchronized(New MySettings()), MySettings)

        <Global.System.Configuration.ApplicationScopedSetting(),
         Global.System.Configuration.DefaultSettingValue("http://127.0.0.1:8767/asistente/")>
        Public ReadOnly Property ServicioAsistente As String
            Get
                Return CStr(Me("ServicioAsistente"))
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
