Imports System.Data.OleDb
Imports Utilidades

''' <summary>
''' Lo que frmPrincipal recibe del programa y deja a las pantallas que abre (frmListadoClientes, frmEnvio):
''' la conexión, el disco y el procesador, el tamaño y el idioma.
''' </summary>
Friend Module Globales
    Friend cnn As OleDbConnection
    Friend carpBase As String
    Friend Procesador As String
    Friend c As Colorear
    Friend tamañoForm As Redimensionar
    Friend IdiomaTrad As String
    Friend numConexion As String
    Friend NombreBD As String
    Friend objIdiomas As Idiomas
    Friend colorletra As Color
    Friend coloidioma As Color
    Friend WidthForm As Double
    Friend HeightForm As Double
    Friend conexInforme As OleDbConnection
    Friend campoDecimalesImporte As String
    Friend numDecImporte As Integer
End Module

''' <summary>
''' Las consultas, columnas, textos, rutas y códigos que frmPrincipal nombra. Sus valores no están en este
''' repositorio: cada uno vale el vacío de su tipo.
''' </summary>
Friend Module Constantes
    Friend Const STR_LISTADO_CLIENTES As String = ""
    Friend Const STR_LISTADO_CLIENTES_CONSUMO As String = ""
    Friend Const STR_LISTADO_CONSUMO_FIN As String = ""
    Friend Const STR_LISTADO_CLIENTES_VISITAS As String = ""
    Friend Const STR_LISTADO_CUMPLE As String = ""
    Friend Const STR_LISTADO_CUMPLE_DIAS As String = ""
    Friend Const STR_LISTADO_VISITAS_MAYOR As String = ""
    Friend Const STR_LISTADO_VISITAS_MENOR As String = ""
    Friend Const STR_LISTADO_VISITAS_MESES As String = ""
    Friend Const STR_LISTADO_VISITAS_DIA As String = ""
    Friend Const STR_CIERRE As String = ""
    Friend Const CONSUMIDORES_SINBAJA As String = ""
    Friend Const SELECTNumDecimalesImporte As String = ""
    Friend Const SELECTPROCESAIDCAMPOSPARTICULARES As String = ""
    Friend Const CAMPODISCO As String = ""
    Friend Const CAMPOPROCESADOR As String = ""
    Friend Const CAMPONUMDECIMALESIMPORTE As String = ""
    Friend Const CAMPONUMDECIMALESPRECIO As String = ""
    Friend Const FILTRO_CP As String = ""
    Friend Const FILTRO_CONSUMO_MAYOR As String = ""
    Friend Const FILTRO_CONSUMO_MENOR As String = ""
    Friend Const FILTRO_CUMPLE_DESDE As String = ""
    Friend Const FILTRO_CUMPLE_HASTA As String = ""
    Friend Const FILTRO_VISITAS_MAYOR As String = ""
    Friend Const FILTRO_VISITAS_MENOR As String = ""
    Friend Const FALTA_VALOR As String = ""
    Friend Const FALTA_VALOR_VISITAS As String = ""
    Friend Const NOMBRECLIENTECPLONGITUDMENOR As String = ""
    Friend Const CAP_MENSAJE_ERROR As String = ""
    Friend Const NOMBREDDRIVER As String = ""
    Friend Const RUTACONEXIONINFORMES As String = ""
    Friend Const DRIVERLLAVE As String = ""
    Friend Const DRIVERSERVIDOR As String = ""
    Friend Const RUTA_AYUDA As String = ""
    Friend Const EXT_AYUDA As String = ""
    Friend Const VERSION_AYUDA As String = ""
    Friend Const CAP_MENU_IDIOMA As String = ""
    Friend Const NOMBRECONFCOLOR As String = ""
    Friend Const LICENCIA_ALQUILER As Integer = 0
    Friend Const LICENCIA_CADUCADA As Integer = 0
End Module

Namespace My.Resources
    ''' <summary>El nombre de la fuente de los formularios; su valor no está en este repositorio.</summary>
    <HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property fuente As String = String.Empty
    End Module
End Namespace

Partial Public Class frmPrincipal
    ''' <summary>Da al marco de zoom e idiomas el color de su nivel (nieto: dentro de fr_cabecera).</summary>
    Private Sub ColorearPanel(panel As Panel)
        panel.BackColor = c.ObtenercolorNieto
    End Sub
End Class

Partial Public Class frmListadoClientes
    Dim miColorear As Colorear
    Dim miIdioma As Idiomas
    Dim AnchoOriginal As Double
    Dim AltoOriginal As Double
    Dim ColorFuente As Color
    Dim ColorBorde As Color
End Class

Partial Public Class frmEnvio
    Dim objColorear As Colorear
    Dim AnchoAnterior As Double
    Dim AltoAnterior As Double
    Dim colorBordeBoton As Color
    Dim mConsBD As ConexionBD
    Dim usuarioEspecifico As String
    Dim contrasena As String
    ''' <summary>El nombre de quien usa el programa y el del remitente por defecto: nada los da en este repositorio.</summary>
    Dim mUser As String = ""
    Dim mNombreUsuario As String = ""

    ''' <summary>Toma el dominio de la cuenta para buscar su servidor de correo (ObtenerServidor).</summary>
    Private Sub Aplicar_Patron_correo(correo As String)
        ObtenerServidor(correo.Substring(correo.IndexOf("@"c) + 1))
    End Sub
End Class
