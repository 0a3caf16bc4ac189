' Builds the sales-by-tax listing on a second Listados_Ventas instance running on a worker thread,
' shows a wait window until that thread ends, then displays the report.
Imports System.Threading
Imports Utilidades.Redimensionar
Imports Utilidades.Colorear

Partial Public Class Listados_Ventas

#Region "Ventas Por Impuestos"


    Public Sub CrearListadoVentasXImpuestos(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String)

        mCargarDatos = New Listados_Ventas(Me.conexion, Me.conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, Me.idiomaTrad, Me.tipo_Programa, Me.migracion)

        ' The thread entry point takes no arguments, so the date range, completeness flag and
        ' store must be set as properties before the thread starts.
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta

        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel

        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoVentasXImpuestos)
        mThreadCarga.Start()

        Dim miVentana As New frmEspera(Me.conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, Me.idiomaTrad, False)
        miVentana.Show()
        Dim bPantalla As Boolean = True
        ' Polls the thread while DoEvents keeps the UI responsive. The wait window is closed on
        ' the pass that first sees the thread finished.
        Do
            bPantalla = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()

            If bPantalla = False Then
                miVentana.Cerrar()
            End If
        Loop While (bPantalla = True)


        ' Runs only after the worker has ended.
        MostrarReport(mCadenasTraducidas(171555), "")


    End Sub
#End Region


End Class
