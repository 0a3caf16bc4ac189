' Runs the sales-by-publisher listing on a worker thread using a newly built instance, keeps the
' UI responsive behind a waiting form, then shows the report.
Imports System.Data.OleDb
Imports Utilidades
Imports System.Windows.Forms
Imports System.Threading
Partial Public Class Listados_Ventas

    Public Sub CrearListadoVentasXEditoriales(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String)
        ' The worker runs on this fresh instance, so the date range, flag and store go on it.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel


        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoVentasXEditoriales)

        mThreadCarga.Start()

        Dim frmEsp As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        frmEsp.Show()

        Dim stay As Boolean = True

        ' Each pass checks the thread and pumps messages; the pass that finds it finished closes
        ' the waiting form.
        Do
            stay = mThreadCarga.IsAlive

            Windows.Forms.Application.DoEvents()

            If Not stay Then
                frmEsp.Cerrar()
            End If
        Loop Until Not stay

        ' Reached only after the worker thread has ended.
        MostrarReport("", "")

    End Sub

End Class
