' Builds the sales report by payment method and day: a separate Listados_Ventas instance loads the
' data on a background thread while a wait form stays responsive, then the RDLC report is shown.
Option Strict Off
Imports System.Data.OleDb
Imports Utilidades
Imports System.Threading.Thread


Partial Public Class Listados_Ventas


    Public Sub CrearListadoVentasXFormasPagoXDias(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String)

        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel

        ' The worker method takes no arguments, so its parameters must be set on mCargarDatos
        ' before Start.
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXFormasPagoXDias)
        mThreadCarga.Start()

        Dim frm As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        frm.Show()

        Dim r As Boolean = True
        ' DoEvents keeps the wait form responsive; the pass that sees the thread dead closes the
        ' form and ends the loop.
        While (r)
            r = mThreadCarga.IsAlive
            Application.DoEvents()
            If r = False Then
                frm.Cerrar()
            End If
        End While

        ' Reached only after the load thread has finished.
        MostrarReport("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasXFormasPago_X_Dias.rdlc", "")

    End Sub

End Class
