' Builds the sales-by-arrangement listing: copies the date range, completeness flag and store onto
' a new Listados_Ventas instance, runs that instance's other CrearListadoVentasxArreglos overload
' on a background thread, shows a wait form until the thread ends, then shows the report.
Imports System.Data.OleDb
Imports Utilidades.Funciones
Imports System.Data.SqlClient
Imports Utilidades

Partial Public Class Listados_Ventas


#Region "Declaraciones"


#End Region

#Region "Carga Asincrona"

#End Region

#Region "Listados de Ventas"


    Public Sub CrearListadoVentasxArreglos(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal formato_tipo As String)
        ' The fresh instance holds the query settings for the worker thread, separate from this
        ' object.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel


        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasxArreglos)
        mThreadCarga.Start()

        Dim mFormEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)

        mFormEspera.Show()

        Dim bEsperar As Boolean = True

        ' Polls IsAlive and pumps messages so the wait form keeps repainting during the load.
        Do While bEsperar
            bEsperar = mThreadCarga.IsAlive
            Application.DoEvents()
            If bEsperar = False Then
                ' Closes the wait form only on the pass that sees the thread has finished; the
                ' loop then exits.
                mFormEspera.Cerrar()
            End If
        Loop

        'Informes
        MostrarReport(Escribir, "")

    End Sub
#End Region

End Class
