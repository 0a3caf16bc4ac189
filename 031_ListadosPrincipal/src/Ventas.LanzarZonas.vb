' Builds the zone sales report for a date range on a worker thread, showing a wait form until the
' thread finishes.
Imports UtilidadesNet

Partial Public Class Ventas


    Public Sub crearInformeVentasPorZonas(ByVal _desde As Date, ByVal _hasta As Date)

        ' A separate instance holds the worker's inputs, and they are all assigned before Start.
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)

        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel

        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.crearInformeVentasPorZonas)
        mThreadCarga.Start()


        Dim espera As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        espera.Show()

        Dim carga As Boolean = True

        Do

            ' DoEvents keeps the UI responsive while polling, and the pass that sees the thread
            ' ended closes the form and exits.
            carga = mThreadCarga.IsAlive

            Application.DoEvents()

            If carga = False Then

                espera.Cerrar()

            End If

        Loop While carga = True

    End Sub


End Class
