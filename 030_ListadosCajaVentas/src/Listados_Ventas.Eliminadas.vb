' Builds two sales listings for a date range: deleted sales and sales of one product. Each entry
' point that takes parameters copies its filters onto a new Listados_Ventas instance. It runs that
' instance's parameterless generator on a background thread while a wait form keeps the message
' loop going, and opens the report only after the thread ends. The deleted-sales generator empties
' VentasEliminada, lets a legacy generator add pre-migration rows, appends rows from invoice
' history and writes a summary row to INFORMES.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Utilidades
Partial Public Class Listados_Ventas

    Public Sub CrearListadoVentasEliminada(desde As Date, hasta As Date, tiendaSel As String)
        Me.Desde = desde
        Me.Hasta = hasta
        Me.List_Completo = List_Completo
        Me.tiendaSel = tiendaSel
        ' The worker gets its own instance, so the thread reads only the filters copied onto it
        ' below.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasEliminada)
        mThreadCarga.Start()

        Dim mEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        mEspera.Show()
        Dim fin As Boolean = True
        ' Polls until the loader thread ends. DoEvents keeps the wait form responsive, and the
        ' report opened afterwards sees finished tables.
        Do
            fin = mThreadCarga.IsAlive
            Application.DoEvents()
            If fin = False Then
                mEspera.Cerrar()
            End If
        Loop Until fin = False
        MostrarReport(My.Resources.Listados, "")
    End Sub
    Public Sub CrearListadoVentasEliminada()
        Dim sSQL, desCli, nifCli As String
        ' Clearing first makes each run start empty; when migration applies, the legacy generator
        ' then adds its rows before history rows are appended.
        bdInformes.GrabacionBD("DELETE * FROM VentasEliminada")
        If HaMigrado Then
            ' Only ranges starting on or before the migration date need the legacy generator.
            If Desde <= fechaMigracion Then
                Dim V As New Listados_Caja_Ventas_Tpv.Listados_Ventas(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, Desde, Hasta, List_Completo, tiendaSel, tipoventa, codCliente, codEmpleado, nombreEmpleado, totalizado, codProveedor)
                If V.continuar Then
                    V.CrearListadoVentasEliminada()
                End If
            End If
        End If


        Dim ctaElim As New DataTable
        Dim da As New OleDb.OleDbDataAdapter("select * FROM VentasEliminada", conexionInformes)
        Dim ds As New OleDbCommandBuilder(da)
        ' The generated insert command lets Update write every row added to ctaElim back to
        ' VentasEliminada. Rows already loaded by Fill are not in the Added state, so Update does
        ' not insert them again.
        da.InsertCommand = ds.GetInsertCommand(True)
        Dim num As Integer = da.Fill(ctaElim)
        sSQL = "SELECT * FROM Hist_Cab_Fac WHERE Fecha_Factura >= #" & Format(Desde, formatoFecha) & "# AND Fecha_Factura <= #" & Format(Hasta, formatoFecha) & "# AND Tipo_Venta='ELIMINADO'"
        If bdAzure Then sSQL = sSQL.Replace("Cab_Factura", "Hist_Cab_Fac")
        Dim DT_Lineas As System.Data.DataTableReader
        DT_Lineas = bd.ConsultaBD_DataTableReader(sSQL)
        Dim numelem As Integer = 0
        While DT_Lineas.Read
            Dim drElim As DataRow = ctaElim.NewRow
            ' History columns are read by position: 4 is the client code and 5 is the
            ' payment-method code.
            desCli = Principal.ObtenerNomClienteYNIFxCodigo(bd, CType(DT_Lineas(4), Long), nifCli)
            drElim.Item("Numero_Factura") = DT_Lineas(0)
            drElim.Item("Cod_Art") = DT_Lineas(2)
            drElim.Item("Des_Art") = DT_Lineas(3)
            drElim.Item("Cliente") = desCli
            drElim.Item("Tipo_Pago") = Principal.obtenerNomFormaPagoXCodigo(bd, CType(DT_Lineas(5), Long))
            drElim.Item("Fecha") = DT_Lineas(6)
            ' With tax included, column 7 holds the gross amount: 121 and 21 give base 100, iva
            ' 21, total 121. Otherwise column 7 is the base, and the total becomes 100 + 21 = 121.
            If impuestoincluido Then
                drElim.Item("Base_imponible") = DT_Lineas(7) - DT_Lineas(8)
                drElim.Item("iva") = DT_Lineas(8)
                drElim.Item("Total") = drElim.Item("Base_imponible") + drElim.Item("iva")
            Else
                drElim.Item("Base_imponible") = DT_Lineas(7)
                drElim.Item("iva") = DT_Lineas(8)
                drElim.Item("Total") = drElim.Item("Base_imponible") + drElim.Item("iva")
            End If
            drElim.Item("Hora") = Format(DT_Lineas(9), "Short Time")
            ' Counts only rows taken from history, not rows from the legacy generator; this count
            ' is stored as NUMCUENTAS.
            numelem = numelem + 1
            ctaElim.Rows.Add(drElim)

        End While
        DT_Lineas.Close()
        num = da.Update(ctaElim)
        ' Dates use MM/dd/yyyy with the invariant culture, so the # literals read the same under
        ' any regional settings.
        bdInformes.GrabacionBD("INSERT INTO INFORMES(EMPRESA,TIENDA,NUMCUENTAS,FECHA_DESDE,FECHA_HASTA) VALUES('" & TextoSql(Emp_Nombre) & "','" & TextoSql(espacio) & "'," & numelem & ",#" & Me.Desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,#" & Me.Hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#)")
    End Sub
    ''' <summary>
    ''' Only the worker instance receives the filters here, including the product code and the
    ''' completeness flag.
    ''' </summary>
    Public Sub CrearListadoVentasUnProducto(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String, formato_tipo As String, cod_Producto As Long)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.codProducto = cod_Producto
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasUnProducto)
        mThreadCarga.Start()

        Dim mEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        mEspera.Show()
        Dim fin As Boolean = True
        Do
            fin = mThreadCarga.IsAlive
            Application.DoEvents()
            If fin = False Then
                mEspera.Cerrar()
            End If
        Loop Until fin = False
        ' "P" selects the Listados report; any other value selects Listado_Ticket, passing
        ' impTicket.
        If formato_tipo = "P" Then
            MostrarReport(My.Resources.Listados, "")
        Else
            MostrarReport("Listado_Ticket", impTicket)
        End If
    End Sub

End Class
