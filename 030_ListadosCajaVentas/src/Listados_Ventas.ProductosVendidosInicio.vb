Imports System.Data.OleDb

Partial Public Class Listados_Ventas


#Region "Declaraciones"

#End Region

#Region "Propiedades"

#End Region

    ''' <summary>
    ''' Crear el listado de ventas en un período y tienda determinados
    ''' </summary>
    ''' <param name="desde">Fecha inicial del filtro del cuaderno de ventas</param>
    ''' <param name="hasta">Fecha final del filtro del cuaderno de ventas</param>
    ''' <param name="List_Completo">Indica si debe mostrar el listado en modo resumen o detallado</param>
    ''' <param name="tiendaSel">Nombre de la tienda/almacén</param>
    ''' <param name="codEmpleado">Código del empleado</param>
    ''' <param name="nombreEmpleado">Nombre del empleado</param>
    ''' <param name="codProveedor">Código del proveedor</param>
    Public Sub CrearListadoProductosVendidos(ByVal desde As Date, ByVal hasta As Date,
                                             ByVal List_Completo As Boolean, ByVal tiendaSel As String,
                                              ByVal codEmpleado As Long, ByVal nombreEmpleado As String,
                                             ByVal codProveedor As Long)

        ' A separate instance holds the loading state for the background thread, and carries
        ' the same connections and waiting-screen settings as this one.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera,
                                            tamEspera, idiomaTrad, tipo_Programa, migracion)

        ' The filter values go onto the new instance's fields because the thread entry
        ' receives no arguments. They must all be set before Start, or the loading thread
        ' could read defaults.
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.codEmpleado = codEmpleado
        mCargarDatos.nombreEmpleado = nombreEmpleado
        mCargarDatos.codProveedor = codProveedor
        mCargarDatos.tiendaSel = tiendaSel

        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoProductosVendidos)
        mThreadCarga.Start()

        'hacemos visible la pantalla de espera  
        Dim frmEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        frmEspera.Show()

        Dim EstaViva As Boolean = True
        ' DoEvents keeps the waiting screen painting and the UI responsive while the load
        ' runs. The report only opens after the thread has ended.
        Do
            EstaViva = mThreadCarga.IsAlive
            Application.DoEvents()

            ' The waiting screen is closed in the same pass that finds the thread finished,
            ' before the loop exits.
            If Not EstaViva Then frmEspera.Cerrar()

        Loop Until EstaViva = False

        'Mostramos  el listado
        MostrarReport("LISTADO_VENTAS_ARTICULOS", "")
    End Sub

End Class
