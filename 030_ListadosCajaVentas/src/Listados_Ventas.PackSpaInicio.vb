Imports System.Data.OleDb
Imports Utilidades.Utilidad
Imports Utilidades.SqlTxt

Partial Public Class Listados_Ventas

#Region "Ventas por Paquete - Pack SPA"
    Public Sub CrearListadoVentasxPackSpa(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal formato_tipo As String)
        ' A separate instance holds this run's filters, so the background thread does not read
        ' this form's own fields.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        ' The filter values are assigned before Start so the thread sees them.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasxPackSpa)
        mThreadCarga.Start()

        'Mostramos un formulario de proceso de espera que 
        'se mantendrá hasta que termine el thread secundario.
        Dim frm As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        frm.Show()
        Dim blnContinuar As Boolean = True
        ' DoEvents keeps the waiting window responsive. The loop ends, and the window closes, only
        ' once the load thread has finished.
        Do
            blnContinuar = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()
            If blnContinuar = False Then
                frm.Cerrar()
            End If
        Loop Until blnContinuar = False
        'Fin del Do. Hay que esperar a que termine el thread CargarDatos para continuar.

        If formato_tipo = "FILE (Word, PDF,...)" Then
            MostrarReport("CmpListados_Ventas", "")
        Else
            ' Any format other than the exact file text prints a ticket, using this instance's
            ' impTicket.
            MostrarReport("TckListados_Ventas", impTicket)
        End If

    End Sub

#End Region


End Class
