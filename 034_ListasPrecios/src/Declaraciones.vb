Imports System.Data.OleDb
Imports Utilidades

''' <summary>
''' Lo que frmAltaTarifa toma del programa que la abre: la conexión, el disco y el procesador, el tamaño y
''' el idioma. frmPrincipal lo deja aquí al abrirse (Recibir).
''' </summary>
Friend NotInheritable Class FrmAppWeb
    Friend Shared conn_inicio As OleDbConnection
    Friend Shared disco As String
    Friend Shared procesador As String
    Friend Shared ObjCambiarTamaño As Redimensionar
    Friend Shared str_IdiomaActual As String
    Friend Shared ReadOnly Objget_Str As New CadenasPrograma
    Friend Shared ReadOnly objvariablesBBDD As New VariablesBBDD

    Friend Shared Sub Recibir(conexion As OleDbConnection, disco_ As String, proc As String, tamaño As Redimensionar, idioma As String)
        conn_inicio = conexion
        disco = disco_
        procesador = proc
        ObjCambiarTamaño = tamaño
        str_IdiomaActual = idioma
    End Sub
End Class

''' <summary>Las cadenas que frmAltaTarifa pide por número. Sus valores no están en este repositorio.</summary>
Friend NotInheritable Class CadenasPrograma
    Friend Function get_Str(numero As Integer) As String
        Return String.Empty
    End Function
End Class

Friend NotInheritable Class VariablesBBDD
    ''' <summary>Separa el ensamblado del formulario en el nombre con el que Colorear lo registra (LibreriaRef en frmPrincipal).</summary>
    Friend Function get_str_path() As String
        Return Utilidades.Constantes.Comunes.PATH_SEPARATOR
    End Function

    ''' <summary>Pantalla táctil: nada de esta parte ni de quien la abre guarda ese ajuste, así que vale 0 (no).</summary>
    Friend Function get_l_Usa_Touch() As Integer
        Return 0
    End Function
End Class

''' <summary>
''' Tablas y columnas de la lista de artículos. Las columnas de artículos llevan los nombres con los que
''' frmAltaTarifa las lee de la rejilla (cd_pro, de_pro, pv_pro, co_tip); las demás, su propio nombre. Los
''' módulos de venta en línea se nombran a sí mismos; el código de un artículo tiene 13 cifras, las que lanzan
''' solas la búsqueda; el panel de proveedores reparte sus botones en cuatro columnas de colores, opacos.
''' </summary>
Friend Module Constantes
    Friend NotInheritable Class Modulos
        Friend Const VentaOn1 As String = "VentaOn1"
        Friend Const VentaOn2 As String = "VentaOn2"
        Friend Const VentaOn3 As String = "VentaOn3"
        Friend Const VentaOn4 As String = "VentaOn4"
    End Class
    Friend NotInheritable Class Tablas
        Friend Const Articulos As String = "Articulos"
    End Class
    Friend NotInheritable Class Campos
        Friend NotInheritable Class Articulos
            Friend Const C_ARTICULO As String = "cd_pro"
            Friend Const D_ARTICULO As String = "de_pro"
            Friend Const N_PRECIO As String = "pv_pro"
            Friend Const N_TIPO_IVA As String = "co_tip"
        End Class
        Friend NotInheritable Class Varios
            Friend Const codigo As String = "codigo"
            Friend Const descripcion As String = "descripcion"
            Friend Const IMPORTE As String = "IMPORTE"
            Friend Const TABLA As String = "TABLA"
        End Class
        Friend NotInheritable Class VentaOn
            Friend Const referencia As String = "referencia"
            Friend Const nombre As String = "nombre"
            Friend Const codigo_web As String = "codigo_web"
        End Class
        Friend NotInheritable Class Proveedor
            Friend Const n_color As String = "n_color"
            Friend Const nombre_corto As String = "nombre_corto"
            Friend Const color As String = "color"
        End Class
        Friend NotInheritable Class Familia
            Friend Const C_FAMILIA As String = "C_FAMILIA"
        End Class
    End Class
    Friend NotInheritable Class ObroRio
        Friend NotInheritable Class Datos
            Friend Const NumCero As Integer = 0
        End Class
        Friend NotInheritable Class Longitudes
            Friend Const Articulo_Parametro4_Caracteres As Integer = 13
        End Class
        Friend NotInheritable Class Fonts
            Friend Const Arial As String = "Arial"
        End Class
    End Class
    Friend Const MIS_PANELTACTIL_MAX_BTN_ROW As Integer = 4
    Friend Const MIS_PANELTACTIL_COLUMNA_1 As Integer = 0
    Friend Const MIS_PANELTACTIL_COLUMNA_2 As Integer = 1
    Friend Const MIS_PANELTACTIL_COLUMNA_3 As Integer = 2
    Friend Const MIS_PANELTACTIL_COLUMNA_4 As Integer = 3
    Friend Const MIS_PANELTACTIL_A As Integer = 255
    Friend Const titulo_general_panel_prov As String = "Todos"
    Friend Const codigo_todos_proveedores As String = "Todos"
    ''' <summary>El valor del botón "todos" del panel de proveedores; el clic lo reconoce con Is.</summary>
    Friend ReadOnly traspasoTodosFamilias As New Object
End Module

Partial Public Class frmPrincipal
    Private conBD As OleDbConnection
    Private connBD As ConexionBD
    Private miDisco As String
    Private miProcesador As String
    Private miTamaño As Redimensionar
    Private miIdiomaPorDefecto As String
    Private miNombreFormulario As String
    Private nombreBD As String
    Private miColorear As Colorear
    Private miIdioma As Idiomas
    ''' <summary>Cambiar también las fuentes al escalar: no.</summary>
    Private miMinZoom As Boolean
    Private Const LibreriaRef As String = Utilidades.Constantes.Comunes.PATH_SEPARATOR
    ''' <summary>Tienda y migración de Delete_BD_Local: las filas de esta base no llevan tienda, y esta parte no deja
    ''' consultas pendientes de migrar.</summary>
    Private Const DiscoLocal As String = ""
    Private ProcesadorLocal As Boolean

    ''' <summary>Da al marco el color de las barras de la paleta.</summary>
    Private Sub ColorearControl(marco As Control)
        marco.BackColor = miColorear.ObtenerColor_Barras
    End Sub
End Class

''' <summary>
''' Lo que frmAltaTarifa usa del programa en que se escribió. Una tarifa es una promoción de frmPrincipal, que la
''' lista, la abre por su idDescuento y la borra: su cabecera es una fila de Descuentos sin producto (IdRef) y sus
''' productos, con su precio, son filas de Condiciones. Las líneas de Insert_BD_Local son pares campo=valor
''' separados por comas. Esta parte es la de listas de precios: guarda el precio de cada producto. Los ajustes y
''' listas globales de aquel programa no los fija nadie aquí: quedan en su valor inicial.
''' </summary>
Partial Public Class frmAltaTarifa
    Private Colorear As Utilidades.Colorear
    Private Idioma As Utilidades.Idiomas
    Private ReadOnly BD As New ConexionBD(FrmAppWeb.conn_inicio)
    Private ReadOnly Property DB As ConexionBD
        Get
            Return BD
        End Get
    End Property
    Private ReadOnly Property conexion_bd As ConexionBD
        Get
            Return BD
        End Get
    End Property
    Private ReadOnly Property bd_empresa As OleDbConnection
        Get
            Return FrmAppWeb.conn_inicio
        End Get
    End Property

    Private Const CERO As Integer = 0
    Private Const UNO As Integer = 1
    Private Const DOS As Integer = 2
    Private Const FALSO As Boolean = False
    Private Const VK_TAB As Integer = Keys.Tab
    Private Const VK_CONTROL As Integer = Keys.ControlKey
    Private Const VK_INICIO As Integer = Keys.Home
    Private Const dias_predeterminados As Integer = 30

    Private Const TARIFASINNOMBRE As String = "Escriba el nombre de la tarifa"
    Private Const TITULOFORMULARIO As String = "Listas de precios"
    Private Const Separador As String = ","
    Private Const TABLATARIFAS As String = "Descuentos"
    Private Const TABLATARIFAPRODUCTOS As String = "Condiciones"
    Private Const CAMPOIDTARIFA As String = "idDescuento="
    Private Const CAMPONOMBRETARIFA As String = "nombre="
    Private Const CAMPOFECHAALTA As String = "FechaAlta="
    Private Const CAMPOFECHADESDE As String = "FechaDesde="
    Private Const CAMPOFECHAHASTA As String = "FechaHasta="
    Private Const CAMPOIDPRODUCTO As String = "IdProducto="
    Private Const CAMPOCODIGO As String = "Codigo="
    Private Const CAMPOPRECIO As String = "Precio="
    Private Const CAMPOIDPROD As String = "IdProducto"
    Private Const CAMPOMAXIDTARIFA As String = "MaxId"
    Private Const COLCODIGO As String = "codCliSeleccionado"
    Private Const COLPVP As String = "precioSeleccionado"
    Private Const TARIFAPRECIOS As String = "TARIFAPRECIOS"
    Private Const TARIFAPRODUCTOS As String = "TARIFAPRODUCTOS"
    Private Const ASIGNATARIFA As String = "ASIGNATARIFA"
    Private Const VENTAS As String = "VENTAS"
    Private Const strCargaTarifa As String = "SELECT nombre AS nombretarifa, FechaDesde AS d_f_desde, FechaHasta AS d_f_hasta FROM Descuentos WHERE idDescuento = "
    Private Const strCargaGridSeleccionados As String = "SELECT c.IdProducto AS idprod, c.Codigo AS codigo, a.de_pro AS producto, c.IdProducto AS codrelacionado FROM Condiciones AS c LEFT JOIN Articulos AS a ON a.cd_pro = c.Codigo WHERE c.idDescuento = "
    Private Const strCargaGridSeleccionadosPVP As String = "SELECT c.IdProducto AS idprod, c.Codigo AS codigo, a.de_pro AS producto, c.IdProducto AS codrelacionado, c.Codigo AS principal FROM Condiciones AS c LEFT JOIN Articulos AS a ON a.cd_pro = c.Codigo WHERE c.idDescuento = "
    Private Const strCargaPrecio As String = "SELECT Precio AS precio, 0 AS consumido FROM Condiciones WHERE Codigo <> '"
    Private Const strCargaProducto As String = "SELECT Codigo AS codigo FROM Condiciones WHERE idDescuento = "
    Private Const strMaxIdTarifa As String = "SELECT MAX(idDescuento) AS MaxId FROM Descuentos"
    Private Const strConsultaValorTexto As String = "SELECT Precio AS valor FROM Condiciones WHERE idDescuento = "
    Private Const strAndColCodigo As String = " AND Codigo = '"
    Private Const strPrice As String = "Precio >= '0"
    Private Const strWhere As String = "Precio Is Not Null AND "
    Private Const strColPrincipal As String = "Codigo"
    Private Const myAnd As String = "' AND "
    Private Const myandstring As String = " AND nombre Is Not Null"
    Private Const igual As String = " = '"
    Private Const Apostrofe As String = "'"
    Private Const Consulta_ListaArticulos As String = "SELECT cd_pro, de_pro, pv_pro, 0 AS IMPORTE, co_tip, cd_pro AS codigo, '' AS TABLA, CODARTICULO AS referencia, DESCRIP AS nombre, CODARTICULO AS codigo_web FROM Articulos WHERE de_pro Is Not Null ORDER BY de_pro"
    Private Const Consulta_ListaArticulosVentaOn As String = "SELECT cd_pro, de_pro, pv_pro, 0 AS IMPORTE, co_tip, cd_pro AS codigo, 'VentaOn' AS TABLA, CODARTICULO AS referencia, DESCRIP AS nombre, CODARTICULO AS codigo_web FROM Articulos WHERE CODARTICULO Is Not Null"
    Private Const Consulta_ListaArticulosSinVentaOn As String = "SELECT cd_pro, de_pro, pv_pro, 0 AS IMPORTE, co_tip FROM Articulos WHERE de_pro Is Not Null ORDER BY de_pro"
    Private Const Consulta_ListaArticulosFiltro As String = "SELECT cd_pro, de_pro, pv_pro, 0 AS IMPORTE, co_tip, cd_pro AS codigo, '' AS TABLA, CODARTICULO AS referencia, DESCRIP AS nombre, CODARTICULO AS codigo_web FROM Articulos WHERE de_pro like '*"
    Private Const Consulta_ListaArticulosOrden As String = "*' ORDER BY de_pro"
    Private Const Consulta_ProveedorEnPanel As String = "SELECT Codigo AS codigo, Nombre AS descripcion, Nombre AS nombre_corto, Color AS color, Color AS n_color, Codigo AS cd_pro FROM Proveedores ORDER BY Nombre"
    Private Const cosColorTal As String = "color"
    Private Const cosProveedor As String = "Proveedor"
    Private Const cosHijoTal As String = "codhijoSeleccionado"
    Private Const cosProveedor2 As String = "ColorSeleccionado"

    Private NotInheritable Class Sql
        Friend Const tipos_IVA As String = "SELECT Tipo AS iva5 FROM TipoIVA"
    End Class
    Private NotInheritable Class DEFECTO
        Friend Const CAMPO_VACIO As Integer = 0
        Friend Const DECISION As Boolean = False
    End Class
    Private NotInheritable Class PANEL_AJUSTES
        Friend Const CAPTION As Integer = 2
        Friend Const MARGIN As Integer = 140
    End Class
    Private NotInheritable Class GLOBALES
        Friend Shared ReadOnly g_q As New List(Of String)
    End Class
    Private NotInheritable Class Parametros
        Friend NotInheritable Class PanelProveedores
            Friend Shared visible_label As Boolean
            Friend Shared alineacion_label As ContentAlignment
            Friend Shared modo_tamaño_imagen As PictureBoxSizeMode
            Friend Shared tamano_fuente As Single
            Friend Shared estilo_fuente As FontStyle
            Friend Shared anchor As AnchorStyles
        End Class
    End Class

    Private StrAplicacion As String = TARIFAPRECIOS
    Private ReadOnly modulos_activos As New List(Of String)
    Private ReadOnly Lista_Tipos As New List(Of String)
    Private g_csColumn As Integer
    Private iva5 As Integer
    ''' <summary>Tienda y migración de Insert/Delete_BD_Local: las filas de esta base no llevan tienda, y esta parte
    ''' no deja consultas pendientes de migrar.</summary>
    Private Const RutaBDLocal As String = ""
    Private ClaveBDLocal As Boolean
    ''' <summary>Casillas del formulario del otro programa; este no las tiene.</summary>
    Private ReadOnly CheckBox1 As New CheckBox
    Private ReadOnly CheckBox2 As New CheckBox
    Private ReadOnly CheckBox3 As New CheckBox
    Private ReadOnly CheckBox4 As New CheckBox

    ''' <summary>La fuente de datos que comparten la lista de artículos y sus filtros.</summary>
    Private Sub FiltrosColumnas()
        Bs_proveedores = New BindingSource
        Data_Set = Bs_proveedores
    End Sub

    ''' <summary>Carga la tarifa que se modifica.</summary>
    Private Sub CargarDatosSolicitud()
        If _idtarifamod <> CERO Then CargarGridSeleccionados()
    End Sub

    Private Sub CargarMasterLookups()
        CargarPanelProveedores()
    End Sub

    ''' <summary>La disposición táctil: get_l_Usa_Touch es 0 aquí, así que no hay nada que aplicar.</summary>
    Private Sub applyTouch(marco As Control)
    End Sub

    ''' <summary>Rellena el código con ceros a la izquierda hasta Articulo_Parametro4_Caracteres cifras.</summary>
    Private Function CerosIzq(valor As Object) As String
        Return valor.ToString().PadLeft(Constantes.ObroRio.Longitudes.Articulo_Parametro4_Caracteres, "0"c)
    End Function
End Class
