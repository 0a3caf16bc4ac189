' Builds the product sales listing by copying the date range, full-listing flag and shop into a
' new Listados_Ventas, running its CrearListadoVentasxProductos on a background thread behind a
' wait form, then showing a report chosen by format and program type.
Imports System.Data.OleDb
Imports Utilidades
Imports System.Threading
Imports Listados_Caja_Ventas_Tpv.Listados_TPV_Hosteleria
Imports Utilidades.Funciones

Partial Public Class Listados_Ventas

    Public Sub CrearListadoVentasxProductos(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String, formato_tipo As String)


        ' The worker gets the same connection, wait-form settings and language, and the filters
        ' are set as properties because the thread start passes no arguments.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel


        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasxProductos)

        'Comenzamos
        mThreadCarga.Start()

        Dim espera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        espera.Show()
        Dim tr As Boolean = True
        ' Polls IsAlive and calls DoEvents so the UI stays responsive, closing the wait form once
        ' loading ends.
        Do Until tr = False
            tr = mThreadCarga.IsAlive
            Application.DoEvents()
            If tr = False Then
                espera.Cerrar()
            End If

        Loop
        ' "P" picks a page report, and the TPV program types get their own layout; any other value
        ' prints the ticket layout on impTicket.
        If formato_tipo = "P" Then
            If tipo_Programa.Contains("TPV Hosteleria") Or tipo_Programa.Contains("TPV Táctil") Or tipo_Programa.Contains("TPV Online") Or tipo_Programa.Contains("TPV Ecommerce") Then
                MostrarReport("Prod_ventas_tpv", "")
            Else
                MostrarReport("Prod_ventas_V1", "")
            End If
        Else
            MostrarReport("Prod_ventas_ticket", impTicket)
        End If
    End Sub

End Class
