' Builds the sales-by-payment-method report by filling TablaAuxiliarInformes in the reports
' database, which the partial class Listados_Ventas later reads. CrearListadoVentasXFormasPago
' clears the table, may first run the TPV report class for dates up to the migration date, then
' loads the table into a DataTable. It appends detail rows from sales payments, corrective-invoice
' payments, cash-box movements, refunds and gift-card movements, and inserts them all in one
' adapter Update. It then sums several totals and writes summary, header, total and translated
' caption rows directly with GrabacionBD. ComillasSql doubles quotes for every text value placed
' inside those SQL literals.
Imports Utilidades.Fechas
Imports Utilidades.CadenasTexto
Imports Utilidades.CadenasTexto.Codificar
Imports Utilidades.BD
Imports Utilidades.PDF
Imports Utilidades.Reflection.Misc
Imports System.Data.OleDb

Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Detail rows share one shape: Registro_ holds the cash box or register number, Documento the
    ''' document, Concepto the text, Iniciales the user initials and Texto the payment-method label,
    ''' with the amount in Cantidad. TipoLinea tells the summary line types apart.
    ''' </summary>
    Private Sub CrearListadoVentasXFormasPago()
        Dim Sql As String = ""
        Dim rsAux, rsInforme, rsServicios As DataTableReader
        ' Services cash total; it stays 0 unless the report covers a single day (Desde = Hasta).
        Dim TotalFormasPago As Double = 0
        Dim idInforme As Long = 0
        Dim TotalPDT As Double = 0
        Dim TotalVoucher As Double = 0
        Dim TotalVales As Double = 0
        Dim TotalValesDia As Double = 0
        Dim TotalEfectivo As Double = 0
        Dim TotalValesAbono As Double = 0
        Dim TotalRegalo As Double = 0
        Dim TotalDevoluciones As Double = 0

        ' Clears the table before anything else so it holds only this run's rows. It must come
        ' before the TPV call and before Fill, because Fill loads whatever the table holds at that
        ' moment.
        bdInformes.GrabacionBD("DELETE FROM TablaAuxiliarInformes")

        ' When the data has migrated and the range starts on or before fechaMigracion, the TPV
        ' report class is built with the same range, store and options. Its own
        ' CrearListadoVentasXFormasPago runs only when its continuar flag is set.
        If HaMigrado Then
            If Desde <= fechaMigracion Then
                'PRINCIPIO lamadas listado TPV hasta fecha migracion
                Dim VentasTpv = New Listados_Caja_Ventas_Tpv.Listados_Ventas(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, Desde, Hasta, List_Completo, tiendaSel, "", -1, -1, "", False, -1)
                If VentasTpv.continuar Then
                    VentasTpv.CrearListadoVentasXFormasPago()
                End If
                'FIN  llamadas listado TPV hasta fecha migracion
            End If
        End If

        Dim dtInforme = New DataTable
        Dim AdaptadorInformes As OleDbDataAdapter
        ' Rows loaded by Fill come in as unchanged, so the Update near the end inserts only the
        ' rows added in this method and none of those already present.
        AdaptadorInformes = New OleDbDataAdapter("SELECT * FROM TablaAuxiliarInformes", conexionInformes)
        Dim cBuilderInformes As OleDbCommandBuilder
        cBuilderInformes = New OleDbCommandBuilder(AdaptadorInformes)
        ' With True, the generated insert command names its parameters after the table's columns,
        ' so each DataRow column maps by name to its insert parameter.
        AdaptadorInformes.InsertCommand = cBuilderInformes.GetInsertCommand(True)
        Dim filas As Integer = AdaptadorInformes.Fill(dtInforme)

        ' The services total comes only from a single-day report. It sums service payments
        ' (FPV_Servicio=-1) of payment form 1 for the selected store's cash boxes on that day.
        If Desde = Hasta Then
            'Saber si hay Ventas de SERVICIOS
            Sql = "SELECT Sum(FPV_Importe) AS ImporteServicios FROM (PagosVenta INNER JOIN DetCajas ON PagosVenta.PAV_id = DetCajas.DEC_PagoVenta) INNER JOIN Cajas ON DetCajas.DEC_Caja = Cajas.CAJ_Codigo WHERE FPV_Servicio=-1 AND FPV_Forma=1 AND CAJ_FechaVen=#" & Format(Desde, formatoFecha) & "# AND (CAJ_Tienda='" & ComillasSql(tiendaSel) & "')"

            rsAux = bd.ConsultaBD_DataTableReader(Sql)
            If rsAux.Read Then
                ' Sum returns Null when no rows match, so the DBNull check turns an empty day into
                ' 0 rather than a conversion error.
                TotalFormasPago = IIf(IsDBNull(rsAux("ImporteServicios")), 0, rsAux("ImporteServicios"))
            End If
        End If

        ' Sales-order payments whose cash box sale date lies in the inclusive Desde..Hasta range.
        ' Each payment is joined to its cash-box line and its order header.
        Sql = "SELECT FPV_Forma, FPV_Cobrado, FPV_Devuelto, FPV_Tarjeta, FPV_APagar, FPV_Pendiente, FPV_DevueltoVales, FPV_Vales, CAV_Numero, FPV_Servicio, FPV_Sec, PAV_Numero, PAV_CabeceraPedido FROM Cajas INNER JOIN ((PedidosVenta INNER JOIN PagosVenta ON PedidosVenta.PAV_Numero = PagosVenta.FPV_NumPedido) INNER JOIN DetCajas ON PagosVenta.PAV_id = DetCajas.DEC_PagoVenta) ON Cajas.CAJ_Codigo=DetCajas.DEC_Caja WHERE Cajas.CAJ_FechaVen Between #" & Format(Desde, formatoFecha) & "# And #" & Format(Hasta, formatoFecha) & "# "
        If tiendaSel <> "" Then
            ' A payment belongs to the selected store if any one of the four store columns
            ' matches, so one order can be listed under the cash box's store, the line's store,
            ' the origin store or the order's store.
            Sql = Sql & " And (CAJ_Tienda='" & ComillasSql(tiendaSel) & "' Or DEC_Tienda='" & ComillasSql(tiendaSel) & "' Or CAJ_TiendaOrigen='" & ComillasSql(tiendaSel) & "' Or PAV_Tienda='" & ComillasSql(tiendaSel) & "')"
        End If
        ' Keeps only cash-box lines of type 0 and payment sequences 0 and 1. The ORDER BY groups
        ' the output by payment form, then sequence, register and order number.
        Sql &= " And DEC_Tipo=0 AND FPV_Sec<2"
        Sql &= " ORDER BY FPV_Forma, FPV_Sec, CAV_Numero, PAV_Numero"
        rsInforme = bd.ConsultaBD_DataTableReader(Sql)
        While rsInforme.Read

            ' Forms 3 and -2 are listed from the per-line detail in PagosTarjetasClientes rather
            ' than as a single collected amount.
            If rsInforme("FPV_Forma") = 3 Or rsInforme("FPV_Forma") = -2 Then
                Dim rsDetArticulos As DataTableReader
                Dim ImporteRendido As Double

                ' Detail lines are matched on SEC_Serie equal to the order number. An order with
                ' no such lines adds no detail rows here.
                rsDetArticulos = bd.ConsultaBD_DataTableReader("SELECT * FROM PagosTarjetasClientes WHERE SEC_Serie = " & rsInforme("PAV_Numero"))
                While rsDetArticulos.Read()
                    Dim dr = dtInforme.NewRow
                    dr = dtInforme.NewRow
                    dr("Registro_") = rsInforme("CAV_Numero")
                    dr("Documento") = rsInforme("PAV_Numero")
                    ' With either numbering option on, a dash is appended to the document number
                    ' to mark a sales document.
                    If FacturasPeruChile Or Doblenumeracion Then
                        dr("Documento") &= "-"
                    End If
                    dr("Concepto") = rsInforme("PAV_CabeceraPedido")
                    ' Iniciales is taken from the user stored in FPV_Tarjeta through
                    ' Principal.ObtenerIniciales.
                    dr("Iniciales") = Principal.ObtenerIniciales(rsInforme("FPV_Tarjeta"))
                    dr("Texto") = rsDetArticulos("SEC_Texto")
                    dr("Cantidad") = rsDetArticulos("SEC_Salida")
                    dtInforme.Rows.Add(dr)
                End While
                ' Adds a separate row for the amount handed back (FPV_Devuelto), labelled with the
                ' name that obtenerNomFormaPagoXCodigo returns for code -4. Because the condition
                ' also needs FPV_Forma > -1, form -2 never gets this row and only form 3 does. Any
                ' exception inside is swallowed, so the row is skipped and the loop goes on.
                Try
                    ImporteRendido = 0
                    If Not IsDBNull(rsInforme("FPV_Devuelto")) Then
                        ImporteRendido = rsInforme("FPV_Devuelto")
                    End If
                    If ImporteRendido > 0 And rsInforme("FPV_Forma") > -1 Then
                        Dim dr = dtInforme.NewRow()
                        dr("Registro_") = rsInforme("CAV_Numero")
                        dr("Documento") = rsInforme("PAV_Numero")
                        dr("Concepto") = rsInforme("PAV_CabeceraPedido")
                        dr("Iniciales") = Principal.ObtenerIniciales(rsInforme("FPV_Tarjeta"))
                        dr("Texto") = Principal.obtenerNomFormaPagoXCodigo(bd, -4)
                        dr("Cantidad") = ImporteRendido
                        dtInforme.Rows.Add(dr)
                    End If
                Catch ex As Exception

                End Try
            Else
                ' Other payment forms produce one main row with the collected amount, plus extra
                ' rows for returned vouchers, voucher payments and change. The extra rows are
                ' added before the main row, which goes in last.
                Dim dr = dtInforme.NewRow
                dr("Registro_") = rsInforme("CAV_Numero")
                dr("Documento") = rsInforme("PAV_Numero")
                If FacturasPeruChile Or Doblenumeracion Then
                    dr("Documento") &= "-"
                End If
                dr("Concepto") = rsInforme("PAV_CabeceraPedido")
                dr("Iniciales") = Principal.ObtenerIniciales(rsInforme("FPV_Tarjeta"))
                ' Texto holds the raw FPV_Forma code here, while the extra rows below store a
                ' payment-method name.
                dr("Texto") = rsInforme("FPV_Forma")
                dr("Cantidad") = rsInforme("FPV_Cobrado")
                ' A returned-voucher amount above zero lowers the main row to Cobrado minus
                ' DevueltoVales. It adds a "Reintegro" row with that amount and adds it to
                ' TotalDevoluciones.
                If Not IsDBNull(rsInforme("FPV_DevueltoVales")) Then
                    If rsInforme("FPV_DevueltoVales") > 0 Then
                        dr("Cantidad") = rsInforme("FPV_Cobrado") - rsInforme("FPV_DevueltoVales")
                        TotalDevoluciones += rsInforme("FPV_DevueltoVales")
                        Dim drValesDevueltos As DataRow
                        drValesDevueltos = dtInforme.NewRow
                        drValesDevueltos("Registro_") = rsInforme("CAV_Numero")
                        drValesDevueltos("Documento") = rsInforme("PAV_Numero")
                        drValesDevueltos("Concepto") = rsInforme("PAV_CabeceraPedido")
                        drValesDevueltos("Iniciales") = Principal.ObtenerIniciales(rsInforme("FPV_Tarjeta"))
                        drValesDevueltos("Texto") = "Reintegro"
                        drValesDevueltos("Cantidad") = rsInforme("FPV_DevueltoVales")
                        dtInforme.Rows.Add(drValesDevueltos)
                    End If
                End If
                ' Each later adjustment recomputes Cantidad from FPV_Cobrado rather than from the
                ' current value. Example: with Cobrado 100, Vales 20 and Devuelto 5, the main row
                ' ends at 95, and rows of 20 (code -1 name) and 5 (code -4 name) are added.
                Try
                    Dim ImporteVales As Double = 0
                    If Not IsDBNull(rsInforme("FPV_Vales")) Then
                        ImporteVales = rsInforme("FPV_Vales")
                    End If
                    If ImporteVales > 0 And rsInforme("FPV_Forma") > -1 Then
                        dr("Cantidad") = rsInforme("FPV_Cobrado") - ImporteVales
                        Dim drVales = dtInforme.NewRow
                        drVales("Registro_") = rsInforme("CAV_Numero")
                        drVales("Documento") = rsInforme("PAV_Numero")
                        drVales("Concepto") = rsInforme("PAV_CabeceraPedido")
                        drVales("Iniciales") = Principal.ObtenerIniciales(rsInforme("FPV_Tarjeta"))
                        drVales("Texto") = Principal.obtenerNomFormaPagoXCodigo(bd, -1)
                        drVales("Cantidad") = ImporteVales
                        dtInforme.Rows.Add(drVales)
                    End If
                    Dim ImporteDevuelto As Double = 0
                    If Not IsDBNull(rsInforme("FPV_Devuelto")) Then
                        ImporteDevuelto = rsInforme("FPV_Devuelto")
                    End If
                    If ImporteDevuelto > 0 And rsInforme("FPV_Forma") > -1 Then
                        dr("Cantidad") = rsInforme("FPV_Cobrado") - ImporteDevuelto
                        Dim drImporteDevuelto = dtInforme.NewRow
                        drImporteDevuelto("Registro_") = rsInforme("CAV_Numero")
                        drImporteDevuelto("Documento") = rsInforme("PAV_Numero")
                        drImporteDevuelto("Concepto") = rsInforme("PAV_CabeceraPedido")
                        drImporteDevuelto("Iniciales") = Principal.ObtenerIniciales(rsInforme("FPV_Tarjeta"))
                        drImporteDevuelto("Texto") = Principal.obtenerNomFormaPagoXCodigo(bd, -4)
                        drImporteDevuelto("Cantidad") = ImporteDevuelto
                        dtInforme.Rows.Add(drImporteDevuelto)
                    End If
                Catch ex As Exception

                End Try
                ' The main row is added even if the Try block above threw, keeping whatever
                ' Cantidad it had been given by then.
                dtInforme.Rows.Add(dr)
            End If
        End While

        ' The same listing for corrective-invoice payments. GROUP BY over every selected payment
        ' column folds payments that join to several cash-box lines into one row, taking the
        ' latest line time and highest cash box through MAX.
        Sql = "SELECT FPV_Forma, FPV_Cobrado, FPV_Devuelto, FPV_Tarjeta, FPV_APagar, FPV_Pendiente, FPV_DevueltoVales, FPV_Vales, CAR_Numero, FPV_Servicio, FPV_Sec, PAR_Numero, PAR_Concepto, MAX(DetCajas.DEC_FechaHora) AS FechaHoraAbono, MAX(DetCajas.DEC_Caja) AS Caja FROM Cajas INNER JOIN ((FasesRectificativas INNER JOIN PagosRectificativa ON FasesRectificativas.PAR_Numero = PagosRectificativa.FPV_NumPedido) INNER JOIN DetCajas ON PagosRectificativa.PAV_id = DetCajas.DEC_PagoVenta) ON Cajas.CAJ_Codigo=DetCajas.DEC_Caja WHERE Cajas.CAJ_FechaVen Between #" & Format(Desde, formatoFecha) & "# And #" & Format(Hasta, formatoFecha) & "# "
        If tiendaSel <> "" Then
            ' The store filter matches any of four store columns, with PAR_Tienda taking the place
            ' of the order store used for sales.
            Sql = Sql & " And (CAJ_Tienda='" & ComillasSql(tiendaSel) & "' Or DEC_Tienda='" & ComillasSql(tiendaSel) & "' Or CAJ_TiendaOrigen='" & ComillasSql(tiendaSel) & "' Or PAR_Tienda='" & ComillasSql(tiendaSel) & "')"
        End If
        Sql &= " And DEC_Tipo=0 AND FPV_Sec<2 GROUP BY FPV_Forma, FPV_Cobrado, FPV_Devuelto, FPV_Tarjeta, FPV_APagar, FPV_Pendiente, FPV_DevueltoVales, FPV_Vales, CAR_Numero, FPV_Servicio, FPV_Sec, PAR_Numero, PAR_Concepto"
        Sql &= " ORDER BY FPV_Forma, FPV_Sec, CAR_Numero, PAR_Numero;"
        rsInforme = bd.ConsultaBD_DataTableReader(Sql)
        While rsInforme.Read

            ' Forms 3 and -2 expand into their PagosTarjetasClientes lines, matched on the
            ' corrective document number.
            If rsInforme("FPV_Forma") = 3 Or rsInforme("FPV_Forma") = -2 Then
                Dim rsDetArticulos As DataTableReader
                Dim ImporteRendido As Double

                rsDetArticulos = bd.ConsultaBD_DataTableReader("SELECT * FROM PagosTarjetasClientes WHERE SEC_Serie = " & rsInforme("PAR_Numero"))
                While rsDetArticulos.Read()
                    Dim dr = dtInforme.NewRow
                    dr("Registro_") = rsInforme("CAR_Numero")
                    dr("Documento") = rsInforme("PAR_Numero")
                    If FacturasPeruChile Or Doblenumeracion Then
                        ' In this branch the separator is a space for FacturasPeruChile and a dash
                        ' for Doblenumeracion alone.
                        dr("Documento") &= IIf(FacturasPeruChile, " ", "-")
                    End If
                    dr("Concepto") = rsInforme("PAR_Concepto")
                    dr("Iniciales") = Principal.ObtenerIniciales(rsInforme("FPV_Tarjeta"))
                    dr("Texto") = rsDetArticulos("SEC_Texto")
                    dr("Cantidad") = rsDetArticulos("SEC_Salida")
                    dtInforme.Rows.Add(dr)
                End While
                ' As in the sales loop, only form 3 can add the change row, because form -2 fails
                ' the FPV_Forma > -1 test. Exceptions are discarded.
                Try
                    ImporteRendido = 0
                    If Not IsDBNull(rsInforme("FPV_Devuelto")) Then
                        ImporteRendido = rsInforme("FPV_Devuelto")
                    End If
                    If ImporteRendido > 0 And rsInforme("FPV_Forma") > -1 Then
                        Dim dr = dtInforme.NewRow()
                        dr("Registro_") = rsInforme("CAR_Numero")
                        dr("Documento") = rsInforme("PAR_Numero")
                        dr("Concepto") = rsInforme("PAR_Concepto")
                        dr("Iniciales") = Principal.ObtenerIniciales(rsInforme("FPV_Tarjeta"))
                        dr("Texto") = Principal.obtenerNomFormaPagoXCodigo(bd, -4)
                        dr("Cantidad") = ImporteRendido
                        dtInforme.Rows.Add(dr)
                    End If
                Catch ex As Exception
                End Try
            Else
                ' In this branch a suffix is always added, a space with FacturasPeruChile and
                ' otherwise a dash, whatever Doblenumeracion holds.
                Dim dr = dtInforme.NewRow
                dr("Registro_") = rsInforme("CAR_Numero")
                dr("Documento") = rsInforme("PAR_Numero")
                If FacturasPeruChile Then
                    dr("Documento") &= " "
                Else
                    dr("Documento") &= "-"
                End If
                dr("Concepto") = rsInforme("PAR_Concepto")
                dr("Iniciales") = Principal.ObtenerIniciales(rsInforme("FPV_Tarjeta"))
                dr("Texto") = rsInforme("FPV_Forma")
                dr("Cantidad") = rsInforme("FPV_Cobrado")
                ' Corrective payments have no returned-voucher step. Only voucher and change
                ' amounts reduce the main row, each recomputed from FPV_Cobrado.
                Try
                    Dim ImporteVales As Double = 0
                    If Not IsDBNull(rsInforme("FPV_Vales")) Then
                        ImporteVales = rsInforme("FPV_Vales")
                    End If
                    If ImporteVales > 0 And rsInforme("FPV_Forma") > -1 Then
                        dr("Cantidad") = rsInforme("FPV_Cobrado") - ImporteVales
                        Dim drValesDevueltos As DataRow
                        drValesDevueltos = dtInforme.NewRow
                        drValesDevueltos("Registro_") = rsInforme("CAR_Numero")
                        drValesDevueltos("Documento") = rsInforme("PAR_Numero")
                        drValesDevueltos("Concepto") = rsInforme("PAR_Concepto")
                        drValesDevueltos("Iniciales") = Principal.ObtenerIniciales(rsInforme("FPV_Tarjeta"))
                        drValesDevueltos("Texto") = Principal.obtenerNomFormaPagoXCodigo(bd, -1)
                        drValesDevueltos("Cantidad") = ImporteVales
                        dtInforme.Rows.Add(drValesDevueltos)
                    End If
                    Dim ImporteDevuelto As Double = 0
                    If Not IsDBNull(rsInforme("FPV_Devuelto")) Then
                        ImporteDevuelto = rsInforme("FPV_Devuelto")
                    End If
                    If ImporteDevuelto > 0 And rsInforme("FPV_Forma") > -1 Then
                        dr("Cantidad") = rsInforme("FPV_Cobrado") - ImporteDevuelto
                        Dim drImporteDevuelto = dtInforme.NewRow
                        drImporteDevuelto("Registro_") = rsInforme("CAR_Numero")
                        drImporteDevuelto("Documento") = rsInforme("PAR_Numero")
                        drImporteDevuelto("Concepto") = rsInforme("PAR_Concepto")
                        drImporteDevuelto("Iniciales") = Principal.ObtenerIniciales(rsInforme("FPV_Tarjeta"))
                        drImporteDevuelto("Texto") = Principal.obtenerNomFormaPagoXCodigo(bd, -4)
                        drImporteDevuelto("Cantidad") = ImporteDevuelto
                        dtInforme.Rows.Add(drImporteDevuelto)
                    End If
                Catch ex As Exception
                End Try

                ' The main row is added after its voucher and change rows, even when the Try block
                ' failed partway.
                dtInforme.Rows.Add(dr)
            End If
        End While

        ' The full listing adds every cash-box movement in the range, filtered on DEC_FechaHora
        ' rather than on the cash box sale date.
        If List_Completo Then

            Sql = "SELECT * FROM DetCajas WHERE DEC_FechaHora Between #" & Format(Desde, formatoFecha) & "# And #" & Format(Hasta, formatoFecha) & "# "
            If tiendaSel <> "" Then
                Sql = Sql & " And (DEC_Tienda='" & ComillasSql(tiendaSel) & "' Or DEC_Tienda='" & ComillasSql(tiendaSel) & "' Or CAJ_TiendaOrigen='" & ComillasSql(tiendaSel) & "' Or DEC_TiendaDestino='" & ComillasSql(tiendaSel) & "')"
            End If
            Sql &= " ORDER BY DEC_Caja, DEC_Serie, DEC_Numero;"
            rsInforme = bd.ConsultaBD_DataTableReader(Sql)
            While rsInforme.Read
                ' Type 3 movements expand into one row per PagosTarjetasClientes line keyed on
                ' DEC_Numero. A type 3 movement with no lines adds nothing, and every other type
                ' adds one row with its own text and amount.
                If rsInforme("DEC_Tipo") = 3 Then
                    Dim rsDetArticulos As DataTableReader
                    Dim FilaPin As DataRow
                    rsDetArticulos = bd.ConsultaBD_DataTableReader("SELECT * FROM PagosTarjetasClientes WHERE SEC_Serie = " & rsInforme("DEC_Numero"))
                    While rsDetArticulos.Read()
                        FilaPin = dtInforme.NewRow
                        FilaPin("Registro_") = rsInforme("DEC_Caja")
                        FilaPin("Documento") = rsInforme("DEC_Numero")
                        FilaPin("Concepto") = rsInforme("DEC_Concepto")
                        FilaPin("Iniciales") = Principal.ObtenerIniciales(rsInforme("DEC_Usuario"))
                        FilaPin("Texto") = rsDetArticulos("SEC_Texto")
                        FilaPin("Cantidad") = rsDetArticulos("SEC_Salida")
                        dtInforme.Rows.Add(FilaPin)
                    End While
                Else
                    Dim FilaDet = dtInforme.NewRow()
                    FilaDet("Registro_") = rsInforme("DEC_Caja")
                    FilaDet("Documento") = rsInforme("DEC_Numero")
                    FilaDet("Concepto") = rsInforme("DEC_Concepto")
                    FilaDet("Iniciales") = Principal.ObtenerIniciales(rsInforme("DEC_Usuario"))
                    FilaDet("Texto") = rsInforme("DEC_Texto")
                    FilaDet("Cantidad") = rsInforme("DEC_Importe")
                    dtInforme.Rows.Add(FilaDet)
                End If
            End While

        End If

        ' Each type 3 movement adds two rows, one for the code 1 payment-method name with
        ' DEC_Importe and one for the code 2 name with DEC_Dolar.
        Sql = "SELECT * FROM DetCajas WHERE DEC_Tipo=3 AND DEC_FechaHora Between #" & Format(Desde, formatoFecha) & "# And #" & Format(Hasta, formatoFecha) & "# "
        If tiendaSel <> "" Then
            Sql = Sql & " And (DEC_Tienda='" & ComillasSql(tiendaSel) & "' Or DEC_Tienda='" & ComillasSql(tiendaSel) & "' Or CAJ_TiendaOrigen='" & ComillasSql(tiendaSel) & "' Or DEC_TiendaCaja='" & ComillasSql(tiendaSel) & "' Or DEC_TiendaDestino='" & ComillasSql(tiendaSel) & "')"
        End If
        Sql &= " ORDER BY DEC_Caja, DEC_Serie, DEC_Numero;"
        rsInforme = bd.ConsultaBD_DataTableReader(Sql)
        While rsInforme.Read
            If rsInforme("DEC_Tipo") = 3 Then
                Dim FilaRe2 = dtInforme.NewRow()
                FilaRe2("Registro_") = rsInforme("DEC_Caja")
                FilaRe2("Documento") = rsInforme("DEC_Numero")
                FilaRe2("Concepto") = rsInforme("DEC_Concepto")
                FilaRe2("Iniciales") = Principal.ObtenerIniciales(rsInforme("DEC_Usuario"))
                FilaRe2("Texto") = Principal.obtenerNomFormaPagoXCodigo(bd, 1)
                FilaRe2("Cantidad") = rsInforme("DEC_Importe")
                dtInforme.Rows.Add(FilaRe2)

                FilaRe2 = dtInforme.NewRow
                FilaRe2("Registro_") = rsInforme("DEC_Caja")
                FilaRe2("Documento") = rsInforme("DEC_Numero")
                FilaRe2("Concepto") = rsInforme("DEC_Concepto")
                FilaRe2("Iniciales") = Principal.ObtenerIniciales(rsInforme("DEC_Usuario"))
                FilaRe2("Texto") = Principal.obtenerNomFormaPagoXCodigo(bd, 2)
                FilaRe2("Cantidad") = rsInforme("DEC_Dolar")
                dtInforme.Rows.Add(FilaRe2)
            Else
                Dim FilaDet = dtInforme.NewRow()
                FilaDet("Registro_") = rsInforme("DEC_Caja")
                FilaDet("Documento") = rsInforme("DEC_Numero")
                FilaDet("Concepto") = rsInforme("DEC_Concepto")
                FilaDet("Iniciales") = Principal.ObtenerIniciales(rsInforme("DEC_Usuario"))
                FilaDet("Texto") = rsInforme("DEC_Texto")
                FilaDet("Cantidad") = rsInforme("DEC_Importe")
                dtInforme.Rows.Add(FilaDet)
            End If
        End While

        ' Types -1, 2 and 3 are read, but the loop skips type 3 because the previous query already
        ' listed it, so only -1 and 2 add rows here.
        Sql = "SELECT * FROM DetCajas WHERE DEC_FechaHora Between #" & Format(Desde, formatoFecha) & "# And #" & Format(Hasta, formatoFecha) & "# AND DEC_Tipo IN (-1, 2, 3)"
        If tiendaSel <> "" Then
            Sql = Sql & " And (DEC_Tienda='" & ComillasSql(tiendaSel) & "' Or DEC_Tienda='" & ComillasSql(tiendaSel) & "' Or CAJ_TiendaOrigen='" & ComillasSql(tiendaSel) & "' Or DEC_TiendaDestino='" & ComillasSql(tiendaSel) & "')"
        End If
        Sql &= " ORDER BY DEC_Caja, DEC_Serie, DEC_Numero;"
        rsInforme = bd.ConsultaBD_DataTableReader(Sql)
        Dim Silla As String
        Dim Texto As String
        While rsInforme.Read
            If rsInforme("DEC_Tipo") = 3 Then
            Else
                Dim FilaRe = dtInforme.NewRow()
                ' A null DEC_Silla counts as "0". Any other value forces the amount negative
                ' whatever the sign stored in DEC_Importe.
                Silla = IIf(IsDBNull(rsInforme("DEC_Silla")), "0", rsInforme("DEC_Silla"))
                FilaRe("Registro_") = rsInforme("DEC_Caja")
                ' The document is shown as series and number joined by a dash.
                FilaRe("Documento") = rsInforme("DEC_Serie") & "-" & rsInforme("DEC_Numero")
                FilaRe("Concepto") = rsInforme("DEC_Concepto")
                FilaRe("Iniciales") = Principal.ObtenerIniciales(rsInforme("DEC_Usuario"))
                ' When the tax is included, DEC_Importe is used alone. Otherwise DEC_Tasa_Dolar is
                ' added. Example: Importe 50, Tasa_Dolar 10.5 and Silla "3" without tax included
                ' gives -(50 + 10.5) = -60.5, and with Silla "0" it gives 60.5.
                If impuestoincluido Then
                    If Silla = "0" Then
                        FilaRe("Cantidad") = rsInforme("DEC_Importe")
                    Else
                        FilaRe("Cantidad") = Math.Abs(rsInforme("DEC_Importe")) * (-1)
                    End If
                Else
                    If Silla = "0" Then
                        FilaRe("Cantidad") = rsInforme("DEC_Importe") + rsInforme("DEC_Tasa_Dolar")
                    Else
                        FilaRe("Cantidad") = (Math.Abs(rsInforme("DEC_Importe")) + Math.Abs(rsInforme("DEC_Tasa_Dolar"))) * (-1)
                    End If
                End If
                Texto = ""
                ' Type -1 rows are labelled "Devuelto". Other rows take DEC_Descripcion, and a
                ' null description gives an empty string through ToString, so Texto stays empty.
                If rsInforme("DEC_Tipo") = -1 Then
                    Texto = "Devuelto"
                Else
                    If rsInforme("DEC_Descripcion").ToString().Length > 0 Then
                        Texto = rsInforme("DEC_Descripcion")
                    End If
                End If
                FilaRe("Texto") = Texto
                dtInforme.Rows.Add(FilaRe)
            End If
        End While

        ' Type 4 movements with a non-empty concept are listed as refunds. Documento is fixed at 0
        ' and the query takes no store filter.
        Sql = "SELECT DEC_Caja as Registro_, 0 as Documento, DEC_Concepto as Concepto, DEC_Importe as Cantidad, DEC_Usuario FROM DetCajas WHERE DEC_Tipo=4 AND Not DEC_Concepto='' AND DEC_FechaHora Between #" & Format(Desde, formatoFecha) & "# And #" & Format(Hasta, formatoFecha) & "# ORDER BY DEC_Caja"
        rsInforme = bd.ConsultaBD_DataTableReader(Sql)
        While rsInforme.Read()
            ' The stored amount is added to TotalDevoluciones, while the report row gets it
            ' negated. A movement of 30 therefore shows as -30.
            TotalDevoluciones += rsInforme("Cantidad")
            Dim FilaReintegros = dtInforme.NewRow()
            FilaReintegros("Registro_") = rsInforme("Registro_")
            FilaReintegros("Documento") = rsInforme("Documento")
            FilaReintegros("Concepto") = rsInforme("Concepto")
            FilaReintegros("Iniciales") = Principal.ObtenerIniciales(rsInforme("DEC_Usuario"))
            FilaReintegros("Texto") = "Reintegro"
            FilaReintegros("Cantidad") = -rsInforme("Cantidad")
            dtInforme.Rows.Add(FilaReintegros)
        End While
        rsInforme.Close()

        ' Gift-card movements of concept 0 in the range, joined to their cash-box line on cash
        ' box, series and number. DEC_Numero>0 and a non-zero amount are required, and ABS makes
        ' every amount positive.
        Sql = "SELECT MPT_CajaTarjetaRegalo, MPT_SerieTarjeta, MPT_Referencia, DEC_Concepto, MPT_Tarjeta_Regalo, MPT_Agotable, MPT_Saldo_Virtual, ABS(MPT_Importe) as Importe FROM DetCajas INNER JOIN MovimientosPagoTarjetaRegalo ON DetCajas.DEC_Caja = MovimientosPagoTarjetaRegalo.MPT_CajaTarjetaRegalo AND DetCajas.DEC_Serie = MovimientosPagoTarjetaRegalo.MPT_SerieTarjeta AND DetCajas.DEC_Numero = MovimientosPagoTarjetaRegalo.MPT_NumeroTarjeta WHERE MPT_Fecha Between #" & Format(Desde, formatoFecha) & "# And #" & Format(Hasta, formatoFecha) & "# AND MPT_Concepto=0 AND DEC_Numero>0 AND ((MPT_Importe)<>0) ORDER BY DEC_Numero"
        rsInforme = bd.ConsultaBD_DataTableReader(Sql)
        While rsInforme.Read()
            Dim FilaReintegroTarjetas = dtInforme.NewRow()
            FilaReintegroTarjetas("Registro_") = rsInforme("MPT_CajaTarjetaRegalo")
            ' The "T-" prefix on the reference marks these rows as gift-card movements. An empty
            ' concept falls back to "Tarjeta Regalo".
            FilaReintegroTarjetas("Documento") = "T-" & rsInforme("MPT_Referencia")
            FilaReintegroTarjetas("Concepto") = IIf(rsInforme("DEC_Concepto").ToString().Trim() = "", "Tarjeta Regalo", rsInforme("DEC_Concepto"))
            ' For these rows the Iniciales column holds MPT_Saldo_Virtual instead of user
            ' initials.
            FilaReintegroTarjetas("Iniciales") = rsInforme("MPT_Saldo_Virtual")
            FilaReintegroTarjetas("Texto") = Principal.ObtenerNomFormaPagoTarjetaRegalo(bd, rsInforme("MPT_Tarjeta_Regalo"))
            FilaReintegroTarjetas("Cantidad") = rsInforme("Importe")
            dtInforme.Rows.Add(FilaReintegroTarjetas)
        End While
        rsInforme.Close()

        ' Concept 50 movements are listed the same way with a "D-" prefix and the deposit
        ' payment-method name. This query has neither the DEC_Numero>0 nor the non-zero amount
        ' filter.
        Sql = "SELECT MPT_CajaTarjetaRegalo, MPT_SerieTarjeta, MPT_Referencia, DEC_Concepto, MPT_Tarjeta_Regalo, MPT_Agotable, MPT_Saldo_Virtual, ABS(MPT_Importe) as Importe FROM DetCajas INNER JOIN MovimientosPagoTarjetaRegalo ON DetCajas.DEC_Caja = MovimientosPagoTarjetaRegalo.MPT_CajaTarjetaRegalo AND DetCajas.DEC_Serie = MovimientosPagoTarjetaRegalo.MPT_SerieTarjeta AND DetCajas.DEC_Numero = MovimientosPagoTarjetaRegalo.MPT_NumeroTarjeta WHERE MPT_Fecha Between #" & Format(Desde, formatoFecha) & "# And #" & Format(Hasta, formatoFecha) & "# AND MPT_Concepto=50 ORDER BY DEC_Numero"
        rsInforme = bd.ConsultaBD_DataTableReader(Sql)
        While rsInforme.Read()
            Dim FilaReintegroTarjetas = dtInforme.NewRow()
            FilaReintegroTarjetas("Registro_") = rsInforme("MPT_CajaTarjetaRegalo")
            FilaReintegroTarjetas("Documento") = "D-" & rsInforme("MPT_Referencia")
            FilaReintegroTarjetas("Concepto") = IIf(rsInforme("DEC_Concepto").ToString().Trim() = "", "Tarjeta Regalo", rsInforme("DEC_Concepto"))
            FilaReintegroTarjetas("Iniciales") = rsInforme("MPT_Saldo_Virtual")
            FilaReintegroTarjetas("Texto") = Principal.ObtenerNomFormaPagoDineroDeposito(bd, rsInforme("MPT_Tarjeta_Regalo"))
            FilaReintegroTarjetas("Cantidad") = rsInforme("Importe")
            dtInforme.Rows.Add(FilaReintegroTarjetas)
        End While
        rsInforme.Close()

        Dim filasActualizadas As Integer
        ' Sends every row added since Fill through the generated insert command in one pass. The
        ' return value is the number of rows written.
        filasActualizadas = AdaptadorInformes.Update(dtInforme)

        ' Total money received through Cobros on cash boxes in the range. The store matches either
        ' the cash box store or the collection's own store.
        Sql = "Select Sum(COB_ImporteEntrada) As Total FROM Cajas INNER JOIN Cobros ON Cajas.CAJ_Codigo = Cobros.COB_Caja WHERE Cajas.CAJ_FechaVen Between #" & Format(Desde, formatoFecha) & "# And #" & Format(Hasta, formatoFecha) & "# "
        If tiendaSel <> "" Then
            Sql = Sql & " AND (CAJ_Tienda='" & ComillasSql(tiendaSel) & "' Or COB_Tienda='" & ComillasSql(tiendaSel) & "')"
        End If
        rsServicios = bd.ConsultaBD_DataTableReader(Sql)
        If rsServicios.Read Then
            ' A Null sum, when no rows match, becomes 0 here and in each total below.
            TotalPDT = IIf(IsDBNull(rsServicios("Total")), 0, rsServicios("Total"))
        End If

        Sql = "Select Sum(CAB_ImporteVentaTarj) As Total FROM Cajas INNER JOIN Cabeceras_Cobros_Vouchers ON Cajas.CAJ_Codigo = Cabeceras_Cobros_Vouchers.CAB_Caja WHERE Cajas.CAJ_FechaVen Between #" & Format(Desde, formatoFecha) & "# And #" & Format(Hasta, formatoFecha) & "# "
        If tiendaSel <> "" Then
            Sql = Sql & " AND (CAJ_Tienda='" & ComillasSql(tiendaSel) & "')"
        End If
        rsServicios = bd.ConsultaBD_DataTableReader(Sql)
        If rsServicios.Read Then
            TotalVoucher = IIf(IsDBNull(rsServicios("Total")), 0, rsServicios("Total"))
        End If

        ' Voucher-discount and gift-card collection totals come from Principal helpers, called
        ' with the same range and store as the queries here.
        TotalValesAbono = Principal.ObtenerTotalCobrosValesDescuento(bd, Desde, Hasta, -1, tiendaSel)
        TotalRegalo = Principal.ObtenerTotalCobrosTarjetasRegalo(bd, Desde, Hasta, -1, tiendaSel)

        ' Sum of voucher sales on cash boxes in the range, filtered only on the cash box store.
        Sql = "Select Sum(CAV_ImporteVenta) As Total FROM Cajas INNER JOIN Cabeceras_Cobros_Vales ON Cajas.CAJ_Codigo = Cabeceras_Cobros_Vales.CAV_Caja WHERE Cajas.CAJ_FechaVen Between #" & Format(Desde, formatoFecha) & "# And #" & Format(Hasta, formatoFecha) & "# "

        If tiendaSel <> "" Then
            Sql = Sql & " AND (CAJ_Tienda='" & ComillasSql(tiendaSel) & "')"
        End If
        rsServicios = bd.ConsultaBD_DataTableReader(Sql)
        If rsServicios.Read Then
            TotalVales = IIf(IsDBNull(rsServicios("Total")), 0, rsServicios("Total"))
        End If

        ' For a single day, Between Desde and Hasta and equality with Desde select the same cash
        ' boxes. In that case TotalValesDia always equals TotalVales.
        If Desde = Hasta Then
            Sql = "Select Sum(CAV_ImporteVenta) As Total FROM Cajas INNER JOIN Cabeceras_Cobros_Vales ON Cajas.CAJ_Codigo = Cabeceras_Cobros_Vales.CAV_Caja WHERE Cajas.CAJ_FechaVen=#" & Format(Desde, formatoFecha) & "# "
            If tiendaSel <> "" Then
                Sql = Sql & " AND (CAJ_Tienda='" & ComillasSql(tiendaSel) & "')"
            End If
            rsServicios = bd.ConsultaBD_DataTableReader(Sql)
            If rsServicios.Read Then
                TotalValesDia = IIf(IsDBNull(rsServicios("Total")), 0, rsServicios("Total"))
            End If

        End If

        ' Totals are turned into text with the current culture's decimal separator, so a comma
        ' becomes a dot for the SQL literal. For example, 1234,5 is written as 1234.5.
        bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Texto, Cantidad) SELECT 'S', 'Servicios', " & Replace(TotalFormasPago, ",", "."))
        Dim idLineaInforme As Integer = bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Texto, Cantidad) SELECT 'S', 'Informe', " & Replace(idInforme, ",", "."))
        Dim idLineaVales As Integer = bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Texto, Cantidad) SELECT 'S', 'Vales', " & Replace(TotalVales, ",", "."))
        bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Texto, Cantidad) SELECT 'S', 'Cobros', " & Replace(TotalPDT, ",", "."))
        ' The '*' row carries the report header: company name in Texto, espacio in Concepto and
        ' the two dates as short-date text in Documento and Iniciales.
        bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Texto, Concepto, Documento, Iniciales) VALUES ('*', '" & ComillasSql(Emp_Nombre) & "', '" & ComillasSql(espacio) & "', '" & Desde.ToShortDateString() & "', '" & Hasta.ToShortDateString() & "')")
        If migracion Then
            ' The 'M' row is written only for migration runs and stores the selected store code.
            Dim idMigracion As Integer = bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Texto) VALUES ('M', '" & ComillasSql(tiendaSel) & "')")
        End If

        'Grabacion del TOTAL EN FORMAS DE PAGO
        bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea) VALUES ('D')")

        ' The cash total nets the collections, vouchers and voucher-discount and gift-card totals
        ' against the services cash. Example: services 300, Cobros 200 and Vales 50 give 50, and
        ' then voucher discounts 10 and gift cards 15 bring it to 25.
        Dim ImporteEfectivo As Double
        ImporteEfectivo = -TotalPDT - TotalVales + TotalFormasPago + TotalEfectivo - TotalValesDia

        ImporteEfectivo = ImporteEfectivo - TotalValesAbono - TotalRegalo
        ' Each 'I' or 'E' line is written only when its total is above zero, but zero or negative
        ' totals still go into ImporteEfectivo. The 'D' line after them carries the net figure.
        If TotalValesAbono > 0 Then
            Dim idValesAbono As Integer = bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Cantidad, Texto) VALUES ('I'," & Replace(TotalValesAbono, ",", ".") & ",'Vales Descuento')")
        End If
        If TotalRegalo > 0 Then
            bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Cantidad, Texto) VALUES ('I'," & Replace(TotalRegalo, ",", ".") & ",'Tarjetas Regalo')")
        End If
        If TotalEfectivo > 0 Then
            bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Cantidad, Texto) VALUES ('E'," & Replace(TotalEfectivo, ",", ".") & ",'Efectivo')")
        End If
        If TotalPDT > 0 Then
            Dim idCobros As Integer = bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Cantidad, Texto) VALUES ('I'," & Replace(TotalPDT, ",", ".") & ",'Cobros')")
        End If
        If TotalVales > 0 Then
            Dim idVales As Integer = bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Cantidad, Texto) VALUES ('I'," & Replace(TotalVales, ",", ".") & ",'Vales')")
        End If
        If TotalFormasPago > 0 Then
            bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Cantidad, Texto) VALUES ('E'," & Replace(TotalFormasPago, ",", ".") & ",'Servicios')")
        End If
        If TotalValesDia > 0 Then
            Dim idValesDia As Integer = bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Cantidad, Texto) VALUES ('I'," & Replace(TotalValesDia, ",", ".") & ",'Vales del Dia')")
        End If

        bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Texto, Cantidad) SELECT 'D', 'Total', " & Replace(ImporteEfectivo, ",", "."))

        ' Column and section captions are written as 'C' rows numbered 1 to 15 only when the
        ' language is not Spanish. Each text, some with a leading space, is passed as written to
        ' Principal.traducirTexto, and the two date captions get the date appended after
        ' translation.
        If idiomaTrad <> "es" Then
            Dim idTituloEntregas As Integer = bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Registro_, Texto) VALUES ('C', 1, '" & ComillasSql(Principal.traducirTexto(bd, "Entregas a Cuenta")) & "')")
            bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Registro_, Texto) VALUES ('C', 2, '" & ComillasSql(Principal.traducirTexto(bd, " Concepto")) & "')")
            bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Registro_, Texto) VALUES ('C', 3, '" & ComillasSql(Principal.traducirTexto(bd, " Imp. Recibido")) & "')")
            Dim idTituloUsuario As Integer = bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Registro_, Texto) VALUES ('C', 4, '" & ComillasSql(Principal.traducirTexto(bd, " Usuario")) & "')")
            bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Registro_, Texto) VALUES ('C', 5, '" & ComillasSql(Principal.traducirTexto(bd, "Entregas Rectificativas")) & "')")
            bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Registro_, Texto) VALUES ('C', 6, '" & ComillasSql(Principal.traducirTexto(bd, "Efectivo")) & "')")
            Dim idTituloTarjeta As Integer = bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Registro_, Texto) VALUES ('C', 7, '" & ComillasSql(Principal.traducirTexto(bd, "Tarjeta")) & "')")
            bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Registro_, Texto) VALUES ('C', 8, '" & ComillasSql(Principal.traducirTexto(bd, "Servicios")) & "')")
            Dim idTituloAmazon As Integer = bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Registro_, Texto) VALUES ('C', 9, '" & ComillasSql(Principal.traducirTexto(bd, "Entregas Amazon")) & "')")
            bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Registro_, Texto) VALUES ('C', 10, '" & ComillasSql(Principal.traducirTexto(bd, "Vouchers")) & "')")
            bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Registro_, Texto) VALUES ('C', 11, '" & ComillasSql(Principal.traducirTexto(bd, "Tarjetas Regalo")) & "')")
            bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Registro_, Texto) VALUES ('C', 12, '" & ComillasSql(Principal.traducirTexto(bd, "Ventas desde")) & " " & Desde.ToShortDateString() & "')")
            bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Registro_, Texto) VALUES ('C', 13, '" & ComillasSql(Principal.traducirTexto(bd, "Hasta")) & " " & Hasta.ToShortDateString() & "')")
            Dim idTituloVales As Integer = bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Registro_, Texto) VALUES ('C', 14, '" & ComillasSql(Principal.traducirTexto(bd, "Vales")) & "')")
            Dim idTituloDeposito As Integer = bdInformes.GrabacionBD("INSERT INTO TablaAuxiliarInformes(TipoLinea, Registro_, Texto) VALUES ('C', 15, '" & ComillasSql(Principal.traducirTexto(bd, "Dinero en Deposito")) & "')")
        End If
    End Sub

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal by doubling each quote, so "Tienda 'A'"
    ''' becomes "Tienda ''A''". Nothing returns an empty string so the concatenation never fails.
    ''' </summary>
    Private Shared Function ComillasSql(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("'", "''")
    End Function


End Class
