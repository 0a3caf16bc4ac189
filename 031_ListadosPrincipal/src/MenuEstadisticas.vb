' Lo que el menú de estadísticas (Ventas, Principal y los gráficos) usa y ningún archivo tiene: la ventana de informe
' que abren sin argumentos, la conexión de Ventas que pasan a hayDatos, y el cargador de las ventas de antes de la
' migración (Listados_Caja_Ventas.Ventas). README dice qué trabajadores de Ventas no están en ningún archivo.
Imports System.Data.OleDb

''' <summary>La ventana de informe de los listados (la de 026), sobre la base de informes de Principal.</summary>
Public Class frmGrafico
    Inherits Listados_Estadisticas_Stock_Agenda_Bonos.frmGrafico
    Public Sub New()
        MyBase.New(Principal.conexionInformes)
    End Sub

    Public Sub New(conexionInformes As OleDbConnection)
        MyBase.New(conexionInformes)
    End Sub
End Class

Partial Public Class Ventas
    Private ReadOnly Property conexion As OleDbConnection
        Get
            Return bd._conexion
        End Get
    End Property

    ' Los trabajadores que lanzan CrearListadoVentasXcomensales(desde, hasta), CrearInformeVentasXProductosEmpleados(desde,
    ' hasta, empleado) y Principal.CrearListadoReservasExterno no están en ningún archivo, y sus llamadores no dicen qué
    ' calculan: no graban nada en informes, y el listado muestra el aviso de que no hay datos.
    Private Sub CrearListadoVentasXcomensales()
    End Sub

    Private Sub CrearInformeVentasXProductosEmpleados()
    End Sub

    Friend Sub CrearInformeReservas(desde As Date, hasta As Date)
    End Sub
End Class

Namespace Global.Listados_Caja_Ventas
    ''' <summary>El cargador de las ventas de antes de la migración que Ventas llama para la parte del periodo anterior
    ''' a ella. Ningún archivo lo tiene (033 tiene los Listados_* de antes de la migración, no este), ni la base de esas
    ''' ventas: no abre ninguna, continuar queda en False y los llamadores listan solo las ventas posteriores.</summary>
    Public Class Ventas
        Public ReadOnly Property continuar As Boolean = False

        Public Sub New(bd As UtilidadesNet.ConexionNet, bdInformes As UtilidadesNet.ConexionNet, desde As Date, hasta As Date, empresa As String, direccion As String,
                       idioma As String, tipoPrograma As String, Optional codEmpleado As Long = -1, Optional nombreEmpleado As String = "",
                       Optional codCliente As Long = -1, Optional nombreCliente As String = "", Optional opcion1 As Boolean = False, Optional opcion2 As Boolean = False,
                       Optional opcion3 As Boolean = False, Optional opcion4 As Boolean = False, Optional codigo1 As Long = -1, Optional codigo2 As Long = -1)
        End Sub

        ' Lo que los llamadores piden cuando continuar es True.
        Public Sub crearInformeVentasPorHoras() : End Sub
        Public Sub CierresCajaFormatoTicket() : End Sub
        Public Sub crearInformeResumenVentasRepDominicana() : End Sub
        Public Sub CrearInformeResumenContable() : End Sub
        Public Sub CrearInformeProductosMasVendidos() : End Sub
        Public Sub CrearListadoVentasXFormasPago() : End Sub
        Public Sub CrearInformePedidosCocinaBarra() : End Sub
        Public Sub CrearInformePropinas() : End Sub
        Public Sub crearInformeVentasConPromociones() : End Sub
        Public Sub crearInformeVentasMenus() : End Sub
        Public Sub crearInformeVentasXCliente() : End Sub
        Public Sub crearInformeVentasPorZonasTotalizadoXProducto() : End Sub
        Public Sub crearInformeCierreDeCaja() : End Sub
        Public Sub crearInformeRepartosPorEmpleado() : End Sub
        Public Sub crearInformeResumenVentasTotalesTelefonicas() : End Sub
        Public Sub CrearListadoVentasXDia() : End Sub
        Public Sub crearInformeVentasPorZonas() : End Sub
        Public Sub CrearInformeEmpleadodelMes() : End Sub
        Public Sub CrearInformeGastosPorEmpleados() : End Sub
        Public Sub CrearInformePedidosAProveedor() : End Sub
        Public Sub CrearInformeResumenContableTotalizado() : End Sub
    End Class
End Namespace

Partial Public Class Generales
    Public tituloListado As String, desde, hasta As Date

    Public Sub New(conex As ConexionBD, conexInforme As ConexionBD)
        bd = conex
        bdInformes = conexInforme
    End Sub

    ' El trabajador de la auditoría de stock que lanza CrearListadoExternos no está en ningún archivo y su llamador no
    ' dice qué calcula: no graba nada en informes.
    Public Sub CrearListadoAuditoriaStock()
    End Sub
End Class
