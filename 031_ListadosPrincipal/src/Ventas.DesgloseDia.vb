' Builds the per-day sales breakdown report in the report database. It empties the informes table,
' reads grouped totals from the invoice, boleta and abono header tables, and adds report rows for
' each group to a DataTable. An OleDb adapter writes those rows in one Update. Each group is one
' sale date, payment code and tax-included flag: payment code 1 becomes a Contado row and a
' Tarjeta row, and any other code becomes one row labelled with its payment method name. After the
' insert, plain UPDATE statements put the shared header text and date range on every row. A second
' method runs the comensales report on a separate Ventas instance in a background thread while a
' waiting form stays on screen.
Imports UtilidadesNet

Partial Public Class Ventas

    '******************  Ventas Totales x Dia
    Private Sub CrearListadoVentasTotaleXDiaDesglose()
        ' Each report row stores the sale date in Fecha3, the group's document count in texto10,
        ' the payment label in texto4, tax in numerico2, the amount without tax in numerico3 and
        ' the amount with tax in numerico1, as the branches below compute them.
        Dim sql As String = ""
        Dim rsd As Data.DataTableReader
        Dim total As Double = 0
        Dim sumCantidad As Long = 0
        Dim descuentos As Double = 0
        Dim cantidadVentas As Double = 0
        Dim importeTotal As Double = 0
        Dim importeTotalCon As Double = 0
        Dim Importe As Double = 0
        Dim iva As Double = 0
        Dim recargo As Double = 0
        Dim totalImpuesto As Double = 0

        ' The delete runs before Fill, so the adapter starts from an empty table and every row
        ' added below is new; the header UPDATE statements at the end have no WHERE clause and
        ' rely on informes holding only this run's rows.
        bdInformes.GrabacionBD("Delete * from informes")

        ' Vaciar temporales

        Dim rs As Data.DataTable = New Data.DataTable
        Dim da As Data.OleDb.OleDbDataAdapter
        ' The command builder derives its INSERT from this select on informes, and passing True
        ' names the parameters after the columns. Only the insert command is set because rows are
        ' only added here.
        da = New Data.OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim cb As Data.OleDb.OleDbCommandBuilder
        cb = New Data.OleDb.OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        ' Fill gives rs the column schema of informes, so every dr.Item name used below must exist
        ' as a column of that table.
        da.Fill(rs)
        Dim dr As DataRow

        '/////////// Contado /////////////////
        sql = "SELECT count(Cabecera_Factura.Numero) as contador, " &
            "       Cabecera_Factura.FechaVenta,  " &
            "       Cabecera_Factura.Pago,  cabecera_factura.impuestoincluido,  " &
            "       sum(Cabecera_Factura.Total) as ImporteVenta, " &
            "       sum(cabecera_factura.efectivo) AS importeVentaEfectivo,  " &
            "       sum(cabecera_factura.tarjeta) AS importeVentaTarjeta,  " &
            "       sum(cabecera_factura.recargo) AS importeRecargo,  " &
            "       sum(cabecera_factura.descuento) AS importeDescuento,  " &
            "       sum(cabecera_factura.impuesto) AS importeImpuesto, " &
                "       FormaPago.Nombre AS nomFPago " &
                "  FROM (Cabecera_Factura left JOIN FormaPago ON Cabecera_Factura.Pago = FormaPago.Codigo) " &
            " WHERE fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# " &
            "GROUP BY  Cabecera_Factura.FechaVenta, Cabecera_Factura.Pago,impuestoincluido,  FormaPago.Nombre"
        ' Grouping by date, payment code and the tax-included flag means one day can give several
        ' groups for the same payment method, one per flag value. The LEFT JOIN keeps groups whose
        ' Pago has no FormaPago row, with a null nomFPago, and BETWEEN includes both desde and
        ' hasta.
        rsd = bd.ConsultaBD_DataTableReader(sql)
        While rsd.Read
            ' Payment code 1 is split into two report rows by the efectivo and tarjeta sums; every
            ' other code is reported as a single row under its payment name.
            If rsd.Item("pago") = 1 Then
                Dim importeSinImpuesto As Double = CDbl(rsd.Item("importeventa")) - CDbl(rsd.Item("importedescuento")) + rsd.Item("importerecargo")
                Dim importeImpuesto As Double = rsd.Item("importeimpuesto")
                Dim importeRecargoPagoTarjeta As Double = rsd.Item("importerecargo")
                Dim importeDescuentoPagoTarjeta As Double = rsd.Item("importedescuento")

                '//////////////////////////////////////CAJA///////////////////////////////////////////////////////////////////////////
                dr = rs.NewRow
                dr = rs.NewRow
                dr.Item("Fecha3") = rsd.Item("fechaventa")
                dr.Item("texto10") = rsd.Item("contador")
                dr.Item("texto4") = "Contado"
                ' The whole group's tax goes on the cash row, and the card row below gets zero
                ' tax.
                dr.Item("numerico2") = importeImpuesto
                dr.Item("numerico3") = rsd.Item("importeventaEfectivo") - dr.Item("numerico2")
                dr.Item("numerico1") = rsd.Item("importeVentaEfectivo")

                ' Surcharge and discount are applied to the cash row only. Example with efectivo
                ' 80, recargo 5, descuento 10 and impuesto 15: without tax included, numerico3 is
                ' 75 and numerico1 is 90; with tax included, numerico3 is 60 and numerico1 is 75.
                If rsd.Item("impuestoIncluido") = False Then
                    dr.Item("numerico3") = rsd.Item("importeVentaEfectivo") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento")
                    dr.Item("numerico1") = rsd.Item("importeVentaEfectivo") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento") + dr.Item("numerico2")
                Else
                    dr.Item("numerico3") = rsd.Item("importeVentaEfectivo") - dr.Item("numerico2") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento")
                    dr.Item("numerico1") = rsd.Item("importeVentaEfectivo") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento")
                End If
                rs.Rows.Add(dr)

                '///////////////////////////////////////TARJETA///////////////////////////////////////////////////////////////////
                dr = rs.NewRow
                dr = rs.NewRow
                dr.Item("Fecha3") = rsd.Item("fechaventa")
                dr.Item("texto10") = rsd.Item("contador")
                dr.Item("texto4") = "Tarjeta"
                ' The card row carries no tax, surcharge or discount, so both branches store the
                ' plain tarjeta sum in numerico3 and numerico1.
                dr.Item("numerico2") = 0

                If rsd.Item("impuestoIncluido") = False Then
                    dr.Item("numerico3") = rsd.Item("importeventaTarjeta")
                    dr.Item("numerico1") = rsd.Item("importeVentaTarjeta")
                Else
                    dr.Item("numerico3") = rsd.Item("importeventaTarjeta")
                    dr.Item("numerico1") = rsd.Item("importeVentaTarjeta")
                End If
                rs.Rows.Add(dr)
            Else
                dr = rs.NewRow
                dr.Item("Fecha3") = rsd.Item("fechaventa")
                dr.Item("texto10") = rsd.Item("contador")
                dr.Item("texto4") = rsd.Item("nomFPago")
                dr.Item("numerico2") = rsd.Item("importeImpuesto")
                ' For other payment codes, numerico3 starts from the raw Total sum, and recargo
                ' and descuento only enter numerico1. Example with Total 100, descuento 10 and
                ' impuesto 21: not included gives 100 and 111, included gives 79 and 90.
                If rsd.Item("impuestoIncluido") = False Then
                    dr.Item("numerico3") = rsd.Item("importeventa")
                    dr.Item("numerico1") = rsd.Item("importeVenta") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento") + dr.Item("numerico2")
                Else
                    dr.Item("numerico3") = rsd.Item("importeventa") - dr.Item("numerico2")
                    dr.Item("numerico1") = rsd.Item("importeVenta") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento")
                End If
                rs.Rows.Add(dr)
            End If
        End While

        '************************************ boleta ************************************
        sql = "SELECT count(cabecera_boleta.Numero) as contador, " &
            "       cabecera_boleta.FechaVenta,  " &
            "       cabecera_boleta.Pago,  cabecera_boleta.impuestoincluido,  " &
            "       sum(cabecera_boleta.Total) as ImporteVenta, " &
            "       sum(cabecera_boleta.efectivo) AS importeVentaEfectivo,  " &
            "       sum(cabecera_boleta.tarjeta) AS importeVentaTarjeta,  " &
            "       sum(cabecera_boleta.recargo) AS importeRecargo,  " &
            "       sum(cabecera_boleta.descuento) AS importeDescuento,  " &
            "       sum(cabecera_boleta.impuesto) AS importeImpuesto, " &
            "       FormaPago.Nombre AS nomFPago " &
            "  FROM (cabecera_boleta left JOIN FormaPago ON cabecera_boleta.Pago = FormaPago.Codigo) " &
            " WHERE fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# " &
                "GROUP BY  cabecera_boleta.FechaVenta, cabecera_boleta.Pago,impuestoincluido,  FormaPago.Nombre"

        ' The boleta results follow the same grouping and row rules as the invoice block above,
        ' and their rows are appended to the same rs.
        rsd = bd.ConsultaBD_DataTableReader(sql)
        While rsd.Read
            If rsd.Item("pago") = 1 Then
                Dim importeSinImpuesto As Double = CDbl(rsd.Item("importeventa")) - CDbl(rsd.Item("importedescuento")) + rsd.Item("importerecargo")
                Dim importeImpuesto As Double = rsd.Item("importeimpuesto")
                Dim importeRecargoPagoTarjeta As Double = rsd.Item("importerecargo")
                Dim importeDescuentoPagoTarjeta As Double = rsd.Item("importedescuento")

                '//////////////////////////////////////CAJA///////////////////////////////////////////////////////////////////////////
                dr = rs.NewRow
                dr = rs.NewRow
                dr.Item("Fecha3") = rsd.Item("fechaventa")
                dr.Item("texto10") = rsd.Item("contador")
                dr.Item("texto4") = "Contado"
                dr.Item("numerico2") = importeImpuesto
                dr.Item("numerico3") = rsd.Item("importeventaEfectivo") - dr.Item("numerico2")
                dr.Item("numerico1") = rsd.Item("importeVentaEfectivo")

                If rsd.Item("impuestoIncluido") = False Then
                    dr.Item("numerico3") = rsd.Item("importeVentaEfectivo") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento")
                    dr.Item("numerico1") = rsd.Item("importeVentaEfectivo") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento") + dr.Item("numerico2")
                Else
                    dr.Item("numerico3") = rsd.Item("importeVentaEfectivo") - dr.Item("numerico2") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento")
                    dr.Item("numerico1") = rsd.Item("importeVentaEfectivo") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento")
                End If
                rs.Rows.Add(dr)

                '///////////////////////////////////////TARJETA///////////////////////////////////////////////////////////////////
                dr = rs.NewRow
                dr = rs.NewRow
                dr.Item("Fecha3") = rsd.Item("fechaventa")
                dr.Item("texto10") = rsd.Item("contador")
                dr.Item("texto4") = "Tarjeta"
                dr.Item("numerico2") = 0

                If rsd.Item("impuestoIncluido") = False Then
                    dr.Item("numerico3") = rsd.Item("importeventaTarjeta")
                    dr.Item("numerico1") = rsd.Item("importeVentaTarjeta")
                Else
                    dr.Item("numerico3") = rsd.Item("importeventaTarjeta")
                    dr.Item("numerico1") = rsd.Item("importeVentaTarjeta")
                End If
                rs.Rows.Add(dr)
            Else
                dr = rs.NewRow
                dr.Item("Fecha3") = rsd.Item("fechaventa")
                dr.Item("texto10") = rsd.Item("contador")
                dr.Item("texto4") = rsd.Item("nomFPago")
                dr.Item("numerico2") = rsd.Item("importeImpuesto")
                If rsd.Item("impuestoIncluido") = False Then
                    dr.Item("numerico3") = rsd.Item("importeventa")
                    dr.Item("numerico1") = rsd.Item("importeVenta") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento") + dr.Item("numerico2")
                Else
                    dr.Item("numerico3") = rsd.Item("importeventa") - dr.Item("numerico2")
                    dr.Item("numerico1") = rsd.Item("importeVenta") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento")
                End If
                rs.Rows.Add(dr)
            End If
        End While

        '************************************ Abono  ************************************
        sql = "SELECT count(cabecera_abono.Numero) as contador, " &
            "       cabecera_abono.FechaVenta,  " &
            "       cabecera_abono.Pago,  cabecera_abono.impuestoincluido,  " &
            "       sum(cabecera_abono.Total) as ImporteVenta, " &
            "       sum(cabecera_abono.efectivo) AS importeVentaEfectivo,  " &
            "       sum(cabecera_abono.tarjeta) AS importeVentaTarjeta,  " &
            "       sum(cabecera_abono.recargo) AS importeRecargo,  " &
            "       sum(cabecera_abono.descuento) AS importeDescuento,  " &
            "       sum(cabecera_abono.impuesto) AS importeImpuesto, " &
            "       FormaPago.Nombre AS nomFPago " &
            "  FROM (cabecera_abono left JOIN FormaPago ON cabecera_abono.Pago = FormaPago.Codigo) " &
            " WHERE fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# " &
            "GROUP BY  cabecera_abono.FechaVenta, cabecera_abono.Pago,impuestoincluido,  FormaPago.Nombre"
        ' Abono groups place tax differently from the two blocks above. For payment code 1 the tax
        ' is shared between cash and card in proportion to each part, and for other codes its sign
        ' follows the Total.
        rsd = bd.ConsultaBD_DataTableReader(sql)
        While rsd.Read
            If rsd.Item("pago") = 1 Then
                ' This is the group's Total minus discount plus surcharge; it is the divisor that
                ' turns each payment part into its share of the group tax.
                Dim importeSinImpuesto As Double = CDbl(rsd.Item("importeventa")) - CDbl(rsd.Item("importedescuento")) + rsd.Item("importerecargo")
                Dim importeImpuesto As Double = rsd.Item("importeimpuesto")
                Dim importeRecargoPagoTarjeta As Double = rsd.Item("importerecargo")
                Dim importeDescuentoPagoTarjeta As Double = rsd.Item("importedescuento")

                '//////////////////////////////////////CAJA///////////////////////////////////////////////////////////////////////////
                dr = rs.NewRow
                dr = rs.NewRow
                dr.Item("Fecha3") = rsd.Item("fechaventa")
                dr.Item("texto10") = rsd.Item("contador")
                dr.Item("texto4") = "Contado"
                ' Example: Total 100, no discount or surcharge, impuesto 21, efectivo 60 and
                ' tarjeta 40 put 60*21/100 = 12.6 on the cash row and 8.4 on the card row. The
                ' zero check keeps a Double division from storing NaN or infinity.
                If importeSinImpuesto <> 0 Then
                    dr.Item("numerico2") = CDbl(rsd.Item("importeventaEfectivo")) * importeImpuesto / importeSinImpuesto
                Else
                    dr.Item("numerico2") = 0
                End If
                dr.Item("numerico3") = rsd.Item("importeventaEfectivo") - dr.Item("numerico2")
                dr.Item("numerico1") = rsd.Item("importeVentaEfectivo")

                ' Surcharge and discount are applied to the cash row in the same way as for
                ' invoices, but with the prorated tax in place of the full group tax.
                If rsd.Item("impuestoIncluido") = False Then
                    dr.Item("numerico3") = rsd.Item("importeVentaEfectivo") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento")
                    dr.Item("numerico1") = rsd.Item("importeVentaEfectivo") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento") + dr.Item("numerico2")
                Else
                    dr.Item("numerico3") = rsd.Item("importeVentaEfectivo") - dr.Item("numerico2") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento")
                    dr.Item("numerico1") = rsd.Item("importeVentaEfectivo") + rsd.Item("importeRecargo") - rsd.Item("importeDescuento")
                End If
                rs.Rows.Add(dr)

                '///////////////////////////////////////TARJETA///////////////////////////////////////////////////////////////////
                dr = rs.NewRow
                dr = rs.NewRow
                dr.Item("Fecha3") = rsd.Item("fechaventa")
                dr.Item("texto10") = rsd.Item("contador")
                dr.Item("texto4") = "Tarjeta"
                ' The card row gets its own prorated share of tax, with the same zero-divisor
                ' guard as the cash row.
                If importeSinImpuesto <> 0 Then
                    dr.Item("numerico2") = CDbl(rsd.Item("importeventaTarjeta")) * importeImpuesto / importeSinImpuesto
                Else
                    dr.Item("numerico2") = 0
                End If

                ' Unlike the invoice card row, the prorated tax is added on top of the card sum
                ' when tax is not included, and taken out of it when tax is included.
                If rsd.Item("impuestoIncluido") = False Then
                    dr.Item("numerico3") = rsd.Item("importeventaTarjeta")
                    dr.Item("numerico1") = rsd.Item("importeVentaTarjeta") + dr.Item("numerico2")
                Else
                    dr.Item("numerico3") = rsd.Item("importeventaTarjeta") - dr.Item("numerico2")
                    dr.Item("numerico1") = rsd.Item("importeVentaTarjeta")
                End If
                rs.Rows.Add(dr)
            Else
                dr = rs.NewRow
                dr.Item("Fecha3") = rsd.Item("fechaventa")
                dr.Item("texto10") = rsd.Item("contador")
                dr.Item("texto4") = rsd.Item("nomFPago")
                Dim importeVenta As Double = rsd.Item("importeVenta")
                Dim importeImpuesto As Double = rsd.Item("importeImpuesto")
                Dim importeRecargo As Double = rsd.Item("importeRecargo")
                Dim importeDescuento As Double = rsd.Item("importeDescuento")
                Dim impuestoIncluido As Boolean = rsd.Item("impuestoIncluido")

                ' The stored tax takes the size of importeImpuesto and the sign of importeVenta.
                ' For example, Total -50 with impuesto 10.5 or -10.5 gives -10.5, and a zero Total
                ' gives zero tax whatever impuesto holds.
                Dim ImpuestoSigno As Double = Math.Abs(importeImpuesto)
                If importeVenta < 0 Then
                    ImpuestoSigno = -ImpuestoSigno
                ElseIf importeVenta = 0 Then
                    ImpuestoSigno = 0
                End If

                dr.Item("numerico2") = ImpuestoSigno

                ' In this branch, numerico1 and numerico3 always differ by exactly the signed tax,
                ' and recargo and descuento are applied to both.
                If Not impuestoIncluido Then
                    dr.Item("numerico3") = importeVenta + importeRecargo - importeDescuento
                    dr.Item("numerico1") = CDbl(dr.Item("numerico3")) + ImpuestoSigno
                Else
                    dr.Item("numerico1") = importeVenta + importeRecargo - importeDescuento
                    dr.Item("numerico3") = CDbl(dr.Item("numerico1")) - ImpuestoSigno
                End If
                rs.Rows.Add(dr)
            End If
        End While
        ' This one Update sends every added row through the insert command. The UPDATE statements
        ' after it act on the stored table, so they only see these rows once this call has run.
        da.Update(rs)

        ' With no WHERE clause, each statement writes the same values on every row. Dates are
        ' written as invariant MM/dd/yyyy inside # delimiters, and the company name and address
        ' pass through TextoSQL before being put in quotes.
        bdInformes.GrabacionBD("update informes set texto35= '" & TextoSQL(Principal.Emp_Nombre) & "',                     TEXTO34= '" & TextoSQL(Principal.Emp_Dir) & "',                     fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")

        ' texto14 and texto15 hold the range as text in the current culture's short date format,
        ' unlike the invariant literals in fecha1 and fecha2.
        bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString &
                                "'")
        bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString &
                                "'")
        ' The fixed captions are also repeated on every row, so any row can supply them to the
        ' report.
        bdInformes.GrabacionBD("update informes set texto16='Cantidad'")
        bdInformes.GrabacionBD("update informes set texto17='Ventas Totales x Día'")
    End Sub

    ''' <summary>
    ''' Runs the comensales report on a separate Ventas instance built from this one's databases and
    ''' settings, so the work happens off the calling thread. This method returns only after that
    ''' thread has finished.
    ''' </summary>
    Public Sub CrearListadoVentasXcomensales(_desde As Date, _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)
        ' The dates and tiendaSel are copied onto the worker before Start, so they are already set
        ' when the thread begins.
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel

        ' The worker and its thread are kept in fields of this instance, so starting another load
        ' replaces both references.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasXcomensales)
        mThreadCarga.Start()

        ' The waiting form is shown after Start, so the work is already running when the form
        ' appears.
        Dim frmCarga As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        frmCarga.Show()

        Dim salir As Boolean = True
        ' Each pass polls IsAlive and calls Application.DoEvents, so the calling thread keeps
        ' handling messages and the waiting form stays responsive. On the pass that finds the
        ' thread finished, the form is closed and the loop ends.
        Do
            salir = mThreadCarga.IsAlive
            Application.DoEvents()
            If Not salir Then frmCarga.Cerrar()
        Loop While salir

    End Sub

End Class
