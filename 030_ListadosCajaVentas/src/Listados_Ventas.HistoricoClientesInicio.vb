' Builds a customer sales-history report without freezing the interface. A fresh Listados_Ventas
' instance receives the date range and filters, then runs the load on a worker thread while a
' waiting form is shown. The calling thread polls until that thread ends, closes the form and
' opens a report whose name depends on the program type.
Imports System.Threading

Imports Utilidades

Partial Public Class Listados_Ventas

    Public Sub CrearListadoHistoricoXClientes(ByVal desde As DateTime, ByVal hasta As DateTime, ByVal List_Completo As Boolean, ByVal tiendaSel As String,
                                    ByVal codCliente As Long, ByVal tiendaCliente As String, ByVal tipoVenta As String)

        ' The filters are set on a separate instance, so the worker thread reads that object's
        ' fields rather than this one's.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera,
                                           tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.tipoventa = tipoVenta
        mCargarDatos.codCliente = codCliente

        mThreadCarga = New Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoHistoricoXClientes))
        mThreadCarga.Start()

        Dim frm As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera,
                                 idiomaTrad, False)
        frm.Show()

        Dim hilovivo As Boolean = True
        ' DoEvents keeps the waiting form responsive while polling. The form is closed on the same
        ' pass that sees the thread has ended, just before the loop exits.
        Do
            hilovivo = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()
            If hilovivo = False Then
                frm.Cerrar()
            End If
        Loop While hilovivo = True

        If ProgramaConServicios(Me.tipo_Programa) = True Then
            MostrarReport("ConsTrimDetalleVentasMovPagos", "")
        Else
            MostrarReport("ConsTrimDetalleVentasMov", "")
        End If

    End Sub

    Public Sub BorrarInformes()
        bdInformes.GrabacionBD("Delete from Informes")
    End Sub

End Class
