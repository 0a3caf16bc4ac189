' Builds the daily sales totals report in the reports database. It empties the Auxiliar table and,
' where the range starts on or before the migration date, first lets the migration counterpart
' write its part. It then adds one Auxiliar row for each invoice, order and sales document line in
' the Desde–Hasta range. Next it sums collections and sales by payment kind from the main
' database, writes each positive sum as a signed summary line, and stores the combined total in
' ListadosTotales. Last it records the report header in ListadosConsulta and, for languages other
' than Spanish, the translated captions.
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms

Partial Public Class Listados_Ventas

#Region "Métodos"

#Region "Listados booleanos"

    ''' <summary>
    ''' Writes every line and total of the report, so it must run before the report reads Auxiliar,
    ''' ListadosTotales and ListadosConsulta; the method itself returns nothing.
    ''' </summary>
    Private Sub CrearListadoVentasTotalesxDia()
        Dim sql As String = ""
        Dim dr As DataTableReader

        ' Each sum starts at 0, so a query that returns no row, or a NULL sum, adds nothing to the
        ' total.
        Dim ventasTarjeta As Double = 0
        Dim ventasVales As Double = 0
        Dim ventasDinero As Double = 0
        Dim pagosVales As Double = 0
        Dim ventasTarjRegalo As Double = 0
        Dim migrar As Boolean = False
        Dim codListado As Integer = bdInformes.GrabacionBD("Select max(Codigo) from ListadosConsulta")
        ' The lines of an earlier run are cleared before this run writes its own.
        bdInformes.GrabacionBD("Delete * from Auxiliar")

        ' The migration counterpart is built with the same filters and only runs when its
        ' continuar flag is set; migrar then records that it has already written lines and a
        ' total.
        If HaMigrado Then
            If Desde <= fechaMigracion Then
                Dim Listads_Ventas As New Listados_Caja_Ventas_Tpv.Listados_Ventas(conexion, conexionInformes, idiomaTrad,
                                                                                   tipo_Programa, migracion, Desde, Hasta, List_Completo, tiendaSel, tipoventa, codCliente, codEmpleado, nombreEmpleado, totalizado, codProveedor)
                If Listads_Ventas.continuar Then
                    Listads_Ventas.CrearListadoVentasTotalesxDia()
                    migrar = True
                End If
            End If
        End If


        ' Fill runs after the migration counterpart, so rows it wrote come back Unchanged and
        ' Update leaves them alone; only the rows added below are inserted. The insert command
        ' must be set before Update is called.
        Dim Tbl_Auxiliar As New DataTable
        Dim Adpt_Auxiliar As New OleDb.OleDbDataAdapter("select * from Auxiliar", conexionInformes)
        Dim Cb_Auxiliar As New OleDb.OleDbCommandBuilder(Adpt_Auxiliar)
        Adpt_Auxiliar.InsertCommand = Cb_Auxiliar.GetInsertCommand(True)

        Adpt_Auxiliar.Fill(Tbl_Auxiliar)

        'Primero los ingresos =====================================

        sql = "select f.codigo, f.serie, f.numfactura, f.fecha, l.codarticulo, l.descripcion, l.total from factura as f inner join (lCompra as l inner join hCompra as h on l.CodHistorico = h.Codigo) on f.codigo= h.factura where (f.Fecha >= #" & Format(Desde, formatoFecha) & "# and f.fecha <= #" & Format(Hasta, formatoFecha) & "#)"

        ' An empty tiendaSel means every shop; otherwise apostrophes are doubled for the SQL
        ' literal, and LIKE lets a pattern in tiendaSel match several shops.
        If tiendaSel <> "" Then
            sql = sql & " and (f.Idtienda like '" & Replace(tiendaSel, "'", "''") & "')"
        End If

        dr = bd.ConsultaBD_DataTableReader(sql)

        While dr.Read()
            Dim DR_Auxiliar As DataRow = Tbl_Auxiliar.NewRow()

            DR_Auxiliar("Codigo") = dr("codigo")
            DR_Auxiliar("Concepto") = dr("descripcion")
            DR_Auxiliar("Importe") = dr("total")
            ' A line whose codarticulo is 4 still appears in the report, but with an amount of 0.
            If dr("codarticulo") = 4 Then
                DR_Auxiliar("Importe") = 0
            End If
            Tbl_Auxiliar.Rows.Add(DR_Auxiliar)
        End While

        ' Same query and row mapping as above, run against facturac instead of factura, so lines
        ' from both invoice tables end up in one list.
        sql = "select f.codigo, f.serie, f.numfactura, f.fecha, l.codarticulo, l.descripcion, l.total from facturac as f inner join (lCompra as l inner join hCompra as h on l.CodHistorico = h.Codigo) on f.codigo= h.factura where (f.Fecha >= #" & Format(Desde, formatoFecha) & "# and f.fecha <= #" & Format(Hasta, formatoFecha) & "#)"

        If tiendaSel <> "" Then
            sql = sql & " and (f.IdTienda like '" & Replace(tiendaSel, "'", "''") & "')"
        End If

        dr = bd.ConsultaBD_DataTableReader(sql)

        While dr.Read()
            Dim DR_Auxiliar As DataRow = Tbl_Auxiliar.NewRow()

            DR_Auxiliar("Codigo") = dr("codigo")
            DR_Auxiliar("Concepto") = dr("descripcion")
            DR_Auxiliar("Importe") = dr("total")
            If dr("codarticulo") = 4 Then
                DR_Auxiliar("Importe") = 0
            End If
            Tbl_Auxiliar.Rows.Add(DR_Auxiliar)
        End While

        ' Order lines are listed only for the complete listing; the order sums below are taken
        ' either way.
        If List_Completo Then
            sql = "select f.codigoPedven, f.numPedido, f.fecha, f.codigo, l.codarticulo, l.descripcion, l.total from pedidosventa as f inner join lpedidosventa as l on f.codigoPedVen = l.codPedVen  where f.Fecha >= #" & Format(Desde, formatoFecha) & "# and f.fecha <= #" & Format(Hasta, formatoFecha) & "#"

            If tiendaSel <> "" Then
                sql = sql & " and (f.Idtienda like '" & Replace(tiendaSel, "'", "''") & "')"
            End If

            dr = bd.ConsultaBD_DataTableReader(sql)

            While dr.Read()
                Dim DR_Auxiliar As DataRow = Tbl_Auxiliar.NewRow()

                DR_Auxiliar("Codigo") = dr("codigo")
                DR_Auxiliar("Concepto") = dr("descripcion")
                DR_Auxiliar("Importe") = dr("total")
                If dr("codarticulo") = 4 Then
                    DR_Auxiliar("Importe") = 0
                End If
                Tbl_Auxiliar.Rows.Add(DR_Auxiliar)
            End While
        End If

        sql = "select f.codigo, f.coddocumento, f.numDocumento, f.fecha,  f.fechaentrega, l.codarticulo, l.descripcion, l.total from cabDocumentosVenta as f inner join ldocumentosventa as l on f.codigo = l.coddocumento  where f.Fecha >= #" & Format(Desde, formatoFecha) & "# and f.fecha <= #" & Format(Hasta, formatoFecha) & "#"

        If tiendaSel <> "" Then
            sql = sql & " and (f.Idtienda like '" & Replace(tiendaSel, "'", "''") & "')"
        End If


        ' Only documents whose granOrigen is not 0 are listed.
        sql = sql & " and f.granOrigen <> 0"

        dr = bd.ConsultaBD_DataTableReader(sql)

        While dr.Read()
            Dim DR_Auxiliar As DataRow = Tbl_Auxiliar.NewRow()
            ' A NULL delivery date becomes the text "Sin especificar", which selects the pending
            ' branch below; any real date takes the delivered branch.
            Dim fechaEntrega As String = IIf(IsDBNull(dr("fechaentrega")), "Sin especificar", dr("fechaentrega"))

            DR_Auxiliar("Codigo") = dr("codigo")
            If fechaEntrega = "Sin especificar" Then
                DR_Auxiliar("Concepto") = dr("descripcion") & " - " & dr("numDocumento") & " (pendiente de entrega)"
                DR_Auxiliar("Importe") = dr("total")
            Else
                DR_Auxiliar("Concepto") = dr("descripcion") & " - " & dr("numDocumento") & " (entregado)"
                ' Delivered documents enter with the sign reversed, so a total of 80 becomes -80,
                ' while pending ones keep 80.
                DR_Auxiliar("Importe") = -dr("total")
            End If

            Tbl_Auxiliar.Rows.Add(DR_Auxiliar)

        End While

        ' All rows added above are written to Auxiliar in one pass, before the summary lines below
        ' are inserted with direct SQL.
        Adpt_Auxiliar.Update(Tbl_Auxiliar)

        '-----------------------------------------------------------------------------
        sql = "Select Sum(f.CobroVales/1.21) as TotalCobros from Facturac as f Where f.tipoventa = 1 and (f.Fecha >= #" & Format(Desde, formatoFecha) & "# and f.fecha <= #" & Format(Hasta, formatoFecha) & "#) and f.Facturav <> ""N"""
        If tiendaSel <> "" Then
            ' Card collections also match when the shop is only the collecting shop
            ' (IdtiendaCobro), not the selling one.
            sql = sql & " and (f.Idtienda like '" & Replace(tiendaSel, "'", "''") & "' or f.IdtiendaCobro like '" & Replace(tiendaSel, "'", "''") & "')"
        End If
        dr = bd.ConsultaBD_DataTableReader(sql)

        If dr.Read Then
            ventasTarjeta = IIf(IsDBNull(dr("TotalCobros")), 0, dr("TotalCobros"))
        End If

        sql = "Select Sum(f.VTotal/1.21) as Suma from PedidosVenta as f Where f.tipoventa = 1 and f.Facturav <> ""N"" and (f.Fecha >= #" & Format(Desde, formatoFecha) & "# and f.fecha <= #" & Format(Hasta, formatoFecha) & "#)"
        If tiendaSel <> "" Then
            sql = sql & " and (f.Idtienda like '" & Replace(tiendaSel, "'", "''") & "')"
        End If
        dr = bd.ConsultaBD_DataTableReader(sql)

        If dr.Read Then
            ventasVales = IIf(IsDBNull(dr("Suma")), 0, dr("Suma"))
        End If

        ' Counts only invoices whose facturanv is 0 or NULL.
        sql = "Select Sum(f.Vtotal/1.21) as Suma from Facturac as f Where f.tipoventa = 1 and (f.facturanv = 0 or f.FacturaNv Is null) and f.Facturav <> ""N"" and f.Fecha >= #" & Format(Desde, formatoFecha) & "# and f.fecha <= #" & Format(Hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then
            sql = sql & " and (f.Idtienda like '" & Replace(tiendaSel, "'", "''") & "')"
        End If
        dr = bd.ConsultaBD_DataTableReader(sql)

        If dr.Read Then
            ventasDinero = IIf(IsDBNull(dr("Suma")), 0, dr("Suma"))
        End If
        '---------------------------------------------------------------------------------------------------

        If Desde = Hasta Then
            ' This sum is not divided by 1.21, unlike the others.
            sql = "Select Sum(VTotal) as Suma from PedidosVenta Where tipoventa = 3 and Facturav like ""N"" and (Fecha = #" & Format(Desde, formatoFecha) & "#)"
            If tiendaSel <> "" Then
                sql = sql & " and (Idtienda like '" & Replace(tiendaSel, "'", "''") & "')"
            End If
            dr = bd.ConsultaBD_DataTableReader(sql)

            If dr.Read Then
                ventasTarjRegalo = IIf(IsDBNull(dr("Suma")), 0, dr("Suma"))
            End If

            sql = "Select Sum(VTotal/1.21) as Total from PedidosVenta Where tipoventa = 3 and Facturav <> ""N"" and (Fecha = #" & Format(Desde, formatoFecha) & "#)"
            If tiendaSel <> "" Then
                sql = sql & " and (IdTienda like '" & Replace(tiendaSel, "'", "''") & "')"
            End If
            dr = bd.ConsultaBD_DataTableReader(sql)

            If dr.Read Then
                pagosVales = IIf(IsDBNull(dr("Total")), 0, dr("Total"))
            End If
        End If
        '---------------------------------------------------------------------------------------------------

        Dim cobrosValesDescuento As Double = 0
        cobrosValesDescuento = Principal.ObtenerTotalCobrosValesDescuento(bd, Desde, Hasta, -1, tiendaSel)

        Dim cobrosTarjRegalo As Double = 0
        cobrosTarjRegalo = Principal.ObtenerTotalCobrosTarjetasRegalo(bd, Desde, Hasta, -1, tiendaSel)

        ' Worked case: ventasDinero 500, ventasTarjeta 200, ventasVales 50, all other amounts 0
        ' gives -200 - 50 + 500 = 250.
        Dim totalGeneral As Double = -ventasTarjeta - ventasVales + ventasDinero + pagosVales - ventasTarjRegalo - cobrosValesDescuento - cobrosTarjRegalo
        Dim TotalVentasTarjRegalo As Double = Principal.ObtenerTotalVentasTarjetasRegalo(bd, Desde, Hasta, -1, tiendaSel)
        ' Gift card sales and deposit money sales are added to the total and listed only when
        ' positive; a zero or negative amount is left out of both.
        If TotalVentasTarjRegalo > 0 Then
            totalGeneral = totalGeneral + TotalVentasTarjRegalo
            ' The Double is converted to text in the current culture, so a comma decimal separator
            ' is replaced by a dot for SQL: 12,5 becomes 12.5.
            Dim codigoLinea As Integer = bdInformes.GrabacionBD("INSERT INTO Auxiliar (Importe, Concepto) VALUES (" & Replace(TotalVentasTarjRegalo, ",", ".") & ", 'Ventas tarjetas regalo')")
        End If
        Dim totalVentasDinExclusivo As Double = Principal.ObtenerTotalVentasDineroDeposito(bd, Desde, Hasta, -1, tiendaSel)
        If totalVentasDinExclusivo > 0 Then
            totalGeneral = totalGeneral + totalVentasDinExclusivo
            Dim codigoLinea As Integer = bdInformes.GrabacionBD("INSERT INTO Auxiliar (Importe, Concepto) VALUES (" & Replace(totalVentasDinExclusivo, ",", ".") & ", 'Ventas dinero depósito')")
        End If
        If cobrosValesDescuento > 0 Then
            ' A minus sign is written before the value, so a positive 30 is stored as -30,
            ' matching its subtraction in totalGeneral.
            Dim codigoLinea As Integer = bdInformes.GrabacionBD("INSERT INTO Auxiliar (Importe, Concepto) VALUES (-" & Replace(cobrosValesDescuento, ",", ".") & ", 'Cobros vales descuento')")
        End If
        If cobrosTarjRegalo > 0 Then
            Dim codigoLinea As Integer = bdInformes.GrabacionBD("INSERT INTO Auxiliar (Importe, Concepto) VALUES (-" & Replace(cobrosTarjRegalo, ",", ".") & ", 'Cobros tarjetas regalo')")
        End If
        ' The amounts already counted in totalGeneral get a summary line only when greater than 0;
        ' a negative sum still changes the total but gets no line.
        If ventasTarjeta > 0 Then
            bdInformes.GrabacionBD("INSERT INTO Auxiliar (Importe, Concepto) VALUES (-" & Replace(ventasTarjeta, ",", ".") & ", 'Ventas tarjeta')")
        End If
        If ventasVales > 0 Then
            Dim codigoLinea As Integer = bdInformes.GrabacionBD("INSERT INTO Auxiliar (Importe, Concepto) VALUES (-" & Replace(ventasVales, ",", ".") & ", 'Ventas vales')")
        End If
        If ventasDinero > 0 Then
            bdInformes.GrabacionBD("INSERT INTO Auxiliar (Importe, Concepto) VALUES (" & Replace(ventasDinero, ",", ".") & ", 'Ventas contado')")
        End If
        If pagosVales > 0 Then
            Dim codigoLinea As Integer = bdInformes.GrabacionBD("INSERT INTO Auxiliar (Importe, Concepto) VALUES (" & Replace(pagosVales, ",", ".") & ", 'Pagos vales')")
        End If
        If ventasTarjRegalo > 0 Then
            Dim codigoLinea As Integer = bdInformes.GrabacionBD("INSERT INTO Auxiliar (Importe, Concepto) VALUES (-" & Replace(ventasTarjRegalo, ",", ".") & ", 'Ventas tarjeta regalo pedidos')")
        End If

        ' When the migration counterpart ran, its stored total is kept and this run's total is
        ' added to it; otherwise the total is overwritten. With no WHERE, every row of
        ' ListadosTotales is updated.
        If migrar Then
            bdInformes.GrabacionBD("UPDATE ListadosTotales SET Total = Total + " & Replace(totalGeneral, ",", "."))
        Else
            bdInformes.GrabacionBD("UPDATE ListadosTotales SET Total = " & Replace(totalGeneral, ",", "."))
        End If

        ' The header dates go month/day/year, the order Access reads between #, whatever the
        ' culture.
        bdInformes.GrabacionBD("insert into ListadosConsulta (Empresa, Listado, Espacio, Desde, Hasta) values('" & TextoSql(Emp_Nombre) & "', 'VentasTotalesDia', '" & TextoSql(espacio) & "', #" & Desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, #" & Hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#)")

        ' When migracion is set, the selected shop code is also stored in ParamTpv, with
        ' apostrophes doubled.
        If migracion Then
            Dim codigoLinea As Integer = bdInformes.GrabacionBD("INSERT INTO ParamTpv (Idtienda) values('" & Replace(tiendaSel, "'", "''") & "')")
        End If

        'Textos de idiomas
        If idiomaTrad <> "Español" Then
            Dim Codigo As Integer = bdInformes.GrabacionBD("INSERT INTO Listados14 values('" & TextoSql(Principal.traducirTexto(bd, "Forma de pago")) & "')")
            Dim Codigo2 As Integer = bdInformes.GrabacionBD("INSERT INTO Listados15 values('" & TextoSql(Principal.traducirTexto(bd, "Resumen diario")) & "')")
            bdInformes.GrabacionBD("INSERT INTO Listados16 values('" & TextoSql(Principal.traducirTexto(bd, "Concepto")) & "')")
            Dim Codigo4 As Integer = bdInformes.GrabacionBD("INSERT INTO Listados17 values('" & TextoSql(Principal.traducirTexto(bd, "Total")) & "')")
            bdInformes.GrabacionBD("INSERT INTO Listados18 values('" & TextoSql(Principal.traducirTexto(bd, "Desde")) & ": " & Desde.ToShortDateString & "')")
            bdInformes.GrabacionBD("INSERT INTO Listados19 values('" & TextoSql(Principal.traducirTexto(bd, "Hasta")) & ": " & Hasta.ToShortDateString & "')")
            Dim Codigo7 As Integer = bdInformes.GrabacionBD("INSERT INTO Listados20 values('" & TextoSql(Principal.traducirTexto(bd, "Total general")) & "')")
        End If

    End Sub

#End Region







#End Region

End Class
