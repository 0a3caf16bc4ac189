Imports System.Drawing
Imports System.Threading
Imports Utilidades
Imports System.Data.OleDb


Partial Public Class Listados_Ventas

#Region "DECLARACIONES"

#End Region






#Region "LISTADO VENTAS UN SERVICIO"
    ''' ------------------------------------------------------------------------------------
    ''' Procedimiento para crear el listado de ventas de barra de un servicio
    ''' ------------------------------------------------------------------------------------
    Public Sub CrearListadoVentasUnServicio(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal formato_tipo As String, ByVal cod_servicio As Long)
        'Inicializamos las fechas Desde y Hasta
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.codServicio = cod_servicio
        mCargarDatos.tiendaSel = tiendaSel
        ' The load runs on the copy, so the date range, shop and service must be set on it before
        ' the thread starts.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasUnServicio)
        mThreadCarga.Start()
        Dim espera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        espera.Show()
        ' DoEvents keeps the wait window painted and the UI responsive while the worker runs, at
        ' the cost of a busy loop.
        Dim vivo As Boolean = True
        'Hasta que haya terminado el Thread seguimos en el bucle
        Do
            vivo = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()
            If Not vivo Then
                ' The window closes on the same pass that sees the thread has ended, so the report
                ' only opens after loading is done.
                espera.Cerrar()
            End If
        Loop While vivo
        ''
        '' Mostramos el informe con los datos cargados en el dataset
        If formato_tipo = "DETALLES" Then
            MostrarReport("Lista_Ventas_Uservicio_Det.rpt", impTicket)
        Else
            MostrarReport("Lista_Ventas_Uservicio.rpt", "")
        End If
    End Sub
#End Region


End Class
