' Builds the sales-by-hour report. The public entry with dates gives the work to a second Ventas
' instance on a background thread and shows a wait form, and the parameterless method fills the
' report. That method empties informes and lets Listados_Caja_Ventas.Ventas report the migrated
' range when the period starts early enough. It then reads invoices, receipts and credit notes in
' the date range and adds one report row per document, or two for split-payment receipts, each
' with hour band, seller, number, type letter, location, discount, surcharge, and amounts with and
' without tax. Once the rows are inserted, header fields and column labels go to every row of
' informes, translated unless the language is Castellano.
Imports System.Data.OleDb

Partial Public Class Ventas

    ''' <summary>
    ''' The worker gets its dates and tiendaSel before Start, because the thread reads them once it
    ''' runs. The caller's own desde and hasta are left as they are, and the method returns only
    ''' after the thread has ended.
    ''' </summary>
    Public Sub crearInformeVentasPorHoras(_desde As Date, _hasta As Date)
        ' A separate Ventas runs the load, so the worker thread reads this new instance's fields
        ' and connections, not the caller's.
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel
        ' AddressOf binds to the parameterless overload on mCargarDatos, which does the actual
        ' filling.
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.crearInformeVentasPorHoras)
        mThreadCarga.Start()
        Dim frmEsperaModal As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        frmEsperaModal.Show()
        Dim hilo As Boolean = True

        ' Polls IsAlive and pumps window messages with DoEvents so the wait form and the UI keep
        ' painting. The first pass that sees the thread finished closes the wait form, and the
        ' loop then ends.
        While hilo
            hilo = mThreadCarga.IsAlive
            Windows.Forms.Application.DoEvents()
            If hilo = False Then
                frmEsperaModal.Cerrar()
            End If
        End While
    End Sub

    Public Sub crearInformeVentasPorHoras()

        Dim dtrConsulta As DataTableReader
        Dim sql As String
        Dim nCont As Integer
        ' "-1" is the value tested after LocalizarCliente to tell whether a table was found. It is
        ' declared once and shared by all three document loops.
        Dim mesa As String = "-1"

        ' Clearing first means the report holds only rows from this run, including whatever the
        ' migrated-range call below leaves in informes.
        bdInformes.GrabacionBD("Delete from informes")

        ' Only for periods starting at least three months before fechaMigracion is the part from
        ' desde to FinTramoMigrado() handed to Listados_Caja_Ventas.Ventas, and only when its
        ' continuar flag is set.
        If HaMigrado Then
            If desde <= fechaMigracion.AddMonths(-3) Then
                Dim M As New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                If M.continuar Then M.crearInformeVentasPorHoras()
            End If
        End If

        Dim dataTable As New DataTable
        ' Fill loads rows already in informes as unchanged, so the Update at the end inserts only
        ' the rows added in this method. The command builder supplies the INSERT and names its
        ' parameters after the columns.
        Dim dataAdapter = New OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim commandBuilder = New OleDb.OleDbCommandBuilder(dataAdapter)
        dataAdapter.InsertCommand = commandBuilder.GetInsertCommand(True)
        dataAdapter.Fill(dataTable)

        ' Invoices with fechaventa in the inclusive range and Borrar 0. The LEFT JOINs keep
        ' documents with no table or sales zone, leaving NumMesa and NombreSalon null.
        sql = "SELECT cabecera_factura.Numero, " &
            "       cabecera_factura.Fecha, " &
            "       cabecera_factura.Camarero, " &
            "       cabecera_factura.Zona_Venta, " &
            "       cabecera_factura.Total, " &
            "       cabecera_factura.Pago, " &
            "       cabecera_factura.Descuento, " &
            "       cabecera_factura.Hora, " &
            "       cabecera_factura.Codigo_Camarero, " &
            "       cabecera_factura.Hora_Inicio, " &
            "       cabecera_factura.Borrar, " &
            "       cabecera_factura.Impuesto, " &
            "       cabecera_factura.recargo, " &
            "       cabecera_factura.impuestoincluido, " &
            "       cabecera_factura.efectivo, " &
            "       cabecera_factura.tarjeta, " &
            "       cabecera_factura.cliente, " &
            "       cabecera_factura.fechaventa, " &
            "       mesas.NumMesa, " &
            "       salones.nombre as NombreSalon," &
            "       cabecera_factura.modoventa " &
            " FROM (cabecera_factura LEFT JOIN mesas ON cabecera_factura.Mesa = mesas.codigo) LEFT JOIN salones ON cabecera_factura.Zona_Venta = salones.codigo " &
                " where fechaventa between #" + Format(desde, formatoFecha) + "# and #" + Format(hasta, formatoFecha) + "# AND ((cabecera_factura.Borrar)=0)"
        dtrConsulta = bd.ConsultaBD_DataTableReader(sql)
        nCont = 0
        While dtrConsulta.Read
            Dim drDatos As DataRow
            drDatos = dataTable.NewRow
            ' A null tax becomes 0 so the tax-inclusive total below can add it.
            If IsDBNull(dtrConsulta("impuesto")) Then
                drDatos("numerico1") = 0
            Else
                drDatos("numerico1") = dtrConsulta.Item("impuesto")
            End If
            ' Hour band from the closing time. An hour of 09:35 gives "09: 00 - 10:00", and 08:10
            ' gives "08: 00 - 9:00" because Val drops the leading zero of the next hour.
            drDatos("texto21") = Format(dtrConsulta.Item("hora"), "HH") + ": 00 - " + CStr(Val(Format(dtrConsulta.Item("hora"), "HH")) + 1) + ":00"
            drDatos("texto23") = dtrConsulta.Item("camarero")
            drDatos("texto10") = dtrConsulta.Item("Numero")
            ' Type letter: F for invoices. Receipts use B or T, and credit notes use R.
            drDatos("texto3") = "F"

            ' In modoCaja 1 the location column shows the sale mode, and modoventa values outside
            ' 0 to 3 leave texto11 unset. Otherwise it shows the table number, a table found
            ' through the customer for zone 100, or "Barra".
            If modoCaja = 1 Then
                Select Case dtrConsulta.Item("modoventa")
                    Case 0
                        drDatos("texto11") = "Local"
                    Case 1
                        drDatos("texto11") = "Llevar"
                    Case 2
                        drDatos("texto11") = "Recogida"
                    Case 3
                        drDatos("texto11") = "A Domicilio"
                End Select
            Else
                If IsDBNull(dtrConsulta.Item("nummesa")) Then
                    If dtrConsulta.Item("Zona_Venta") = 100 Then
                        ' When there is no table in zone 100, the table is looked up from the
                        ' customer. texto11 is set only when mesa is no longer "-1".
                        Call LocalizarCliente(bd, CInt(dtrConsulta.Item("cliente")), mesa)
                        If mesa <> "-1" Then drDatos("texto11") = mesa
                    Else
                        drDatos("texto11") = "Barra"
                    End If
                Else
                    drDatos("texto11") = dtrConsulta.Item("nummesa")
                End If
            End If

            ' Zone 0 overrides whatever location was chosen above, in either mode.
            If dtrConsulta.Item("Zona_Venta") = 0 Then
                drDatos("texto11") = "CobroP"
            End If

            Dim dbDescuentos As Double = 0
            ' The discount column adds the header discount and the amount obtenerDescuentoXNumero
            ' returns for this document number. Receipts use only the header discount.
            dbDescuentos = obtenerDescuentoXNumero(bd, dtrConsulta.Item("Numero"))
            drDatos("Numerico4") = dtrConsulta.Item("descuento") + dbDescuentos

            drDatos("FECHA3") = dtrConsulta.Item("hora")
            drDatos("fecha4") = dtrConsulta.Item("Hora_Inicio")
            drDatos("Texto5") = Format(dtrConsulta.Item("fechaVenta"), "dd/MM/yyyy")
            ' numerico2 is the amount without tax and Numerico9 the amount with tax. Example:
            ' total 100, impuesto 10, recargo 5, descuento 3. With tax not included, numerico2 =
            ' 102 and Numerico9 = 112. With tax included, numerico2 = 92 and Numerico9 = 102.
            If dtrConsulta.Item("impuestoIncluido") = False Then
                drDatos("numerico2") = (dtrConsulta.Item("total") + dtrConsulta.Item("recargo")) - dtrConsulta.Item("descuento")

                drDatos("Numerico9") = (CDbl(dtrConsulta.Item("total")) + dtrConsulta.Item("recargo")) - dtrConsulta.Item("descuento") + drDatos("numerico1")
            Else
                drDatos("numerico2") = ((dtrConsulta.Item("total") - drDatos("numerico1")) + dtrConsulta.Item("recargo")) - dtrConsulta.Item("descuento")
                drDatos("Numerico9") = (CDbl(dtrConsulta.Item("total")) + dtrConsulta.Item("recargo")) - dtrConsulta.Item("descuento")
            End If
            drDatos("Numerico3") = dtrConsulta.Item("recargo")

            Dim strFP As String
            ' The payment column shows the name obtenerNomFormaPagoXCodigo returns for the Pago
            ' code.
            strFP = obtenerNomFormaPagoXCodigo(bd, dtrConsulta.Item("pago"))
            drDatos("Texto4") = strFP

            ' The row goes only into the in-memory DataTable. It reaches informes through the
            ' Update after all three loops.
            dataTable.Rows.Add(drDatos)

        End While
        ' The reader is closed before dtrConsulta is reused for the next query.
        dtrConsulta.Close()

        ' recorro la tabla de boleta
        sql = "SELECT cabecera_boleta.Numero, " &
            "       cabecera_boleta.Fecha, " &
            "       cabecera_boleta.Camarero, " &
            "       cabecera_boleta.Zona_Venta, " &
            "       cabecera_boleta.Total, " &
            "       cabecera_boleta.Pago, " &
            "       cabecera_boleta.Descuento, " &
            "       cabecera_boleta.Hora, " &
            "       cabecera_boleta.Codigo_Camarero, " &
            "       cabecera_boleta.Hora_Inicio, " &
            "       cabecera_boleta.Borrar, " &
            "       cabecera_boleta.Impuesto, " &
            "       cabecera_boleta.recargo, " &
            "       cabecera_boleta.impuestoincluido, " &
            "       cabecera_boleta.efectivo, " &
            "       cabecera_boleta.tarjeta, " &
            "       cabecera_boleta.cliente, " &
            "       cabecera_boleta.fechaventa, " &
            "       mesas.NumMesa, " &
            "       salones.nombre as NombreSalon," &
            "       cabecera_boleta.modoventa " &
            " FROM (cabecera_boleta LEFT JOIN mesas ON cabecera_boleta.Mesa = mesas.codigo) LEFT JOIN salones ON cabecera_boleta.Zona_Venta = salones.codigo " &
                " where fechaventa between #" + Format(desde, formatoFecha) + "# and #" + Format(hasta, formatoFecha) + "# AND ((cabecera_boleta.Borrar)=0)"
        ' Receipts use the same columns, joins and filters as invoices.
        dtrConsulta = bd.ConsultaBD_DataTableReader(sql)
        nCont = 0
        While dtrConsulta.Read
            Dim drDatos As DataRow
            drDatos = dataTable.NewRow
            If IsDBNull(dtrConsulta("impuesto")) Then
                drDatos("numerico1") = 0
            Else
                drDatos("numerico1") = dtrConsulta.Item("impuesto")
            End If
            drDatos("texto21") = Format(dtrConsulta.Item("hora"), "HH") + ": 00 - " + CStr(Val(Format(dtrConsulta.Item("hora"), "HH")) + 1) + ":00"
            drDatos("texto23") = dtrConsulta.Item("camarero")
            drDatos("texto10") = dtrConsulta.Item("Numero")
            ' Receipts are marked B when ChilePeru is set, otherwise T.
            If ChilePeru Then
                drDatos("texto3") = "B"
            Else
                drDatos("texto3") = "T"
            End If

            If modoCaja = 1 Then
                Select Case dtrConsulta.Item("modoventa")
                    Case 0
                        drDatos("texto11") = "Local"
                    Case 1
                        drDatos("texto11") = "Llevar"
                    Case 2
                        drDatos("texto11") = "Recogida"
                    Case 3
                        drDatos("texto11") = "A Domicilio"
                End Select
            Else
                If IsDBNull(dtrConsulta.Item("nummesa")) Then
                    If dtrConsulta.Item("Zona_Venta") = 100 Then
                        Call LocalizarCliente(bd, CInt(dtrConsulta.Item("cliente")), mesa)
                        If mesa <> "-1" Then drDatos("texto11") = mesa
                    Else
                        drDatos("texto11") = "Barra"
                    End If
                Else
                    drDatos("texto11") = dtrConsulta.Item("nummesa")
                End If
            End If

            If dtrConsulta.Item("Zona_Venta") = 0 Then
                drDatos("texto11") = "CobroP"
            End If
            ' Unlike invoices and credit notes, no extra discount is looked up for receipts.
            drDatos("Numerico4") = dtrConsulta.Item("descuento")
            drDatos("FECHA3") = dtrConsulta.Item("hora")
            drDatos("fecha4") = dtrConsulta.Item("Hora_Inicio")
            drDatos("Texto5") = Format(dtrConsulta.Item("fechaVenta"), "dd/MM/yyyy")
            If dtrConsulta.Item("impuestoIncluido") = False Then
                drDatos("numerico2") = (dtrConsulta.Item("total") + dtrConsulta.Item("recargo")) - dtrConsulta.Item("descuento")

                drDatos("Numerico9") = (CDbl(dtrConsulta.Item("total")) + dtrConsulta.Item("recargo")) - dtrConsulta.Item("descuento") + drDatos("numerico1")
            Else
                drDatos("numerico2") = ((dtrConsulta.Item("total") - drDatos("numerico1")) + dtrConsulta.Item("recargo")) - dtrConsulta.Item("descuento")
                drDatos("Numerico9") = (CDbl(dtrConsulta.Item("total")) + dtrConsulta.Item("recargo")) - dtrConsulta.Item("descuento")
            End If
            drDatos("Numerico3") = dtrConsulta.Item("recargo")

            ' A single payment method applies when either the cash or the card amount is zero, and
            ' Pago 0 leaves Texto4 empty. Otherwise the receipt gives two rows: one shown as
            ' "Efectivo" with its cash amount, then one with its card amount, each replacing the
            ' Numerico2 set above.
            If dtrConsulta.Item("efectivo") = 0 Or dtrConsulta.Item("tarjeta") = 0 Then
                If dtrConsulta.Item("Pago") <> 0 Then
                    Dim strFP As String
                    strFP = obtenerNomFormaPagoXCodigo(bd, dtrConsulta.Item("pago"))
                    drDatos("Texto4") = strFP
                End If
            Else
                Dim drEfectivo As DataRow = dataTable.NewRow
                ' Copying ItemArray gives the cash row every column of the receipt, including
                ' numerico1 and Numerico9. Only Texto4 and Numerico2 differ. Example: efectivo 30
                ' and tarjeta 70 give rows with Numerico2 30 and 70.
                drEfectivo.ItemArray = drDatos.ItemArray
                drEfectivo("Texto4") = "Efectivo"
                drEfectivo("Numerico2") = dtrConsulta.Item("efectivo")
                dataTable.Rows.Add(drEfectivo)
                ' Pago 1 labels the card row "Tarjeta/Mixto". Any other code uses the payment
                ' method's name.
                If dtrConsulta.Item("Pago") = 1 Then
                    drDatos("Texto4") = "Tarjeta/Mixto"
                Else
                    Dim strFP As String
                    strFP = obtenerNomFormaPagoXCodigo(bd, dtrConsulta.Item("pago"))
                    drDatos("Texto4") = strFP
                End If
                drDatos("Numerico2") = dtrConsulta.Item("tarjeta")
            End If

            ' In the split case this card row is added after the cash row, so both rows of the
            ' receipt are kept together.
            dataTable.Rows.Add(drDatos)
        End While
        dtrConsulta.Close()

        ' recorro la tabla de abonos
        sql = "SELECT cabecera_abono.Numero, " &
            "       cabecera_abono.num_factura, " &
            "       cabecera_abono.Fecha, " &
            "       cabecera_abono.Camarero, " &
            "       cabecera_abono.Zona_Venta, " &
            "       cabecera_abono.Total, " &
            "       cabecera_abono.Pago, " &
            "       cabecera_abono.Descuento, " &
            "       cabecera_abono.Hora, " &
            "       cabecera_abono.Codigo_Camarero, " &
            "       cabecera_abono.Hora_Inicio, " &
            "       cabecera_abono.Borrar, " &
            "       cabecera_abono.Impuesto, " &
            "       cabecera_abono.recargo, " &
            "       cabecera_abono.impuestoincluido, " &
            "       cabecera_abono.efectivo, " &
            "       cabecera_abono.tarjeta, " &
            "       cabecera_abono.cliente, " &
            "       cabecera_abono.fechaventa, " &
            "       mesas.NumMesa, " &
            "       salones.nombre as NombreSalon," &
            "       cabecera_abono.modoventa " &
            " FROM (cabecera_abono LEFT JOIN mesas ON cabecera_abono.Mesa = mesas.codigo) LEFT JOIN salones ON cabecera_abono.Zona_Venta = salones.codigo " &
                " where fechaventa between #" + Format(desde, formatoFecha) + "# and #" + Format(hasta, formatoFecha) + "# AND ((cabecera_abono.Borrar)=0)"
        dtrConsulta = bd.ConsultaBD_DataTableReader(sql)
        nCont = 0
        While dtrConsulta.Read
            Dim drDatos As DataRow
            drDatos = dataTable.NewRow
            drDatos("texto21") = Format(dtrConsulta.Item("hora"), "HH") + ": 00 - " + CStr(Val(Format(dtrConsulta.Item("hora"), "HH")) + 1) + ":00"
            drDatos("texto23") = dtrConsulta.Item("camarero")
            ' The credit-note number is shown with the invoice it refers to, joined by " / ".
            drDatos("texto10") = dtrConsulta.Item("Numero") & " / " & dtrConsulta.Item("num_factura")
            drDatos("texto3") = "R"

            If modoCaja = 1 Then
                ' A null modoventa counts as 0, so it shows as "Local".
                Select Case CInt(IIf(IsDBNull(dtrConsulta.Item("modoventa")), 0, dtrConsulta.Item("modoventa")))
                    Case 0
                        drDatos("texto11") = "Local"
                    Case 1
                        drDatos("texto11") = "Llevar"
                    Case 2
                        drDatos("texto11") = "Recogida"
                    Case 3
                        drDatos("texto11") = "A Domicilio"
                End Select
            Else
                If IsDBNull(dtrConsulta.Item("nummesa")) Then
                    If dtrConsulta.Item("Zona_Venta") = 100 Then
                        Call LocalizarCliente(bd, CInt(dtrConsulta.Item("cliente")), mesa)
                        If mesa <> "-1" Then drDatos("texto11") = mesa
                    Else
                        drDatos("texto11") = "Barra"
                    End If
                Else
                    drDatos("texto11") = dtrConsulta.Item("nummesa")
                End If
            End If

            If dtrConsulta.Item("Zona_Venta") = 0 Then
                drDatos("texto11") = "CobroP"
            End If
            Dim dbDescuentos As Double = 0
            dbDescuentos = obtenerDescuentoXNumero(bd, dtrConsulta.Item("Numero"))
            drDatos("Numerico4") = dtrConsulta.Item("descuento") + dbDescuentos
            drDatos("FECHA3") = dtrConsulta.Item("hora")
            drDatos("fecha4") = dtrConsulta.Item("Hora_Inicio")
            drDatos("Texto5") = Format(dtrConsulta.Item("fechaVenta"), "dd/MM/yyyy")
            ' Positive totals are handled as invoices. For a zero or negative total, tax,
            ' surcharge and discount change sign to match. Example: total -100, impuesto 10,
            ' recargo 5, descuento 3. With tax not included, numerico2 = -102, Numerico9 = -112,
            ' numerico1 = -10. With tax included, numerico2 = -92 and Numerico9 = -102, mirroring
            ' the invoice example.
            If dtrConsulta.Item("total") > 0 Then
                If dtrConsulta.Item("impuestoIncluido") = False Then
                    drDatos("numerico2") = (dtrConsulta.Item("total") + dtrConsulta.Item("recargo")) - dtrConsulta.Item("descuento")

                    drDatos("Numerico9") = (CDbl(dtrConsulta.Item("total")) + dtrConsulta.Item("recargo")) - dtrConsulta.Item("descuento") + dtrConsulta.Item("impuesto")
                Else
                    drDatos("numerico2") = ((dtrConsulta.Item("total") - dtrConsulta.Item("impuesto")) + dtrConsulta.Item("recargo")) - dtrConsulta.Item("descuento")
                    drDatos("Numerico9") = (CDbl(dtrConsulta.Item("total")) + dtrConsulta.Item("recargo")) - dtrConsulta.Item("descuento")
                End If

                If IsDBNull(dtrConsulta.Item("impuesto")) Then
                    drDatos("numerico1") = 0
                Else
                    drDatos("numerico1") = dtrConsulta.Item("impuesto")
                End If
                drDatos("Numerico3") = dtrConsulta.Item("recargo")
            Else
                If dtrConsulta.Item("impuestoIncluido") = False Then
                    drDatos("numerico2") = dtrConsulta.Item("total") - dtrConsulta.Item("recargo") + dtrConsulta.Item("descuento")
                    drDatos("Numerico9") = (CDbl(dtrConsulta.Item("total")) - dtrConsulta.Item("recargo") + dtrConsulta.Item("descuento")) - dtrConsulta.Item("impuesto")
                Else
                    drDatos("numerico2") = (dtrConsulta.Item("total") + dtrConsulta.Item("impuesto")) - dtrConsulta.Item("recargo") + dtrConsulta.Item("descuento")
                    drDatos("Numerico9") = CDbl(dtrConsulta.Item("total")) - dtrConsulta.Item("recargo") + dtrConsulta.Item("descuento")
                End If
                If IsDBNull(dtrConsulta.Item("impuesto")) Then
                    drDatos("numerico1") = 0
                Else
                    drDatos("numerico1") = -dtrConsulta.Item("impuesto")
                End If
                drDatos("Numerico3") = dtrConsulta.Item("recargo")
            End If

            Dim strFP As String
            strFP = obtenerNomFormaPagoXCodigo(bd, dtrConsulta.Item("pago"))
            drDatos("Texto4") = strFP

            dataTable.Rows.Add(drDatos)
        End While
        dtrConsulta.Close()

        ' Inserts the rows added in the three loops. The SQL updates below run against informes
        ' itself, so they need the rows inserted first to reach them.
        dataAdapter.Update(dataTable)

        ' Quotes in the company name and address are doubled for the SQL literal. fecha1 and
        ' fecha2 are written month/day/year, the order Access reads between #.
        bdInformes.GrabacionBD("update informes set texto35= '" + Replace(Principal.Emp_Nombre, "'", "''") + "', " & _
            "                    TEXTO34= '" + Replace(Principal.Emp_Dir, "'", "''") + "', " & _
            "                    fecha1= #" + desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) + "#, " & _
            "                    fecha2= #" + hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) + "#")

        ' None of the updates has a WHERE, so every row of informes, including rows from the
        ' migrated range, gets the same label. Translated text passes through TextoSQL before
        ' going inside quotes. texto16 is written twice and ends with the "Total Gastos" text.
        If idiomaTrad.ToUpper <> "CASTELLANO" Then
            bdInformes.GrabacionBD("update informes set texto26='" + TextoSQL(traducirTexto(bd, "Fecha")) + "'") 'Fecha
            bdInformes.GrabacionBD("update informes set texto25='" + TextoSQL(traducirTexto(bd, "Numero")) + "'") 'Numero
            bdInformes.GrabacionBD("update informes set texto22='" + TextoSQL(traducirTexto(bd, "Mesa")) + "'") 'Mesa
            bdInformes.GrabacionBD("update informes set texto27='" + TextoSQL(traducirTexto(bd, "Hora Ap.")) + "'") 'Hora Ap.
            bdInformes.GrabacionBD("update informes set texto28='" + TextoSQL(traducirTexto(bd, "Hora Cierre")) + "'") 'Hora Ci
            bdInformes.GrabacionBD("update informes set texto29='" + TextoSQL(traducirTexto(bd, "F. Pago")) + "'") 'F. Pago
            bdInformes.GrabacionBD("update informes set texto30='" + TextoSQL(traducirTexto(bd, "Importe")) + "'") 'Importe
            bdInformes.GrabacionBD("update informes set texto31='" + TextoSQL(traducirTexto(bd, "Impuesto")) + "'") 'Impuesto
            bdInformes.GrabacionBD("update informes set texto32='" + TextoSQL(traducirTexto(bd, "Total")) + "'") 'Total
            bdInformes.GrabacionBD("update informes set texto2='" + TextoSQL(traducirTexto(bd, "Zona")) + "'") 'Zona
            bdInformes.GrabacionBD("update informes set texto23='" + TextoSQL(traducirTexto(bd, "Descuento")) + "'") 'Descuento
            bdInformes.GrabacionBD("update informes set texto24='" + TextoSQL(traducirTexto(bd, "Recargo")) + "'") 'Recargo
            bdInformes.GrabacionBD("update informes set texto13='" + TextoSQL(traducirTexto(bd, "Totalizado por Forma de Pago")) + "'") 'Totalizado por Forma de Pago
            ' The date uses the current culture's short format, not the fixed month/day/year of
            ' fecha1 and fecha2.
            bdInformes.GrabacionBD("update informes set texto14='" + TextoSQL(traducirTexto(bd, "Desde")) + " " + desde.ToShortDateString + "'") 'Desde (fecha)
            bdInformes.GrabacionBD("update informes set texto15='" + TextoSQL(traducirTexto(bd, "Hasta")) + " " + hasta.ToShortDateString + "'") 'Hasta (fecha)
            bdInformes.GrabacionBD("update informes set texto16='" + TextoSQL(traducirTexto(bd, "Cantidad")) + "'") 'Cantidad
            bdInformes.GrabacionBD("update informes set texto17='" + TextoSQL(traducirTexto(bd, "VENTAS POR HORAS")) + "'") 'Ventas por horas
            bdInformes.GrabacionBD("update informes set texto18='" + TextoSQL(traducirTexto(bd, "Total Descuentos")) + "'") 'Total Descuentos
            bdInformes.GrabacionBD("update informes set texto19='" + TextoSQL(traducirTexto(bd, "Total Recargos")) + "'") 'Total Recargos
            bdInformes.GrabacionBD("update informes set texto16='" + TextoSQL(traducirTexto(bd, "Total Gastos")) + "'") 'Total Gasto

        Else
            ' For Castellano, fixed Spanish labels are written. Here texto16 gets only "Total
            ' Gastos".
            bdInformes.GrabacionBD("update informes set texto26='Fecha'") 'Fecha
            bdInformes.GrabacionBD("update informes set texto25='Numero'") 'Numero
            bdInformes.GrabacionBD("update informes set texto22='Mesa'") 'Mesa
            bdInformes.GrabacionBD("update informes set texto27='Hora Ap.'") 'Hora Ap.
            bdInformes.GrabacionBD("update informes set texto28='Hora Cierre'") 'Hora Ci
            bdInformes.GrabacionBD("update informes set texto29='F. Pago'") 'F. Pago
            bdInformes.GrabacionBD("update informes set texto30='Importe'") 'Importe
            bdInformes.GrabacionBD("update informes set texto31='Impuesto'") 'Impuesto
            bdInformes.GrabacionBD("update informes set texto32='Total'") 'Total
            bdInformes.GrabacionBD("update informes set texto2='Zona'") 'Zona
            bdInformes.GrabacionBD("update informes set texto23='Descuento'") 'Descuento
            bdInformes.GrabacionBD("update informes set texto24='Recargo'") 'Recargo
            bdInformes.GrabacionBD("update informes set texto13='Totalizado por Forma de Pago'") 'Totalizado por Forma de Pago
            bdInformes.GrabacionBD("update informes set texto14='Desde " + desde.ToShortDateString + "'") 'Desde (fecha)
            bdInformes.GrabacionBD("update informes set texto15='Hasta " + hasta.ToShortDateString + "'") 'Hasta (fecha)
            bdInformes.GrabacionBD("update informes set texto17='VENTAS POR HORAS'") 'Ventas por horas
            bdInformes.GrabacionBD("update informes set texto18='Total Descuentos'") 'Total Descuentos
            bdInformes.GrabacionBD("update informes set texto19='Total Recargos'") 'Total Recargos
            bdInformes.GrabacionBD("update informes set texto16='Total Gastos'") 'Total Gastos

        End If

    End Sub
End Class
