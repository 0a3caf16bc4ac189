' Loads the sales-by-section data on a background thread through a fresh Listados_Ventas that
' carries this one's connection, wait-form settings and the chosen filters, keeps the UI
' responsive behind a wait form, then shows the report.
Imports Utilidades.Funciones
Imports Utilidades.Preferencias
Imports System.Data.OleDb
Imports Utilidades
Partial Public Class Listados_Ventas

    Public Sub CrearListadoVentasXSecciones(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel

        ' Filters are assigned before Start so they are in place when the loader runs.
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXSecciones)
        mThreadCarga.Start()

        Dim fEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        fEspera.Show()

        Dim esperar As Boolean = True
        ' Pumps messages until the thread ends; the wait form is closed on the final pass.
        Do
            esperar = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()

            If esperar = False Then
                fEspera.Cerrar()
            End If
        Loop While esperar

        MostrarReport(traducir("Ventas por tienda", idiomaTrad), "")
    End Sub

End Class
