' Builds the rows of the sales-by-zone report in the informes table from the facturas, boletas and
' abonos whose fechaventa falls between desde and hasta. The informes table is emptied first, then
' optionally filled by the migrated-data handler, then loaded into a DataTable. One row is added
' for each qualifying document. Those rows are inserted with a single adapter Update, and only
' then do UPDATE statements without a WHERE clause stamp the same values on every row: the
' expenses total, the company header, the date range and the column labels. When
' Principal.modoCaja is 1, the per-sale-mode totals are stamped as well.
Imports System.Data.OleDb
Imports UtilidadesVarias
Imports Microsoft.Reporting.WinForms
Imports ClasesDeDisenoDeTickets

Imports FacturacionElectronicaPV


Partial Public Class Ventas


    ''' <summary>
    ''' Reads the shared desde, hasta, bd, bdInformes, formatoFecha and idiomaTrad. The three
    ''' document loops are near copies: each maps a header row to one report row and, in modoCaja 1,
    ''' adds its amount to one of the five mode accumulators.
    ''' </summary>
    Sub crearInformeVentasPorZonas()
        Dim lector As DataTableReader
        Dim sql As String
        ' Holds the zone text that Principal.LocalizarCliente works with. It is declared once for
        ' the whole method and is not reset per row, so its value persists from one row to the
        ' next.
        Dim Zona As String = "-1"
        ' Every header query filters on Borrar equal to this value, so only rows with Borrar = 0
        ' are reported.
        Dim BorrarZona As Integer = 0
        ' These five accumulators sum amounts per modoventa 0 to 4 across all three document
        ' types. They feed only the modoCaja 1 summary at the end.
        Dim totBarra As Double = 0
        Dim totLlevar As Double = 0
        Dim totRecoger As Double = 0
        Dim totDomicilio As Double = 0
        Dim totEn_Mesas As Double = 0
        Dim contg As Integer
        Dim TotalGastos As Double
        ' The table must be emptied before anything else, because the migrated-data step and the
        ' Fill below both work on what informes holds at that moment.
        bdInformes.GrabacionBD("Delete from informes")
        ' The migrated-data path runs only when desde is on or before the date three months before
        ' fechaMigracion.
        If HaMigrado = True Then
            If desde <= fechaMigracion.AddMonths(-3) Then
                Dim v As Listados_Caja_Ventas.Ventas
                ' The other Ventas object gets the same bd and bdInformes and the range from desde
                ' to FinTramoMigrado(). It is created before the Fill, so whatever it leaves in
                ' informes is loaded into DT below.
                v = New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, Me.idiomaTrad, Principal.tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                If v.continuar = True Then v.crearInformeVentasPorZonas()
            End If
        End If
        ' DT mirrors the informes schema, so new rows can be built with DT.NewRow and named
        ' columns.
        Dim DT As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim cmd As New OleDbCommandBuilder(da)
        ' GetInsertCommand(True) names the parameters after the columns. Only rows added to DT
        ' after the Fill are in the Added state, so only those are inserted by the later Update.
        da.InsertCommand = cmd.GetInsertCommand(True)
        ' Rows already in informes come back as Unchanged and are not sent again when the adapter
        ' updates.
        da.Fill(DT)

        'Lets calculate gastos
        TotalGastos = 0
        ' Any error in the expenses lookup is skipped line by line. If the query or the read
        ' fails, TotalGastos keeps its 0.
        On Error Resume Next
        ' Access date literals are built with formatoFecha between # signs. BETWEEN includes both
        ' end days.
        sql = "Select sum(importe) as valor from gastos where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        lector = bd.ConsultaBD_DataTableReader(sql)
        If lector.Read = True Then
            ' SUM over no matching rows yields NULL, which the IsDBNull test turns into 0. IIf
            ' evaluates both branches, but reading the field is harmless either way.
            TotalGastos = IIf(IsDBNull(lector("valor")) = True, 0, lector("valor"))
        End If
        lector.Close()
        ' Normal error handling resumes here, so errors in the document loops are raised again.
        On Error GoTo 0


        ' Both joins are LEFT joins, so a factura with no table or no matching salon is still
        ' listed, with NumMesa or NombreSalon as NULL.
        sql = "SELECT cabecera_factura.Numero, " & _
                       "cabecera_factura.Fecha, " & _
                       "cabecera_factura.Camarero, " & _
                       "cabecera_factura.Zona_Venta, " & _
                       "cabecera_factura.Total, " & _
                       "cabecera_factura.Pago, " & _
                       "cabecera_factura.Descuento, " & _
                       "cabecera_factura.Hora, " & _
                       "cabecera_factura.Codigo_Camarero, " & _
                       "cabecera_factura.Hora_Inicio, " & _
                       "cabecera_factura.Borrar, " & _
                       "cabecera_factura.Impuesto, " & _
                       "cabecera_factura.recargo, " & _
                       "cabecera_factura.impuestoincluido, " & _
                       "cabecera_factura.efectivo, " & _
                       "cabecera_factura.tarjeta, " & _
                       "cabecera_factura.cliente, " & _
                       "cabecera_factura.fechaventa, " & _
                       "mesas.NumMesa, " & _
                       "salones.nombre as NombreSalon, " & _
                       "cabecera_factura.modoventa " & _
                                " FROM (cabecera_factura LEFT JOIN mesas ON cabecera_factura.Mesa = mesas.codigo) LEFT JOIN salones ON cabecera_factura.Zona_Venta = salones.codigo " & _
                                " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# AND ((cabecera_factura.Borrar)=" & BorrarZona & ")"
        ' Reuses the reader variable after the expenses reader was closed.
        lector = bd.ConsultaBD_DataTableReader(sql)
        ' contg is 0 here and is not changed inside the loop, so the totals block below runs for
        ' each row in modoCaja 1.
        contg = 0
        While lector.Read = True


            ' Each header row becomes one new DT row. It joins the table only at DT.Rows.Add at
            ' the end of the iteration.
            Dim NewrowDestino As DataRow = DT.NewRow()
            ' A NULL impuesto is stored as 0 in Numerico1. Later arithmetic on impuesto reads the
            ' raw field, not this column.
            If IsDBNull(lector("impuesto")) = True Then
                NewrowDestino.Item("Numerico1") = 0
            Else
                NewrowDestino.Item("Numerico1") = lector("impuesto")
            End If

            ' Texto3 marks the document type: F for facturas, B or T for boletas, R for abonos.
            NewrowDestino.Item("Texto3") = "F"


            Dim Descuento As Double
            Dim nombreFP As String


            ' In modoCaja 1 the zone label comes from modoventa, and only mode 4 falls back to the
            ' salon name. A modoventa outside 0 to 4 leaves texto21 unset.
            If Principal.modoCaja = 1 Then
                Select Case lector("modoventa")
                    Case 0
                        NewrowDestino.Item("texto21") = "Local"
                    Case 1
                        NewrowDestino.Item("texto21") = "Llevar"
                    Case 2
                        NewrowDestino.Item("texto21") = "Recogida"
                    Case 3
                        NewrowDestino.Item("texto21") = "A Domicilio"
                    Case 4
                        NewrowDestino.Item("texto21") = lector("nombresalon")
                End Select
            Else
                NewrowDestino.Item("texto21") = lector("nombresalon")
            End If

            NewrowDestino.Item("texto23") = lector("camarero")
            ' The document number goes into both texto22 and texto10. For abonos, texto10 gets a
            ' combined number instead.
            NewrowDestino.Item("texto22") = lector("Numero")
            NewrowDestino.Item("texto10") = lector("Numero")

            ' In modoCaja 1, texto11 carries the sale mode and the running totals are built.
            ' Otherwise it carries the table number, the customer's zone or the word Barra.
            If Principal.modoCaja = 1 Then
                If contg <> 1 Then
                    Select Case lector("modoventa")
                        Case 0
                            NewrowDestino.Item("texto11") = "Local"
                            ' When impuestoIncluido is False the tax is stored apart from total,
                            ' so it is added on. For example, total 10 with impuesto 2.1 not
                            ' included adds 12.1 to totBarra, while an included tax adds just 10.
                            totBarra = totBarra + lector("total")
                            If lector("impuestoIncluido") = False Then totBarra = totBarra + lector("impuesto")
                        Case 1
                            NewrowDestino.Item("texto11") = "Llevar"
                            totLlevar = totLlevar + lector("total")
                            If lector("impuestoIncluido") = False Then totLlevar = totLlevar + lector("impuesto")
                        Case 2
                            NewrowDestino.Item("texto11") = "Recogida"
                            totRecoger = totRecoger + lector("total")
                            If lector("impuestoIncluido") = False Then totRecoger = totRecoger + lector("impuesto")
                        Case 3
                            NewrowDestino.Item("texto11") = "A Domicilio"
                            totDomicilio = totDomicilio + lector("total")
                            If lector("impuestoIncluido") = False Then totDomicilio = totDomicilio + lector("impuesto")
                        Case 4
                            NewrowDestino.Item("texto11") = lector("nombresalon")
                            totEn_Mesas = totEn_Mesas + lector("total")
                            If lector("impuestoIncluido") = False Then totEn_Mesas = totEn_Mesas + lector("impuesto")
                    End Select
                End If
            Else
                ' NumMesa is NULL when the LEFT JOIN to mesas found no table.
                If IsDBNull(lector("nummesa")) = True Then
                    ' For Zona_Venta 100 the zone comes from the customer record. texto11 is set
                    ' only when Zona is no longer "-1".
                    If lector("Zona_Venta") = 100 Then
                        Principal.LocalizarCliente(bd, lector("cliente"), Zona)
                        If Zona <> "-1" Then NewrowDestino.Item("texto11") = Zona
                    Else
                        NewrowDestino.Item("Texto11") = "Barra"
                    End If
                Else
                    ' A matching table row puts its NumMesa into Texto11.
                    NewrowDestino.Item("Texto11") = lector("nummesa")
                End If
            End If


            ' These Zona_Venta checks run after the mode block, so for 101, 102, 0 and -1 they
            ' override texto21 and Texto11 in both modes. The mode totals have already been
            ' accumulated by this point.
            If lector("Zona_Venta") = 101 Then
                NewrowDestino.Item("texto21") = "Entrada"
                NewrowDestino.Item("Texto11") = ""
            End If
            If lector("Zona_Venta") = 102 Then
                NewrowDestino.Item("texto21") = "Ropero"
                NewrowDestino.Item("Texto11") = ""
            End If
            If lector("Zona_Venta") = 0 Then
                NewrowDestino.Item("texto21") = "Cobro Parcial"
                NewrowDestino.Item("Texto11") = "CobroP"
            End If

            If lector("Zona_Venta") = -1 Then
                NewrowDestino.Item("texto21") = "Caja Rapida"
                NewrowDestino.Item("Texto11") = ""
            End If

            ' Numerico4 is the header's own descuento plus the amount
            ' Principal.obtenerDescuentoXNumero returns for the same document number.
            Descuento = Principal.obtenerDescuentoXNumero(bd, lector("Numero"))
            NewrowDestino.Item("Numerico4") = lector("descuento") + Descuento
            NewrowDestino.Item("FECHA3") = lector("hora")
            ' doble1 is the amount with tax and Numerico2 the amount without it. For example, with
            ' tax not included, total 100, recargo 5, descuento 10 and impuesto 21 give doble1 116
            ' and Numerico2 95.
            If lector("impuestoIncluido") = False Then
                NewrowDestino.Item("doble1") = lector("total") + lector("recargo") - lector("descuento") + lector("impuesto")
                NewrowDestino.Item("fecha4") = lector("Hora_Inicio")
                NewrowDestino.Item("Texto5") = Format(lector("fechaVenta"), "dd/MM/yyyy")
                NewrowDestino.Item("Numerico2") = CDbl(lector("total")) + lector("recargo") - CDbl(lector("descuento"))
                NewrowDestino.Item("Numerico3") = lector("recargo")
            Else
                ' With tax included, total already contains impuesto, so doble1 leaves it as is
                ' and Numerico2 subtracts it. For example, total 121 with impuesto 21 gives doble1
                ' 121 and Numerico2 100.
                NewrowDestino.Item("doble1") = lector("total") + lector("recargo") - lector("descuento")
                NewrowDestino.Item("fecha4") = lector("Hora_Inicio")
                NewrowDestino.Item("Texto5") = Format(lector("fechaVenta"), "dd/MM/yyyy")
                NewrowDestino.Item("Numerico2") = CDbl(lector("total")) - lector("impuesto") + lector("recargo") - CDbl(lector("descuento"))
                NewrowDestino.Item("Numerico3") = lector("recargo")
            End If
            ' Texto4 shows the payment method name looked up from the pago code, not the code
            ' itself.
            nombreFP = Principal.obtenerNomFormaPagoXCodigo(bd, lector("pago"))
            NewrowDestino.Item("Texto4") = nombreFP
            ' Each document is added to DT only here, after all of its columns are set.
            DT.Rows.Add(NewrowDestino)
        End While

        ' Same query shape for boletas. Only the source table differs, and rows land in the same
        ' DT.
        sql = "SELECT cabecera_boleta.Numero, " & _
                       "cabecera_boleta.Fecha, " & _
                       "cabecera_boleta.Camarero, " & _
                       "cabecera_boleta.Zona_Venta, " & _
                       "cabecera_boleta.Total, " & _
                       "cabecera_boleta.Pago, " & _
                       "cabecera_boleta.Descuento, " & _
                       "cabecera_boleta.Hora, " & _
                       "cabecera_boleta.Codigo_Camarero, " & _
                       "cabecera_boleta.Hora_Inicio, " & _
                       "cabecera_boleta.Borrar, " & _
                       "cabecera_boleta.Impuesto, " & _
                       "cabecera_boleta.recargo, " & _
                       "cabecera_boleta.impuestoincluido, " & _
                       "cabecera_boleta.efectivo, " & _
                       "cabecera_boleta.tarjeta, " & _
                       "cabecera_boleta.cliente, " & _
                       "cabecera_boleta.fechaventa, " & _
                       "mesas.NumMesa, " & _
                       "salones.nombre as NombreSalon, " & _
                       "cabecera_boleta.modoventa " & _
                                " FROM (cabecera_boleta LEFT JOIN mesas ON cabecera_boleta.Mesa = mesas.codigo) LEFT JOIN salones ON cabecera_boleta.Zona_Venta = salones.codigo " & _
                                " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# AND ((cabecera_boleta.Borrar)=" & BorrarZona & ")"
        lector = bd.ConsultaBD_DataTableReader(sql)
        ' contg is reset to 0, so the boleta loop also accumulates into the same five totals as
        ' the facturas.
        contg = 0
        While lector.Read = True


            Dim NewrowDestino As DataRow = DT.NewRow()
            If IsDBNull(lector("impuesto")) = True Then
                NewrowDestino.Item("Numerico1") = 0
            Else
                NewrowDestino.Item("Numerico1") = lector("impuesto")
            End If
            ' The ChilePeru flag decides whether boletas are labelled B or T in Texto3.
            If ChilePeru Then
                NewrowDestino.Item("Texto3") = "B" ' Boleta
            Else
                NewrowDestino.Item("Texto3") = "T" ' Ticket
            End If


            Dim Descuento As Double
            Dim nombreFP As String


            If Principal.modoCaja = 1 Then
                Select Case lector("modoventa")
                    Case 0
                        NewrowDestino.Item("texto21") = "Local"
                    Case 1
                        NewrowDestino.Item("texto21") = "Llevar"
                    Case 2
                        NewrowDestino.Item("texto21") = "Recogida"
                    Case 3
                        NewrowDestino.Item("texto21") = "A Domicilio"
                    Case 4
                        NewrowDestino.Item("texto21") = lector("nombresalon")
                End Select
            Else
                NewrowDestino.Item("texto21") = lector("nombresalon")
            End If

            NewrowDestino.Item("texto23") = lector("camarero")
            NewrowDestino.Item("texto22") = lector("Numero")
            NewrowDestino.Item("texto10") = lector("Numero")

            If Principal.modoCaja = 1 Then
                If contg <> 1 Then
                    Select Case lector("modoventa")
                        Case 0
                            NewrowDestino.Item("texto11") = "Local"
                            totBarra = totBarra + lector("total")
                            If lector("impuestoIncluido") = False Then totBarra = totBarra + lector("impuesto")
                        Case 1
                            NewrowDestino.Item("texto11") = "Llevar"
                            totLlevar = totLlevar + lector("total")
                            If lector("impuestoIncluido") = False Then totLlevar = totLlevar + lector("impuesto")
                        Case 2
                            NewrowDestino.Item("texto11") = "Recogida"
                            totRecoger = totRecoger + lector("total")
                            If lector("impuestoIncluido") = False Then totRecoger = totRecoger + lector("impuesto")
                        Case 3
                            NewrowDestino.Item("texto11") = "A Domicilio"
                            totDomicilio = totDomicilio + lector("total")
                            If lector("impuestoIncluido") = False Then totDomicilio = totDomicilio + lector("impuesto")
                        Case 4
                            NewrowDestino.Item("texto11") = lector("nombresalon")
                            totEn_Mesas = totEn_Mesas + lector("total")
                            If lector("impuestoIncluido") = False Then totEn_Mesas = totEn_Mesas + lector("impuesto")
                    End Select
                End If
            Else
                If IsDBNull(lector("nummesa")) = True Then
                    If lector("Zona_Venta") = 100 Then
                        Principal.LocalizarCliente(bd, lector("cliente"), Zona)
                        If Zona <> "-1" Then NewrowDestino.Item("texto11") = Zona
                    Else
                        NewrowDestino.Item("Texto11") = "Barra"
                    End If
                Else
                    NewrowDestino.Item("Texto11") = lector("nummesa")
                End If
            End If


            If lector("Zona_Venta") = 101 Then
                NewrowDestino.Item("texto21") = "Entrada"
                NewrowDestino.Item("Texto11") = ""
            End If
            If lector("Zona_Venta") = 102 Then
                NewrowDestino.Item("texto21") = "Ropero"
                NewrowDestino.Item("Texto11") = ""
            End If
            If lector("Zona_Venta") = 0 Then
                NewrowDestino.Item("texto21") = "Cobro Parcial"
                NewrowDestino.Item("Texto11") = "CobroP"
            End If

            If lector("Zona_Venta") = -1 Then
                NewrowDestino.Item("texto21") = "Caja Rapida"
                NewrowDestino.Item("Texto11") = ""
            End If

            Descuento = Principal.obtenerDescuentoXNumero(bd, lector("Numero"))
            NewrowDestino.Item("Numerico4") = lector("descuento") + Descuento
            NewrowDestino.Item("FECHA3") = lector("hora")
            If lector("impuestoIncluido") = False Then
                NewrowDestino.Item("doble1") = lector("total") + lector("recargo") - lector("descuento") + lector("impuesto")
                NewrowDestino.Item("fecha4") = lector("Hora_Inicio")
                NewrowDestino.Item("Texto5") = Format(lector("fechaVenta"), "dd/MM/yyyy")
                NewrowDestino.Item("Numerico2") = CDbl(lector("total")) + lector("recargo") - CDbl(lector("descuento"))
                NewrowDestino.Item("Numerico3") = lector("recargo")
            Else
                NewrowDestino.Item("doble1") = lector("total") + lector("recargo") - lector("descuento")
                NewrowDestino.Item("fecha4") = lector("Hora_Inicio")
                NewrowDestino.Item("Texto5") = Format(lector("fechaVenta"), "dd/MM/yyyy")
                NewrowDestino.Item("Numerico2") = CDbl(lector("total")) - lector("impuesto") + lector("recargo") - CDbl(lector("descuento"))
                NewrowDestino.Item("Numerico3") = lector("recargo")
            End If
            nombreFP = Principal.obtenerNomFormaPagoXCodigo(bd, lector("pago"))
            NewrowDestino.Item("Texto4") = nombreFP
            DT.Rows.Add(NewrowDestino)
        End While

        ' Abonos also return num_factura, which is shown next to their own number. Their modoventa
        ' may be NULL, which is handled below.
        sql = "SELECT cabecera_abono.Numero, " & _
                       "cabecera_abono.num_factura, " & _
                       "cabecera_abono.Fecha, " & _
                       "cabecera_abono.Camarero, " & _
                       "cabecera_abono.Zona_Venta, " & _
                       "cabecera_abono.Total, " & _
                       "cabecera_abono.Pago, " & _
                       "cabecera_abono.Descuento, " & _
                       "cabecera_abono.Hora, " & _
                       "cabecera_abono.Codigo_Camarero, " & _
                       "cabecera_abono.Hora_Inicio, " & _
                       "cabecera_abono.Borrar, " & _
                       "cabecera_abono.Impuesto, " & _
                       "cabecera_abono.recargo, " & _
                       "cabecera_abono.impuestoincluido, " & _
                       "cabecera_abono.efectivo, " & _
                       "cabecera_abono.tarjeta, " & _
                       "cabecera_abono.cliente, " & _
                       "cabecera_abono.fechaventa, " & _
                       "mesas.NumMesa, " & _
                       "salones.nombre as NombreSalon, " & _
                       "cabecera_abono.modoventa " & _
                        " FROM (cabecera_abono LEFT JOIN mesas ON cabecera_abono.Mesa = mesas.codigo) LEFT JOIN salones ON cabecera_abono.Zona_Venta = salones.codigo " & _
                        " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# AND ((cabecera_abono.Borrar)=" & BorrarZona & ")"
        lector = bd.ConsultaBD_DataTableReader(sql)
        contg = 0
        While lector.Read = True

            Dim NewrowDestino As DataRow = DT.NewRow()
            ' Texto3 gets R for abonos. Numerico1 is set later, inside the sign-dependent branch,
            ' not here.
            NewrowDestino.Item("Texto3") = "R" 'abono, Rectificativo

            Dim Descuento As Double
            Dim nombreFP As String


            If Principal.modoCaja = 1 Then
                ' A NULL modoventa is treated as 0, so an abono without a mode is labelled Local.
                ' In modoCaja 1 its amount is also added to totBarra.
                Select Case CInt(IIf(IsDBNull(lector("modoventa")) = True, 0, lector("modoventa")))
                    Case 0
                        NewrowDestino.Item("texto21") = "Local"
                    Case 1
                        NewrowDestino.Item("texto21") = "Llevar"
                    Case 2
                        NewrowDestino.Item("texto21") = "Recogida"
                    Case 3
                        NewrowDestino.Item("texto21") = "A Domicilio"
                    Case 4
                        NewrowDestino.Item("texto21") = lector("nombresalon")
                End Select
            Else
                NewrowDestino.Item("texto21") = lector("nombresalon")
            End If

            NewrowDestino.Item("texto23") = lector("camarero")
            NewrowDestino.Item("texto22") = lector("Numero")
            ' texto10 joins the abono number and the factura it refers to, for example 7 / 42.
            NewrowDestino.Item("texto10") = lector("Numero") & " / " & lector("num_factura")

            If Principal.modoCaja = 1 Then
                If contg <> 1 Then

                    ' The abono total is added with its stored sign, so a negative abono lowers
                    ' the matching mode total.
                    Select Case CInt(IIf(IsDBNull(lector("modoventa")) = True, 0, lector("modoventa")))
                        Case 0
                            NewrowDestino.Item("texto11") = "Local"
                            totBarra = totBarra + lector("total")
                            If lector("impuestoIncluido") = False Then totBarra = totBarra + lector("impuesto")
                        Case 1
                            NewrowDestino.Item("texto11") = "Llevar"
                            totLlevar = totLlevar + lector("total")
                            If lector("impuestoIncluido") = False Then totLlevar = totLlevar + lector("impuesto")
                        Case 2
                            NewrowDestino.Item("texto11") = "Recogida"
                            totRecoger = totRecoger + lector("total")
                            If lector("impuestoIncluido") = False Then totRecoger = totRecoger + lector("impuesto")
                        Case 3
                            NewrowDestino.Item("texto11") = "A Domicilio"
                            totDomicilio = totDomicilio + lector("total")
                            If lector("impuestoIncluido") = False Then totDomicilio = totDomicilio + lector("impuesto")
                        Case 4
                            NewrowDestino.Item("texto11") = lector("nombresalon")
                            totEn_Mesas = totEn_Mesas + lector("total")
                            If lector("impuestoIncluido") = False Then totEn_Mesas = totEn_Mesas + lector("impuesto")
                    End Select
                End If
            Else
                If IsDBNull(lector("nummesa")) = True Then
                    If lector("Zona_Venta") = 100 Then
                        Principal.LocalizarCliente(bd, lector("cliente"), Zona)
                        If Zona <> "-1" Then NewrowDestino.Item("texto11") = Zona
                    Else
                        NewrowDestino.Item("Texto11") = "Barra"
                    End If
                Else
                    NewrowDestino.Item("Texto11") = lector("nummesa")
                End If

            End If


            If lector("Zona_Venta") = 101 Then
                NewrowDestino.Item("texto21") = "Entrada"
                NewrowDestino.Item("Texto11") = ""
            End If
            If lector("Zona_Venta") = 102 Then
                NewrowDestino.Item("texto21") = "Ropero"
                NewrowDestino.Item("Texto11") = ""
            End If
            If lector("Zona_Venta") = 0 Then
                NewrowDestino.Item("texto21") = "Cobro Parcial"
                NewrowDestino.Item("Texto11") = "CobroP"
            End If

            If lector("Zona_Venta") = -1 Then
                NewrowDestino.Item("texto21") = "Caja Rapida"
                NewrowDestino.Item("Texto11") = ""
            End If

            Descuento = Principal.obtenerDescuentoXNumero(bd, lector("Numero"))
            NewrowDestino.Item("Numerico4") = lector("descuento") + Descuento
            NewrowDestino.Item("FECHA3") = lector("hora")

            ' A positive total uses the same formulas as facturas. A zero or negative total takes
            ' the mirrored branch.
            If lector("total") > 0 Then
                If lector("impuestoIncluido") = False Then
                    NewrowDestino.Item("doble1") = lector("total") + lector("recargo") - lector("descuento") + lector("impuesto")
                    NewrowDestino.Item("fecha4") = lector("Hora_Inicio")
                    NewrowDestino.Item("Texto5") = Format(lector("fechaVenta"), "dd/MM/yyyy")
                    NewrowDestino.Item("Numerico2") = CDbl(lector("total")) + lector("recargo") - CDbl(lector("descuento"))
                    NewrowDestino.Item("Numerico3") = lector("recargo")
                Else
                    NewrowDestino.Item("doble1") = lector("total") + lector("recargo") - lector("descuento")
                    NewrowDestino.Item("fecha4") = lector("Hora_Inicio")
                    NewrowDestino.Item("Texto5") = Format(lector("fechaVenta"), "dd/MM/yyyy")
                    NewrowDestino.Item("Numerico2") = CDbl(lector("total")) - lector("impuesto") + lector("recargo") - CDbl(lector("descuento"))
                    NewrowDestino.Item("Numerico3") = lector("recargo")
                End If
                If IsDBNull(lector("impuesto")) = True Then
                    NewrowDestino.Item("Numerico1") = 0
                Else
                    NewrowDestino.Item("Numerico1") = lector("impuesto")
                End If
            Else
                ' im is the tax size without sign, so the mirrored formulas work whatever sign
                ' impuesto is stored with.
                Dim im As Double = Math.Abs(lector("impuesto"))
                If lector("impuestoIncluido") = False Then
                    ' recargo and descuento are applied with reversed signs, mirroring the
                    ' positive case. For example, total -100, recargo 5, descuento 10 and impuesto
                    ' -21 not included give doble1 -116 and Numerico2 -95.
                    NewrowDestino.Item("doble1") = lector("total") - lector("recargo") + lector("descuento") - im
                    NewrowDestino.Item("fecha4") = lector("Hora_Inicio")
                    NewrowDestino.Item("Texto5") = Format(lector("fechaVenta"), "dd/MM/yyyy")
                    NewrowDestino.Item("Numerico2") = CDbl(lector("total")) - lector("recargo") + CDbl(lector("descuento"))
                    NewrowDestino.Item("Numerico3") = lector("recargo")
                Else
                    NewrowDestino.Item("doble1") = lector("total") - lector("recargo") + lector("descuento")
                    NewrowDestino.Item("fecha4") = lector("Hora_Inicio")
                    NewrowDestino.Item("Texto5") = Format(lector("fechaVenta"), "dd/MM/yyyy")
                    ' With tax included, im is added back to get the base. For example, total -121
                    ' with impuesto -21 gives doble1 -121 and Numerico2 -100.
                    NewrowDestino.Item("Numerico2") = CDbl(lector("total")) + im - lector("recargo") + CDbl(lector("descuento"))
                    NewrowDestino.Item("Numerico3") = lector("recargo")
                End If
                ' im is a Double, so this test is false and Numerico1 receives -im, for example
                ' -21.
                If IsDBNull(im) = True Then
                    NewrowDestino.Item("Numerico1") = 0
                Else
                    NewrowDestino.Item("Numerico1") = -im
                End If
            End If


            nombreFP = Principal.obtenerNomFormaPagoXCodigo(bd, lector("pago"))
            NewrowDestino.Item("Texto4") = nombreFP
            DT.Rows.Add(NewrowDestino)
        End While

        ' Inserts every row added in the three loops. The UPDATE statements that follow depend on
        ' these rows already being in informes.
        da.Update(DT)


        ' The same expenses total goes on every row. Commas are turned into dots so a value like
        ' 12,5 is written as the SQL number 12.5.
        bdInformes.GrabacionBD("update informes set numerico5= " & Replace(TotalGastos, ",", "."))

        ' Single quotes are doubled so that names containing an apostrophe do not break the SQL
        ' literal.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Principal.Emp_Nombre, "'", "''") & "', " & _
                    "                    TEXTO34= '" & Replace(Principal.Emp_Dir, "'", "''") & "', " & _
                    "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " & _
                    "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
        ' When idiomaTrad is not CASTELLANO, each label goes through Principal.traducirTexto
        ' before being written to every row. Otherwise the Spanish text is written as is.
        If idiomaTrad.ToUpper <> "CASTELLANO" Then
            bdInformes.GrabacionBD("update informes set texto26='" & Replace(Principal.traducirTexto(bd, "Fecha"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto25='" & Replace(Principal.traducirTexto(bd, "Numero"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto22='" & Replace(Principal.traducirTexto(bd, "Mesa"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto27='" & Replace(Principal.traducirTexto(bd, "Hora Ap."), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto28='" & Replace(Principal.traducirTexto(bd, "Hora Cierre"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto29='" & Replace(Principal.traducirTexto(bd, "F. Pago"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto30='" & Replace(Principal.traducirTexto(bd, "Importe"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto31='" & Replace(Principal.traducirTexto(bd, "Impuesto"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto32='" & Replace(Principal.traducirTexto(bd, "Total"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto2='" & Replace(Principal.traducirTexto(bd, "Zona"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto23='" & Replace(Principal.traducirTexto(bd, "Descuento"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto24='" & Replace(Principal.traducirTexto(bd, "Recargo"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto13='" & Replace(Principal.traducirTexto(bd, "Totalizado por Forma de Pago"), "'", "''") & "'")
            ' The date after Desde and Hasta uses ToShortDateString, so it follows the current
            ' culture, unlike fecha1 and fecha2.
            bdInformes.GrabacionBD("update informes set texto14='" & Replace(Principal.traducirTexto(bd, "Desde"), "'", "''") & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & Replace(Principal.traducirTexto(bd, "Hasta"), "'", "''") & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & Replace(Principal.traducirTexto(bd, "Cantidad"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & Replace(Principal.traducirTexto(bd, "Ventas x Zonas Formato General"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto18='" & Replace(Principal.traducirTexto(bd, "Total Descuentos"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto19='" & Replace(Principal.traducirTexto(bd, "Total Recargos"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & Replace(Principal.traducirTexto(bd, "Total Gastos"), "'", "''") & "'")

        Else
            ' The Spanish branch writes the same columns as the translated branch, with fixed
            ' text.
            bdInformes.GrabacionBD("update informes set texto26='Fecha'")
            bdInformes.GrabacionBD("update informes set texto25='Numero'")
            bdInformes.GrabacionBD("update informes set texto22='Mesa'")
            bdInformes.GrabacionBD("update informes set texto27='Hora Ap.'")
            bdInformes.GrabacionBD("update informes set texto28='Hora Cierre'")
            bdInformes.GrabacionBD("update informes set texto29='F. Pago'")
            bdInformes.GrabacionBD("update informes set texto30='Importe'")
            bdInformes.GrabacionBD("update informes set texto31='Impuesto'")
            bdInformes.GrabacionBD("update informes set texto32='Total'")
            bdInformes.GrabacionBD("update informes set texto2='Zona'")
            bdInformes.GrabacionBD("update informes set texto23='Descuento'")
            bdInformes.GrabacionBD("update informes set texto24='Recargo'")
            bdInformes.GrabacionBD("update informes set texto13='Totalizado por Forma de Pago'")
            bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='Ventas x Zonas Formato General'")
            bdInformes.GrabacionBD("update informes set texto18='Total Descuentos'")
            bdInformes.GrabacionBD("update informes set texto19='Total Recargos'")
            bdInformes.GrabacionBD("update informes set texto16='Total Gastos'")
        End If

        ' Only modoCaja 1 gets the per-mode summary. FormatNumber gives two decimals with the
        ' current culture's separators, so a totBarra of 1234.5 shows as 1,234.50 under an English
        ' culture.
        If Principal.modoCaja = 1 Then
            bdInformes.GrabacionBD("update informes set texto35 = 'Consumidos en Local      " & FormatNumber(totBarra, 2) & "', " & _
                           "  texto34 = 'Para Llevar                         " & FormatNumber(totLlevar, 2) & "', " & _
                           "  texto33 = 'Recogidas en local              " & FormatNumber(totRecoger, 2) & "', " & _
                           "  texto32 = 'A domicilio                         " & FormatNumber(totDomicilio, 2) & "', " & _
                           " texto31 = 'Con Atencion en mesa                " & FormatNumber(totEn_Mesas, 2) & "'")
        End If

    End Sub

End Class
