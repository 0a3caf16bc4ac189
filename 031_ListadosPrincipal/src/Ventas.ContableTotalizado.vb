' Rebuilds the `informes` report table as a totalized accounting summary of sales between `desde`
' and `hasta`, plus an expenses total and heading fields. The main worker writes one row per sale
' document and tax type, reading invoices, tickets or boletas, and rectifying invoices in turn. It
' buffers those rows in a DataTable, inserts them with one adapter update, and then runs
' table-wide UPDATE statements without a WHERE clause, so the rows must be inserted first. The
' `_RD` worker writes one row per invoice from the header totals and carries the CFC value from
' `FacturaTipoRepDom`. Each public wrapper copies the range and store filter into a fresh
' `Ventas`, runs a worker on a background thread, and shows a wait form until that thread ends.
Imports System.Threading
Imports UtilidadesNet.RedimensionarNet

Partial Public Class Ventas

    ''' <summary>
    ''' Works inside this instance, using `desde`, `hasta`, `tiendaSel`, `bd` and `bdInformes`, and
    ''' returns nothing. The result is the refilled `informes` table, and the wrappers or callers
    ''' read it afterwards.
    ''' </summary>
    Sub CrearInformeResumenContableTotalizado()
        ' Totaliza bases de impuesto,imponibles e impuestos

        Dim baseImpuesto0 As Double
        Dim imponible1 As Double, baseExenta As Double
        Dim baseImponible1 As Double, baseImponible2 As Double, baseImponible3 As Double
        Dim valorImpuesto1 As Double
        Dim importe As Double, ri As Double
        Dim cuenta As Integer ' número total de facturas
        Dim sel As String
        Dim rsInf As DataTableReader, rs As DataTableReader, rsp As DataTableReader
        cuenta = 0
        importe = 0
        baseImpuesto0 = 0
        imponible1 = 0
        baseImponible1 = 0
        valorImpuesto1 = 0
        baseImponible2 = 0
        baseImponible3 = 0
        baseExenta = 0
        Dim importeTotal As Long = 0
        Dim numerototal As Double = 0
        ' Empties the report table so each run starts clean. Rows from the migrated pass below are
        ' written after this delete and are picked up by `da.Fill`.
        bdInformes.GrabacionBD("Delete from informes")

        Dim codCliente As String
        Dim idCliente As Long

        ' Primero migramos los datos
        If HaMigrado Then
            ' The older, migrated data is reported only when the range starts at least three
            ' months before `fechaMigracion`. A range that starts later than that skips the extra
            ' pass.
            If desde <= fechaMigracion.AddMonths(-3) Then
                ' The nested instance gets the same `bd` and `bdInformes` and the range `desde` to
                ' `FinTramoMigrado()`. Its own run clears `informes` and writes its rows and
                ' totals there before this run loads the table.
                Dim w_ventas_migradas As New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                If w_ventas_migradas.continuar Then w_ventas_migradas.CrearInformeResumenContableTotalizado()
            End If
        End If

        ' Facturas

        Dim ta As New DataTable
        ' Points an adapter at the whole report table. `Fill` gives `ta` the report columns, so
        ' `NewRow` has every field used below, and it also loads any rows the migrated pass left.
        Dim da As New OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim cb As New OleDb.OleDbCommandBuilder(da)
        ' `GetInsertCommand(True)` builds the INSERT with column-named parameters. Rows loaded by
        ' `Fill` stay Unchanged, so the later `da.Update` sends only the rows added in this
        ' method.
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(ta)

        ' The dates go inside `#` delimiters using `formatoFecha`, and `between` includes both
        ' ends. Ordering by number keeps rows in document order as they are added.
        sel = "Select * from cabecera_factura where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        sel = sel + " order by numero"
        rs = bd.ConsultaBD_DataTableReader(sel)
        Dim sel2 As String
        Dim rs2 As DataTableReader
        Dim nuevaFila As DataRow
        Dim fp As String
        Dim nomfp As String
        Dim nomCli As String
        Dim provincia As String
        Dim telefono As String
        Dim zona As String
        While rs.Read
            ' Counts invoice headers, not report rows. An invoice with two tax rates adds 1 here
            ' but produces two rows, and an invoice whose lines all have price 0 is counted but
            ' produces no row.
            cuenta = cuenta + 1  ' cuenta número total facturas
            ' Sums the detail lines of one invoice per tax type, skipping zero-price lines. An
            ' invoice with lines at two rates returns two result rows, and each becomes a separate
            ' report row with the same `Numerico1`.
            sel2 = "Select Sum(Detalle_Factura.Precio) As SumaDePrecio, " _
                   & " Sum(Detalle_Factura.Impuesto) As SumaDeImpuesto, " _
                   & " Sum(Detalle_Factura.Recargo) As SumaDeRecargo, " _
                   & " Sum(Detalle_Factura.Descuento) As SumaDeDescuento, " _
                   & " Detalle_Factura.TipoImpuesto As TipoImpuesto " _
                   & " From Detalle_Factura " _
                   & " where Detalle_Factura.Num_Factura = " & rs.Item("numero") _
                   & " and detalle_factura.Precio <> 0 " _
                   & " Group By Detalle_Factura.TipoImpuesto, Detalle_Factura.Num_Factura "
            rs2 = bd.ConsultaBD_DataTableReader(sel2)
            While rs2.Read
                nuevaFila = ta.NewRow
                ' The client and payment lookups run once per tax-type row, not once per invoice.
                ' `telefono`, `zona` and `codCliente` are only set through these calls and are
                ' written right after.
                nomCli = Principal.ObtenerNomTlfYPobxCodigo(bd, rs.Item("cliente"), telefono, zona)
                fp = Principal.obtenerNomFormaPagoXCodigo(bd, rs.Item("Pago"))
                nomfp = Principal.ObtenerNomClienteYNIFxCodigo(bd, rs.Item("cliente"), codCliente)
                nuevaFila.Item("texto21") = "Facturas"
                nuevaFila.Item("texto24") = nomCli
                nuevaFila.Item("texto25") = telefono
                nuevaFila.Item("texto23") = zona
                nuevaFila.Item("FECHA3") = Format(rs.Item("fechaVenta"), "dd/MM/yyyy")
                nuevaFila.Item("Numerico1") = rs.Item("Numero")
                nuevaFila.Item("texto10") = rs.Item("Numero")
                nuevaFila.Item("Texto2") = nomfp
                nuevaFila.Item("texto30") = codCliente
                nuevaFila.Item("texto7") = rs.Item("camarero")

                nuevaFila.Item("Texto4") = fp
                ' A missing tax type is stored as 0, so such lines group under rate 0 in the
                ' report.
                nuevaFila.Item("Numerico22") = IIf(IsDBNull(rs2.Item("tipoImpuesto")), 0, rs2.Item("tipoImpuesto"))
                nuevaFila.Item("Numerico4") = rs2.Item("SumaDedescuento")
                nuevaFila.Item("Numerico3") = rs2.Item("SumaDeimpuesto")
                ' `doble1` holds the gross amount and `Numerico2` the net base. With tax excluded:
                ' price 100, surcharge 0, discount 10 and tax 21 give `doble1` 111 and `Numerico2`
                ' 90.
                If rs.Item("impuestoIncluido") = False Then
                    'es %sin IVA. Hay que sumar al precio
                    nuevaFila.Item("doble1") = rs2.Item("SumaDePrecio") + rs2.Item("SumaDerecargo") - rs2.Item("SumaDedescuento") + rs2.Item("SumaDeimpuesto")
                    nuevaFila.Item("Numerico2") = rs2.Item("SumaDePrecio") + rs2.Item("SumaDerecargo") - rs2.Item("SumaDedescuento")
                Else
                    'es %con IVA. Hay que restar
                    nuevaFila.Item("doble1") = rs2.Item("SumaDePrecio") + rs2.Item("SumaDerecargo") - rs2.Item("SumaDedescuento")
                    nuevaFila.Item("Numerico2") = rs2.Item("SumaDePrecio") - rs2.Item("SumaDeimpuesto") + rs2.Item("SumaDerecargo") - rs2.Item("SumaDedescuento")
                End If

                ' The row only goes into the in-memory table here. Nothing reaches the database
                ' until `da.Update`.
                ta.Rows.Add(nuevaFila)
            End While
            rs2.Close()
        End While
        rs.Close()

        ' boletas/tickets


        sel = "Select * from cabecera_boleta where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        sel = sel + " order by numero"
        rs = bd.ConsultaBD_DataTableReader(sel)
        While rs.Read
            ' Tickets or boletas add to the same counter as invoices, so `numerico17` ends up
            ' counting every document type together.
            cuenta = cuenta + 1  ' cuenta número total boletas/tickets
            ' Same per-tax-type grouping as for invoices, over the ticket detail table, also
            ' excluding zero-price lines.
            sel2 = "Select Sum(detalle_boleta.Precio) As SumaDePrecio, " _
                   & " Sum(detalle_boleta.Impuesto) As SumaDeImpuesto, " _
                   & " Sum(detalle_boleta.Recargo) As SumaDeRecargo, " _
                   & " Sum(detalle_boleta.Descuento) As SumaDeDescuento, " _
                   & " detalle_boleta.TipoImpuesto As TipoImpuesto " _
                   & " From detalle_boleta " _
                   & " where detalle_boleta.Num_Factura = " & rs.Item("numero") _
                   & " and detalle_boleta.Precio <> 0 " _
                   & " Group By detalle_boleta.TipoImpuesto, detalle_boleta.Num_Factura "
            rs2 = bd.ConsultaBD_DataTableReader(sel2)

            While rs2.Read
                nuevaFila = ta.NewRow
                nomCli = Principal.ObtenerNomTlfYPobxCodigo(bd, rs.Item("cliente"), telefono, zona)
                fp = Principal.obtenerNomFormaPagoXCodigo(bd, rs.Item("Pago"))
                nomfp = Principal.ObtenerNomClienteYNIFxCodigo(bd, rs.Item("cliente"), codCliente)

                ' `texto21` names the document group shown in the report. The label depends only
                ' on the `ChilePeru` flag.
                If ChilePeru Then
                    nuevaFila.Item("texto21") = "Boletas"
                Else
                    nuevaFila.Item("texto21") = "Tickets"
                End If

                nuevaFila.Item("texto24") = nomCli
                nuevaFila.Item("texto25") = telefono
                nuevaFila.Item("texto23") = zona
                nuevaFila.Item("FECHA3") = Format(rs.Item("fechaVenta"), "dd/MM/yyyy")
                nuevaFila.Item("Numerico1") = rs.Item("Numero")
                nuevaFila.Item("texto10") = rs.Item("Numero")
                nuevaFila.Item("Texto2") = nomfp
                nuevaFila.Item("texto30") = codCliente
                nuevaFila.Item("texto7") = rs.Item("camarero")

                nuevaFila.Item("Texto4") = fp
                nuevaFila.Item("Numerico22") = IIf(IsDBNull(rs2.Item("tipoImpuesto")), 0, rs2.Item("tipoImpuesto"))
                nuevaFila.Item("Numerico4") = rs2.Item("SumaDedescuento")
                nuevaFila.Item("Numerico3") = rs2.Item("SumaDeimpuesto")
                ' Same gross and net split as for invoices, driven by the ticket header's
                ' `impuestoIncluido`.
                If rs.Item("impuestoIncluido") = False Then
                    'es %sin IVA. Hay que sumar al precio
                    nuevaFila.Item("doble1") = rs2.Item("SumaDePrecio") + rs2.Item("SumaDerecargo") - rs2.Item("SumaDedescuento") + rs2.Item("SumaDeimpuesto")
                    nuevaFila.Item("Numerico2") = rs2.Item("SumaDePrecio") + rs2.Item("SumaDerecargo") - rs2.Item("SumaDedescuento")
                Else
                    'es %con IVA. Hay que restar
                    nuevaFila.Item("doble1") = rs2.Item("SumaDePrecio") + rs2.Item("SumaDerecargo") - rs2.Item("SumaDedescuento")
                    nuevaFila.Item("Numerico2") = rs2.Item("SumaDePrecio") - rs2.Item("SumaDeimpuesto") + rs2.Item("SumaDerecargo") - rs2.Item("SumaDedescuento")
                End If
                ta.Rows.Add(nuevaFila)
            End While
            rs2.Close()
        End While
        rs.Close()
        ' Facturas Rectificadas

        sel = "Select * from cabecera_abono where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        sel = sel + " order by numero"
        rs = bd.ConsultaBD_DataTableReader(sel)
        While rs.Read
            cuenta = cuenta + 1  ' cuenta número total de facturas rectificativas
            ' Unlike the two queries above, this one does not filter out zero-price lines and
            ' joins on `Num_abono`.
            sel2 = "Select Sum(detalle_abono.Precio) As SumaDePrecio, " _
                   & " Sum(detalle_abono.Impuesto) As SumaDeImpuesto, " _
                   & " Sum(detalle_abono.Recargo) As SumaDeRecargo, " _
                   & " Sum(detalle_abono.Descuento) As SumaDeDescuento, " _
                   & " detalle_abono.TipoImpuesto As TipoImpuesto " _
                   & " From detalle_abono " _
                   & " where detalle_abono.Num_abono = " & rs.Item("numero") _
                   & " Group By detalle_abono.TipoImpuesto, detalle_abono.Num_abono "
            rs2 = bd.ConsultaBD_DataTableReader(sel2)
            While rs2.Read
                nuevaFila = ta.NewRow
                nomCli = Principal.ObtenerNomTlfYPobxCodigo(bd, rs.Item("cliente"), telefono, zona)
                fp = Principal.obtenerNomFormaPagoXCodigo(bd, rs.Item("Pago"))
                nomfp = Principal.ObtenerNomClienteYNIFxCodigo(bd, rs.Item("cliente"), codCliente)
                nuevaFila.Item("texto21") = "Facturas Rectificadas"
                nuevaFila.Item("texto24") = nomCli
                nuevaFila.Item("texto25") = telefono
                nuevaFila.Item("texto23") = zona
                nuevaFila.Item("FECHA3") = Format(rs.Item("fechaVenta"), "dd/MM/yyyy")
                ' `Numerico1` keeps the rectifying document's own number. `texto10` shows it
                ' together with the corrected invoice, for example rectifying 15 of invoice 120
                ' reads "15 / 120".
                nuevaFila.Item("Numerico1") = rs.Item("Numero")  ' las guardamos por el número de rectificativa
                nuevaFila.Item("texto10") = rs.Item("Numero") & " / " & rs.Item("num_factura") ' por número de abono
                nuevaFila.Item("Texto2") = nomfp
                nuevaFila.Item("texto30") = codCliente
                nuevaFila.Item("texto7") = rs.Item("camarero")

                nuevaFila.Item("Texto4") = fp

                Dim vPrecio As Double
                Dim vImpuesto As Double
                Dim vRecargo As Double
                Dim vDescuento As Double

                ' The sums can come back null, and each is read as 0 so the arithmetic below does
                ' not fail on DBNull.
                vPrecio = IIf(IsDBNull(rs2.Item("SumaDePrecio")), 0, rs2.Item("SumaDePrecio"))
                vImpuesto = IIf(IsDBNull(rs2.Item("SumaDeImpuesto")), 0, rs2.Item("SumaDeImpuesto"))
                vRecargo = IIf(IsDBNull(rs2.Item("SumaDeRecargo")), 0, rs2.Item("SumaDeRecargo"))
                vDescuento = IIf(IsDBNull(rs2.Item("SumaDeDescuento")), 0, rs2.Item("SumaDeDescuento"))
                Dim visa As Double
                ' The tax always takes the sign of the price, whatever sign it was stored with.
                ' For example, price -100 with tax 21 or -21 gives `visa` -21, so refunds reduce
                ' both the base and the tax.
                visa = Math.Abs(vImpuesto) : If vPrecio < 0 Then visa = -visa
                nuevaFila.Item("Numerico22") = IIf(IsDBNull(rs2.Item("tipoImpuesto")), 0, rs2.Item("tipoImpuesto"))
                nuevaFila.Item("Numerico4") = vDescuento
                nuevaFila.Item("Numerico3") = visa
                ' With tax excluded, price -100 and tax -21 give `Numerico2` -100 and `doble1`
                ' -121. With tax included, price -121 gives `doble1` -121 and `Numerico2` -100.
                If rs.Item("ImpuestoIncluido") = False Then
                    'es %sin IVA. Hay que sumar al precio 
                    nuevaFila.Item("Numerico2") = vPrecio + vRecargo - vDescuento
                    ' Reads back the value just stored in the row, which comes back as an Object,
                    ' and adds the signed tax through late binding.
                    nuevaFila.Item("doble1") = nuevaFila.Item("Numerico2") + visa
                Else
                    'es %con IVA. Hay que restar
                    nuevaFila.Item("doble1") = vPrecio + vRecargo - vDescuento
                    nuevaFila.Item("Numerico2") = nuevaFila.Item("doble1") - visa
                End If
                ta.Rows.Add(nuevaFila)
            End While
            rs2.Close()
        End While
        rs.Close()
        ' Inserts every buffered row in one call. This must come before the UPDATE statements
        ' below, because they change only rows already in the table.
        da.Update(ta)
        ' calculamos los gastos
        sel = "Select sum(importe) as valor from gastos where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then
            sel = sel & " and gastos.tienda like '" & Replace(tiendaSel, "'", "''") & "'"
        End If
        rs = bd.ConsultaBD_DataTableReader(sel)
        If rs.Read Then
            importe = IIf(IsDBNull(rs.Item("valor")), 0, rs.Item("valor"))
        End If
        rs.Close()

        ' Añadimos 
        baseImponible1 = baseImponible1 + baseImponible2 + baseImponible3
        ' Totals are written into every row so the report can print them from any row. `Replace`
        ' turns a decimal comma into a dot so the SQL literal parses under comma locales.
        bdInformes.GrabacionBD("update informes set numerico13 = " & Replace(baseImponible1, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico14 = " & Replace(valorImpuesto1, ",", "."))
        ' Overwrites the count on every row, including rows from the migrated pass, with this
        ' run's document count.
        bdInformes.GrabacionBD("update informes set numerico17= " & Replace(cuenta, ",", "."))
        ' Adds to the existing value instead of replacing it. New rows start from null and get
        ' this range's expenses, while rows from the migrated pass already hold that pass's
        ' expenses and receive the sum of both.
        bdInformes.GrabacionBD("update informes set numerico16= IIf(IsNull(numerico16), 0, numerico16) + " & Replace(importe, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico18= " & Replace(imponible1, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico20 = - " & Replace(numerototal, ",", "."))
        ' Puts the company name, address and range limits on every row. The dates use invariant
        ' `MM/dd/yyyy` so the `#` literals are read the same way on any locale.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Principal.Emp_Nombre, "'", "''") & "', " _
                                & "                     TEXTO34= '" & Replace(Principal.Emp_Dir, "'", "''") & "', " _
                                & "                     fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " _
                                & "                     fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
        ' These headings use the current culture's short date, because they are display text
        ' rather than date fields.
        bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
        bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
    End Sub
    ''' <summary>
    ''' Builds a separate `Ventas` so the worker's state stays off the caller's instance. Only the
    ''' range and the store filter are copied over.
    ''' </summary>
    Public Sub CrearInformeResumenContableTotalizado_RD(ByVal _desde As Date, ByVal _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel

        ' Runs the parameterless `_RD` overload on the new instance in the background.
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearInformeResumenContableTotalizado_RD)
        mThreadCarga.Start()

        Dim objetoEspera As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        objetoEspera.Show()
        Dim CargandoDatos As Boolean = True

        ' Polls the thread and pumps UI messages so the wait form stays responsive. It closes the
        ' form once the thread has ended, and only then does this method return.
        Do
            CargandoDatos = mThreadCarga.IsAlive
            Application.DoEvents()
            If CargandoDatos = False Then
                objetoEspera.Cerrar()
            End If
        Loop While CargandoDatos
    End Sub
    ''' <summary>
    ''' Same report layout as the main worker but one row per invoice, taken from the header totals
    ''' and not from detail lines. There is no tax-type breakdown, no migrated pass and no tickets
    ''' or rectifying invoices.
    ''' </summary>
    Sub CrearInformeResumenContableTotalizado_RD()

        ' Totaliza bases de impuesto,imponibles e impuestos

        Dim baseImpuesto0 As Double
        Dim imponible1 As Double, baseExenta As Double
        Dim baseImponible1 As Double, baseImponible2 As Double, baseImponible3 As Double
        Dim valorImpuesto1 As Double
        Dim importe As Double, ri As Double
        Dim cuenta As Integer ' número total de facturas
        Dim sel As String
        Dim rsInf As DataTableReader, rs As DataTableReader, rsp As DataTableReader
        cuenta = 0
        importe = 0
        baseImpuesto0 = 0
        imponible1 = 0
        baseImponible1 = 0
        valorImpuesto1 = 0
        baseImponible2 = 0
        baseImponible3 = 0
        baseExenta = 0
        Dim importeTotal As Long = 0
        Dim numerototal As Double = 0
        ' Clears the report table so only this run's invoices remain.
        bdInformes.GrabacionBD("Delete from informes")

        Dim codCliente As String

        ' Facturas

        Dim ta As New DataTable
        ' `Fill` gives `ta` the report columns. After the delete above it loads no rows, so
        ' `da.Update` inserts only the invoices added below.
        Dim da As New OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim cb As New OleDb.OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(ta)

        ' The inner join keeps only invoices that have a `FacturaTipoRepDom` record. An invoice
        ' without one is neither listed nor counted.
        sel = "Select FacturaTipoRepDom.CFC, cabecera_factura.* " _
            & " from cabecera_factura INNER JOIN FacturaTipoRepDom ON cabecera_factura.Numero = FacturaTipoRepDom.NroFactura" _
            & " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        sel = sel + " order by numero"
        rs = bd.ConsultaBD_DataTableReader(sel)
        Dim nuevaFila As DataRow
        Dim fp As String
        Dim nomfp As String
        Dim nomCli As String
        Dim provincia As String
        Dim telefono As String
        Dim zona As String
        While rs.Read
            ' Here each counted invoice gives exactly one row, so the count matches the rows
            ' written.
            cuenta = cuenta + 1  ' cuenta número total facturas

            nuevaFila = ta.NewRow
            nomCli = Principal.ObtenerNomTlfYPobxCodigo(bd, rs.Item("cliente"), telefono, zona)
            fp = Principal.obtenerNomFormaPagoXCodigo(bd, rs.Item("Pago"))
            nomfp = Principal.ObtenerNomClienteYNIFxCodigo(bd, rs.Item("cliente"), codCliente)
            nuevaFila.Item("texto21") = "Facturas"
            nuevaFila.Item("texto24") = nomCli
            nuevaFila.Item("texto25") = telefono
            nuevaFila.Item("texto23") = zona
            nuevaFila.Item("FECHA3") = Format(rs.Item("fechaVenta"), "dd/MM/yyyy")
            nuevaFila.Item("Numerico1") = rs.Item("Numero")
            ' Shows the CFC value in the document-number column, while `Numerico1` keeps the
            ' internal invoice number.
            nuevaFila.Item("texto10") = rs.Item("cfc")
            nuevaFila.Item("Texto2") = nomfp
            nuevaFila.Item("texto30") = codCliente
            nuevaFila.Item("texto7") = rs.Item("camarero")

            nuevaFila.Item("Texto4") = fp

            ' Discount and tax come straight from the header, and `Numerico22` (tax type) is left
            ' empty in this variant.
            nuevaFila.Item("Numerico4") = rs.Item("descuento")
            nuevaFila.Item("Numerico3") = rs.Item("impuesto")
            ' Uses the same split as the main worker but on the header fields: total 100,
            ' surcharge 0, discount 10 and tax 21, with tax excluded, give `doble1` 111 and
            ' `Numerico2` 90.
            If rs.Item("impuestoIncluido") = False Then
                'es %sin IVA. Hay que sumar al precio
                nuevaFila.Item("doble1") = rs.Item("total") + rs.Item("recargo") - rs.Item("descuento") + rs.Item("impuesto")
                nuevaFila.Item("Numerico2") = rs.Item("total") + rs.Item("recargo") - rs.Item("descuento")
            Else
                'es %con IVA. Hay que restar
                nuevaFila.Item("doble1") = rs.Item("total") + rs.Item("recargo") - rs.Item("descuento")
                nuevaFila.Item("Numerico2") = rs.Item("total") - rs.Item("impuesto") + rs.Item("recargo") - rs.Item("descuento")
            End If
            ta.Rows.Add(nuevaFila)
        End While
        rs.Close()


        ' The invoice rows must be stored before the totals below are stamped onto them.
        da.Update(ta)
        ' calculamos los gastos
        sel = "Select sum(importe) as valor from gastos where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        ' The expenses total follows the same optional store filter as the main worker.
        If tiendaSel <> "" Then
            sel = sel & " and gastos.tienda like '" & Replace(tiendaSel, "'", "''") & "'"
        End If
        rs = bd.ConsultaBD_DataTableReader(sel)
        If rs.Read Then
            importe = IIf(IsDBNull(rs.Item("valor")), 0, rs.Item("valor"))
        End If
        rs.Close()

        ' Añadimos 
        baseImponible1 = baseImponible1 + baseImponible2 + baseImponible3
        bdInformes.GrabacionBD("update informes set numerico13 = " & Replace(baseImponible1, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico14 = " & Replace(valorImpuesto1, ",", "."))
        ' Every row gets the number of invoices that passed the join.
        bdInformes.GrabacionBD("update informes set numerico17= " & Replace(cuenta, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico16= IIf(IsNull(numerico16), 0, numerico16) + " & Replace(importe, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico18= " & Replace(imponible1, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico20 = - " & Replace(numerototal, ",", "."))
        ' Heading fields are written to every row with invariant dates. This variant does not set
        ' the `texto14` and `texto15` headings.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Principal.Emp_Nombre, "'", "''") & "', " _
                                & "                     TEXTO34= '" & Replace(Principal.Emp_Dir, "'", "''") & "', " _
                                & "                     fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " _
                                & "                     fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
    End Sub
    ''' <summary>
    ''' Follows the same pattern as the `_RD` wrapper: a fresh `Ventas` with the range and store
    ''' filter, the new instance's `crearInformeResumenVentasRepDominicana` started on a thread, and
    ''' a wait form kept up until the thread ends.
    ''' </summary>
    Public Sub crearInformeResumenVentasRepDominicana(ByVal _desde As Date, ByVal _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel

        mThreadCarga = New Thread(AddressOf mCargarDatos.crearInformeResumenVentasRepDominicana)
        mThreadCarga.Start()

        Dim objetoEspera As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        objetoEspera.Show()
        Dim CargandoDatos As Boolean = True

        Do
            CargandoDatos = mThreadCarga.IsAlive
            Application.DoEvents()
            If CargandoDatos = False Then
                objetoEspera.Cerrar()
            End If
        Loop While CargandoDatos
    End Sub
End Class
