' Builds the sold-products-by-size listing by handing the date range and the store, employee and
' supplier filters to a new Listados_Ventas instance. That instance's loader runs on a background
' thread while a wait window stays open, and the report is shown once the thread ends.
Imports System
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Threading
Imports Utilidades.Colorear
Imports Utilidades.Redimensionar

Partial Public Class Listados_Ventas

    'Parámetros de entrada


    Public Sub CrearListadoProductosVendidosTallas(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, codEmpleado As Long, nombreEmpleado As String, codProveedor As Long)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.codEmpleado = codEmpleado
        mCargarDatos.nombreEmpleado = nombreEmpleado
        mCargarDatos.codProveedor = codProveedor
        mCargarDatos.tiendaSel = tiendaSel

        ' The thread runs the new instance's method, so it works on that object's fields rather
        ' than this one's.
        mThreadCarga = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf mCargarDatos.CrearListadoProductosVendidosTallas))
        mThreadCarga.Start()

        Dim ventanaEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        ventanaEspera.Show()
        Dim bHaAcabado = True
        ' Polls IsAlive, calling DoEvents so the wait window keeps repainting. The window is
        ' closed on the pass that finds the thread finished, and the loop then exits.
        Do
            bHaAcabado = Me.mThreadCarga.IsAlive
            Application.DoEvents()
            If bHaAcabado = False Then
                ventanaEspera.Cerrar()
            End If
        Loop While bHaAcabado

        ' Reached only after the loading thread has ended.
        MostrarReport("ListProductosVendidosTallas", "")
    End Sub
End Class
