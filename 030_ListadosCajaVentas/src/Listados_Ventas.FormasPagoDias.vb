' Builds the sales-by-payment-method-per-day report by emptying the ConsultaVentasFormasPago table
' in the reports database and refilling it from the tickets, customer collections, FormasPago and
' salidas tables of the main database. Detail rows are first staged in an in-memory DataTable that
' an OleDb adapter binds to that table, and they are written with Update. The summary rows and the
' header and title columns are then written directly with SQL statements. Every query is filtered
' by Desde, Hasta and, when set, tiendaSel. Order matters: the table is emptied before filling,
' and the totals gathered while reading feed the summary rows and the sin detallar figure at the
' end.
Imports System.Drawing.Color
Imports Utilidades
Partial Public Class Listados_Ventas



    ''' <summary>
    ''' Takes no arguments and returns nothing. Dates, store, flags and both connections come from
    ''' names outside the method, and its only output is the contents of ConsultaVentasFormasPago.
    ''' </summary>
    Private Sub CrearListadoVentasXFormasPagoXDias()
        Dim sSQL As String = ""
        Dim dr As DataTableReader
        ' These accumulators start at zero, and only the ones assigned below change. Each one ends
        ' up in a summary row or in the sin detallar total.
        Dim Total_efectivo As Double = 0
        Dim Unidades As Long = 0
        Dim Base As Double = 0
        Dim Total_tarjeta As Double = 0
        Dim Total_cupon As Double = 0
        Dim Total_cheque As Double = 0
        Dim Total_cupon_papel As Double = 0
        Dim Total_cupon_descuento As Double = 0
        Dim Total_Vales_Regalo As Double = 0
        Dim Total_Giro As Double = 0
        ' Emptying the report table first means every row the report shows comes from this run.
        ' Without it, rows from an earlier run would stay mixed in.
        Dim grabar_dia = bdInformes.GrabacionBD("DELETE from [ConsultaVentasFormasPago]")
        Dim TablaRespuesta As New DataTable
        ' The adapter is bound to the same table so that rows staged in TablaRespuesta can be
        ' written back with Update. The command builder derives the INSERT from this select, and
        ' passing True makes its parameters take column names.
        Dim dataMostrador3 As New OleDb.OleDbDataAdapter("select * from ConsultaVentasFormasPago", conexionInformes)
        Dim commands3 As OleDb.OleDbCommandBuilder = New _
        OleDb.OleDbCommandBuilder(dataMostrador3)
        dataMostrador3.InsertCommand = commands3.GetInsertCommand(True)
        ' Filling after the DELETE gives TablaRespuesta the table's columns, which every NewRow
        ' call below relies on.
        dataMostrador3.Fill(TablaRespuesta)

        ' Efectivo
        If Desde = Hasta Then
            sSQL = "select sum(totalefec) as total from tickets " &
            "where (fechahora ='" & Format(Desde, formatoFecha) & "' and " &
            "Anulada=0 and Pendiente_Cobro=0 and tipodoc<=2 and liquidada = 0"
            If tiendaSel <> "" Then
                sSQL += " and (idTienda='" & TextoSql(tiendaSel) & "')"
            End If
            ' This parenthesis closes the one opened after where, so the optional store filter
            ' sits inside the same group of conditions.
            sSQL += ")"
            ' A sum over no matching tickets comes back as DBNull, and the check below then leaves
            ' the total at 0.
            dr = bd.ConsultaBD_DataTableReader(sSQL)
            If dr.Read Then
                If Not IsDBNull(dr.Item("total")) Then Total_efectivo = dr.Item("total")
            End If
        End If

        'GRABAR TOTAL EFECTIVO DEL DIA
        sSQL = "select fechahora, formaspago, tipodoc, sum(total) as total, sum(totalefec) as totalefec, sum(unidades) as unidades, sum(Devolucion) as Devolucion, sum(ValesDescuento) as ValesDescuento, sum(ValesGift) as ValesGift from tickets " &
                "where fechahora >= '" & Format(Desde, formatoFecha) & "' and fechahora <= '" & Format(Hasta, formatoFecha) & "' and " &
                "Anulada=0 and Pendiente_Cobro=0 and (tipodoc=2 or tipodoc=1) and liquidada=0 "
        If tiendaSel <> "" Then
            ' Quotes in the store name are doubled so the value stays a single SQL literal.
            sSQL += " and (idTienda='" & Replace(tiendaSel, "'", "''") & "')"
        End If
        sSQL += " group by fechahora, formaspago, tipodoc"
        sSQL += " order by fechahora"

        ' Each result row is one group of day, payment method and document type, in date order.
        ' The where clause admits only types 1 and 2, so every row here takes the Restaurante
        ' branch.
        dr = bd.ConsultaBD_DataTableReader(sSQL)   '<- ACTUALIZADO <--
        While dr.Read
            If dr.Item("tipodoc") = 3 Or dr.Item("tipodoc") = -2 Then


                'Mostrador
                Dim tickets As DataTableReader
                ' Lists every ticket of type 3 or -2 whose fechahora equals this group's day,
                ' adding one report row per ticket with that ticket's own payment method and
                ' total.
                tickets = bd.ConsultaBD_DataTableReader("select * from tickets" &
                                                        " where fechahora='" & Format(dr("fechahora"), formatoFecha) & "' and " &
                                                        "Anulada=0 and Pendiente_Cobro=0 and (tipodoc=3 or tipodoc=-2)" &
                                                        " order by fechahora")

                'generar la fila para el dia
                Do While tickets.Read
                    Dim fila As DataRow
                    fila = TablaRespuesta.NewRow
                    fila.Item("fechahora") = dr("fechahora")
                    fila.Item("formaspago") = tickets("formaspago")
                    fila.Item("total") = tickets("total")
                    TablaRespuesta.Rows.Add(fila)
                Loop
                'grabar el resumen al final del dia

                Dim filaResumen As DataRow
                ' Any exception in this block is discarded, so a failing lookup or conversion just
                ' leaves out the summary row.
                Try

                    Dim grantotal As Double = 0
                    If Not IsDBNull(dr.Item("total")) Then grantotal = dr.Item("total")
                    ' The summary row needs a positive total and a type above -1. Of types 3 and
                    ' -2, only type 3 groups qualify, and the row carries the group's summed
                    ' total.
                    If grantotal > 0 And dr.Item("tipodoc") > -1 Then

                        filaResumen = TablaRespuesta.NewRow

                        filaResumen.Item("fechahora") = dr.Item("fechahora")

                        ' obtenerNomFormaPagoXCodigo turns a numeric code into the label stored in
                        ' formaspago. This method passes it the codes -4, -1, 1 and 2.
                        filaResumen.Item("formaspago") = Principal.obtenerNomFormaPagoXCodigo(bd, -4)
                        filaResumen.Item("total") = grantotal
                        TablaRespuesta.Rows.Add(filaResumen)
                    End If

                Catch ex As Exception
                End Try
            Else

                'Restaurante
                Dim filaResumen As DataRow
                ' The per-group row is filled here but added to the table only after the GIRO,
                ' discount and gift rows, so those rows come before it in TablaRespuesta.
                filaResumen = TablaRespuesta.NewRow

                filaResumen.Item("fechahora") = dr("fechahora")
                ' When either flag is set, the text PEDIDO is appended to whatever numfactura the
                ' new row holds.
                If FacturasPeruChile Or Doblenumeracion Then filaResumen.Item("numfactura") = filaResumen.Item("numfactura") & " PEDIDO "
                filaResumen.Item("formaspago") = dr("formaspago")
                ' The row starts at totalefec. Each adjustment below subtracts its own amount from
                ' the running total. For example, totalefec 100, devolucion 10 and ValesGift 5
                ' leave a total of 85.
                filaResumen.Item("total") = dr("totalefec")

                ' A NULL or zero devolucion leaves the row at totalefec and adds nothing to
                ' Total_Giro.
                If Not IsDBNull(dr.Item("devolucion")) Then

                    If dr.Item("devolucion") > 0 Then
                        ' The returned amount is taken off totalefec, added to Total_Giro and also
                        ' shown as its own row labelled GIRO.
                        filaResumen.Item("total") = dr.Item("totalefec") - dr.Item("devolucion")
                        Total_Giro += dr.Item("devolucion")

                        Dim filasal12 As DataRow
                        filasal12 = TablaRespuesta.NewRow
                        filasal12.Item("fechahora") = dr("fechahora")
                        filasal12.Item("formaspago") = "GIRO"
                        filasal12.Item("total") = dr.Item("devolucion")
                        TablaRespuesta.Rows.Add(filasal12)
                    End If
                End If

                ' Errors in the discount and gift steps are swallowed. Whatever was already
                ' subtracted or added before the failure stays, and the per-group row is still
                ' added below.
                Try
                    Dim Val_Descuento As Double = 0
                    If Not IsDBNull(dr.Item("ValesDescuento")) Then Val_Descuento = dr.Item("ValesDescuento")
                    ' In this pass tipodoc is 1 or 2, so the type check always passes and only a
                    ' positive amount matters. For example, ValesDescuento 7 lowers the group
                    ' total by 7 and adds a row of 7 under the name for code -1.
                    If Val_Descuento > 0 And dr.Item("tipodoc") > -1 Then
                        filaResumen.Item("total") = filaResumen.Item("total") - Val_Descuento
                        Dim filafp2desc As DataRow
                        filafp2desc = TablaRespuesta.NewRow
                        filafp2desc.Item("fechahora") = dr("fechahora")
                        filafp2desc.Item("formaspago") = Principal.obtenerNomFormaPagoXCodigo(bd, -1)
                        filafp2desc.Item("total") = Val_Descuento
                        TablaRespuesta.Rows.Add(filafp2desc)
                    End If

                    Dim Val_Gift As Double = 0
                    If Not IsDBNull(dr.Item("ValesGift")) Then Val_Gift = dr.Item("ValesGift")
                    ' Gift vouchers follow the same rule, but their row is labelled with the name
                    ' for code -4, the same label the Mostrador summary row uses.
                    If Val_Gift > 0 And dr.Item("tipodoc") > -1 Then
                        filaResumen.Item("total") = filaResumen.Item("total") - Val_Gift
                        Dim filafp2gift As DataRow
                        filafp2gift = TablaRespuesta.NewRow
                        filafp2gift.Item("fechahora") = dr("fechahora")
                        filafp2gift.Item("formaspago") = Principal.obtenerNomFormaPagoXCodigo(bd, -4)
                        filafp2gift.Item("total") = Val_Gift
                        TablaRespuesta.Rows.Add(filafp2gift)
                    End If
                Catch ex As Exception
                End Try

                TablaRespuesta.Rows.Add(filaResumen)

            End If

        End While


        '***************** DETALLE POR FECHA *****************

        'TOTAL DEVOLUCION
        ' This pass reads the tickets of type 3 and -2, which its first branch lists one by one;
        ' those of type 1 and 2 were read by the pass above.
        sSQL = "select fechahora, formaspago, tipodoc, sum(total) as total, sum(totalefec) as totalefec, sum(unidades) as unidades, sum(Devolucion) as Devolucion, sum(ValesDescuento) as ValesDescuento, sum(ValesGift) as ValesGift from tickets " &
                "where fechahora >= '" & Format(Desde, formatoFecha) & "' and fechahora <= '" & Format(Hasta, formatoFecha) & "' and " &
                "Anulada=0 and Pendiente_Cobro=0 and (tipodoc=3 or tipodoc=-2) and liquidada=0 "
        If tiendaSel <> "" Then
            sSQL += " and (idTienda='" & Replace(tiendaSel, "'", "''") & "')"
        End If
        sSQL += " group by fechahora, formaspago, tipodoc"
        sSQL += " order by fechahora"

        ' This query admits only types 3 and -2, so every row takes the Mostrador branch below.
        dr = bd.ConsultaBD_DataTableReader(sSQL)   '<- ACTUALIZADO <--
        While dr.Read
            If dr.Item("tipodoc") = 3 Or dr.Item("tipodoc") = -2 Then


                'Mostrador
                ' Only the tickets of this group (day, payment method and type) are listed, so a
                ' day with several groups lists each ticket once.
                Dim tickets As DataTableReader
                ' The two question marks take the values of the ClaveValor pairs in order: the
                ' group's formaspago first, then its tipodoc.
                tickets = bd.ConsultaBD_DataTableReader("select * from tickets" &
                                                        " where fechahora='" & Format(dr("fechahora"), formatoFecha) & "' and " &
                                                        "Anulada=0 and Pendiente_Cobro=0 and (tipodoc=3 or tipodoc=-2)" &
                                                        " and formaspago=? and tipodoc=?" &
                                                        " order by fechahora", {New Utilidades.ClaveValor With {.clave = "formaspago", .valor = dr("formaspago")}, New Utilidades.ClaveValor With {.clave = "tipodoc", .valor = dr("tipodoc")}})

                'generar la fila para el dia
                Do While tickets.Read
                    Dim fila As DataRow
                    fila = TablaRespuesta.NewRow
                    fila.Item("fechahora") = dr("fechahora")
                    fila.Item("formaspago") = tickets("formaspago")
                    fila.Item("total") = tickets("total")
                    TablaRespuesta.Rows.Add(fila)
                Loop
                'grabar el resumen al final del dia

                Dim filaResumen As DataRow
                Try

                    Dim grantotal As Double = 0
                    If Not IsDBNull(dr.Item("total")) Then grantotal = dr.Item("total")
                    ' A type -2 group never passes the type check, so only type 3 groups with a
                    ' positive summed total add this summary row.
                    If grantotal > 0 And dr.Item("tipodoc") > -1 Then

                        filaResumen = TablaRespuesta.NewRow

                        filaResumen.Item("fechahora") = dr.Item("fechahora")

                        filaResumen.Item("formaspago") = Principal.obtenerNomFormaPagoXCodigo(bd, -4)
                        filaResumen.Item("total") = grantotal
                        TablaRespuesta.Rows.Add(filaResumen)
                    End If

                Catch ex As Exception
                End Try
            Else

                'Restaurante
                Dim filaResumen As DataRow
                filaResumen = TablaRespuesta.NewRow

                filaResumen.Item("fechahora") = dr("fechahora")
                If FacturasPeruChile Or Doblenumeracion Then filaResumen.Item("numfactura") = filaResumen.Item("numfactura") & " PEDIDO "
                filaResumen.Item("formaspago") = dr("formaspago")
                ' As in the first pass, each adjustment subtracts its own amount from the running
                ' total.
                filaResumen.Item("total") = dr("totalefec")

                If Not IsDBNull(dr.Item("devolucion")) Then

                    If dr.Item("devolucion") > 0 Then
                        filaResumen.Item("total") = dr.Item("totalefec") - dr.Item("devolucion")
                        Total_Giro += dr.Item("devolucion")

                        Dim filasal12 As DataRow
                        filasal12 = TablaRespuesta.NewRow
                        filasal12.Item("fechahora") = dr("fechahora")
                        filasal12.Item("formaspago") = "GIRO"
                        filasal12.Item("total") = dr.Item("devolucion")
                        TablaRespuesta.Rows.Add(filasal12)
                    End If
                End If

                Try
                    Dim Val_Descuento As Double = 0
                    If Not IsDBNull(dr.Item("ValesDescuento")) Then Val_Descuento = dr.Item("ValesDescuento")
                    If Val_Descuento > 0 And dr.Item("tipodoc") > -1 Then
                        filaResumen.Item("total") = filaResumen.Item("total") - Val_Descuento
                        Dim filafp2desc As DataRow
                        filafp2desc = TablaRespuesta.NewRow
                        filafp2desc.Item("fechahora") = dr("fechahora")
                        filafp2desc.Item("formaspago") = Principal.obtenerNomFormaPagoXCodigo(bd, -1)
                        filafp2desc.Item("total") = Val_Descuento
                        TablaRespuesta.Rows.Add(filafp2desc)
                    End If

                    Dim Val_Gift As Double = 0
                    If Not IsDBNull(dr.Item("ValesGift")) Then Val_Gift = dr.Item("ValesGift")
                    If Val_Gift > 0 And dr.Item("tipodoc") > -1 Then
                        filaResumen.Item("total") = filaResumen.Item("total") - Val_Gift
                        Dim filafp2gift As DataRow
                        filafp2gift = TablaRespuesta.NewRow
                        filafp2gift.Item("fechahora") = dr("fechahora")
                        filafp2gift.Item("formaspago") = Principal.obtenerNomFormaPagoXCodigo(bd, -4)
                        filafp2gift.Item("total") = Val_Gift
                        TablaRespuesta.Rows.Add(filafp2gift)
                    End If
                Catch ex As Exception
                End Try

                TablaRespuesta.Rows.Add(filaResumen)

            End If

        End While

        'IMPORTE TOTAL F.PAGO
        '-----------------------
        If List_Completo Then
            sSQL = "select fechahora, formaspago, tipodoc, sum(total) as total, sum(totalefec) as totalefec, sum(unidades) as unidades from tickets " &
        "where fechahora >= '" & Format(Desde, formatoFecha) & "' and fechahora <= '" & Format(Hasta, formatoFecha) & "' and " &
        "Anulada=0 and Pendiente_Cobro=0 and (tipodoc=2 or tipodoc=1 or tipodoc=3) and liquidada=0 "
            If tiendaSel <> "" Then
                sSQL += " and (idTienda='" & Replace(tiendaSel, "'", "''") & "')"
            End If
            sSQL += " group by fechahora, formaspago, tipodoc"
            sSQL += " order by fechahora"

            dr = bd.ConsultaBD_DataTableReader(sSQL)    '<- ACTUALIZADO <--
            While dr.Read
                ' Type 3 groups are read but skipped, so only types 1 and 2 produce rows here. For
                ' example, a type 1 and a type 2 group for the same day and payment method yield
                ' two rows.
                If dr.Item("tipodoc") = 3 Then Continue While
                Dim fila As DataRow
                fila = TablaRespuesta.NewRow
                fila.Item("fechahora") = dr.Item("fechahora")
                fila.Item("formaspago") = dr.Item("formaspago")
                fila.Item("total") = dr.Item("total")
                TablaRespuesta.Rows.Add(fila)
            End While
        End If

        'Q Ctas Clientes F.Pago
        '----------------------------------------------------
        sSQL = "select * from [_cobrosclientescab] where " &
            "fecha >='" & Format(Desde, formatoFecha) & "' and fecha<='" & Format(Hasta, formatoFecha) & "'"
        If tiendaSel <> "" Then
            sSQL += " and (idTienda='" & Replace(tiendaSel, "'", "''") & "')"
        End If
        sSQL += " order by formapago"
        sSQL += ", fecha"

        ' Customer account collections in the range, ordered by payment code and then by date.
        ' Each one becomes one or two rows.
        dr = bd.ConsultaBD_DataTableReader(sSQL)
        While dr.Read
            ' Code 3 is split into two rows: one labelled with the name for code 1 carrying the
            ' efectivo amount, and one labelled with the name for code 2 carrying tarjeta. Any
            ' other code gives a single row with the collection's formaspago and Total.
            If dr.Item("formapago") = 3 Then
                Dim filaPago As DataRow
                filaPago = TablaRespuesta.NewRow
                filaPago.Item("fechahora") = dr("fecha")
                filaPago.Item("formaspago") = Principal.obtenerNomFormaPagoXCodigo(bd, 1)
                filaPago.Item("total") = dr("efectivo")
                TablaRespuesta.Rows.Add(filaPago)
                filaPago = TablaRespuesta.NewRow
                filaPago.Item("fechahora") = dr("fecha")
                filaPago.Item("formaspago") = Principal.obtenerNomFormaPagoXCodigo(bd, 2)
                filaPago.Item("total") = dr("tarjeta")
                TablaRespuesta.Rows.Add(filaPago)
            Else
                Dim filafp2 As DataRow
                filafp2 = TablaRespuesta.NewRow
                filafp2.Item("fechahora") = dr("fecha")
                filafp2.Item("formaspago") = dr("formaspago")
                filafp2.Item("total") = dr("Total")
                TablaRespuesta.Rows.Add(filafp2)
            End If
        End While

        'FORMAS DE PAGO CONSOLIDADAS
        '--------------------------------------
        sSQL = "select * from FormasPago " &
           "where fechahora >='" & Format(Desde, formatoFecha) & "' and fechahora<='" & Format(Hasta, formatoFecha) & "'"
        If tiendaSel <> "" Then
            sSQL += " and (idTienda='" & Replace(tiendaSel, "'", "''") & "')"
        End If
        sSQL += " order by Orden"
        sSQL += ", fechahora"

        ' Consolidated payment-method rows, ordered by Orden and then by date.
        dr = bd.ConsultaBD_DataTableReader(sSQL)
        While dr.Read
            Dim DescripcionFormaPago As String
            ' A NULL Nombre counts as empty, and that emptiness alone decides the sign of the
            ' amount below.
            DescripcionFormaPago = IIf(IsDBNull(dr.Item("Nombre")), "", dr.Item("Nombre"))
            ' Rows of Tipo 3 and rows whose total is 0 produce nothing.
            If dr("Tipo") <> 3 Then

                If dr.Item("total") <> 0 Then
                    Dim fila3 As DataRow
                    fila3 = TablaRespuesta.NewRow
                    fila3.Item("fechahora") = dr("fechahora")
                    ' Both settings of impuestoincluido apply the same rule: with Nombre empty the
                    ' total keeps its sign, and otherwise it is negated. So a total of 20 with a
                    ' Nombre becomes -20.
                    If impuestoincluido Then
                        If DescripcionFormaPago = "" Then
                            fila3.Item("total") = dr.Item("total")
                        Else
                            fila3.Item("total") = -dr.Item("total")
                        End If
                    Else
                        If DescripcionFormaPago = "" Then
                            fila3.Item("total") = dr.Item("total")
                        Else
                            fila3.Item("total") = -dr.Item("total")
                        End If
                    End If
                    Dim NombreFormaPago As String = ""
                    ' With Tipo -1 only the name is set and the row is never added, so such rows
                    ' do not reach the report. Any other Tipo adds the row, using formaspago as
                    ' its label or an empty label when formaspago is empty.
                    If dr("Tipo") = -1 Then
                        NombreFormaPago = "SIN DETALLAR"
                    Else
                        If dr("formaspago").ToString.Length > 0 Then NombreFormaPago = dr("formaspago")
                        fila3.Item("formaspago") = NombreFormaPago
                        TablaRespuesta.Rows.Add(fila3)
                    End If
                End If

            End If
        End While

        'Importe total de los cajones
        '----------------------------------------------------------
        sSQL = "select Fechahora,Formaspago, sum(TOtalefec) as total " &
        "from tickets " &
        "where fechahora >='" & Format(Desde, formatoFecha) & "' and fechahora<='" & Format(Hasta, formatoFecha) & "' and [Cajon] = TRUE "
        If tiendaSel <> "" Then
            sSQL += " and (idTienda='" & Replace(tiendaSel, "'", "''") & "')"
        End If

        sSQL += " group by Fechahora,Formaspago "
        sSQL += " order by Fechahora"
        ' Drawer totals: totalefec summed per day and payment method over tickets flagged Cajon.
        ' The Anulada and Pendiente_Cobro conditions used in the queries above are not applied
        ' here.
        dr = bd.ConsultaBD_DataTableReader(sSQL)
        While dr.Read
            Dim filafpCajon As DataRow
            filafpCajon = TablaRespuesta.NewRow
            filafpCajon.Item("fechahora") = dr("fechahora")
            filafpCajon.Item("formaspago") = dr("Formaspago")
            filafpCajon.Item("total") = dr.Item("total")
            TablaRespuesta.Rows.Add(filafpCajon)
        End While
        dr.Close()

        'Salidas de caja por forma de pago
        '----------------------------------------------------------
        sSQL = "select Fechahora, Concepto as Formaspago, -sum(Importe) as total " &
        "from salidas " &
        "where fecha >='" & Format(Desde, formatoFecha) & "' and fecha<='" & Format(Hasta, formatoFecha) & "'"
        If tiendaSel <> "" Then
            sSQL += " and (idTienda='" & Replace(tiendaSel, "'", "''") & "')"
        End If

        sSQL += " group by Fechahora,Concepto "
        sSQL += " order by Fechahora"
        ' Cash-outs are grouped per Fechahora and Concepto and summed with a minus sign, so an
        ' outflow of 30 appears as -30 labelled with its concept.
        dr = bd.ConsultaBD_DataTableReader(sSQL)
        While dr.Read
            Dim filaSalida As DataRow
            filaSalida = TablaRespuesta.NewRow
            filaSalida.Item("fechahora") = dr("fechahora")
            filaSalida.Item("formaspago") = dr("Formaspago")
            filaSalida.Item("total") = dr.Item("total")
            TablaRespuesta.Rows.Add(filaSalida)
        End While

        dr.Close()
        ' Update sends every row added to TablaRespuesta so far through the generated INSERT. By
        ' default it then accepts the changes, so these rows count as saved.
        Dim actua = dataMostrador3.Update(TablaRespuesta)


        ' RESUMEN DEL DIA

        'Base Imponible
        '-------------------
        sSQL = "select sum(base) as suma from tickets " &
        "where fechahora >='" & Format(Desde, formatoFecha) & "' and fechahora<='" & Format(Hasta, formatoFecha) & "'"
        If tiendaSel <> "" Then
            sSQL += " and (idTienda='" & Replace(tiendaSel, "'", "''") & "' or idTienda='" & Replace(tiendaSel, "'", "''") & "')"
        End If
        dr = bd.ConsultaBD_DataTableReader(sSQL)
        ' IIf evaluates both branches, but the DBNull test picks 0.0 when no ticket in the range
        ' has a base.
        If dr.Read Then Base = IIf(IsDBNull(dr.Item("suma")), 0.0, dr.Item("suma"))

        'Total Tarjeta
        '-----------------------
        sSQL = "select sum(total) as suma from tickets " &
           "where fechahora >='" & Format(Desde, formatoFecha) & "' and fechahora<='" & Format(Hasta, formatoFecha) &
           "' and [FormasPago] like '%TARJETA%' "
        If tiendaSel <> "" Then
            sSQL += " and idTienda='" & Replace(tiendaSel, "'", "''") & "'"
        End If

        ' The LIKE pattern counts every ticket whose payment text contains TARJETA anywhere, not
        ' only an exact match.
        dr = bd.ConsultaBD_DataTableReader(sSQL)
        If dr.Read Then Total_tarjeta = IIf(IsDBNull(dr.Item("suma")), 0.0, dr.Item("suma"))

        ' Discount voucher and gift card collections for the range come from helpers in Principal.
        ' They receive the same dates and store, with -1 as the fourth argument.
        Total_cupon_descuento = Principal.ObtenerTotalCobrosValesDescuento(bd, Desde, Hasta, -1, tiendaSel)

        Total_Vales_Regalo = Principal.ObtenerTotalCobrosTarjetasRegalo(bd, Desde, Hasta, -1, tiendaSel)

        'Total Cupon
        '------------------------
        sSQL = "select sum(total) as suma from tickets " &
           "where fechahora >='" & Format(Desde, formatoFecha) & "' and fechahora<='" & Format(Hasta, formatoFecha) &
           "' and [FormasPago]='CUPON' and tipodoc<=2 "
        If tiendaSel <> "" Then
            sSQL += " and idTienda='" & Replace(tiendaSel, "'", "''") & "'"
        End If

        ' Only an exact CUPON payment text counts here, and only for document types up to 2.
        dr = bd.ConsultaBD_DataTableReader(sSQL)
        If dr.Read Then Total_cupon = IIf(IsDBNull(dr.Item("suma")), 0.0, dr.Item("suma"))


        'Total Cheques
        '-------------------------------------
        If Desde = Hasta Then
            ' Like cash, cheques are only totalled for a single-day range. Otherwise Total_cheque
            ' stays 0.
            sSQL = "select sum(total) as suma from tickets" &
                   " where fechahora ='" & Format(Desde, formatoFecha) &
                   "' and [FormasPago]='CHEQUE' and tipodoc<=2"
            If tiendaSel <> "" Then
                sSQL += " and idTienda='" & Replace(tiendaSel, "'", "''") & "'"
            End If
            dr = bd.ConsultaBD_DataTableReader(sSQL)
            If dr.Read Then Total_cheque = IIf(IsDBNull(dr.Item("suma")), 0.0, dr.Item("suma"))
        End If

        'Q Ctas. Clientes
        '------------------------
        sSQL = "select * from [_cobrosclientescab] where " &
            "fecha >='" & Format(Desde, formatoFecha) & "' and fecha<='" & Format(Hasta, formatoFecha) & "'"
        If tiendaSel <> "" Then
            sSQL += " and (idTienda='" & TextoSql(tiendaSel) & "')"
        End If
        dr = bd.ConsultaBD_DataTableReader(sSQL)
        ' Each collection adds its devolucion to Total_Giro and a GIRO row with the amount
        ' negated. A devolucion of 4 gives a row of -4 and raises Total_Giro by 4.
        While dr.Read
            Total_Giro += dr("devolucion")
            Dim filafp2 As DataRow
            filafp2 = TablaRespuesta.NewRow
            filafp2.Item("fechahora") = dr("fecha")
            filafp2.Item("formaspago") = "GIRO"
            filafp2.Item("total") = -dr("devolucion")
            TablaRespuesta.Rows.Add(filafp2)
        End While
        dr.Close()
        ' The earlier rows were accepted by the first Update, so this call inserts only the GIRO
        ' rows just added.
        dataMostrador3.Update(TablaRespuesta)

        ' Grabar Efectivo Caja
        Dim grabarEfectivo_dia = bdInformes.GrabacionBD("INSERT into [ConsultaVentasFormasPago] (fechahora,formaspago,Total) VALUES ('" &
                                           Chr(34) & Chr(34) & "','" &
                                           "Efectivo Caja" & "','" &
                                           Replace(Total_efectivo, ",", ".") & "')")

        'Grabar Unidades
        bdInformes.GrabacionBD("INSERT into [ConsultaVentasFormasPago] (fechahora,formaspago,Total) VALUES ('" &
                                           Chr(34) & Chr(34) & "','" &
                                           "Unidades" & "','" &
                                           Replace(Unidades, ",", ".") & "')")

        'Grabar Total Cupon
        Dim grabar_dia2 = bdInformes.GrabacionBD("INSERT into [ConsultaVentasFormasPago] (fechahora,formaspago,Total) VALUES ('" &
                                           Chr(34) & Chr(34) & "','" &
                                           "Total Cupon" & "','" &
                                           Replace(Total_cupon, ",", ".") & "')")

        'Grabar Base Imponible en ticket
        bdInformes.GrabacionBD("INSERT into [ConsultaVentasFormasPago] (fechahora,formaspago,total) VALUES ('" &
                                           Chr(34) & Chr(34) & "','" &
                                           "Base Imponible" & "','" &
                                           Replace(Base, ",", ".") & "')")

        'Grabar cabecera del listado
        bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set Empresa='" & Replace(Emp_Nombre, "'", "''") & "', Espacio='" & Replace(espacio, "'", "''") &
                               "', Desde='" & Desde.ToShortDateString & "', Hasta='" & Hasta.ToShortDateString & "'")

        ' Like the header UPDATE above, this statement has no where clause, so it stamps idTienda
        ' on every row written so far. Rows inserted after it are not touched.
        If migracion Then
            Dim grabarTienda = bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set idTienda='" & Replace(tiendaSel, "'", "''") & "'")
        End If

        'Meter borrar linea
        Dim grabar_dia1 = bdInformes.GrabacionBD("INSERT into [ConsultaVentasFormasPago] (fechahora,formaspago,Total) VALUES ('" &
                                           Chr(34) & Chr(34) & "','" &
                                           "Resumen" & "','" &
                                           "Del Dia" & "')")

        'Grabar Sin Detallar 
        Dim total_sinDetallar As Double = -Base - Total_cupon + Total_efectivo + Total_cupon_papel - Total_cheque
        ' Example: with Base 100, Total_cupon 10, Total_efectivo 150, Total_cupon_papel 0 and
        ' Total_cheque 5, the first step gives 35. With Total_cupon_descuento 2,
        ' Total_Vales_Regalo 3 and Total_Giro 4, this step leaves 26.
        total_sinDetallar = total_sinDetallar - Total_cupon_descuento - Total_Vales_Regalo - Total_Giro

        'Grabar Cupon Descuento
        If Total_cupon_descuento > 0 Then
            ' Amounts are written as text. Converting the Double uses the current culture and can
            ' give a decimal comma, which Replace turns into a dot for the SQL literal, so 12,5
            ' becomes 12.5. Each of these optional summary rows is inserted only when its total is
            ' positive.
            Dim grabarcuponDesc_dia2 = bdInformes.GrabacionBD("INSERT into [ConsultaVentasFormasPago] (total,fechahora,formaspago) VALUES (" &
                                                             Replace(Total_cupon_descuento, ",", ".") & ",'','Cupon Descuento')")
        End If

        If Total_Vales_Regalo > 0 Then
            Dim grabarValesRegalo = bdInformes.GrabacionBD("INSERT into [ConsultaVentasFormasPago] (total,fechahora,formaspago) VALUES (" &
                                                           Replace(Total_Vales_Regalo, ",", ".") & ",'','Tarjetas Regalo')")
        End If

        'Grabar Cheque Papel 
        If Total_cupon_papel > 0 Then
            Dim grabarcuponpapel_dia2 = bdInformes.GrabacionBD("INSERT into [ConsultaVentasFormasPago] (total,formaspago,fechahora) VALUES (" &
                                                             Replace(Total_cupon_papel, ",", ".") & ",'Cupon Papel','')")
        End If

        ' The inserts list their columns in different orders, but each names its columns, so the
        ' values still land in total, fechahora and formaspago.
        If Base > 0 Then bdInformes.GrabacionBD("INSERT into [ConsultaVentasFormasPago] (total,fechahora,formaspago) VALUES (" &
                                                Replace(Base, ",", ".") & ",'','Base')")

        'Grabar Cheque regalo 
        If Total_cupon > 0 Then
            Dim grabarcupon_dia2 = bdInformes.GrabacionBD("INSERT into [ConsultaVentasFormasPago] (total,fechahora,formaspago) VALUES (" &
                                                     Replace(Total_cupon, ",", ".") & ",'','Cupon')")
        End If

        ' For a multi-day range Total_efectivo and Total_cheque are 0, so neither the Efectivo nor
        ' the Cheque row is written.
        If Total_efectivo > 0 Then bdInformes.GrabacionBD("INSERT into [ConsultaVentasFormasPago] (total,formaspago,fechahora) VALUES (" &
                                                          Replace(Total_efectivo, ",", ".") & ",'Efectivo','')")

        If Total_cheque > 0 Then
            Dim grabarCheque_dia = bdInformes.GrabacionBD("INSERT into [ConsultaVentasFormasPago] (total,fechahora,formaspago) VALUES (" &
                                                          Replace(Total_cheque, ",", ".") & ",'','Cheque')")
        End If

        ' Total_Giro gathers the ticket devolucion amounts from both passes plus those of the
        ' customer collections.
        If Total_Giro > 0 Then bdInformes.GrabacionBD("INSERT into [ConsultaVentasFormasPago] (total,fechahora,formaspago) VALUES (" &
                                                      Replace(Total_Giro, ",", ".") & ",'','Giro')")

        ' The sin detallar row is written unconditionally, whether its total is positive, zero or
        ' negative.
        Dim grabarsindetallar_dias = bdInformes.GrabacionBD("INSERT into [ConsultaVentasFormasPago] (fechahora,formaspago,total) VALUES ('" &
                                                           Chr(34) & Chr(34) & "','" &
                                                           "sin detallar" & "','" &
                                                           Replace(total_sinDetallar, ",", ".") & "')")

        ' Translated titles are written last and without a where clause, so every row of the
        ' table, summary rows included, carries them. Nothing is written when idiomaTrad is NO.
        If idiomaTrad <> "NO" Then
            bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set TituloResumen='" & Replace(Principal.traducirTexto(bd, "RESUMEN DEL DIA"), "'", "''") & "'") 'TRADUCCION
            Dim conFecha = bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set TituloFecha='" & Replace(Principal.traducirTexto(bd, "FECHA"), "'", "''") & "'") 'TRADUCCION
            Dim conFormaPago = bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set TituloFormaPago='" & Replace(Principal.traducirTexto(bd, "FORMA DE PAGO"), "'", "''") & "'") 'TRADUCCION
            Dim conTotal = bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set TituloTotal='" & Replace(Principal.traducirTexto(bd, "TOTAL"), "'", "''") & "'") 'TRADUCCION
            Dim conBase = bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set TituloBase='" & Replace(Principal.traducirTexto(bd, "Base Imponible"), "'", "''") & "'") 'TRADUCCION
            Dim conEfectivoCaja = bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set TituloEfectivo='" & Replace(Principal.traducirTexto(bd, "Efectivo Caja"), "'", "''") & "'") 'TRADUCCION
            bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set TituloTarjeta='" & Replace(Principal.traducirTexto(bd, "TARJETA"), "'", "''") & "'") 'TRADUCCION
            Dim conCupon = bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set TituloCupon='" & Replace(Principal.traducirTexto(bd, "CUPON"), "'", "''") & "'") 'TRADUCCION
            Dim conCuponPapel = bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set TituloCuponPapel='" & Replace(Principal.traducirTexto(bd, "CUPON PAPEL"), "'", "''") & "'") 'TRADUCCION
            bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set TituloCuponDescuento='" & Replace(Principal.traducirTexto(bd, "CUPON DE DESCUENTO"), "'", "''") & "'") 'TRADUCCION
            Dim conValesRegalo = bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set TituloValesRegalo='" & Replace(Principal.traducirTexto(bd, "TARJETAS REGALO"), "'", "''") & "'") 'TRADUCCION
            ' The Desde and Hasta titles join the translated word and the short date with a space.
            Dim conDesde = bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set TituloDesde='" & Replace(Principal.traducirTexto(bd, "Desde"), "'", "''") & " " & Desde.ToShortDateString & "'") 'TRADUCCION
            bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set TituloHasta='" & Replace(Principal.traducirTexto(bd, "Hasta"), "'", "''") & " " & Hasta.ToShortDateString & "'") 'TRADUCCION
            bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set TituloSinDetallar='" & Replace(Principal.traducirTexto(bd, "SIN DETALLAR"), "'", "''") & "'") 'TRADUCCION
            Dim conGiro = bdInformes.GrabacionBD("UPDATE ConsultaVentasFormasPago set TituloGiro='" & Replace(Principal.traducirTexto(bd, "GIRO"), "'", "''") & "'") 'TRADUCCION
        End If
    End Sub

End Class
