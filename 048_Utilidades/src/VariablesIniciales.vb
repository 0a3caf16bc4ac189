Imports System.Configuration
Imports System.Data.OleDb

''' <summary>
''' Valores con los que arrancan los formularios: posiciones guardadas en la configuración del
''' programa (appSettings), el idioma por defecto y el disco y el procesador de la base de datos
''' del programa (tablas parconfgeneral y Parametro).
''' </summary>
Public Class VariablesIniciales

    ''' <summary>El valor entero de la variable de la configuración del programa; 0 si no está.</summary>
    Public Function ObtenerVariableEntera(ByVal nombre As String) As Integer
        Return CInt(Val(ConfigurationManager.AppSettings(nombre)))
    End Function

    Public Function obtenerTop() As Integer
        Return ObtenerVariableEntera("Top")
    End Function

    Public Function obtenerLeft() As Integer
        Return ObtenerVariableEntera("Left")
    End Function

    ''' <summary>IdiomaPorDefecto de parconfgeneral; el idioma por defecto si no hay.</summary>
    Public Function obtenerIdioma() As String
        Dim idioma As String = Comunes.COD_IDIOMA_DEFECTO
        LeerBaseDatos("SELECT IdiomaPorDefecto FROM parconfgeneral",
                      Sub(fila) If Not IsDBNull(fila("IdiomaPorDefecto")) Then idioma = CStr(fila("IdiomaPorDefecto")))
        Return idioma
    End Function

    ''' <summary>El idioma en que están escritos los formularios: con él no se traducen.</summary>
    Public ReadOnly Property IdiomaTraductor As String = Comunes.COD_IDIOMA_DEFECTO
    ''' <summary>Valores de arranque de la pantalla inicial: el marco de idiomas visible (1) y el primer botón de la interfaz de comunicación marcado (1).</summary>
    Public ReadOnly Property PantInicial_CambioIdiomaVisible As Integer = 1
    Public ReadOnly Property ValorBoton1Marcado_InterfazComunicacion As Integer = 1

    ''' <summary>El disco de la tabla Parametro.</summary>
    Public Function Codis() As String
        Dim disco As String = ""
        localizarProcesador(disco)
        Return disco
    End Function

    ''' <summary>Devuelve el procesador de la tabla Parametro y deja su disco en disco.</summary>
    Public Function localizarProcesador(ByRef disco As String) As String
        Dim procesador As String = ""
        Dim discoLeido As String = ""
        LeerBaseDatos("SELECT disco, procesador FROM Parametro",
                      Sub(fila)
                          discoLeido = fila("disco").ToString
                          procesador = fila("procesador").ToString
                      End Sub)
        disco = discoLeido
        Return procesador
    End Function

    ''' <summary>Lee la primera fila de la consulta en la base de datos del programa.</summary>
    Private Sub LeerBaseDatos(ByVal consulta As String, ByVal leerFila As Action(Of DataTableReader))
        Using conexion As New OleDbConnection(Globales.ConnectionString)
            conexion.Open()
            Dim dtr As DataTableReader = New ConexionBD(conexion).ConsultaBD_DataTableReader(consulta)
            If dtr IsNot Nothing AndAlso dtr.Read Then leerFila(dtr)
            If dtr IsNot Nothing Then dtr.Close()
        End Using
    End Sub

    ' Los que lee EnvioMensajes. VI y esp: el idioma en que están escritos los formularios; con: el principio de una
    ' cadena de conexión Access; nombreTabla: la tabla del nombre del servicio (columna Servicio) y ConsultaFe su
    ' consulta; formatoFecha: la fecha de un literal #...#; PT72: el proceso del asistente PT72H_GraSof_Act.exe.
    ' Los demás (consultas de deudas y tarjetas, campos de Conexion.accdb, marca de la nube...) no están en este repositorio.
    Public ReadOnly VI As String = Comunes.COD_IDIOMA_DEFECTO, esp As String = Comunes.COD_IDIOMA_DEFECTO
    Public ReadOnly con As String = Utilidades.ProveedorAccess
    Public ReadOnly nombreTabla As String = "Servicio"
    Public ReadOnly ConsultaFe As String = "select * from " & nombreTabla
    Public ReadOnly formatoFecha As String = "yyyy-MM-dd"
    Public ReadOnly PT72 As String = "PT72H_GraSof_Act"
    Public ReadOnly campoIdiomaConex As String = "", campoBD As String = "", campoProc As String = "", strConex As String = "",
        SQLNubeCNstr2 As String = "", ConsultaSQLDeudas As String = "", ConsultaSQLTarjetasPrepago As String = "", hasta As String = "",
        db As String = "", nombreFormularioFechas As String = ""

    ''' <summary>El asistente (el programa PT72), si está junto al programa: lo abren los botones cmdAsistenteIA.</summary>
    Public Sub AbrirAsistente()
        Dim programa As String = IO.Path.Combine(Application.StartupPath, PT72 & ".exe")
        If IO.File.Exists(programa) Then Process.Start(programa)
    End Sub

    ' Textos y valores por número que leen las etiquetas (021): sus valores no están en este repositorio.
    Public Function obtenerMensajeAdvertencia(ByVal id As Integer) As String
        Return String.Empty
    End Function
    Public Function DevuelveValorAsociado(ByVal id As Integer) As String
        Return String.Empty
    End Function
    Public Function Idioma(ByVal id As Integer) As String
        Return String.Empty
    End Function

End Class

''' <summary>Consultas de uso común.</summary>
Public NotInheritable Class ConsultaSQL
    ''' <summary>Todos los clientes, en la tabla Clientes del DataSet.</summary>
    Public Shared Function CargarTodosClientes(ByVal conexion As OleDbConnection) As DataSet
        Dim ds As New DataSet
        Using adp As New OleDbDataAdapter("SELECT * FROM Clientes", conexion)
            adp.Fill(ds, "Clientes")
        End Using
        Return ds
    End Function
End Class
