' Builds rows in the informes reporting table from the sales database for regularised invoices and
' for cash-register closings, and starts a best-selling products listing on a worker thread. Each
' builder first empties informes and loads it into a DataTable through an OleDb adapter whose
' insert command comes from a command builder. It then adds one row per source record, writes them
' with Update, and stamps header values and labels onto every row with UPDATE statements that have
' no WHERE. The overloads taking dates create a fresh Ventas, copy the range and tiendaSel into
' it, and run its parameterless builder on a worker thread while a wait form stays up. The
' builders all read the shared fields desde, hasta, bd, bdInformes and idiomaTrad.
Imports Listados_Caja_Ventas
Imports Microsoft.Reporting.WinForms
Imports UtilidadesNet

Partial Public Class Ventas

    ''' <summary>
    ''' Fills informes with one row per annulment header whose number is negative and whose sale
    ''' date lies between desde and hasta. It then stamps totals, company data, the range and the
    ''' labels onto every row; informes is the only thing changed.
    ''' </summary>
    Private Sub CrearListadoVentasXDiaRegularizadas()

        Dim Sql As String = ""
        Dim DtBD As DataTableReader
        Dim Total As Double = 0
        Dim cantidadTotal As Long = 0
        Dim baseDescuento As Double = 0
        Dim baseDescuentoSinImpuestos As Double = 0
        Dim baseRecargo As Double = 0
        Dim baseRecargoSinImpuestos As Double = 0
        Dim importeTotal As Double = 0
        Dim importeTotalSinImpuestos As Double = 0
        Dim descuentosTotales As Double = 0
        Dim recargosTotales As Double = 0
        Dim tarjetaTotales As Double = 0
        Dim tarjetaTotalesSinImpuestos As Double = 0
        Dim anticiposTotales As Double = 0
        Dim anticiposTotalesSinImpuestos As Double = 0
        Dim controlCierre As String = ""
        Dim Impresora As String
        Dim iva As Double = 0
        Dim HuboDevolucionesAnteriores As Boolean = False
        Dim regDatos As DataRow
        Dim Num As Integer = 0

        Dim actTotal As Double
        Dim actImporte As Double
        Dim actImporteSinImpuestos As Double
        Dim actIVA As Double
        Dim actDescuentos As Double
        Dim actDescuentosSinImpuestos As Double
        Dim actRecargos As Double
        Dim actRecargosSinImpuestos As Double
        Dim descuento As Double
        Dim recargo As Double
        Dim actBaseCerrada As Double
        Dim actTarjetaSinImp As Double
        Dim actTarjeta As Double
        Dim CierreCaja As String = ""
        Dim actAnticipos As Double
        Dim actAnticiposSinImpuestos As Double

        Dim llItem As ListViewItem
        Dim columna As ColumnHeader
        Dim TotalSinIva As Double

        Dim idFacturaAnterior As String = ""
        Dim actImporteRec As Double

        Dim Puntos As Long

        Dim TotalHuboDevolucionesAnteriores As Boolean = False
        Dim precio As Double

        Dim conInf As System.Data.OleDb.OleDbConnection
        Dim comandoInf As System.Data.OleDb.OleDbCommand
        Dim numreg As Long
        Dim regModificar As DataRow

        ' Emptying informes before Fill means DtInformes starts with no rows, so the later Update
        ' inserts exactly the rows added in this run.
        bdInformes.GrabacionBD("Delete from informes")
        Dim DaInformes As System.Data.OleDb.OleDbDataAdapter
        Dim DtInformes As DataTable = New DataTable

        DaInformes = New System.Data.OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)

        Dim CmdInformes As System.Data.OleDb.OleDbCommandBuilder

        CmdInformes = New System.Data.OleDb.OleDbCommandBuilder(DaInformes)
        ' GetInsertCommand(True) names the parameters after the columns; only an insert command is
        ' set because rows are only ever added here.
        DaInformes.InsertCommand = CmdInformes.GetInsertCommand(True)
        DaInformes.Fill(DtInformes)

        '----------------------------  busco las anulaciones  ---------------------------------

        Sql = "Select cabecera_factura_anulaciones.fechaventa,cabecera_factura_anulaciones.numero, " &
                 "cabecera_factura_anulaciones.total as total, " &
                 "cabecera_factura_anulaciones.impuesto as impuesto, " &
                 "cabecera_factura_anulaciones.descuento as descuento, " &
                  "cabecera_factura_anulaciones.recargo as recargo   " &
              "from cabecera_factura_anulaciones  where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and cabecera_factura_anulaciones.numero < 0  " &
                "group by cabecera_factura_anulaciones.fechaventa,cabecera_factura_anulaciones.numero, " &
                "cabecera_factura_anulaciones.total, " &
                "cabecera_factura_anulaciones.impuesto, " &
                "cabecera_factura_anulaciones.descuento, " &
                "cabecera_factura_anulaciones.recargo"

        DtBD = bd.ConsultaBD_DataTableReader(Sql)

        ' Each record read becomes a new informes row; a null impuesto is stored as 0 in doble1.
        While DtBD.Read
            Dim DrInf As DataRow = DtInformes.NewRow
            If IsDBNull(DtBD("impuesto")) Then
                DrInf("doble1") = 0
            Else
                DrInf("doble1") = DtBD("impuesto")
            End If
            ' Every row gets the fixed text Facturas in Texto4, and Numerico10 keeps the negative
            ' invoice number selected by the query.
            DrInf("Texto4") = "Facturas"
            DrInf("fecha3") = DtBD("fechaVenta")
            DrInf("Numerico10") = CLng(DtBD("Numero"))
            On Error Resume Next
            ' A null total or impuesto makes the subtraction raise an error. Resume Next skips
            ' just this assignment, leaving the column as NewRow set it, and GoTo 0 restores
            ' normal error handling for the lines after. Example: total 121 and impuesto 21 give
            ' 100.
            DrInf("Numerico2") = DtBD("total") - DtBD("impuesto")
            On Error GoTo 0
            DrInf("Numerico4") = DtBD("descuento")
            DrInf("numerico1") = DtBD("total")
            DrInf("Numerico3") = DtBD("recargo")
            On Error Resume Next
            ' Net of tax, minus surcharge, plus discount: total 121, impuesto 21, recargo 5 and
            ' descuento 10 give 100 - 5 + 10 = 105. Null operands are skipped the same way as for
            ' Numerico2.
            DrInf("numerico6") = (DtBD("total") - DtBD("impuesto")) - DtBD("recargo") + DtBD("descuento")
            On Error GoTo 0
            DrInf("numerico5") = 0

            DtInformes.Rows.Add(DrInf)

        End While
        ' Update sends one INSERT per row added in the loop.
        DaInformes.Update(DtInformes)

        ' With no WHERE the value lands on every row; when the range matched nothing the table is
        ' empty and nothing is stored. Replace turns a decimal comma produced by CStr into a point
        ' so SQL reads a number, e.g. 12,5 becomes 12.5.
        bdInformes.GrabacionBD("update informes set numerico12= " & Replace(CStr(cantidadTotal), ",", "."))
        bdInformes.GrabacionBD("update informes set numerico11= " & Replace(CStr(baseDescuentoSinImpuestos), ",", "."))
        bdInformes.GrabacionBD("update informes set numerico13= " & Replace(CStr(baseRecargoSinImpuestos), ",", "."))
        ' Apostrophes in the name and address are doubled so they stay inside the quoted literal.
        ' Dates are written MM/dd/yyyy with the invariant culture because # date literals are read
        ' month first and need slashes whatever the machine culture.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Principal.Emp_Nombre, "'", "''") & "', " &
                                "                    TEXTO34= '" & Replace(Principal.Emp_Dir, "'", "''") & "', " &
                                "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " &
                                "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")


        ' Both branches fill the same label columns, one through Principal.traducirTexto and
        ' TextoSQL, the other with fixed Spanish text, so a new label column must be added to
        ' both. The Desde and Hasta labels append dates in the current culture's short format.
        If idiomaTrad.ToUpper <> "CASTELLANO" Then
            bdInformes.GrabacionBD("update informes set texto26='" & TextoSQL(Principal.traducirTexto(bd, "Fecha")) & "'")
            bdInformes.GrabacionBD("update informes set texto25='" & TextoSQL(Principal.traducirTexto(bd, "Numero")) & "'")
            bdInformes.GrabacionBD("update informes set texto22='" & TextoSQL(Principal.traducirTexto(bd, "Propina")) & "'")
            bdInformes.GrabacionBD("update informes set texto30='" & TextoSQL(Principal.traducirTexto(bd, "Importe")) & "'")
            bdInformes.GrabacionBD("update informes set texto31='" & TextoSQL(Principal.traducirTexto(bd, "Impuesto")) & "'")
            bdInformes.GrabacionBD("update informes set texto32='" & TextoSQL(Principal.traducirTexto(bd, "Total General")) & "'")
            bdInformes.GrabacionBD("update informes set texto27='" & TextoSQL(Principal.traducirTexto(bd, "Total Gastos")) & "'")
            bdInformes.GrabacionBD("update informes set texto28='" & TextoSQL(Principal.traducirTexto(bd, "C. Inicial")) & "'")
            bdInformes.GrabacionBD("update informes set texto29='" & TextoSQL(Principal.traducirTexto(bd, "Total Retiradas")) & "'")
            bdInformes.GrabacionBD("update informes set texto20='" & TextoSQL(Principal.traducirTexto(bd, "Total General")) & "'")
            bdInformes.GrabacionBD("update informes set texto23='" & TextoSQL(Principal.traducirTexto(bd, "Descuento")) & "'")
            bdInformes.GrabacionBD("update informes set texto24='" & TextoSQL(Principal.traducirTexto(bd, "recargo")) & "'")
            bdInformes.GrabacionBD("update informes set texto13='" & TextoSQL(Principal.traducirTexto(bd, "Totalizado por Forma de Pago")) & "'")
            bdInformes.GrabacionBD("update informes set texto14='" & TextoSQL(Principal.traducirTexto(bd, "Desde")) & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & TextoSQL(Principal.traducirTexto(bd, "Hasta")) & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & TextoSQL(Principal.traducirTexto(bd, "Cantidad")) & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & TextoSQL(Principal.traducirTexto(bd, "Ventas Generales por Dia")) & "'")
            bdInformes.GrabacionBD("update informes set texto8='" & TextoSQL(Principal.traducirTexto(bd, "Neto")) & "'")
        Else
            bdInformes.GrabacionBD("update informes set texto26='Fecha'")
            bdInformes.GrabacionBD("update informes set texto25='Numero'")
            bdInformes.GrabacionBD("update informes set texto22='Propina'")
            bdInformes.GrabacionBD("update informes set texto30='Importe'")
            bdInformes.GrabacionBD("update informes set texto31='Impuesto'")
            bdInformes.GrabacionBD("update informes set texto32='Total General'")
            bdInformes.GrabacionBD("update informes set texto27='Total Gastos'")
            bdInformes.GrabacionBD("update informes set texto28='C. Inicial'")
            bdInformes.GrabacionBD("update informes set texto29='Total Retiradas'")
            bdInformes.GrabacionBD("update informes set texto20='Total General'")
            bdInformes.GrabacionBD("update informes set texto23='Descuento'")
            bdInformes.GrabacionBD("update informes set texto24='recargo'")
            bdInformes.GrabacionBD("update informes set texto13='Totalizado por Forma de Pago'")
            bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto16='Cantidad'")
            bdInformes.GrabacionBD("update informes set texto17='Ventas Generales por Dia'")
            bdInformes.GrabacionBD("update informes set texto8='Neto'")

        End If

    End Sub
    ''' <summary>
    ''' Runs the parameterless CierresCajaFormatoTicket on a separate Ventas instance in a worker
    ''' thread. The loop polls IsAlive and calls DoEvents so the wait form stays painted. The form
    ''' is closed on the first pass after the thread ends, so this method returns only once informes
    ''' has been filled.
    ''' </summary>
    Public Sub CierresCajaFormatoTicket(_desde As Date, _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel

        ' mCargarDatos and mThreadCarga are fields, so each call replaces the references kept from
        ' the previous call.
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CierresCajaFormatoTicket)
        mThreadCarga.Start()

        Dim miEspera As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        miEspera.Show()

        Dim continuar = True
        Do
            continuar = mThreadCarga.IsAlive
            Application.DoEvents()
            If Not continuar Then
                miEspera.Cerrar()
            End If
        Loop Until Not continuar
    End Sub
    ''' <summary>
    ''' Fills informes with one row per cierre_caja record between desde and hasta, placed after any
    ''' archived rows from the migrated period. It then stamps company data and the range labels
    ''' onto every row.
    ''' </summary>
    Public Sub CierresCajaFormatoTicket()

        Dim dt As DataTableReader
        Dim Sql As String

        bdInformes.GrabacionBD("Delete from informes")

        ' After a migration, closings from on or before three months before fechaMigracion (or
        ' hasta, when it is earlier) are written into informes by the archived Listados_Caja_Ventas module.
        ' This runs after the Delete and before the Fill. Fill brings those rows into DtInformes unchanged, and Update
        ' inserts only added rows, so they are not written twice.
        If HaMigrado Then
            If desde <= DateAdd(DateInterval.Month, -3, fechaMigracion) Then
                Dim _Ventas As New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                ' The archived listing runs only when its constructor left continuar true.
                If _Ventas.continuar Then
                    _Ventas.CierresCajaFormatoTicket()
                End If
            End If
        End If

        ' Fill runs after the archived module's writes, so those rows are already in the table and
        ' DtInformes holds them as unchanged rows.
        Dim DtInformes = New DataTable
        Dim DaInformes = New System.Data.OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim CmdInformes = New System.Data.OleDb.OleDbCommandBuilder(DaInformes)
        DaInformes.InsertCommand = CmdInformes.GetInsertCommand(True)
        DaInformes.Fill(DtInformes)

        Sql = "Select * from cierre_caja where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        dt = bd.ConsultaBD_DataTableReader(Sql)

        While dt.Read
            Dim DrInf = DtInformes.NewRow
            ' fecha1 and fecha2 receive text: the date as day/month/year and the time as
            ' hours:minutes.
            DrInf("fecha1") = Format(dt("fecha"), "dd/MM/yyyy")
            DrInf("fecha2") = Format(dt("hora"), "HH:mm")
            DrInf("Numerico1") = dt("recuento")
            ' caja is stored negated so that doble1 below comes out as recuento plus tarjeta minus
            ' caja.
            DrInf("Numerico3") = -dt("caja")
            DrInf("Texto3") = dt("nom_empleado")
            DrInf("Texto4") = dt("numcierrecaja")
            DrInf("Numerico2") = dt("tarjeta")
            ' Sums the values read back from the row: recuento 500, tarjeta 200 and caja 650 give
            ' 500 + 200 - 650 = 50.
            DrInf("doble1") = DrInf("Numerico1") + DrInf("Numerico2") + DrInf("Numerico3")

            DtInformes.Rows.Add(DrInf)
        End While
        ' The reader is closed before Update writes to informes.
        dt.Close()
        DaInformes.Update(DtInformes)

        ' With no WHERE this reaches every row, the archived ones included.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Principal.Emp_Nombre, "'", "''") & "', " &
                                "                    TEXTO34= '" & Replace(Principal.Emp_Dir, "'", "''") & "'")

        ' Only the Desde and Hasta labels are set here, translated or in Spanish as in the invoice
        ' listing.
        If idiomaTrad.ToUpper <> "CASTELLANO" Then
            bdInformes.GrabacionBD("update informes set texto14='" & TextoSQL(Principal.traducirTexto(bd, "Desde")) & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & TextoSQL(Principal.traducirTexto(bd, "Hasta")) & " " & hasta.ToShortDateString & "'")
        Else
            bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
        End If


    End Sub
    ''' <summary>
    ''' Follows the same pattern as the date-taking CierresCajaFormatoTicket, but the worker runs
    ''' the instance's parameterless CrearInformeProductosMasVendidos. The range and tiendaSel reach
    ''' it only through the fields copied here.
    ''' </summary>
    Public Sub CrearInformeProductosMasVendidos(_desde As Date, _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel

        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearInformeProductosMasVendidos)
        mThreadCarga.Start()

        Dim miEspera As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        miEspera.Show()

        Dim continuar = True
        Do
            continuar = mThreadCarga.IsAlive
            Application.DoEvents()
            If Not continuar Then
                miEspera.Cerrar()
            End If
        Loop Until Not continuar
    End Sub

End Class
