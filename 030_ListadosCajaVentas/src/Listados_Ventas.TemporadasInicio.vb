' Loads the sales-by-season listing on a worker thread behind a wait form, then shows the report.
Imports System.Data.OleDb
Imports Utilidades.seguridad

Partial Public Class Listados_Ventas
#Region "Declaraciones"
#End Region

    Public Sub CrearListadoVentasXTemporadas(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String)
        ' A separate instance, sharing this one's connection and display settings, carries the
        ' filters the worker reads.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        ' ThreadStart takes no arguments, so this runs the parameterless overload, which uses the
        ' properties set above.
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXTemporadas)
        mThreadCarga.Start()
        Dim frmEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        frmEspera.Show()
        Dim activo As Boolean = True
        ' Polling with DoEvents keeps the UI responsive, and the wait form closes once the thread
        ' ends.
        Do
            activo = mThreadCarga.IsAlive
            Application.DoEvents()
            If activo = False Then frmEspera.Cerrar()
        Loop While activo = True
        MostrarReport(leerIdioma(WDI.Listados_Ventas, idiomaTrad), "")
    End Sub

End Class
