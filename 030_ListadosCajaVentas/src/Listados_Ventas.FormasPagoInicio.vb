' Runs the payment-method sales listing on a worker copy of this class in a background thread,
' keeps the UI responsive behind a wait form until that thread ends, then shows the report.
Imports System.Threading
Partial Public Class Listados_Ventas
#Region "Espera"
#End Region
#Region "Variables para ejecución en un thread"
#End Region
    Public Sub CrearListadoVentasXFormasPago(fechaDesde As DateTime, fechaHasta As DateTime, List_Completo As Boolean, tiendaSel As String)
        ' Inputs go in as properties because a ThreadStart target takes no arguments, so they must
        ' be set before Start.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = fechaDesde
        mCargarDatos.Hasta = fechaHasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoVentasXFormasPago))
        mThreadCarga.Start()
        Dim frmEspera As frmEspera = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        frmEspera.Show()
        Dim estado As Boolean = True
        ' Polls IsAlive and pumps messages until the worker finishes, closing the wait form on the
        ' last pass.
        Do
            estado = mThreadCarga.IsAlive
            Application.DoEvents()
            If estado = False Then
                frmEspera.Cerrar()
            End If
        Loop While estado = True
        ' Reached only after the worker thread has ended.
        MostrarReport("Ventas por Formas de pago", "")
    End Sub
End Class
