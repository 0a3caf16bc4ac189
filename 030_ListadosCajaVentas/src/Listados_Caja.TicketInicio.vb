' Copies the report parameters into a new Listados_Caja, builds its ticket-format daily cash
' listing on a background thread while a wait form keeps the UI responsive, then shows the
' resulting plain-text ticket in a modal form.
Imports System.Data.OleDb
Imports utilidades
Imports System.Threading
Imports System.Threading.Thread
Partial Public Class Listados_Caja
    'variables de color y tamaño de pantallas, formularios y ControlBox

    Public Sub CrearListadoCajaDiariaGeneralFormatoTicket(ByVal desde As DateTime, ByVal hasta As DateTime, ByVal List_Completo As Boolean, ByVal tiendaSel As String, Optional ByVal numCierre As Long = -1, Optional ByVal terminal As Integer = -1, Optional ByVal totalizado As Boolean = False, Optional dCierreAnterior As Double = 0, Optional cierreCiego As Boolean = False)
        ' Parameters go on a separate instance, whose method becomes the thread's entry point.
        mCargarDatos = New Listados_Caja(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.numCierre = numCierre
        mCargarDatos.TerminalListado = terminal
        mCargarDatos.Resumido = totalizado
        mCargarDatos.importeCierreAnteriror = dCierreAnterior
        mCargarDatos.CierreCiego = cierreCiego

        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoCajaDiariaGeneralFormatoTicket_PrintDirecto_nuevo)
        mThreadCarga.Start()
        Dim espera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        espera.Show()
        Dim cargando As Boolean = True
        ' Polls IsAlive with Application.DoEvents so the UI keeps processing messages, and closes
        ' the wait form on the pass that finds the thread ended.
        Do
            cargando = mThreadCarga.IsAlive
            Application.DoEvents()
            If cargando = False Then
                espera.Cerrar()
            End If
        Loop While cargando

        ' ListadoTextoPlano is read only after the loop has seen the worker thread end.
        Dim form As New frmTicketPantalla(mCargarDatos.ListadoTextoPlano, impTicket, secuenciacorte)

        Dim dr As DialogResult = form.ShowDialog()
    End Sub

End Class
