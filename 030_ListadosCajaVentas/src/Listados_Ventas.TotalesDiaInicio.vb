' Runs the daily sales totals load on a background thread while a wait form stays on screen, then
' shows the report once the load has finished.
Imports System.Data.OleDb
Imports Utilidades

Partial Public Class Listados_Ventas
#Region "Métodos Privados"
#Region "CrearListadoVentasTotalesxDia"
#Region "Variables"
#End Region
    Public Sub CrearListadoVentasTotalesxDia(desde As DateTime, hasta As DateTime, List_Completo As Boolean, tiendaSel As String)
        ' The load runs on a second instance that gets this instance's connections and display
        ' settings, plus the date range and filters, before its thread starts.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasTotalesxDia)
        mThreadCarga.Start()

        Dim espera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        espera.Show()
        Dim vivo As Boolean = True
        ' The loop polls the thread and calls DoEvents so the interface keeps responding, then
        ' closes the wait form when the thread ends.
        While (vivo)
            vivo = mThreadCarga.IsAlive
            Application.DoEvents()
            If Not vivo Then
                espera.Cerrar()
            End If
        End While
        ' This is reached only after the loading thread has ended.
        MostrarReport(NOMBRE_CTE(229761), "")
    End Sub
#End Region
#End Region

#Region "Funciones Privadas"
#Region "CrearListadoVentasTotalesxDia"

#End Region
#End Region
End Class
