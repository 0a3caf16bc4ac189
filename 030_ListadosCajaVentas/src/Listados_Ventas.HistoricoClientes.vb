' Builds one customer's history report in the report database by reading the main database through
' a fixed series of queries. Each query's rows become rows of an in-memory copy of the report
' table, and running totals by payment form are kept along the way. A first adapter update writes
' those rows, and a set of single commands then writes the summary figures. The table is then
' reset and refilled with company and store header rows, which a second update writes. Non-Spanish
' sessions finish with translated labels. The debt row check uses one set of customer codes for
' all passes, so each customer gets at most one computed-debt row.
Imports System.Data.OleDb

Partial Public Class Listados_Ventas


#Region "Historicos y Deudas de Clientes"


    ''' <summary>
    ''' Rows build up only in dtaux until the first da.Update near the end, so an exception in any
    ''' pass leaves the report table with nothing from this run. Inputs come from instance fields:
    ''' Desde, Hasta, codCliente, tiendaSel, tipoventa, impuestoincluido, tipo_Programa,
    ''' List_Completo, migracion, HaMigrado and fechaMigracion. The passes run in this order:
    ''' invoices, their debts, sales, their debts, vouchers, services with debts, initial debt, debt
    ''' payments and returns. The order matters only for which pass first gives a customer its debt
    ''' row.
    ''' </summary>
    Private Sub CrearListadoHistoricoXClientes()

        ' The SQL text is rebuilt from scratch for every pass and for every inner query, so each
        ' query starts with a plain assignment before its filters are appended.
        Dim sql As String = ""
        ' dr is reused as the reader of each pass in turn. The nested passes keep dr as the outer
        ' reader and open dr1 for each outer row.
        Dim dr As Data.DataTableReader
        Dim dr1 As Data.DataTableReader

        ' The debt passes and the services pass add one for every reader row they read, before any
        ' duplicate check, so this counts rows rather than distinct customers. A customer returned
        ' on three debt rows adds 3.
        Dim totalclientes As Long = 0
        ' Holds cash-like subtotals (the "F", Cheque and EfectivoCheque forms) while the passes
        ' run. Bono and vale subtotals are added only after the rows are written, so this figure
        ' grows in two steps.
        Dim total As Double = 0
        ' Despite its name, this accumulates line quantities, not money: each qualifying row adds
        ' 1 × its quantity. Returns subtract the same way.
        Dim totalefectivo As Double = 0
        Dim totaltarjeta As Double = 0
        ' Holds cost × quantity for lines paid with form "A", using a product cost lookup instead
        ' of the sale subtotal. Returns subtract it again.
        Dim totalTalones As Double = 0
        Dim totalbonos As Double = 0
        Dim totalvale As Double = 0
        ' Only the debt-payment pass adds to this, using each payment's amount.
        Dim totalPendiente As Double = 0
        ' Sums totalmasimpuesto of rows whose product type is 4, from the invoice, sales and
        ' voucher passes only. It is written negated in the summary.
        Dim totalRegalos As Double = 0
        ' The two computed-debt passes add to this. The services pass also creates debt rows but
        ' does not add them here.
        Dim totaldeuda As Double = 0
        ' HashSet.Add returns False when the code is already present, so calling it first in each
        ' debt condition gives a customer at most one computed-debt row across all three places
        ' that create one. Codes are stored as text, so 7 and "7" count as the same customer.
        Dim clientesDeuda As New System.Collections.Generic.HashSet(Of String)


        ' This write runs before the adapter below reads the report table, so its effect is
        ' already in place when dtaux is filled.
        Dim graba As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.vaciaListadoHistoricoClientes)

        ' When data was migrated and the range starts on or before the migration date, the
        ' older-layout listing class builds its part first, with the same arguments and the full
        ' Desde–Hasta range. It runs only if that object reports continuar. For example, with a
        ' migration date of 1 March, Desde = 15 February triggers it and Desde = 2 March skips it.
        If HaMigrado AndAlso Desde <= fechaMigracion Then
            Dim ventasTpv As New Listados_Caja_Ventas_Tpv.Listados_Ventas(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, Desde, Hasta, List_Completo, tiendaSel, tipoventa, codCliente, -1, "", False, -1)
            If ventasTpv.continuar Then
                ventasTpv.CrearListadoHistoricoXClientes()
            End If
        End If

        ' Single quotes are doubled so the store value can sit inside the quoted SQL literals
        ' below: a store written A'B becomes A''B. Every store filter in this method uses this
        ' escaped copy.
        Dim tiendaFiltro As String = Replace(tiendaSel, "'", "''")

        Dim dtaux As New DataTable
        ' The adapter reads the report table through the translated select. Fill loads its
        ' columns, so NewRow has the right schema, and it also loads any rows already present.
        ' Those loaded rows are Unchanged and are not inserted again. Only rows added afterwards
        ' reach the database on Update.
        Dim da As New OleDbDataAdapter(Traduccion.traduccion.seleccionaListadoHistoricoClientes, conexionInformes)
        Dim cbr = New OleDbCommandBuilder(da)
        ' The builder makes the insert from the select's columns. Passing True names the
        ' parameters after the columns, and Update uses them to insert every row in the Added
        ' state.
        da.InsertCommand = cbr.GetInsertCommand(True)
        ' Fill returns how many rows were loaded from the report table at this point.
        Dim num_elem As Integer = da.Fill(dtaux)

        ' Both dates go through formatoFecha, and the literal "#" closes a #-delimited date, as
        ' Jet/Access SQL expects. The customer code is appended unquoted after the client
        ' condition.
        sql = Traduccion.traduccion.facturasClientesFechas & Format(Desde, formatoFecha) & Traduccion.traduccion.y & Format(Hasta, formatoFecha) & "# AND facturas.Cliente = " & codCliente
        ' With a store selected, the same escaped value is placed after four fragments that cover
        ' invoices, special concepts, lines and payment forms. The final quote closes the last
        ' literal. An empty tiendaSel adds no store filter at all.
        If tiendaSel <> "" Then sql = sql & Traduccion.traduccion.tiendaFacturas & tiendaFiltro & Traduccion.traduccion.tiendaEspeciales & tiendaFiltro & Traduccion.traduccion.tiendaLineas & tiendaFiltro & Traduccion.traduccion.tiendaFormasPago & tiendaFiltro & "'"

        ' tipoventa "F" keeps types beginning with "Factura" and "A" keeps those beginning with
        ' "Albar". Any other value, including empty, adds no type filter. The sales and voucher
        ' passes repeat the same filter, and the services and returns inner queries use an
        ' unprefixed form of it.
        If tipoventa = "F" Then
            sql = sql & " AND facturas.Tipo_Factura Like 'Factura%' "
        ElseIf tipoventa = "A" Then
            sql = sql & " AND facturas.Tipo_Factura Like 'Albar%' "
        End If

        ' Rows come back grouped by customer and then by line code. They are appended to dtaux in
        ' this order.
        sql = sql & " ORDER BY facturas.Cliente, lineasfactura.codigo"
        dr = bd.ConsultaBD_DataTableReader(sql)


        ' Invoice pass: every reader row becomes exactly one report row, and the two Select blocks
        ' below update the running totals and choose the display form.
        While dr.Read
            Dim drSel As DataRow = dtaux.NewRow
            drSel(Traduccion.traduccion.idF) = dr.Item(Traduccion.traduccion.facturas_Numero)
            ' Here cliente and clienteE both take the same code. Only the returns pass later puts
            ' code, separator and name into clienteE.
            drSel(Traduccion.traduccion.cliente) = dr.Item(Traduccion.traduccion.clientes_codigoE)
            drSel(Traduccion.traduccion.clienteE) = dr.Item(Traduccion.traduccion.clientes_codigoE)
            drSel(Traduccion.traduccion.nombre) = dr.Item(Traduccion.traduccion.nombreCliente)
            drSel(Traduccion.traduccion.concepto) = dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
            drSel(Traduccion.traduccion.empleado) = dr.Item(Traduccion.traduccion.lineasFactura_empleado)
            drSel(Traduccion.traduccion.idtienda) = dr.Item(Traduccion.traduccion.facturas_Tienda)
            ' When prices already include tax, the net amount is the subtotal minus IVA and
            ' Rec_Eq. Example: subtotal 121, IVA 21, Rec_Eq 0, on-account 10 gives TotalImpuesto
            ' 110, TotalSinIImpuesto 21 and totalmasimpuesto 121. Without included tax, subtotal
            ' 100, IVA 21 and on-account 10 give 110, 21 and 121. The column named TotalImpuesto
            ' therefore holds the net amount plus the on-account amount, and TotalSinIImpuesto
            ' holds the tax.
            If impuestoincluido Then
                ' IIf evaluates both branches, but reading a DBNull item does not throw, so a null
                ' on-account amount simply counts as 0.
                drSel(Traduccion.traduccion.TotalImpuesto) = dr.Item(Traduccion.traduccion.lineasfactura_subtotal) - (dr.Item(Traduccion.traduccion.facturas_Iva) + dr.Item(Traduccion.traduccion.facturas_Rec_Eq)) + IIf(IsDBNull(dr.Item("IMPORTE_A_CUENTA")), 0, dr.Item("IMPORTE_A_CUENTA"))
                drSel(Traduccion.traduccion.TotalSinIImpuesto) = dr.Item(Traduccion.traduccion.facturas_Iva) + dr.Item(Traduccion.traduccion.facturas_Rec_Eq)
                drSel(Traduccion.traduccion.totalmasimpuesto) = dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
            Else
                drSel(Traduccion.traduccion.TotalImpuesto) = dr.Item(Traduccion.traduccion.lineasfactura_subtotal) + IIf(IsDBNull(dr.Item("IMPORTE_A_CUENTA")), 0, dr.Item("IMPORTE_A_CUENTA"))
                drSel(Traduccion.traduccion.TotalSinIImpuesto) = dr.Item(Traduccion.traduccion.facturas_Iva) + dr.Item(Traduccion.traduccion.facturas_Rec_Eq)
                drSel(Traduccion.traduccion.totalmasimpuesto) = dr.Item(Traduccion.traduccion.lineasfactura_subtotal) + (dr.Item(Traduccion.traduccion.facturas_Iva) + dr.Item(Traduccion.traduccion.facturas_Rec_Eq))
            End If
            ' The impuestos column receives the on-account amount, not a tax: for example 10 when
            ' that column is 10, and 0 when it is null.
            drSel(Traduccion.traduccion.impuestos) = IIf(IsDBNull(dr.Item("IMPORTE_A_CUENTA")), 0, dr.Item("IMPORTE_A_CUENTA"))

            ' The first Select only updates totals. Matching is by equality against the payment
            ' description, so a form not listed here changes no total. For "F", Cheque or
            ' EfectivoCheque with a line code other than 2: product type 1, subtotal 30 and
            ' quantity 2 give total +30 and totalefectivo +2. With product type 4, only
            ' totalefectivo grows. With line code 2, neither changes.
            Select Case dr.Item(Traduccion.traduccion.formasPago_descripcion)
                Case "F", Traduccion.traduccion.Cheque, Traduccion.traduccion.EfectivoCheque
                    If dr.Item(Traduccion.traduccion.lineasFactura_codigo) <> 2 Then
                        If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                            total = total + dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
                        End If
                        totalefectivo = totalefectivo + ((1 * dr.Item(Traduccion.traduccion.lineasFactura_cantidad)))
                    End If
                ' Form "A" adds the subtotal to totaltarjeta unless the product type is 4. The
                ' cost × quantity added to totalTalones is counted for every product type.
                Case "A"
                    If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                        totaltarjeta = totaltarjeta + dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
                    End If
                    ' When the program type contains any of these four words, the cost is looked
                    ' up by code and size, and a null size becomes sintalla. Otherwise the lookup
                    ' is by code only. Either cost is multiplied by the line quantity: a cost of 8
                    ' and a quantity of 3 add 24.
                    If Me.tipo_Programa.Contains("STOCK") Or Me.tipo_Programa.Contains("PEDIDO") Or Me.tipo_Programa.Contains("SAT") Or Me.tipo_Programa.Contains("TEXTIL") Then
                        totalTalones = totalTalones + ((Principal.obtenerCosteProdxCodigo_textil(bd, dr.Item(Traduccion.traduccion.lineasFactura_codigo), IIf(IsDBNull(dr.Item(Traduccion.traduccion.lineasFactura_Talla)), Traduccion.traduccion.sintalla, dr.Item(Traduccion.traduccion.lineasFactura_Talla))) * dr.Item(Traduccion.traduccion.lineasFactura_cantidad)))
                    Else
                        totalTalones = totalTalones + ((Principal.ObtenerCosteProdXCodigo(bd, dr.Item(Traduccion.traduccion.lineasFactura_codigo))) * dr.Item(Traduccion.traduccion.lineasFactura_cantidad))
                    End If
                ' Bono-type and vale subtotals go to their own totals and are folded into total
                ' only after the rows have been written.
                Case Traduccion.traduccion.Bono, Traduccion.traduccion.BonoTextil, Traduccion.traduccion.BonoCheque
                    If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                        totalbonos = totalbonos + dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
                    End If
                Case Traduccion.traduccion.Vale
                    If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                        totalvale = totalvale + dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
                    End If
            End Select

            ' The second Select sets the display columns. All the forms in the first case show as
            ' Efectivo and Caja, but some also rewrite concepto. Cheque and BonoTextil show as
            ' Talon. A form listed in neither case leaves formapago, cuenta and the original
            ' concepto as they were.
            Select Case dr.Item(Traduccion.traduccion.formasPago_descripcion)
                Case "A", Traduccion.traduccion.Bono, "F", Traduccion.traduccion.EfectivoCheque, Traduccion.traduccion.BonoCheque, Traduccion.traduccion.ValeCheque, Traduccion.traduccion.Vale, Traduccion.traduccion.ValeTarjeta
                    drSel(Traduccion.traduccion.formapago) = Traduccion.traduccion.Efectivo
                    drSel(Traduccion.traduccion.cuenta) = Traduccion.traduccion.Caja
                    ' For EfectivoCheque or BonoCheque the concept becomes quantity, separator,
                    ' talon text and then the stored concept. A quantity of 3 puts "3" first. This
                    ' replaces the concept set from the reader above.
                    If dr.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.EfectivoCheque Or dr.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.BonoCheque Then
                        drSel(Traduccion.traduccion.concepto) = dr.Item(Traduccion.traduccion.lineasFactura_cantidad) & Traduccion.traduccion.separador & Traduccion.traduccion.textoTalon & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                    End If
                    If dr.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.ValeCheque Then
                        drSel(Traduccion.traduccion.concepto) = dr.Item(Traduccion.traduccion.lineasFactura_cantidad) & Traduccion.traduccion.separador & Traduccion.traduccion.textoValeCheque & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                    End If
                    If dr.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.Vale Then
                        drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.textoVale & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                    End If
                    If dr.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.ValeTarjeta Then
                        drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.textoValeTarjeta & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                    End If
                Case Traduccion.traduccion.Cheque, Traduccion.traduccion.BonoTextil
                    drSel(Traduccion.traduccion.formapago) = Traduccion.traduccion.Talon
                    drSel(Traduccion.traduccion.cuenta) = Traduccion.traduccion.TalonCuenta
                    ' The concept starts with the customer's session count from
                    ' ObtenerNumSesionesBono, followed by the sessions text and the stored
                    ' concept.
                    drSel(Traduccion.traduccion.concepto) = Principal.ObtenerNumSesionesBono(bd, dr.Item(Traduccion.traduccion.clientes_codigoE)) & Traduccion.traduccion.sesiones & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
            End Select

            ' Product type 4 runs after both Selects, so its concept text replaces any concept
            ' those Selects chose. totalmasimpuesto has already been set for this row, and that
            ' value is added to totalRegalos. Example: 121 adds 121.
            If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) = 4 Then
                drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.conceptoVale & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                totalRegalos = totalRegalos + drSel(Traduccion.traduccion.totalmasimpuesto)
            End If
            ' The row joins dtaux as Added, and the adapter's Update later inserts it.
            dtaux.Rows.Add(drSel)
        End While
        ' The reader is closed before dr is pointed at the next query.
        dr.Close()


        ' First computed-debt pass over the invoice query's customers. It takes the store filter
        ' over three tables, with no payment-form fragment and no tipoventa filter.
        sql = Traduccion.traduccion.seleccionaDeudas1 & Format(Desde, formatoFecha) & Traduccion.traduccion.y & Format(Hasta, formatoFecha) & "# AND facturas.Cliente = " & codCliente
        If tiendaSel <> "" Then sql = sql & Traduccion.traduccion.tiendaFacturas & tiendaFiltro & Traduccion.traduccion.tiendaEspeciales & tiendaFiltro & Traduccion.traduccion.tiendaLineas & tiendaFiltro & "'"
        sql = sql & " ORDER BY facturas.Cliente, lineasfactura.codigo"

        dr = bd.ConsultaBD_DataTableReader(sql)

        While dr.Read
            ' This count is taken before the duplicate check, so it grows even for customers that
            ' get no debt row.
            totalclientes = totalclientes + 1
            Dim deuda As Double = 0
            ' deuda is read after the call as the amount to show. The check runs once per
            ' customer, so a customer that comes back on several rows gets a single debt row. The
            ' row shows the debt negated while totaldeuda keeps it positive: a debt of 40 gives
            ' −40 in the row and +40 in totaldeuda.
            If clientesDeuda.Add(dr.Item(Traduccion.traduccion.clientes_Codigo).ToString()) AndAlso Principal.tiene_deuda(bd, dr.Item(Traduccion.traduccion.clientes_Codigo), deuda, False) Then
                Dim drSel As DataRow = dtaux.NewRow
                drSel(Traduccion.traduccion.idF) = dr.Item(Traduccion.traduccion.facturas_Numero)
                drSel(Traduccion.traduccion.cliente) = dr.Item(Traduccion.traduccion.clientes_Codigo)
                drSel(Traduccion.traduccion.clienteE) = dr.Item(Traduccion.traduccion.clientes_Codigo)
                drSel(Traduccion.traduccion.nombre) = dr.Item(Traduccion.traduccion.clientes_Nombre)
                drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.conceptoDeuda
                ' The empleado column of a debt row holds the dtfecha value of the reader row, not
                ' an employee.
                drSel(Traduccion.traduccion.empleado) = dr.Item(Traduccion.traduccion.dtfecha)
                drSel(Traduccion.traduccion.idtienda) = dr.Item(Traduccion.traduccion.facturas_Tienda)
                drSel(Traduccion.traduccion.tipoProducto) = dr.Item(Traduccion.traduccion.articulos_Tipo_Produ)
                ' All amount columns except totalmasimpuesto are zeroed, so a debt row shows only
                ' the negated debt.
                drSel(Traduccion.traduccion.TotalImpuesto) = 0
                drSel(Traduccion.traduccion.TotalSinIImpuesto) = 0
                drSel(Traduccion.traduccion.impuestos) = 0
                drSel(Traduccion.traduccion.totalmasimpuesto) = (-deuda)
                drSel(Traduccion.traduccion.formapago) = Traduccion.traduccion.formaPagoCuenta
                drSel(Traduccion.traduccion.cuenta) = Traduccion.traduccion.cuentaDeuda
                totaldeuda = totaldeuda + deuda
                dtaux.Rows.Add(drSel)
            End If
        End While
        dr.Close()

        ' Sales pass: a different base query and customer fragment (facturas_nCliente), with store
        ' fragments for sales, specials, lines and payment forms. It is ordered by orderby1
        ' instead of the fixed ORDER BY of the invoice pass.
        sql = Traduccion.traduccion.ventaFechas & Format(Desde, formatoFecha) & Traduccion.traduccion.y & Format(Hasta, formatoFecha) & Traduccion.traduccion.facturas_nCliente & codCliente
        If tiendaSel <> "" Then sql = sql & Traduccion.traduccion.tiendaVentas & tiendaFiltro & Traduccion.traduccion.tiendaEspeciales & tiendaFiltro & Traduccion.traduccion.tiendaLineas & tiendaFiltro & Traduccion.traduccion.tiendaFormasPago2 & tiendaFiltro & "'"

        If tipoventa = "F" Then
            sql = sql & " AND facturas.Tipo_Factura Like 'Factura%' "
        ElseIf tipoventa = "A" Then
            sql = sql & " AND facturas.Tipo_Factura Like 'Albar%' "
        End If

        sql = sql & Traduccion.traduccion.orderby1
        dr = bd.ConsultaBD_DataTableReader(sql)

        ' Each sales row is built and totalled by the same rules as the invoice pass, including
        ' the impuestoincluido split, the on-account amount and the product-type-4 override.
        While dr.Read
            Dim drSel As DataRow = dtaux.NewRow
            drSel(Traduccion.traduccion.idF) = dr.Item(Traduccion.traduccion.facturas_Numero)
            drSel(Traduccion.traduccion.cliente) = dr.Item(Traduccion.traduccion.clientes_codigoE)
            drSel(Traduccion.traduccion.clienteE) = dr.Item(Traduccion.traduccion.clientes_codigoE)
            drSel(Traduccion.traduccion.nombre) = dr.Item(Traduccion.traduccion.nombreCliente)
            drSel(Traduccion.traduccion.concepto) = dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
            drSel(Traduccion.traduccion.empleado) = dr.Item(Traduccion.traduccion.lineasFactura_empleado)
            drSel(Traduccion.traduccion.idtienda) = dr.Item(Traduccion.traduccion.facturas_Tienda)
            ' Same split as the invoice pass. With included tax, subtotal 121, IVA 21, Rec_Eq 0
            ' and on-account 0 give 100, 21 and 121.
            If impuestoincluido Then
                drSel(Traduccion.traduccion.TotalImpuesto) = dr.Item(Traduccion.traduccion.lineasfactura_subtotal) - (dr.Item(Traduccion.traduccion.facturas_Iva) + dr.Item(Traduccion.traduccion.facturas_Rec_Eq)) + IIf(IsDBNull(dr.Item("IMPORTE_A_CUENTA")), 0, dr.Item("IMPORTE_A_CUENTA"))
                drSel(Traduccion.traduccion.TotalSinIImpuesto) = dr.Item(Traduccion.traduccion.facturas_Iva) + dr.Item(Traduccion.traduccion.facturas_Rec_Eq)
                drSel(Traduccion.traduccion.totalmasimpuesto) = dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
            Else
                drSel(Traduccion.traduccion.TotalImpuesto) = dr.Item(Traduccion.traduccion.lineasfactura_subtotal) + IIf(IsDBNull(dr.Item("IMPORTE_A_CUENTA")), 0, dr.Item("IMPORTE_A_CUENTA"))
                drSel(Traduccion.traduccion.TotalSinIImpuesto) = dr.Item(Traduccion.traduccion.facturas_Iva) + dr.Item(Traduccion.traduccion.facturas_Rec_Eq)
                drSel(Traduccion.traduccion.totalmasimpuesto) = dr.Item(Traduccion.traduccion.lineasfactura_subtotal) + (dr.Item(Traduccion.traduccion.facturas_Iva) + dr.Item(Traduccion.traduccion.facturas_Rec_Eq))
            End If
            drSel(Traduccion.traduccion.impuestos) = IIf(IsDBNull(dr.Item("IMPORTE_A_CUENTA")), 0, dr.Item("IMPORTE_A_CUENTA"))


            ' The same totals rules apply as in the invoice pass: line code 2 skips cash totals,
            ' and product type 4 stays out of every subtotal-based total.
            Select Case dr.Item(Traduccion.traduccion.formasPago_descripcion)
                Case "F", Traduccion.traduccion.Cheque, Traduccion.traduccion.EfectivoCheque
                    If dr.Item(Traduccion.traduccion.lineasFactura_codigo) <> 2 Then
                        If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                            total = total + dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
                        End If
                        totalefectivo = totalefectivo + ((1 * dr.Item(Traduccion.traduccion.lineasFactura_cantidad)))
                    End If
                Case "A"
                    If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                        totaltarjeta = totaltarjeta + dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
                    End If
                    If Me.tipo_Programa.Contains("STOCK") Or Me.tipo_Programa.Contains("PEDIDO") Or Me.tipo_Programa.Contains("SAT") Or Me.tipo_Programa.Contains("TEXTIL") Then
                        totalTalones = totalTalones + ((Principal.obtenerCosteProdxCodigo_textil(bd, dr.Item(Traduccion.traduccion.lineasFactura_codigo), IIf(IsDBNull(dr.Item(Traduccion.traduccion.lineasFactura_Talla)), Traduccion.traduccion.sintalla, dr.Item(Traduccion.traduccion.lineasFactura_Talla))) * dr.Item(Traduccion.traduccion.lineasFactura_cantidad)))
                    Else
                        totalTalones = totalTalones + ((Principal.ObtenerCosteProdXCodigo(bd, dr.Item(Traduccion.traduccion.lineasFactura_codigo))) * dr.Item(Traduccion.traduccion.lineasFactura_cantidad))
                    End If
                Case Traduccion.traduccion.Bono, Traduccion.traduccion.BonoTextil, Traduccion.traduccion.BonoCheque
                    If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                        totalbonos = totalbonos + dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
                    End If

                Case Traduccion.traduccion.Vale
                    If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                        totalvale = totalvale + dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
                    End If
            End Select

            ' The display columns follow the invoice pass: Efectivo and Caja for the first group,
            ' Talon and TalonCuenta for Cheque and BonoTextil.
            Select Case dr.Item(Traduccion.traduccion.formasPago_descripcion)
                Case "A", Traduccion.traduccion.Bono, "F", Traduccion.traduccion.EfectivoCheque, Traduccion.traduccion.BonoCheque, Traduccion.traduccion.ValeCheque, Traduccion.traduccion.Vale, Traduccion.traduccion.ValeTarjeta
                    drSel(Traduccion.traduccion.formapago) = Traduccion.traduccion.Efectivo
                    drSel(Traduccion.traduccion.cuenta) = Traduccion.traduccion.Caja
                    If dr.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.EfectivoCheque Or dr.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.BonoCheque Then
                        drSel(Traduccion.traduccion.concepto) = dr.Item(Traduccion.traduccion.lineasFactura_cantidad) & Traduccion.traduccion.separador & Traduccion.traduccion.textoTalon & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                    End If
                    If dr.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.ValeCheque Then
                        drSel(Traduccion.traduccion.concepto) = dr.Item(Traduccion.traduccion.lineasFactura_cantidad) & Traduccion.traduccion.separador & Traduccion.traduccion.textoValeCheque & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                    End If
                    If dr.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.Vale Then
                        drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.textoVale & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                    End If
                    If dr.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.ValeTarjeta Then
                        drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.textoValeTarjeta & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                    End If
                Case Traduccion.traduccion.Cheque, Traduccion.traduccion.BonoTextil
                    drSel(Traduccion.traduccion.formapago) = Traduccion.traduccion.Talon
                    drSel(Traduccion.traduccion.cuenta) = Traduccion.traduccion.TalonCuenta
                    drSel(Traduccion.traduccion.concepto) = Principal.ObtenerNumSesionesBono(bd, dr.Item(Traduccion.traduccion.clientes_codigoE)) & Traduccion.traduccion.sesiones & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
            End Select

            ' The gift override runs last, so for product type 4 the conceptoVale text wins over
            ' any concept chosen above.
            If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) = 4 Then
                drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.conceptoVale & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                totalRegalos = totalRegalos + drSel(Traduccion.traduccion.totalmasimpuesto)
            End If

            dtaux.Rows.Add(drSel)
        End While
        dr.Close()

        ' Second computed-debt pass, over the sales query's customers. It shares clientesDeuda
        ' with the first, so a customer already given a debt row there is skipped here.
        sql = Traduccion.traduccion.seleccionaDeudas2 & Format(Desde, formatoFecha) & Traduccion.traduccion.y & Format(Hasta, formatoFecha) & Traduccion.traduccion.facturas_nCliente & codCliente
        If tiendaSel <> "" Then sql = sql & Traduccion.traduccion.tiendaVentas & tiendaFiltro & Traduccion.traduccion.tiendaEspeciales & tiendaFiltro & Traduccion.traduccion.tiendaLineas & tiendaFiltro & "'"
        sql = sql & Traduccion.traduccion.orderby1

        dr = bd.ConsultaBD_DataTableReader(sql)

        While dr.Read
            ' As in the first debt pass, every row read is counted, whether or not it yields a
            ' debt row.
            totalclientes = totalclientes + 1
            Dim deuda As Double = 0
            ' Add runs before tiene_deuda because AndAlso short-circuits. A repeated customer is
            ' rejected without another debt lookup, and deuda stays 0 for it.
            If clientesDeuda.Add(dr.Item(Traduccion.traduccion.clientes_Codigo).ToString()) AndAlso Principal.tiene_deuda(bd, dr.Item(Traduccion.traduccion.clientes_Codigo), deuda, False) Then
                Dim drSel As DataRow = dtaux.NewRow
                drSel(Traduccion.traduccion.idF) = dr.Item(Traduccion.traduccion.facturas_Numero)
                drSel(Traduccion.traduccion.cliente) = dr.Item(Traduccion.traduccion.clientes_Codigo)
                drSel(Traduccion.traduccion.clienteE) = dr.Item(Traduccion.traduccion.clientes_Codigo)
                drSel(Traduccion.traduccion.nombre) = dr.Item(Traduccion.traduccion.clientes_Nombre)
                drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.conceptoDeuda
                drSel(Traduccion.traduccion.empleado) = dr.Item(Traduccion.traduccion.dtfecha)
                drSel(Traduccion.traduccion.idtienda) = dr.Item(Traduccion.traduccion.facturas_Tienda)
                drSel(Traduccion.traduccion.tipoProducto) = dr.Item(Traduccion.traduccion.articulos_Tipo_Produ)
                drSel(Traduccion.traduccion.impuestos) = 0
                drSel(Traduccion.traduccion.TotalImpuesto) = 0
                drSel(Traduccion.traduccion.TotalSinIImpuesto) = 0
                ' The debt is shown negated while totaldeuda keeps it positive, the same as in the
                ' first debt pass.
                drSel(Traduccion.traduccion.totalmasimpuesto) = (-deuda)
                drSel(Traduccion.traduccion.formapago) = Traduccion.traduccion.formaPagoCuenta
                drSel(Traduccion.traduccion.cuenta) = Traduccion.traduccion.cuentaDeuda
                totaldeuda = totaldeuda + deuda
                dtaux.Rows.Add(drSel)
            End If
        End While
        dr.Close()

        ' The voucher pass runs only when the program type contains one of the five markers, two
        ' of which come from translated constants.
        If tipo_Programa.Contains(Traduccion.traduccion.tipoProgramaTextil) Or tipo_Programa.Contains("HOSTELERIA") Or tipo_Programa.Contains("RESERVAS") Or tipo_Programa.Contains("ALQUILER") Or tipo_Programa.Contains(Traduccion.traduccion.tipoProgramaBonos) Then
            ' The query is the voucher base, the dates and the voucher customer fragment. The
            ' store fragments are Bono_Tienda to Bono_Tienda3, and finBonos ends the text.
            sql = Traduccion.traduccion.FacturasBonosFechas & Format(Desde, formatoFecha) & Traduccion.traduccion.y & Format(Hasta, formatoFecha) & Traduccion.traduccion.bonosCliente & codCliente
            If tiendaSel <> "" Then sql = sql & Traduccion.traduccion.Bono_Tienda & tiendaFiltro & Traduccion.traduccion.Bono_Tienda2 & tiendaFiltro & Traduccion.traduccion.Bono_Tienda3 & tiendaFiltro & "'"

            If tipoventa = "F" Then
                sql = sql & " AND facturas.Tipo_Factura Like 'Factura%' "
            ElseIf tipoventa = "A" Then
                sql = sql & " AND facturas.Tipo_Factura Like 'Albar%' "
            End If

            sql = sql & Traduccion.traduccion.finBonos
            dr = bd.ConsultaBD_DataTableReader(sql)

            While dr.Read
                Dim drSel As DataRow = dtaux.NewRow
                drSel(Traduccion.traduccion.idF) = dr.Item(Traduccion.traduccion.facturas_Numero)
                drSel(Traduccion.traduccion.cliente) = dr.Item(Traduccion.traduccion.clientes_codigoE)
                drSel(Traduccion.traduccion.clienteE) = dr.Item(Traduccion.traduccion.clientes_codigoE)
                drSel(Traduccion.traduccion.nombre) = dr.Item(Traduccion.traduccion.nombreCliente)
                drSel(Traduccion.traduccion.concepto) = dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                drSel(Traduccion.traduccion.empleado) = dr.Item(Traduccion.traduccion.lineasFactura_empleado)
                drSel(Traduccion.traduccion.idtienda) = dr.Item(Traduccion.traduccion.facturas_Tienda)
                ' Unlike the invoice and sales passes, the on-account amount is not added here and
                ' impuestos is forced to 0. With included tax, subtotal 121 and IVA 21 give 100,
                ' 21 and 121. Without it, subtotal 100 and IVA 21 give 100, 21 and 121.
                If impuestoincluido Then
                    drSel(Traduccion.traduccion.TotalImpuesto) = dr.Item(Traduccion.traduccion.lineasfactura_subtotal) - (dr.Item(Traduccion.traduccion.facturas_Iva) + dr.Item(Traduccion.traduccion.facturas_Rec_Eq))
                    drSel(Traduccion.traduccion.TotalSinIImpuesto) = dr.Item(Traduccion.traduccion.facturas_Iva) + dr.Item(Traduccion.traduccion.facturas_Rec_Eq)
                    drSel(Traduccion.traduccion.totalmasimpuesto) = dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
                Else
                    drSel(Traduccion.traduccion.TotalImpuesto) = dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
                    drSel(Traduccion.traduccion.TotalSinIImpuesto) = dr.Item(Traduccion.traduccion.facturas_Iva) + dr.Item(Traduccion.traduccion.facturas_Rec_Eq)
                    drSel(Traduccion.traduccion.totalmasimpuesto) = dr.Item(Traduccion.traduccion.lineasfactura_subtotal) + (dr.Item(Traduccion.traduccion.facturas_Iva) + dr.Item(Traduccion.traduccion.facturas_Rec_Eq))
                End If
                drSel(Traduccion.traduccion.impuestos) = 0

                ' Totals follow the same rules as the earlier passes, so voucher lines paid in
                ' cash or by card still grow total, totaltarjeta and totalTalones.
                Select Case dr.Item(Traduccion.traduccion.formasPago_descripcion)
                    Case "F", Traduccion.traduccion.Cheque, Traduccion.traduccion.EfectivoCheque
                        If dr.Item(Traduccion.traduccion.lineasFactura_codigo) <> 2 Then
                            If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                                total = total + dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
                            End If
                            totalefectivo = totalefectivo + ((1 * dr.Item(Traduccion.traduccion.lineasFactura_cantidad)))
                        End If
                    Case "A"
                        If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                            totaltarjeta = totaltarjeta + dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
                        End If
                        If Me.tipo_Programa.Contains("STOCK") Or Me.tipo_Programa.Contains("PEDIDO") Or Me.tipo_Programa.Contains("SAT") Or Me.tipo_Programa.Contains("TEXTIL") Then
                            totalTalones = totalTalones + ((Principal.obtenerCosteProdxCodigo_textil(bd, dr.Item(Traduccion.traduccion.lineasFactura_codigo), IIf(IsDBNull(dr.Item(Traduccion.traduccion.lineasFactura_Talla)), Traduccion.traduccion.sintalla, dr.Item(Traduccion.traduccion.lineasFactura_Talla))) * dr.Item(Traduccion.traduccion.lineasFactura_cantidad)))
                        Else
                            totalTalones = totalTalones + ((Principal.ObtenerCosteProdXCodigo(bd, dr.Item(Traduccion.traduccion.lineasFactura_codigo))) * dr.Item(Traduccion.traduccion.lineasFactura_cantidad))
                        End If
                    Case Traduccion.traduccion.Bono, Traduccion.traduccion.BonoTextil, Traduccion.traduccion.BonoCheque
                        If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                            totalbonos = totalbonos + dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
                        End If
                    Case Traduccion.traduccion.Vale
                        If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                            totalvale = totalvale + dr.Item(Traduccion.traduccion.lineasfactura_subtotal)
                        End If
                End Select
                ' The same forms as the other passes are grouped here, but the first group is
                ' labelled BonoRegalo and BonoRegaloCuenta instead of Efectivo and Caja.
                Select Case dr.Item(Traduccion.traduccion.formasPago_descripcion)
                    Case "A", Traduccion.traduccion.Bono, "F", Traduccion.traduccion.EfectivoCheque, Traduccion.traduccion.BonoCheque, Traduccion.traduccion.ValeCheque, Traduccion.traduccion.Vale, Traduccion.traduccion.ValeTarjeta
                        drSel(Traduccion.traduccion.formapago) = Traduccion.traduccion.BonoRegalo
                        drSel(Traduccion.traduccion.cuenta) = Traduccion.traduccion.BonoRegaloCuenta
                        If dr.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.EfectivoCheque Or dr.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.BonoCheque Then
                            drSel(Traduccion.traduccion.concepto) = dr.Item(Traduccion.traduccion.lineasFactura_cantidad) & Traduccion.traduccion.separador & Traduccion.traduccion.textoTalon & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                        End If
                        If dr.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.ValeCheque Then
                            drSel(Traduccion.traduccion.concepto) = dr.Item(Traduccion.traduccion.lineasFactura_cantidad) & Traduccion.traduccion.separador & Traduccion.traduccion.textoValeCheque & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                        End If
                        If dr.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.Vale Then
                            drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.textoVale & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                        End If
                        If dr.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.ValeTarjeta Then
                            drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.textoValeTarjeta & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                        End If
                    Case Traduccion.traduccion.Cheque, Traduccion.traduccion.BonoTextil
                        drSel(Traduccion.traduccion.formapago) = Traduccion.traduccion.Talon
                        drSel(Traduccion.traduccion.cuenta) = Traduccion.traduccion.TalonCuenta
                        drSel(Traduccion.traduccion.concepto) = Principal.ObtenerNumSesionesBono(bd, dr.Item(Traduccion.traduccion.clientes_codigoE)) & Traduccion.traduccion.sesiones & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                End Select

                ' A voucher row with product type 4 also feeds totalRegalos, using the
                ' totalmasimpuesto computed above.
                If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) = 4 Then
                    drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.conceptoVale & dr.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                    totalRegalos = totalRegalos + drSel(Traduccion.traduccion.totalmasimpuesto)
                End If
                dtaux.Rows.Add(drSel)
            End While
            dr.Close()
        End If

        ' The services pass runs only for the complete listing. An outer grouped query yields one
        ' row per customer group, and an inner query fetches that customer's payment lines.
        If List_Completo Then

            ' The text interleaves the customer code with two separate Desde–Hasta ranges, each
            ' closed by its own fragment.
            sql = Traduccion.traduccion.FacturasPagosFecha & codCliente & Traduccion.traduccion.AndServLinCliente & Format(Desde, formatoFecha) & Traduccion.traduccion.y & Format(Hasta, formatoFecha) & Traduccion.traduccion.ServLinFechaF2 & Format(Desde, formatoFecha) & Traduccion.traduccion.y & Format(Hasta, formatoFecha) & Traduccion.traduccion.ServLinFecha3
            ' Here, and in every later pass, the store filter applies only when migracion is set
            ' and a store is selected.
            If migracion And tiendaSel <> "" Then sql = sql & Traduccion.traduccion.servLinTienda & tiendaFiltro & Traduccion.traduccion.servLinTienda2 & tiendaFiltro & "'"

            sql = sql & Traduccion.traduccion.agrupaFac
            dr = bd.ConsultaBD_DataTableReader(sql)
            While dr.Read
                ' Counted once per outer row, before the inner lines are read.
                totalclientes += 1
                ' The inner query is keyed by the outer row's code column. Its type filter has no
                ' table prefix, unlike the earlier passes.
                sql = Traduccion.traduccion.Ventapago & dr.Item(Traduccion.traduccion.clientes_codigoE)

                If tipoventa = "F" Then
                    sql = sql & " AND Tipo_Factura Like 'Factura%' "
                ElseIf tipoventa = "A" Then
                    sql = sql & " AND Tipo_Factura Like 'Albar%' "
                End If
                ' The inner reader is opened fresh for each outer row, while dr stays positioned
                ' on that row.
                dr1 = bd.ConsultaBD_DataTableReader(sql)

                While dr1.Read
                    Dim drSel As DataRow = dtaux.NewRow
                    ' When the outer row has no value in facturas_Numero, the facturasNumero
                    ' column is used instead.
                    If IsDBNull(dr.Item(Traduccion.traduccion.facturas_Numero)) Then
                        drSel(Traduccion.traduccion.idF) = dr.Item(Traduccion.traduccion.facturasNumero)
                    Else
                        drSel(Traduccion.traduccion.idF) = dr.Item(Traduccion.traduccion.facturas_Numero)
                    End If
                    drSel(Traduccion.traduccion.cliente) = dr.Item(Traduccion.traduccion.clientes_Codigo)
                    drSel(Traduccion.traduccion.clienteE) = dr.Item(Traduccion.traduccion.clientes_Codigo)
                    ' A blank or whitespace-only name is replaced by sinNombre. Otherwise the
                    ' stored name is kept untrimmed.
                    drSel(Traduccion.traduccion.nombre) = IIf(dr.Item(Traduccion.traduccion.clientes_Nombre).ToString().Trim() = "", Traduccion.traduccion.sinNombre, dr.Item(Traduccion.traduccion.clientes_Nombre))
                    ' The concept starts with the line quantity and the separator: quantity 2
                    ' shows as "2" followed by the separator and the concept.
                    drSel(Traduccion.traduccion.concepto) = dr1.Item(Traduccion.traduccion.lineasFactura_cantidad) & Traduccion.traduccion.separador & dr1.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                    drSel(Traduccion.traduccion.empleado) = dr1.Item(Traduccion.traduccion.lineasFactura_empleado)
                    ' ventaCompartida equal to -1 (the value Jet/Access stores for True) replaces
                    ' the line's employee with the names from ObtenerEmpleadosVentaCompartida, for
                    ' this customer, code and form.
                    If dr1.Item(Traduccion.traduccion.ventaCompartida) = -1 Then
                        drSel(Traduccion.traduccion.empleado) = Principal.ObtenerEmpleadosVentaCompartida(bd, dr.Item(Traduccion.traduccion.clientes_Codigo), dr1.Item(Traduccion.traduccion.lineasFactura_codigo), dr1.Item(Traduccion.traduccion.formasPago_descripcion), False)
                    End If
                    drSel(Traduccion.traduccion.idtienda) = dr.Item(Traduccion.traduccion.facturas_Tienda)
                    ' Product type comes from the outer row. The product-type-4 checks in the
                    ' Select below also read the outer row, while every amount comes from the
                    ' inner line.
                    drSel(Traduccion.traduccion.tipoProducto) = dr.Item(Traduccion.traduccion.articulos_Tipo_Produ)
                    ' There is no impuestoincluido branch here: the net amount is always the
                    ' subtotal minus IVA and Rec_Eq. Subtotal 121 and IVA 21 give 100, 21 and 121,
                    ' and the on-account amount goes only to impuestos.
                    drSel(Traduccion.traduccion.TotalImpuesto) = dr1.Item(Traduccion.traduccion.lineasfactura_subtotal) - (dr1.Item(Traduccion.traduccion.facturas_Iva) + dr1.Item(Traduccion.traduccion.facturas_Rec_Eq))
                    drSel(Traduccion.traduccion.TotalSinIImpuesto) = dr1.Item(Traduccion.traduccion.facturas_Iva) + dr1.Item(Traduccion.traduccion.facturas_Rec_Eq)
                    drSel(Traduccion.traduccion.totalmasimpuesto) = dr1.Item(Traduccion.traduccion.lineasfactura_subtotal)
                    drSel(Traduccion.traduccion.impuestos) = IIf(IsDBNull(dr1.Item("IMPORTE_A_CUENTA")), 0, dr1.Item("IMPORTE_A_CUENTA"))

                    ' The totals rules match the sale passes, but only the line code and amounts
                    ' come from the inner row.
                    Select Case dr1.Item(Traduccion.traduccion.formasPago_descripcion)
                        Case "F", Traduccion.traduccion.Cheque, Traduccion.traduccion.EfectivoCheque
                            If dr1.Item(Traduccion.traduccion.lineasFactura_codigo) <> 2 Then
                                If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                                    total = total + dr1.Item(Traduccion.traduccion.lineasfactura_subtotal)
                                End If
                                totalefectivo = totalefectivo + ((1 * dr1.Item(Traduccion.traduccion.lineasFactura_cantidad)))
                            End If
                        Case "A"
                            If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                                totaltarjeta = totaltarjeta + dr1.Item(Traduccion.traduccion.lineasfactura_subtotal)
                            End If
                            If Me.tipo_Programa.Contains("STOCK") Or Me.tipo_Programa.Contains("PEDIDO") Or Me.tipo_Programa.Contains("SAT") Or Me.tipo_Programa.Contains("TEXTIL") Then
                                totalTalones = totalTalones + ((Principal.obtenerCosteProdxCodigo_textil(bd, dr1.Item(Traduccion.traduccion.lineasFactura_codigo), IIf(IsDBNull(dr1.Item(Traduccion.traduccion.lineasFactura_Talla)), Traduccion.traduccion.sintalla, dr1.Item(Traduccion.traduccion.lineasFactura_Talla))) * dr1.Item(Traduccion.traduccion.lineasFactura_cantidad)))
                            Else
                                totalTalones = totalTalones + ((Principal.ObtenerCosteProdXCodigo(bd, dr1.Item(Traduccion.traduccion.lineasFactura_codigo))) * dr1.Item(Traduccion.traduccion.lineasFactura_cantidad))
                            End If
                        Case Traduccion.traduccion.Bono, Traduccion.traduccion.BonoTextil, Traduccion.traduccion.BonoCheque
                            If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                                totalbonos = totalbonos + dr1.Item(Traduccion.traduccion.lineasfactura_subtotal)
                            End If
                        Case Traduccion.traduccion.Vale
                            If dr.Item(Traduccion.traduccion.articulos_Tipo_Produ) <> 4 Then
                                totalvale = totalvale + dr1.Item(Traduccion.traduccion.lineasfactura_subtotal)
                            End If
                    End Select

                    ' Every service row is labelled PagoServicio whatever its payment form, and
                    ' the concept keeps its quantity prefix. This pass has no product-type-4
                    ' override and adds nothing to totalRegalos.
                    drSel(Traduccion.traduccion.formapago) = Traduccion.traduccion.PagoServicio
                    drSel(Traduccion.traduccion.cuenta) = Traduccion.traduccion.PagoServicioCuenta
                    dtaux.Rows.Add(drSel)
                End While

                ' A customer gets one debt row, added after its lines, unless an earlier pass gave it
                ' one. It is not added to totaldeuda, so the debt summary below counts only the two
                ' debt passes.
                Dim deuda As Double = 0
                If clientesDeuda.Add(dr.Item(Traduccion.traduccion.clientes_Codigo).ToString()) AndAlso Principal.tiene_deuda(bd, dr.Item(Traduccion.traduccion.clientes_Codigo), deuda, False) Then
                    Dim drSel As DataRow = dtaux.NewRow
                    drSel(Traduccion.traduccion.idF) = dr.Item(Traduccion.traduccion.facturas_Numero)
                    drSel(Traduccion.traduccion.cliente) = dr.Item(Traduccion.traduccion.clientes_Codigo)
                    drSel(Traduccion.traduccion.clienteE) = dr.Item(Traduccion.traduccion.clientes_Codigo)
                    drSel(Traduccion.traduccion.nombre) = IIf(dr.Item(Traduccion.traduccion.clientes_Nombre).ToString().Trim() = "", Traduccion.traduccion.sinNombre, dr.Item(Traduccion.traduccion.clientes_Nombre))
                    drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.conceptoDeuda
                    ' Unlike the other debt rows, the empleado column here takes the outer row's
                    ' empleadoCliente value.
                    drSel(Traduccion.traduccion.empleado) = dr.Item(Traduccion.traduccion.empleadoCliente)
                    drSel(Traduccion.traduccion.idtienda) = dr.Item(Traduccion.traduccion.facturas_Tienda)
                    drSel(Traduccion.traduccion.tipoProducto) = dr.Item(Traduccion.traduccion.articulos_Tipo_Produ)
                    drSel(Traduccion.traduccion.impuestos) = 0
                    drSel(Traduccion.traduccion.TotalImpuesto) = 0
                    drSel(Traduccion.traduccion.TotalSinIImpuesto) = 0
                    drSel(Traduccion.traduccion.totalmasimpuesto) = (-deuda)
                    drSel(Traduccion.traduccion.formapago) = Traduccion.traduccion.formaPagoCuenta
                    drSel(Traduccion.traduccion.cuenta) = Traduccion.traduccion.cuentaDeuda
                    dtaux.Rows.Add(drSel)
                End If
            End While
        End If

        ' Initial-debt pass: one row per grouped result. Its amounts are negated, with no totals
        ' touched.
        sql = Traduccion.traduccion.DeudaInicial & Format(Desde, formatoFecha) & Traduccion.traduccion.y & Format(Hasta, formatoFecha) & Traduccion.traduccion.facturas_nClt & codCliente
        If migracion And tiendaSel <> "" Then sql = sql & Traduccion.traduccion.facturasTiendaIgual & tiendaFiltro & "'"
        sql = sql & Traduccion.traduccion.agrupaFac
        dr = bd.ConsultaBD_DataTableReader(sql)

        While dr.Read
            Dim drSel As DataRow = dtaux.NewRow
            drSel(Traduccion.traduccion.idF) = dr.Item(Traduccion.traduccion.facturas_Numero)
            drSel(Traduccion.traduccion.cliente) = dr.Item(Traduccion.traduccion.clientes_codigoE)
            drSel(Traduccion.traduccion.clienteE) = dr.Item(Traduccion.traduccion.clientes_codigoE)
            drSel(Traduccion.traduccion.nombre) = IIf(dr.Item(Traduccion.traduccion.clientes_Nombre).ToString().Trim() = "", Traduccion.traduccion.sinNombre, dr.Item(Traduccion.traduccion.clientes_Nombre))
            ' An empty surname stays as an empty string. Only this pass fills the apellidos
            ' column.
            drSel(Traduccion.traduccion.apellidos) = IIf(dr.Item(Traduccion.traduccion.clientes_Apellidos).ToString().Length = 0, "", dr.Item(Traduccion.traduccion.clientes_Apellidos))
            drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.conceptoDeudaInicial
            drSel(Traduccion.traduccion.empleado) = dr.Item(Traduccion.traduccion.dtfecha)
            ' Store and product type are fixed values here: the tiendaDeudaInicial label and -1,
            ' not values from the reader.
            drSel(Traduccion.traduccion.idtienda) = Traduccion.traduccion.tiendaDeudaInicial
            drSel(Traduccion.traduccion.tipoProducto) = -1
            ' An importe of 50 is shown as -50 in both TotalImpuesto and totalmasimpuesto, with
            ' zero tax.
            drSel(Traduccion.traduccion.TotalImpuesto) = -dr.Item(Traduccion.traduccion.importe)
            drSel(Traduccion.traduccion.TotalSinIImpuesto) = 0
            drSel(Traduccion.traduccion.totalmasimpuesto) = -dr.Item(Traduccion.traduccion.importe)
            drSel(Traduccion.traduccion.impuestos) = 0
            drSel(Traduccion.traduccion.formapago) = Traduccion.traduccion.DeudaInicialPago
            drSel(Traduccion.traduccion.cuenta) = Traduccion.traduccion.DeudaInicialCuenta
            dtaux.Rows.Add(drSel)
        End While

        ' Debt-payment pass: its customer fragment is facturas_nClt2, and with migracion and a
        ' store it filters payments over four fragments plus specials.
        sql = Traduccion.traduccion.DeudaFinal & Format(Desde, formatoFecha) & Traduccion.traduccion.y & Format(Hasta, formatoFecha) & Traduccion.traduccion.facturas_nClt2 & codCliente
        If migracion And tiendaSel <> "" Then sql = sql & Traduccion.traduccion.tiendaPagos1 & tiendaFiltro & Traduccion.traduccion.tiendaPagos2 & tiendaFiltro & Traduccion.traduccion.tiendaPagos3 & tiendaFiltro & Traduccion.traduccion.tiendaPagos4 & tiendaFiltro & Traduccion.traduccion.tiendaEspeciales & tiendaFiltro & "'"
        dr = bd.ConsultaBD_DataTableReader(sql)

        While dr.Read
            Dim drSel As DataRow = dtaux.NewRow
            drSel(Traduccion.traduccion.idF) = dr.Item(Traduccion.traduccion.facturasNumero)
            drSel(Traduccion.traduccion.cliente) = dr.Item(Traduccion.traduccion.pagos_Cliente)
            drSel(Traduccion.traduccion.clienteE) = dr.Item(Traduccion.traduccion.pagos_Cliente)
            drSel(Traduccion.traduccion.nombre) = dr.Item(Traduccion.traduccion.nombreCliente)
            ' The concept is the conceptoPagoDeuda text followed by the payment's own concept.
            drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.conceptoPagoDeuda & dr.Item(Traduccion.traduccion.pagos_Concepto)
            drSel(Traduccion.traduccion.idtienda) = dr.Item(Traduccion.traduccion.pagos_Tienda)
            drSel(Traduccion.traduccion.tipoProducto) = dr.Item(Traduccion.traduccion.pagos_TipoProducto)
            ' Payments keep their stored sign, unlike initial debts, which are negated.
            drSel(Traduccion.traduccion.TotalImpuesto) = dr.Item(Traduccion.traduccion.pagos_Importe)
            drSel(Traduccion.traduccion.impuestos) = 0
            drSel(Traduccion.traduccion.TotalSinIImpuesto) = 0
            drSel(Traduccion.traduccion.totalmasimpuesto) = dr.Item(Traduccion.traduccion.pagos_Importe)
            drSel(Traduccion.traduccion.formapago) = Traduccion.traduccion.PagoDeuda
            drSel(Traduccion.traduccion.cuenta) = Traduccion.traduccion.PagoDeudaCuenta
            drSel(Traduccion.traduccion.empleado) = dr.Item(Traduccion.traduccion.pagos_Empleado)
            ' Payments of 20 and 15 leave totalPendiente at 35. This is the only figure the
            ' payment pass contributes to the summary.
            totalPendiente = totalPendiente + dr.Item(Traduccion.traduccion.pagos_Importe)
            dtaux.Rows.Add(drSel)
        End While

        ' Returns pass: an outer query closed by finDeudaCombinada and grouped by agrupaFac gives
        ' one row per customer, and lineasDevolucion fetches that customer's returned lines.
        sql = Traduccion.traduccion.TallajeDevoluciones1 & Format(Desde, formatoFecha) & Traduccion.traduccion.y & Format(Hasta, formatoFecha) & Traduccion.traduccion.devolucionesCliente & codCliente
        If migracion And tiendaSel <> "" Then sql = sql & Traduccion.traduccion.tiendaDevoluciones1 & tiendaFiltro & Traduccion.traduccion.tiendaDevoluciones2 & tiendaFiltro & Traduccion.traduccion.tiendaLineas & tiendaFiltro & "'"
        sql = sql & Traduccion.traduccion.finDeudaCombinada
        sql = sql & Traduccion.traduccion.agrupaFac
        dr = bd.ConsultaBD_DataTableReader(sql)

        While dr.Read
            ' The inner query for each customer gets its own store and type filters.
            sql = Traduccion.traduccion.lineasDevolucion & dr.Item(Traduccion.traduccion.clientes_codigoE)
            If migracion And tiendaSel <> "" Then sql = sql & Traduccion.traduccion.facturasTiendaIgual & tiendaFiltro & "'"
            If tipoventa = "F" Then
                sql = sql & " AND Tipo_Factura Like 'Factura%' "
            ElseIf tipoventa = "A" Then
                sql = sql & " AND Tipo_Factura Like 'Albar%' "
            End If
            dr1 = bd.ConsultaBD_DataTableReader(sql)

            While dr1.Read
                Dim drSel As DataRow = dtaux.NewRow
                drSel(Traduccion.traduccion.idF) = dr.Item(Traduccion.traduccion.facturas_Numero)
                drSel(Traduccion.traduccion.cliente) = dr.Item(Traduccion.traduccion.clientes_Codigo)
                ' Only this pass builds clienteE as code, customer separator and the outer row's
                ' display name, instead of the bare code.
                drSel(Traduccion.traduccion.clienteE) = dr.Item(Traduccion.traduccion.clientes_Codigo) & Traduccion.traduccion.separadorCliente & dr.Item(Traduccion.traduccion.clientes_NombreE)
                drSel(Traduccion.traduccion.nombre) = IIf(dr.Item(Traduccion.traduccion.clientes_Nombre).ToString().Trim() = "", Traduccion.traduccion.sinNombre, dr.Item(Traduccion.traduccion.clientes_Nombre))
                drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.Devolucion & dr1.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                drSel(Traduccion.traduccion.empleado) = dr1.Item(Traduccion.traduccion.lineasFactura_empleado)
                drSel(Traduccion.traduccion.idtienda) = dr.Item(Traduccion.traduccion.facturas_Tienda)
                drSel(Traduccion.traduccion.tipoProducto) = dr.Item(Traduccion.traduccion.articulos_Tipo_Produ)
                ' Every amount is negated, and TotalImpuesto holds the subtotal plus tax instead
                ' of net. Subtotal 100, IVA 21 and Rec_Eq 0 give -121, -21 and -100.
                drSel(Traduccion.traduccion.TotalImpuesto) = -(dr1.Item(Traduccion.traduccion.lineasfactura_subtotal) + (dr1.Item(Traduccion.traduccion.facturas_Iva) + dr1.Item(Traduccion.traduccion.facturas_Rec_Eq)))
                drSel(Traduccion.traduccion.TotalSinIImpuesto) = -(dr1.Item(Traduccion.traduccion.facturas_Iva) + dr1.Item(Traduccion.traduccion.facturas_Rec_Eq))
                drSel(Traduccion.traduccion.totalmasimpuesto) = -dr1.Item(Traduccion.traduccion.lineasfactura_subtotal)
                drSel(Traduccion.traduccion.impuestos) = IIf(IsDBNull(dr1.Item("IMPORTE_A_CUENTA")), 0, dr1.Item("IMPORTE_A_CUENTA"))

                ' Returns subtract from the same totals without the line-code-2 or product-type-4
                ' checks of the sale passes. A cash return of 40 with quantity 1 leaves total -40
                ' and totalefectivo -1 against a zero start.
                Select Case dr1.Item(Traduccion.traduccion.formasPago_descripcion)
                    Case "F", Traduccion.traduccion.Cheque, Traduccion.traduccion.EfectivoCheque
                        total = total - dr1.Item(Traduccion.traduccion.lineasfactura_subtotal)
                        totalefectivo = totalefectivo - ((1 * dr1.Item(Traduccion.traduccion.lineasFactura_cantidad)))
                    Case "A"
                        totaltarjeta = totaltarjeta - dr1.Item(Traduccion.traduccion.lineasfactura_subtotal)
                        If Me.tipo_Programa.Contains("STOCK") Or Me.tipo_Programa.Contains("PEDIDO") Or Me.tipo_Programa.Contains("SAT") Or Me.tipo_Programa.Contains("TEXTIL") Then
                            totalTalones = totalTalones - ((Principal.obtenerCosteProdxCodigo_textil(bd, dr1.Item(Traduccion.traduccion.lineasFactura_codigo), IIf(IsDBNull(dr1.Item(Traduccion.traduccion.lineasFactura_Talla)), Traduccion.traduccion.sintalla, dr1.Item(Traduccion.traduccion.lineasFactura_Talla))) * dr1.Item(Traduccion.traduccion.lineasFactura_cantidad)))
                        Else
                            totalTalones = totalTalones - ((Principal.ObtenerCosteProdXCodigo(bd, dr1.Item(Traduccion.traduccion.lineasFactura_codigo))) * dr1.Item(Traduccion.traduccion.lineasFactura_cantidad))
                        End If
                    Case Traduccion.traduccion.Bono, Traduccion.traduccion.BonoTextil, Traduccion.traduccion.BonoCheque
                        totalbonos = totalbonos - dr1.Item(Traduccion.traduccion.lineasfactura_subtotal)
                    Case Traduccion.traduccion.Vale
                        totalvale = totalvale - dr1.Item(Traduccion.traduccion.lineasfactura_subtotal)
                End Select

                ' When the payment form equals formaDevolucion, the concept switches to
                ' conceptoDevolucion followed by the stored concept.
                If dr1.Item(Traduccion.traduccion.formasPago_descripcion) = Traduccion.traduccion.formaDevolucion Then
                    drSel(Traduccion.traduccion.concepto) = Traduccion.traduccion.conceptoDevolucion & dr1.Item(Traduccion.traduccion.facturas_Especiales_Concepto)
                End If
                ' Every return row shows DevolucionPago and DevolucionCuenta, whatever its payment
                ' form.
                drSel(Traduccion.traduccion.formapago) = Traduccion.traduccion.DevolucionPago
                drSel(Traduccion.traduccion.cuenta) = Traduccion.traduccion.DevolucionCuenta
                dtaux.Rows.Add(drSel)
            End While
        End While


        ' One Update inserts every row added since Fill, from all passes, through the generated
        ' insert command. Nothing reached the report table before this point.
        da.Update(dtaux)

        ' Bono and vale subtotals join total only now: 200 + 50 + 10 gives 260. They are never
        ' written as separate summary figures.
        total = total + totalbonos + totalvale

        'Resumen
        bdInformes.GrabacionBD(Traduccion.traduccion.insertaListadoHistoricoClientes & Replace(total, ",", "."))
        ' A Double becomes text in the current culture, so a comma decimal separator is swapped
        ' for the dot the SQL expects: 12,5 is written as 12.5. A culture that uses grouping
        ' separators would change the text in other ways.
        Dim graba4 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.insertaListadoHistoricoClientes1 & Replace(totaltarjeta, ",", "."))
        Dim graba5 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.insertaListadoHistoricoClientes2 & Replace(totalTalones, ",", "."))
        bdInformes.GrabacionBD(Traduccion.traduccion.insertaListadoHistoricoClientes3 & Replace(totalefectivo, ",", "."))
        ' totalclientes is a whole number, so the replace leaves its text unchanged.
        Dim bx As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.insertaListadoHistoricoClientes4 & Replace(totalclientes, ",", "."))
        bdInformes.GrabacionBD(Traduccion.traduccion.insertaListadoHistoricoClientes6 & Replace(totalPendiente, ",", "."))


        ' The header takes the escaped company name, the store-name fragment and the period, with
        ' Desde and Hasta as current-culture short dates.
        Dim empresaSQL As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.insertaListadoHistoricoClientes8 & Replace(Emp_Nombre, "'", "''") & Traduccion.traduccion.nombreTienda & espacio & Traduccion.traduccion.Periodo & Desde.ToShortDateString() & Traduccion.traduccion.a & Hasta.ToShortDateString() & comillas)
        ' A store line is written only when migracion is set. With an empty tiendaSel, it ends
        ' with an empty quoted value.
        If migracion Then
            bdInformes.GrabacionBD(Traduccion.traduccion.seltienda0 & tiendaFiltro & "'")
        End If

        Dim empresaSQL3 As Integer
        ' Gifts are written negated when positive: 30 is written as -30. A zero or negative total
        ' writes 0.
        If totalRegalos > 0 Then
            empresaSQL3 = bdInformes.GrabacionBD(Traduccion.traduccion.insertaListadoHistoricoClientes10 & Replace(-totalRegalos, ",", "."))
        Else
            empresaSQL3 = bdInformes.GrabacionBD(Traduccion.traduccion.insertaListadoHistoricoClientes10 & Replace(0, ",", "."))
        End If
        Dim empresaSQL4 As Integer
        ' The same rule applies to debts: a totaldeuda of 40 writes -40, and 0 or less writes 0.
        If totaldeuda > 0 Then
            empresaSQL4 = bdInformes.GrabacionBD(Traduccion.traduccion.insertaListadoHistoricoClientes11 & Replace(-totaldeuda, ",", "."))
        Else
            empresaSQL4 = bdInformes.GrabacionBD(Traduccion.traduccion.insertaListadoHistoricoClientes11 & Replace(0, ",", "."))
        End If

        ' A fixed command with no values appended, run after the other summary writes.
        bdInformes.GrabacionBD(Traduccion.traduccion.insertaListadoHistoricoClientes12)

        '' Metemos las filas con información de imagen de la empresa y nombre de la tienda 
        dtaux.Reset()
        ' The reset clears rows, columns and constraints from dtaux, so it can be refilled with
        ' the company select's schema. A new adapter and builder give that table its own insert
        ' command.
        da = New OleDbDataAdapter(Traduccion.traduccion.seleccionaEmpresaListado, conexionInformes)
        cbr = New OleDbCommandBuilder(da)
        da.InsertCommand = cbr.GetInsertCommand(True)

        ' Fill now loads the company table's existing rows and columns into the reset dtaux.
        num_elem = da.Fill(dtaux)


        ' One header row is read per sale in the range. comillas closes the date literal, and the
        ' store filter is applied whenever a store is selected, without the migracion condition
        ' used elsewhere.
        sql = Traduccion.traduccion.ventaFechas1 & Format(Desde, formatoFecha) & Traduccion.traduccion.y & Format(Hasta, formatoFecha) & comillas
        If tiendaSel <> "" Then sql = sql & Traduccion.traduccion.tiendaEmpresa & tiendaFiltro & "'"
        dr = bd.ConsultaBD_DataTableReader(sql)

        While dr.Read
            Dim drSel As DataRow = dtaux.NewRow
            drSel(Traduccion.traduccion.numero) = dr.Item(Traduccion.traduccion.facturasNumero)
            drSel(Traduccion.traduccion.clienteEmpresa) = dr.Item(Traduccion.traduccion.nombreEmpresa)
            ' The image path is copied as text with each textoBuscado replaced by textoNuevo.
            drSel(Traduccion.traduccion.nombre) = dr.Item(Traduccion.traduccion.factura_emp_ruta).ToString().Replace(Traduccion.traduccion.textoBuscado, Traduccion.traduccion.textoNuevo)
            dtaux.Rows.Add(drSel)
        End While
        ' The second Update inserts only the header rows added since the second Fill.
        da.Update(dtaux)

        ' For any interface language other than Espanol, each report label is written as a
        ' separate command. It holds the translated text with doubled single quotes, closed by a
        ' quote. letra and letra1 both receive the porcentaje text, and letra5 and letra6 both
        ' receive dtfecha.
        If idiomaTrad <> Traduccion.traduccion.Espanol Then
            Dim letra As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.letra & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.porcentaje), "'", "''") & "'")
            Dim graba3 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.letra1 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.porcentaje), "'", "''") & "'")
            bdInformes.GrabacionBD(Traduccion.traduccion.letra2 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.clientes_codigoE), "'", "''") & "'")
            Dim total0 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.letra3 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.txtTotal), "'", "''") & "'")
            Dim total1 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.letra4 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.txtTotalCliente), "'", "''") & "'")
            bdInformes.GrabacionBD(Traduccion.traduccion.letra5 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.dtfecha), "'", "''") & "'")
            Dim graba6 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.letra6 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.dtfecha), "'", "''") & "'")
            Dim empresaSQL0 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.letra7 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.txtNombre), "'", "''") & "'")
            bdInformes.GrabacionBD(Traduccion.traduccion.letra8 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.txtTotalMasImpuesto), "'", "''") & "'")
            bdInformes.GrabacionBD(Traduccion.traduccion.letra9 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.txtTotalImpuesto), "'", "''") & "'")
            Dim empresaSQL5 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.letra10 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.txtCuentas), "'", "''") & "'")
            Dim empresaSQL6 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.letra11 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.txtConcepto), "'", "''") & "'")
            Dim empresaSQL7 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.letra12 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.TotalSinIva), "'", "''") & "'")
            bdInformes.GrabacionBD(Traduccion.traduccion.letra13 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.txtImpuestos), "'", "''") & "'")
            bdInformes.GrabacionBD(Traduccion.traduccion.letra14 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.TEmpleado), "'", "''") & "'")
            bdInformes.GrabacionBD(Traduccion.traduccion.letra15 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.CEntrada), "'", "''") & "'")
            bdInformes.GrabacionBD(Traduccion.traduccion.letra16 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.SSalida), "'", "''") & "'")
            Dim empresaSQL11 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.letra17 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.txtFormaPago), "'", "''") & "'")
            Dim empresaSQL12 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.letra18 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.txtTienda), "'", "''") & "'")
            bdInformes.GrabacionBD(Traduccion.traduccion.letra19 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.txtFecha), "'", "''") & "'")
            ' The date labels carry the translated word, separadorFecha and the short date. Desde
            ' 1 March renders in the current culture's short format.
            Dim empresaSQL13 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.letra20 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.dtDesde), "'", "''") & Traduccion.traduccion.separadorFecha & Desde.ToShortDateString() & "'")
            bdInformes.GrabacionBD(Traduccion.traduccion.letra21 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.dtHasta), "'", "''") & Traduccion.traduccion.separadorFecha & Hasta.ToShortDateString() & "'")
            Dim empresaSQL14 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.letra22 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.ProductoAsociadoALaDevolucion), "'", "''") & "'")
            Dim empresaSQL15 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.letra23 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.cfacebook), "'", "''") & "'")
            bdInformes.GrabacionBD(Traduccion.traduccion.letra24 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.cTwitter), "'", "''") & "'")
            bdInformes.GrabacionBD(Traduccion.traduccion.letra25 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.Tiendas), "'", "''") & "'")
            Dim empresaSQL17 As Integer = bdInformes.GrabacionBD(Traduccion.traduccion.letra26 & Replace(Principal.traducirTexto(bd, Traduccion.traduccion.txtResumen), "'", "''") & "'")
        End If

    End Sub
#End Region

End Class
