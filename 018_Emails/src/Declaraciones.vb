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
''' Las consultas, columnas, textos, rutas y códigos que frmPrincipal nombra. Los clientes son PROPIETARIOS (los
''' de baja tienen F_BAJA); su consumo y sus visitas salen de sus ventas (cabecera_factura): CONSUMOS y VISITAS.
''' </summary>
Friend Module Constantes
    Private Const COLUMNAS_CLIENTE As String = "SELECT PROPIETARIOS.codigocliente, PROPIETARIOS.Nombre, PROPIETARIOS.Apellidos, PROPIETARIOS.Email, "
    Friend Const STR_LISTADO_CLIENTES As String = COLUMNAS_CLIENTE & "0 AS Importe, 0 AS Visitas FROM PROPIETARIOS WHERE PROPIETARIOS.F_BAJA IS NULL"
    Friend Const STR_LISTADO_CLIENTES_CONSUMO As String = COLUMNAS_CLIENTE & "CONSUMOS.CONSUMO AS Importe, 0 AS Visitas FROM PROPIETARIOS INNER JOIN " &
        "(SELECT cliente, Sum(total) AS CONSUMO FROM cabecera_factura GROUP BY cliente) AS CONSUMOS ON PROPIETARIOS.codigocliente = CONSUMOS.cliente WHERE PROPIETARIOS.F_BAJA IS NULL"
    Friend Const STR_LISTADO_CONSUMO_FIN As String = " ORDER BY CONSUMOS.CONSUMO DESC"
    Friend Const STR_LISTADO_CLIENTES_VISITAS As String = COLUMNAS_CLIENTE & "0 AS Importe, VISITAS.VISITAS AS Visitas FROM PROPIETARIOS INNER JOIN " &
        "(SELECT cliente, Count(*) AS VISITAS FROM cabecera_factura GROUP BY cliente) AS VISITAS ON PROPIETARIOS.codigocliente = VISITAS.cliente WHERE PROPIETARIOS.F_BAJA IS NULL AND VISITAS.VISITAS"
    Friend Const STR_LISTADO_CUMPLE As String = " AND Month(PROPIETARIOS.FechaNacimiento) IN ("
    Friend Const STR_LISTADO_CUMPLE_DIAS As String = ") AND Month(PROPIETARIOS.FechaNacimiento) * 100 + Day(PROPIETARIOS.FechaNacimiento) IN ("
    Friend Const STR_LISTADO_VISITAS_MAYOR As String = " >= "
    Friend Const STR_LISTADO_VISITAS_MENOR As String = " <= "
    Friend Const STR_LISTADO_VISITAS_MESES As String = " ORDER BY VISITAS.VISITAS DESC"
    Friend Const STR_LISTADO_VISITAS_DIA As String = " visitas"
    Friend Const STR_CIERRE As String = ")"
    Friend Const CONSUMIDORES_SINBAJA As String = "Clientes en activo"
    ' Las cifras decimales de los importes son las de la configuración regional (037).
    Friend Const SELECTNumDecimalesImporte As String = "SELECT Decimales FROM CONFREGIONAL"
    Friend Const CAMPONUMDECIMALESIMPORTE As String = "Decimales"
    Friend Const CAMPONUMDECIMALESPRECIO As String = "Decimales"
    ' El disco y el procesador de este equipo.
    Friend Const SELECTPROCESAIDCAMPOSPARTICULARES As String = "SELECT disco, procesador FROM Parametro"
    Friend Const CAMPODISCO As String = "disco"
    Friend Const CAMPOPROCESADOR As String = "procesador"
    Friend Const FILTRO_CP As String = "Clientes del código postal "
    Friend Const FILTRO_CONSUMO_MAYOR As String = "Clientes con un consumo de al menos "
    Friend Const FILTRO_CONSUMO_MENOR As String = "Clientes con un consumo de como mucho "
    Friend Const FILTRO_CUMPLE_DESDE As String = "Cumpleaños del "
    Friend Const FILTRO_CUMPLE_HASTA As String = " al "
    Friend Const FILTRO_VISITAS_MAYOR As String = "Clientes con al menos "
    Friend Const FILTRO_VISITAS_MENOR As String = "Clientes con como mucho "
    Friend Const FALTA_VALOR As String = "Indique el importe."
    Friend Const FALTA_VALOR_VISITAS As String = "Indique el número de visitas."
    Friend Const NOMBRECLIENTECPLONGITUDMENOR As String = "El código postal debe tener al menos 4 caracteres."
    Friend Const CAP_MENSAJE_ERROR As String = "Error"
    Friend Const NOMBREDDRIVER As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source="
    Friend Const RUTACONEXIONINFORMES As String = "\Informes.accdb"
    ' Una conexión con usuario es la de un servidor: el nombre de la base de datos es el suyo.
    Friend Const DRIVERLLAVE As String = "uid"
    Friend Const DRIVERSERVIDOR As String = "user"
    Friend Const RUTA_AYUDA As String = "\Ayuda\"
    Friend Const EXT_AYUDA As String = ".html"
    Friend Const VERSION_AYUDA As String = "_tpv"
    Friend Const CAP_MENU_IDIOMA As String = "es-ES"
    Friend Const NOMBRECONFCOLOR As String = "."
    ' Códigos de licencia distintos entre sí y de 0, lo que da la lectura sin licencia (1001, 1002 y 1005 son
    ' las versiones, la edición Windows y la demo): sin licencia no pasa por alquiler.
    Friend Const LICENCIA_ALQUILER As Integer = 1003
    Friend Const LICENCIA_CADUCADA As Integer = 1004
End Module

Namespace My.Resources
    ''' <summary>El nombre de la fuente de los formularios.</summary>
    <HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property fuente As String = "Microsoft Sans Serif"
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
