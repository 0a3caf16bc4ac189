' Builds the sales-by-brand listing by copying the date range, full-listing flag and store into a
' new Listados_Ventas instance. That instance's loading method runs on a worker thread while a
' wait form is shown, and the report opens once the thread has finished.
Imports Utilidades.tratarString
Imports Utilidades.CadenasConexiones
Imports Utilidades.Diccionarios
Imports Utilidades.Combos
Imports Utilidades.Datos

Partial Public Class Listados_Ventas

    'Controles espera

    Public Sub CrearListadoVentasXMarcas(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String)
        Me.mCargarDatos = New Listados_Ventas(Me.conexion, Me.conexionInformes, Me.posicionEspera, Me.tamañoEspera, Me.colorEspera, Me.tamEspera,
                                              Me.idiomaTrad, Me.tipo_Programa, Me.migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel

        ' The thread runs the parameterless method on the new instance, so all four values must be
        ' set on that instance before Start.
        Me.mThreadCarga = New System.Threading.Thread(AddressOf Me.mCargarDatos.CrearListadoVentasXMarcas)
        Me.mThreadCarga.Start()

        Dim frmEsp = New frmEspera(conexion, Me.posicionEspera, Me.tamañoEspera, Me.colorEspera, Me.tamEspera, idiomaTrad, False)
        frmEsp.Show()

        Dim estado As Boolean = True
        Do
            estado = Me.mThreadCarga.IsAlive
            ' DoEvents keeps the wait form and the rest of the UI responsive. The loop polls
            ' without sleeping until the thread ends.
            System.Windows.Forms.Application.DoEvents()

            If estado = False Then
                frmEsp.Cerrar()
            End If
        Loop While estado = True

        ' This line is reached only after the polling loop sees the thread finish, so the report
        ' opens after loading.
        MostrarReport("XREPORTVENTASXMARCAS", "")
    End Sub

End Class
