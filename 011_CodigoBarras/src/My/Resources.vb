Namespace My.Resources

    ''' <summary>
    ''' The project's string resources (its .resx is not in this repository), those of the help menu frmMenuAyuda: the
    ''' installation file and its query as the help tree reads them (frmArbol: Jet provider, T_CONFIGURACION), the
    ''' first-run program it starts (depurador.exe), the file name's extension mark, the two databases it names
    ''' (the Impl one is BASEDATOS_02, between 01 and 03 in its lists, with the manual missing there, B) with
    ''' their support pages and telephones, the default language and the WhatsApp message.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property StrAccessProv As String = "Microsoft.Jet.OLEDB.4.0;Data Source="
        Friend ReadOnly Property StrArchivoConec As String = "\Conexion.mdb"
        Friend ReadOnly Property ConsultaDiscoProcesador As String = "SELECT DISCO, PROCESADOR FROM T_CONFIGURACION;"
        Friend ReadOnly Property StrProcesoFirst As String = "\depurador.exe"
        Friend ReadOnly Property SimbExtDispMDB As String = "."
        Friend ReadOnly Property NomConexSQLSERVER_Impl As String = "BASEDATOS_02"
        Friend ReadOnly Property NomConexSQLSERVER_Interm As String = "BASEDATOS_INTERM"
        Friend ReadOnly Property castellano As String = Utilidades.Comunes.COD_IDIOMA_DEFECTO
        Friend ReadOnly Property numWhatsApp_Impl As String = "NUMERO_02"
        Friend ReadOnly Property numManual_Impl As String = "MANUAL_B"
        Friend ReadOnly Property webSoporteImpl As String = "https://soporte.example/BASEDATOS_02/"
        Friend ReadOnly Property webSoporteInterm As String = "https://soporte.example/BASEDATOS_INTERM/"
        Friend ReadOnly Property telefImpl As String = "600000002"
        Friend ReadOnly Property msgWhatsaappMelvatix As String = "Hola, necesito ayuda con el programa.\n"
        Friend ReadOnly Property mensajeEnviarWhatsaappInter As String = "600000003"
    End Module

    Friend NotInheritable Class Resource
        ' What the single-label designer says when its design is saved without a name.
        Friend Shared ReadOnly Property TxtPredeterminado As String = "Escriba el nombre de la etiqueta"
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
