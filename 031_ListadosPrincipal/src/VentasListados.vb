' Builds the rows of a sales report by payment method in the informes table, from invoice, ticket
' and credit-note headers in the period desde to hasta. informes is emptied first. When HaMigrado
' is set and the period starts early enough, a Listados_Caja_Ventas.Ventas object is run for the
' stretch ending at FinTramoMigrado. Anything it leaves in informes is loaded by Fill and kept,
' because only rows added here are inserted. Each header becomes one staged DataRow, or two for a
' cash-and-card split, and all of them are inserted at once. Bulk UPDATE statements then stamp
' every row with expenses, company data, the date range and column captions.
Imports System.Data.OleDb
Imports System.Net.Mail


Partial Public Class Ventas

    ''' <summary>
    ''' Reads its inputs from class or module members: the connections bd and bdInformes, desde and
    ''' hasta, formatoFecha, modoCaja, tiendaSel and idiomaTrad. It returns nothing and leaves the
    ''' report data in informes.
    ''' </summary>
    Private Sub CrearListadoVentasXFormasPago()
        ' rellenar el DataSet.
        Dim SQL As String = ""
        ' One reader is reused for every query in turn. Each document loop closes it before the
        ' next query replaces it.
        Dim registro As DataTableReader
        Dim totalTarjeta As Double = 0
        Dim totalEfectivo As Double = 0
        Dim TotalVentas As Double = 0
        Dim TotalCaja As Double = 0
        Dim TotalGastos As Double = 0
        Dim TotalRetirada As Double = 0
        Dim TotalTickets As Double = 0
        Dim TotalSalidasCajon As Long = 0
        ' Declared once for the whole method and never cleared between documents or between the
        ' three loops.
        Dim NombreCliente As String = ""
        Dim veces As Integer = 0

        '   primero hacemos la select a la tabla informes

        bdInformes.GrabacionBD("Delete from informes")


        ' informes was emptied just above. Whatever the older-range pass writes therefore survives
        ' and is picked up by the Fill below; moving the delete after this block would wipe it.
        If HaMigrado Then
            ' The older pass runs only when the period starts three months or more before
            ' fechaMigracion. A start exactly three months earlier qualifies; one day later does
            ' not.
            If desde <= fechaMigracion.AddMonths(-3) Then
                ' Gets the same connections, the period start and FinTramoMigrado as its end, plus
                ' fixed -1, empty-string and False options. Its continuar flag decides whether its
                ' report method is called.
                Dim g As New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                If g.continuar Then
                    Call g.CrearListadoVentasXFormasPago()
                End If
            End If
        End If


        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        ' The command builder derives the INSERT from the SELECT's schema. Passing True names its
        ' parameters after the columns.
        Dim cb As New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        ' Fill gives dt the informes columns that NewRow needs, plus any rows already there. Those
        ' rows come back Unchanged, so the Update at the end inserts only rows added in this
        ' method.
        da.Fill(dt)
        Dim registroInforme As DataRow

        '   ahora, hacemos ls SELECT DE LAS TABLAS DE CABECERAS DE FACTURAs,
        '   y de tiques
        SQL = "SELECT cabecera_factura.Numero, " & _
                "       cabecera_factura.Fecha, " & _
                "       cabecera_factura.Camarero, " & _
                "       cabecera_factura.Zona_Venta, " & _
                "       cabecera_factura.Total, " & _
                "       cabecera_factura.Pago, " & _
                "       cabecera_factura.Descuento, " & _
                "       cabecera_factura.Hora, " & _
                "       cabecera_factura.Codigo_Camarero, " & _
                "       cabecera_factura.Hora_Inicio, " & _
                "       cabecera_factura.Borrar, " & _
                "       cabecera_factura.Impuesto, " & _
                "       cabecera_factura.recargo, " & _
                "       cabecera_factura.impuestoincluido, " & _
                "       cabecera_factura.efectivo, " & _
                "       cabecera_factura.tarjeta, " & _
                "       cabecera_factura.cliente, " & _
                "       cabecera_factura.fechaventa, " & _
                "       cabecera_factura.numcierre, " & _
                "       mesas.NumMesa, " & _
                "       salones.nombre as NombreSalon, " & _
                "       cabecera_Factura.modoventa " & _
                " FROM (cabecera_factura LEFT JOIN mesas ON cabecera_factura.Mesa = mesas.codigo)" & _
                " LEFT JOIN salones ON cabecera_factura.Zona_Venta = salones.codigo " & _
                " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# AND ((cabecera_factura.Borrar)=0)" & _
                " order by cabecera_factura.Numero"

        ' The query keeps headers whose fechaventa lies between desde and hasta inclusive and
        ' whose Borrar is 0, with the dates inlined as #...# literals in formatoFecha. The LEFT
        ' JOINs keep documents with no table or zone, and those get a null NumMesa.
        registro = bd.ConsultaBD_DataTableReader(SQL)

        ' Each invoice header yields one row, or two when it is split between cash and card.
        Do While registro.Read()

            registroInforme = dt.NewRow()
            ' texto3 marks the document type: F for invoices here, T for tickets and R for credit
            ' notes further down.
            registroInforme("texto3") = "F"


            ' A null tax is stored as 0. The split branch below may write Numerico2 again.
            If IsDBNull(registro("impuesto")) Then
                registroInforme("Numerico2") = 0
            Else
                registroInforme("Numerico2") = registro("impuesto")
            End If


            ' texto23 gets the waiter's name.
            registroInforme("texto23") = registro("camarero")
            ' The number is converted to Long before going into the text column texto10, so it is
            ' written without decimals.
            registroInforme("texto10") = CLng((registro("Numero")))
            ' A document with no closing number gets -1 in numerico18.
            registroInforme("numerico18") = IIf(IsDBNull(registro("numcierre")), -1, registro("numcierre"))
            ' When modoCaja is 1, texto11 shows the sale mode: 0 Local, 1 Llevar, 2 Recogida, 3 A
            ' Domicilio. Any other value leaves texto11 unset.
            If modoCaja = 1 Then
                Select Case registro("modoventa")
                    Case 0
                        registroInforme("texto11") = "Local"
                    Case 1
                        registroInforme("texto11") = "Llevar"
                    Case 2
                        registroInforme("texto11") = "Recogida"
                    Case 3
                        registroInforme("texto11") = "A Domicilio"
                End Select
            Else
                ' la mesa, sera o el nombre o el numero.
                If registro("nummesa").ToString = "" Or IsDBNull(registro("nummesa").ToString) Then
                    ' With no table, zone 100 shows the customer's name and any other zone shows
                    ' Barra. A name of "-1" leaves texto11 unset.
                    If registro("Zona_Venta") = 100 Then
                        ' es llevar.
                        Call LocalizarCliente(bd, CInt(registro("cliente")), NombreCliente)
                        If NombreCliente <> "-1" Then
                            registroInforme("texto11") = NombreCliente
                        End If

                    Else
                        registroInforme("texto11") = "Barra"
                    End If
                Else
                    ' With a table, texto11 shows its NumMesa.
                    registroInforme("texto11") = registro("nummesa")
                End If
            End If
            ' Zone 0 replaces whatever texto11 got above, in either modoCaja, with CobroP.
            If registro("Zona_Venta") = 0 Then registroInforme("texto11") = "CobroP"

            Dim descuentoLinea As Double = 0
            ' The extra discount found by document number is added to the header discount. A
            ' header discount of 5 and a lookup of 2 give Numerico4 = 7. The same lookup, by
            ' number only, is used for tickets and credit notes.
            descuentoLinea = obtenerDescuentoXNumero(bd, registro("Numero"))
            registroInforme("Numerico4") = registro("descuento") + descuentoLinea

            ' FECHA3 takes hora; fecha4 further down takes Hora_Inicio.
            registroInforme("FECHA3") = registro("hora")

            ' Tax excluded: doble1 is total - descuento + recargo, and Numerico1 adds the tax.
            ' Total 100, descuento 10, recargo 5 and impuesto 21 give doble1 95 and Numerico1 116.
            If registro("impuestoIncluido") = False Then
                ' Resume Next covers only the doble1 assignment: if the arithmetic throws on a
                ' null field, doble1 stays unset and the row goes on. On Error GoTo 0 restores
                ' normal errors before Numerico1 is computed.
                On Error Resume Next
                registroInforme("doble1") = registro("total") - CDbl(registro("descuento")) + registro("recargo")
                On Error GoTo 0
                registroInforme("fecha4") = registro("Hora_Inicio")
                ' Texto5 is a fixed dd/MM/yyyy string, whatever the current culture.
                registroInforme("Texto5") = Format(registro("fechaVenta"), "dd/MM/yyyy")
                registroInforme("Numerico1") = CDbl(registro("total") - registro("descuento")) + registro("recargo") + registro("impuesto")
                registroInforme("Numerico3") = registro("recargo")
            Else
                ' Tax included: total already carries the tax, so doble1 subtracts it and
                ' Numerico1 does not add it. Total 121 and impuesto 21 with no discount or
                ' surcharge give doble1 100 and Numerico1 121.
                On Error Resume Next
                registroInforme("doble1") = registro("total") - registro("impuesto") - CDbl(registro("descuento")) + registro("recargo")
                On Error GoTo 0
                registroInforme("fecha4") = registro("Hora_Inicio")
                registroInforme("Texto5") = Format(registro("fechaVenta"), "dd/MM/yyyy")
                registroInforme("Numerico1") = CDbl(registro("total") - registro("descuento")) + registro("recargo")
                registroInforme("Numerico3") = registro("recargo")
            End If

            ' If either the cash or the card amount is 0, the document gets one row. Only when
            ' both are non-zero is it split, and then only for Pago 1; a mixed payment with any
            ' other Pago code adds no row.
            If registro("efectivo") = 0 Or registro("tarjeta") = 0 Then
                ' Pago 0 leaves texto21 and Texto4 empty. Otherwise the method name is looked up
                ' from the code and shown in both.
                If registro("Pago") <> 0 Then

                    Dim nomFP As String
                    nomFP = obtenerNomFormaPagoXCodigo(bd, registro("pago"))
                    registroInforme("texto21") = nomFP
                    registroInforme("Texto4") = nomFP

                End If
                ' The row is added whether or not a payment name was set.
                dt.Rows.Add(registroInforme)
            Else

                ' Split branch: the row built so far becomes the cash row, and a fresh row is then
                ' built for the card share.
                If registro("pago") = 1 Then
                    ' calculamos el total para sacar el descuento.
                    Dim totalFac As Double = CDbl(registro("total") - registro("descuento")) + registro("recargo")
                    If registro("impuestoIncluido") = False Then
                        totalFac += registro("impuesto")
                    End If
                    ' Tax, surcharge and the full discount (header plus line) are read as Double
                    ' for the cash row.
                    Dim impuesto As Double = CDbl(registro("impuesto"))
                    Dim recargo As Double = CDbl(registro("recargo"))
                    Dim descu As Double = CDbl(registro("descuento") + descuentoLinea)

                    ' texto21 and Texto4 both carry the payment label, fixed to Contado for the
                    ' cash share.
                    registroInforme("texto21") = "Contado"
                    registroInforme("Texto4") = "Contado"
                    If IsDBNull(registro("impuesto")) Then
                        registroInforme("Numerico2") = 0
                    Else
                        registroInforme("Numerico2") = impuesto
                    End If
                    ' The cash row carries the full discount, header plus line.
                    registroInforme("Numerico4") = descu
                    registroInforme("Numerico3") = recargo

                    ' Resume Next spans both assignments below, so a throw on doble1 still lets
                    ' Numerico1 run.
                    On Error Resume Next

                    If registro("impuestoIncluido") = False Then
                        ' Tax excluded, the cash row carries the whole tax. Efectivo 60, impuesto
                        ' 21 and no discount or surcharge give doble1 60 and Numerico1 81.
                        registroInforme("doble1") = registro("efectivo") + registroInforme("Numerico3") - registroInforme("Numerico4")
                        registroInforme("Numerico1") = registro("efectivo") + registroInforme("Numerico3") - descu + registroInforme("numerico2")
                    Else
                        ' Tax included, the whole tax is taken out of doble1. Efectivo 60,
                        ' impuesto 21 and no discount or surcharge give doble1 39 and Numerico1
                        ' 60.
                        registroInforme("doble1") = registro("efectivo") - registroInforme("Numerico2") + registroInforme("Numerico3") - registroInforme("Numerico4")
                        registroInforme("Numerico1") = registro("efectivo") + registroInforme("Numerico3") - registroInforme("Numerico4")
                    End If

                    On Error GoTo 0
                    dt.Rows.Add(registroInforme)

                    ' Second row for the same invoice. NewRow starts blank, so every document
                    ' column is filled again.
                    registroInforme = dt.NewRow()
                    registroInforme("texto3") = "F"

                    If IsDBNull(registro("impuesto")) Then
                        registroInforme("Numerico2") = 0
                    Else
                        registroInforme("Numerico2") = registro("impuesto")
                    End If

                    registroInforme("texto23") = registro("camarero")
                    registroInforme("texto10") = CLng((registro("Numero")))
                    registroInforme("numerico18") = IIf(IsDBNull(registro("numcierre")), -1, registro("numcierre"))

                    ' The document columns repeat the first row's logic, so both rows carry the
                    ' same number, label and closing number.
                    If modoCaja = 1 Then
                        Select Case registro("modoventa")
                            Case 0
                                registroInforme("texto11") = "Local"
                            Case 1
                                registroInforme("texto11") = "Llevar"
                            Case 2
                                registroInforme("texto11") = "Recogida"
                            Case 3
                                registroInforme("texto11") = "A Domicilio"
                        End Select
                    Else
                        ' la mesa, sera o el nombre o el numero.
                        If registro("nummesa").ToString = "" Or IsDBNull(registro("nummesa").ToString) Then
                            If registro("Zona_Venta") = 100 Then
                                ' es llevar.
                                Call LocalizarCliente(bd, CInt(registro("cliente")), NombreCliente)
                                If NombreCliente <> "-1" Then
                                    registroInforme("texto11") = NombreCliente
                                End If


                            Else
                                registroInforme("texto11") = "Barra"
                            End If
                        Else
                            registroInforme("texto11") = registro("nummesa")
                        End If

                    End If
                    If registro("Zona_Venta") = 0 Then registroInforme("texto11") = "CobroP"

                    registroInforme("Numerico4") = registro("descuento")

                    registroInforme("FECHA3") = registro("hora")


                    On Error Resume Next
                    If registro("impuestoIncluido") = False Then
                        ' doble1 is set here from the total and then set again from the card
                        ' amount further down.
                        registroInforme("doble1") = registro("total")
                    Else
                        registroInforme("doble1") = registro("total") - registro("impuesto")
                    End If
                    On Error GoTo 0

                    registroInforme("fecha4") = registro("Hora_Inicio")
                    registroInforme("Texto5") = Format(registro("fechaVenta"), "dd/MM/yyyy")

                    registroInforme("Numerico3") = registro("recargo")


                    ' The card row shows Tarjeta and uses the card amount for both doble1 and
                    ' Numerico1. Its tax, discount and surcharge are all zeroed, so for invoices
                    ' they sit only on the cash row.
                    registroInforme("texto21") = "Tarjeta"
                    registroInforme("Texto4") = "Tarjeta"
                    registroInforme("Numerico1") = registro("tarjeta")
                    If IsDBNull(registro("impuesto")) Then
                        registroInforme("Numerico2") = 0
                    Else
                        registroInforme("Numerico2") = 0

                    End If
                    registroInforme("Numerico4") = 0
                    registroInforme("Numerico3") = 0

                    On Error Resume Next
                    If registro("impuestoIncluido") = False Then
                        registroInforme("doble1") = registro("tarjeta")
                        registroInforme("Numerico1") = registro("tarjeta")
                    Else
                        registroInforme("doble1") = registro("tarjeta")
                        registroInforme("Numerico1") = registro("tarjeta")
                    End If
                    On Error GoTo 0

                    ' The card row is added right after the cash row of the same invoice.
                    dt.Rows.Add(registroInforme)

                End If

            End If

        Loop
        ' Closed before the ticket query replaces the reader.
        registro.Close()

        ' ahora, hacemos ls SELECT DE LAS TABLAS DE BOLETAS
        SQL = "SELECT cabecera_boleta.Numero, " & _
                "       cabecera_boleta.Fecha, " & _
                "       cabecera_boleta.Camarero, " & _
                "       cabecera_boleta.Zona_Venta, " & _
                "       cabecera_boleta.Total, " & _
                "       cabecera_boleta.Pago, " & _
                "       cabecera_boleta.Descuento, " & _
                "       cabecera_boleta.Hora, " & _
                "       cabecera_boleta.Codigo_Camarero, " & _
                "       cabecera_boleta.Hora_Inicio, " & _
                "       cabecera_boleta.Borrar, " & _
                "       cabecera_boleta.Impuesto, " & _
                "       cabecera_boleta.recargo, " & _
                "       cabecera_boleta.impuestoincluido, " & _
                "       cabecera_boleta.efectivo, " & _
                "       cabecera_boleta.tarjeta, " & _
                "       cabecera_boleta.cliente, " & _
                "       cabecera_boleta.fechaventa, " & _
                "       cabecera_boleta.numcierre, " & _
                "       mesas.NumMesa, " & _
                "       salones.nombre as NombreSalon, " & _
                "       cabecera_boleta.modoventa " & _
                " FROM (cabecera_boleta LEFT JOIN mesas ON cabecera_boleta.Mesa = mesas.codigo)" & _
                " LEFT JOIN salones ON cabecera_boleta.Zona_Venta = salones.codigo " & _
                " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# AND ((cabecera_boleta.Borrar)=0)" & _
                " order by cabecera_boleta.Numero"

        ' Same date and Borrar filter and the same joins as for invoices, over cabecera_boleta.
        registro = bd.ConsultaBD_DataTableReader(SQL)

        ' Tickets follow the invoice logic except in the split, where the tax is shared between
        ' cash and card in proportion to each amount.
        Do While registro.Read()

            registroInforme = dt.NewRow()
            ' T marks a ticket row.
            registroInforme("texto3") = "T"

            If IsDBNull(registro("impuesto")) Then
                registroInforme("Numerico2") = 0
            Else
                registroInforme("Numerico2") = registro("impuesto")
            End If
            registroInforme("texto23") = registro("camarero")
            registroInforme("texto10") = CLng((registro("Numero")))
            registroInforme("numerico18") = IIf(IsDBNull(registro("numcierre")), -1, registro("numcierre"))
            If modoCaja = 1 Then
                Select Case registro("modoventa")
                    Case 0
                        registroInforme("texto11") = "Local"
                    Case 1
                        registroInforme("texto11") = "Llevar"
                    Case 2
                        registroInforme("texto11") = "Recogida"
                    Case 3
                        registroInforme("texto11") = "A Domicilio"
                End Select
            Else
                ' la mesa, sera o el nombre o el numero.
                If registro("nummesa").ToString = "" Or IsDBNull(registro("nummesa").ToString) Then
                    If registro("Zona_Venta") = 100 Then
                        ' es llevar.
                        Call LocalizarCliente(bd, CInt(registro("cliente")), NombreCliente)
                        If NombreCliente <> "-1" Then
                            registroInforme("texto11") = NombreCliente
                        End If

                    Else
                        registroInforme("texto11") = "Barra"
                    End If
                Else
                    registroInforme("texto11") = registro("nummesa")
                End If

            End If
            If registro("Zona_Venta") = 0 Then registroInforme("texto11") = "CobroP"

            Dim descuentoLinea As Double = 0
            ' Same line-discount lookup by number as for invoices.
            descuentoLinea = obtenerDescuentoXNumero(bd, registro("Numero"))
            registroInforme("Numerico4") = registro("descuento") + descuentoLinea

            registroInforme("FECHA3") = registro("hora")

            ' Tax excluded: same formulas as for invoices. Total 100, descuento 10, recargo 5 and
            ' impuesto 21 give doble1 95 and Numerico1 116.
            If registro("impuestoIncluido") = False Then
                On Error Resume Next
                registroInforme("doble1") = registro("total") - CDbl(registro("descuento")) + registro("recargo")
                On Error GoTo 0
                registroInforme("fecha4") = registro("Hora_Inicio")
                registroInforme("Texto5") = Format(registro("fechaVenta"), "dd/MM/yyyy")
                registroInforme("Numerico1") = CDbl(registro("total") - registro("descuento")) + registro("recargo") + registro("impuesto")
                registroInforme("Numerico3") = registro("recargo")
            Else
                On Error Resume Next
                ' For tickets with tax included, doble1 is total minus tax and discount plus
                ' surcharge: total 100 and tax 19 with no discount or surcharge give 81.
                registroInforme("doble1") = registro("total") - registro("impuesto") - CDbl(registro("descuento")) + registro("recargo")
                On Error GoTo 0
                registroInforme("fecha4") = registro("Hora_Inicio")
                registroInforme("Texto5") = Format(registro("fechaVenta"), "dd/MM/yyyy")
                registroInforme("Numerico1") = CDbl(registro("total") - registro("descuento")) + registro("recargo")
                registroInforme("Numerico3") = registro("recargo")
            End If


            ' Same one-row-or-split rule as for invoices.
            If registro("efectivo") = 0 Or registro("tarjeta") = 0 Then
                If registro("Pago") <> 0 Then
                    Dim nomFP As String
                    nomFP = obtenerNomFormaPagoXCodigo(bd, registro("pago"))
                    registroInforme("texto21") = nomFP
                    registroInforme("Texto4") = nomFP
                End If
                dt.Rows.Add(registroInforme)
            Else

                If registro("pago") = 1 Then
                    ' totalFac is the gross ticket amount used to divide the tax: total -
                    ' descuento + recargo, plus impuesto when tax is excluded. Total 100 with
                    ' impuesto 21 and no discount or surcharge gives 121.
                    Dim totalFac As Double = CDbl(registro("total") - registro("descuento")) + registro("recargo")
                    If registro("impuestoIncluido") = False Then
                        totalFac += registro("impuesto")
                    End If
                    Dim impuesto As Double = CDbl(registro("impuesto"))
                    Dim recargo As Double = CDbl(registro("recargo"))
                    ' descu includes the line discount, and only the cash share is reduced by it.
                    Dim descu As Double = CDbl(registro("descuento") + descuentoLinea)

                    registroInforme("texto21") = "Contado"
                    registroInforme("Texto4") = "Contado"

                    registroInforme("Numerico1") = registro("efectivo")

                    If IsDBNull(registro("impuesto")) Then
                        registroInforme("Numerico2") = 0
                    Else
                        ' Cash share of the tax. With totalFac 121, impuesto 21, efectivo 60.5 and
                        ' descu 0 it is 60.5 × 21 / 121 = 10.5.
                        registroInforme("Numerico2") = (registro("efectivo") - descu) * impuesto / totalFac
                    End If
                    registroInforme("Numerico4") = descu
                    registroInforme("Numerico3") = recargo

                    On Error Resume Next
                    ' Tax excluded, the cash row adds its tax share back: in the example above,
                    ' doble1 is 60.5 and Numerico1 is 71.
                    If registro("impuestoIncluido") = False Then
                        registroInforme("doble1") = registro("efectivo") + registroInforme("Numerico3") - registroInforme("Numerico4")
                        registroInforme("Numerico1") = registro("efectivo") + registroInforme("Numerico3") - descu + registroInforme("numerico2")
                    Else
                        ' Tax included, the share comes out of doble1. With total 121, tax 21,
                        ' efectivo 60.5 and share 10.5, doble1 is 50 and Numerico1 is 60.5.
                        registroInforme("doble1") = registro("efectivo") - registroInforme("Numerico2") + registroInforme("Numerico3") - registroInforme("Numerico4")
                        registroInforme("Numerico1") = registro("efectivo") + registroInforme("Numerico3") - registroInforme("Numerico4")
                    End If

                    On Error GoTo 0

                    dt.Rows.Add(registroInforme)

                    ' Second row for the same ticket, refilled from a blank NewRow.
                    registroInforme = dt.NewRow()
                    registroInforme("texto3") = "T"
                    If IsDBNull(registro("impuesto")) Then
                        registroInforme("Numerico2") = 0
                    Else
                        registroInforme("Numerico2") = registro("impuesto")
                    End If
                    registroInforme("texto23") = registro("camarero")
                    registroInforme("texto10") = CLng((registro("Numero")))
                    registroInforme("numerico18") = IIf(IsDBNull(registro("numcierre")), -1, registro("numcierre"))
                    If modoCaja = 1 Then
                        Select Case registro("modoventa")
                            Case 0
                                registroInforme("texto11") = "Local"
                            Case 1
                                registroInforme("texto11") = "Llevar"
                            Case 2
                                registroInforme("texto11") = "Recogida"
                            Case 3
                                registroInforme("texto11") = "A Domicilio"
                        End Select
                    Else
                        ' la mesa, sera o el nombre o el numero.
                        If registro("nummesa").ToString = "" Or IsDBNull(registro("nummesa").ToString) Then
                            If registro("Zona_Venta") = 100 Then
                                ' es llevar.
                                Call LocalizarCliente(bd, CInt(registro("cliente")), NombreCliente)
                                If NombreCliente <> "-1" Then
                                    registroInforme("texto11") = NombreCliente
                                End If

                            Else
                                registroInforme("texto11") = "Barra"
                            End If
                        Else
                            registroInforme("texto11") = registro("nummesa")
                        End If

                    End If

                    ' Zone 0 again overrides texto11 with CobroP.
                    If registro("Zona_Venta") = 0 Then registroInforme("texto11") = "CobroP"

                    registroInforme("Numerico4") = registro("descuento")

                    registroInforme("FECHA3") = registro("hora")

                    On Error Resume Next
                    If registro("impuestoIncluido") = False Then
                        registroInforme("doble1") = registro("total")
                    Else
                        registroInforme("doble1") = registro("total") - registro("impuesto")
                    End If
                    On Error GoTo 0

                    ' Opening hour and fixed-format sale date, as on the cash row.
                    registroInforme("fecha4") = registro("Hora_Inicio")
                    registroInforme("Texto5") = Format(registro("fechaVenta"), "dd/MM/yyyy")

                    registroInforme("Numerico1") = registro("total") - registro("descuento")
                    registroInforme("Numerico3") = registro("recargo")

                    registroInforme("texto21") = "Tarjeta"
                    registroInforme("Texto4") = "Tarjeta"
                    registroInforme("Numerico1") = registro("tarjeta")
                    If IsDBNull(registro("impuesto")) Then
                        registroInforme("Numerico2") = 0
                    Else
                        ' Card share of the tax, taken from the card amount with no discount.
                        ' Tarjeta 60.5, impuesto 21 and totalFac 121 give 10.5, so with no
                        ' discount the two shares add up to the full 21.
                        registroInforme("Numerico2") = (registro("tarjeta") * impuesto) / totalFac
                    End If

                    ' Discount and surcharge are zeroed on the card row, so they appear once, on
                    ' the cash row.
                    registroInforme("Numerico4") = 0
                    registroInforme("Numerico3") = 0

                    On Error Resume Next
                    ' Tax excluded, the card row adds its share: 60.5 + 10.5 = 71 in Numerico1.
                    ' Tax included, doble1 takes it out: 60.5 - 10.5 = 50.
                    If registro("impuestoIncluido") = False Then
                        registroInforme("doble1") = registro("tarjeta") + registroInforme("Numerico3") - registroInforme("Numerico4")
                        registroInforme("Numerico1") = registro("tarjeta") + registroInforme("Numerico3") - registroInforme("Numerico4") + registroInforme("numerico2")
                    Else
                        registroInforme("doble1") = registro("tarjeta") - registroInforme("Numerico2") + registroInforme("Numerico3") - registroInforme("Numerico4")
                        registroInforme("Numerico1") = registro("tarjeta") + registroInforme("Numerico3") - registroInforme("Numerico4")
                    End If

                    On Error GoTo 0

                    dt.Rows.Add(registroInforme)

                End If
            End If

        Loop
        ' Closed before the credit-note query replaces the reader.
        registro.Close()

        ' ahora, hacemos ls SELECT DE LAS TABLAS DE ABONOS
        SQL = "SELECT cabecera_abono.Numero, " & _
                "       cabecera_abono.Num_factura, " & _
                "       cabecera_abono.Fecha, " & _
                "       cabecera_abono.Camarero, " & _
                "       cabecera_abono.Zona_Venta, " & _
                "       cabecera_abono.Total, " & _
                "       cabecera_abono.Pago, " & _
                "       cabecera_abono.Descuento, " & _
                "       cabecera_abono.Hora, " & _
                "       cabecera_abono.Codigo_Camarero, " & _
                "       cabecera_abono.Hora_Inicio, " & _
                "       cabecera_abono.Borrar, " & _
                "       cabecera_abono.Impuesto, " & _
                "       cabecera_abono.recargo, " & _
                "       cabecera_abono.impuestoincluido, " & _
                "       cabecera_abono.efectivo, " & _
                "       cabecera_abono.tarjeta, " & _
                "       cabecera_abono.cliente, " & _
                "       cabecera_abono.fechaventa, " & _
                "       cabecera_abono.numcierre, " & _
                "       mesas.NumMesa, " & _
                "       salones.nombre as NombreSalon, " & _
                "       cabecera_abono.modoventa " & _
                " FROM (cabecera_abono LEFT JOIN mesas ON cabecera_abono.Mesa = mesas.codigo)" & _
                " LEFT JOIN salones ON cabecera_abono.Zona_Venta = salones.codigo " & _
                " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# AND ((cabecera_abono.Borrar)=0)" & _
                " order by cabecera_abono.Numero"

        ' Same filter and joins over cabecera_abono, with Num_factura added.
        registro = bd.ConsultaBD_DataTableReader(SQL)

        ' Credit notes follow the ticket logic, with separate formulas when the total is zero or
        ' negative.
        Do While registro.Read()

            registroInforme = dt.NewRow()
            ' R marks a credit-note row.
            registroInforme("texto3") = "R"

            registroInforme("texto23") = registro("camarero")
            ' texto10 shows the credit-note number and the invoice it refers to, as "Numero /
            ' num_factura".
            registroInforme("texto10") = CLng((registro("Numero"))) & " / " & registro("num_factura")
            registroInforme("numerico18") = IIf(IsDBNull(registro("numcierre")), -1, registro("numcierre"))

            If modoCaja = 1 Then
                ' Here a null modoventa is read as 0, so it shows Local.
                Select Case CInt(IIf(IsDBNull(registro("modoventa")), 0, registro("modoventa")))
                    Case 0
                        registroInforme("texto11") = "Local"
                    Case 1
                        registroInforme("texto11") = "Llevar"
                    Case 2
                        registroInforme("texto11") = "Recogida"
                    Case 3
                        registroInforme("texto11") = "A Domicilio"
                End Select
            Else
                ' la mesa, sera o el nombre o el numero.
                If registro("nummesa").ToString = "" Or IsDBNull(registro("nummesa").ToString) Then
                    If registro("Zona_Venta") = 100 Then
                        ' es llevar.
                        Call LocalizarCliente(bd, CInt(registro("cliente")), NombreCliente)
                        If NombreCliente <> "-1" Then
                            registroInforme("texto11") = NombreCliente
                        End If

                    Else
                        registroInforme("texto11") = "Barra"
                    End If
                Else
                    registroInforme("texto11") = registro("nummesa")
                End If

            End If
            If registro("Zona_Venta") = 0 Then registroInforme("texto11") = "CobroP"

            Dim descuentoLinea As Double = 0
            descuentoLinea = obtenerDescuentoXNumero(bd, registro("Numero"))
            registroInforme("Numerico4") = registro("descuento") + descuentoLinea

            registroInforme("FECHA3") = registro("hora")


            If registro("impuestoIncluido") = False Then
                ' A positive total uses the invoice formulas. A zero or negative total takes the
                ' tax as its absolute value and stores it negated, and discount and surcharge
                ' enter with the opposite sign.
                If registro("total") > 0 Then

                    ' Resume Next here covers both doble1 and Numerico1.
                    On Error Resume Next
                    registroInforme("doble1") = registro("total") - CDbl(registro("descuento")) + registro("recargo")
                    registroInforme("Numerico1") = CDbl(registro("total") - registro("descuento")) + registro("recargo") + registro("impuesto")
                    On Error GoTo 0

                    If IsDBNull(registro("impuesto")) Then
                        registroInforme("Numerico2") = 0
                    Else
                        registroInforme("Numerico2") = registro("impuesto")
                    End If
                Else
                    ' Tax excluded, non-positive total: total -100, descuento 10, recargo 0 and
                    ' impuesto 21 or -21 give doble1 -90, Numerico1 -111 and Numerico2 -21.
                    Dim impues As Double = Math.Abs(registro("impuesto"))

                    On Error Resume Next
                    registroInforme("doble1") = registro("total") + CDbl(registro("descuento")) - registro("recargo")
                    registroInforme("Numerico1") = CDbl(registro("total") + registro("descuento")) - registro("recargo") - impues
                    On Error GoTo 0
                    If IsDBNull(impues) Then
                        registroInforme("Numerico2") = 0
                    Else
                        registroInforme("Numerico2") = -impues
                    End If

                End If
                registroInforme("fecha4") = registro("Hora_Inicio")
                registroInforme("Texto5") = Format(registro("fechaVenta"), "dd/MM/yyyy")
                registroInforme("Numerico3") = registro("recargo")
            Else

                ' Tax included, positive total: same formulas as for invoices.
                If registro("total") > 0 Then
                    On Error Resume Next
                    registroInforme("doble1") = registro("total") - registro("impuesto") - CDbl(registro("descuento")) + registro("recargo")
                    registroInforme("Numerico1") = CDbl(registro("total") - registro("descuento")) + registro("recargo")
                    On Error GoTo 0
                    If IsDBNull(registro("impuesto")) Then
                        registroInforme("Numerico2") = 0
                    Else
                        registroInforme("Numerico2") = registro("impuesto")
                    End If
                Else
                    ' Tax included, non-positive total: total -121, impuesto 21 and no discount or
                    ' surcharge give doble1 -100, Numerico1 -121 and Numerico2 -21.
                    Dim impues As Double = Math.Abs(registro("impuesto"))

                    On Error Resume Next
                    registroInforme("doble1") = registro("total") + impues + CDbl(registro("descuento")) - registro("recargo")
                    registroInforme("Numerico1") = CDbl(registro("total") + CDbl(registro("descuento"))) - registro("recargo")
                    On Error GoTo 0


                    If IsDBNull(impues) Then
                        registroInforme("Numerico2") = 0
                    Else
                        registroInforme("Numerico2") = -impues
                    End If

                End If

                registroInforme("fecha4") = registro("Hora_Inicio")
                registroInforme("Texto5") = Format(registro("fechaVenta"), "dd/MM/yyyy")
                registroInforme("Numerico3") = registro("recargo")
            End If

            ' Same one-row-or-split rule as for invoices and tickets.
            If registro("efectivo") = 0 Or registro("tarjeta") = 0 Then
                If registro("Pago") <> 0 Then
                    Dim nomFP As String
                    nomFP = obtenerNomFormaPagoXCodigo(bd, registro("pago"))
                    registroInforme("texto21") = nomFP
                    registroInforme("Texto4") = nomFP
                End If
                dt.Rows.Add(registroInforme)
            Else


                If registro("pago") = 1 Then
                    ' calculamos el total para sacar el descuento.
                    Dim totalFac As Double = CDbl(registro("total") - registro("descuento")) + registro("recargo")
                    If registro("impuestoIncluido") = False Then
                        totalFac += registro("impuesto")
                    End If
                    ' Tax, surcharge and the full discount are read as Double for the cash row and
                    ' the tax shares.
                    Dim impuesto As Double = CDbl(registro("impuesto"))
                    Dim recargo As Double = CDbl(registro("recargo"))
                    Dim descu As Double = CDbl(registro("descuento") + descuentoLinea)

                    registroInforme("texto21") = "Contado"
                    registroInforme("Texto4") = "Contado"
                    If IsDBNull(registro("impuesto")) Then
                        registroInforme("Numerico2") = 0
                    Else
                        ' Cash share of the tax, computed as for tickets.
                        registroInforme("Numerico2") = (registro("efectivo") - descu) * impuesto / totalFac

                    End If

                    registroInforme("Numerico4") = descu
                    registroInforme("Numerico3") = recargo

                    On Error Resume Next

                    If registro("impuestoIncluido") = False Then
                        ' Tax excluded, the cash row adds its tax share back; tax included, the
                        ' share comes out of doble1, as for tickets.
                        registroInforme("doble1") = registro("efectivo") + registroInforme("Numerico3") - registroInforme("Numerico4")
                        registroInforme("Numerico1") = registro("efectivo") + registroInforme("Numerico3") - descu + registroInforme("numerico2")
                    Else
                        registroInforme("doble1") = registro("efectivo") - registroInforme("Numerico2") + registroInforme("Numerico3") - registroInforme("Numerico4")
                        registroInforme("Numerico1") = registro("efectivo") + registroInforme("Numerico3") - registroInforme("Numerico4")
                    End If

                    On Error GoTo 0

                    dt.Rows.Add(registroInforme)

                    registroInforme = dt.NewRow()
                    ' Second row for the same credit note, refilled from a blank NewRow.
                    registroInforme("texto3") = "R"
                    If IsDBNull(registro("impuesto")) Then
                        registroInforme("Numerico2") = 0
                    Else
                        registroInforme("Numerico2") = registro("impuesto")
                    End If
                    registroInforme("texto23") = registro("camarero")
                    registroInforme("texto10") = CLng((registro("Numero"))) & " / " & registro("num_factura")
                    registroInforme("numerico18") = IIf(IsDBNull(registro("numcierre")), -1, registro("numcierre"))
                    If modoCaja = 1 Then

                        Select Case CInt(IIf(IsDBNull(registro("modoventa")), 0, registro("modoventa")))
                            Case 0
                                registroInforme("texto11") = "Local"
                            Case 1
                                registroInforme("texto11") = "Llevar"
                            Case 2
                                registroInforme("texto11") = "Recogida"
                            Case 3
                                registroInforme("texto11") = "A Domicilio"
                        End Select
                    Else
                        ' la mesa, sera o el nombre o el numero.
                        If registro("nummesa").ToString = "" Or IsDBNull(registro("nummesa").ToString) Then
                            If registro("Zona_Venta") = 100 Then
                                ' es llevar.
                                Call LocalizarCliente(bd, CInt(registro("cliente")), NombreCliente)
                                If NombreCliente <> "-1" Then
                                    registroInforme("texto11") = NombreCliente
                                End If

                            Else
                                registroInforme("texto11") = "Barra"
                            End If
                        Else
                            registroInforme("texto11") = registro("nummesa")
                        End If

                    End If

                    If registro("Zona_Venta") = 0 Then registroInforme("texto11") = "CobroP"

                    registroInforme("Numerico4") = registro("descuento")

                    registroInforme("FECHA3") = registro("hora")
                    On Error Resume Next
                    If registro("impuestoIncluido") = False Then
                        registroInforme("doble1") = registro("total")
                    Else
                        registroInforme("doble1") = registro("total") - registro("impuesto")
                    End If
                    On Error GoTo 0

                    registroInforme("fecha4") = registro("Hora_Inicio")
                    registroInforme("Texto5") = Format(registro("fechaVenta"), "dd/MM/yyyy")

                    registroInforme("Numerico1") = registro("total") - registro("descuento")
                    registroInforme("Numerico3") = registro("recargo")
                    registroInforme("texto21") = "Tarjeta"
                    registroInforme("Texto4") = "Tarjeta"
                    registroInforme("Numerico1") = registro("tarjeta")
                    If IsDBNull(registro("impuesto")) Then
                        registroInforme("Numerico2") = 0
                    Else
                        ' Card share of the tax, computed as for tickets from the card amount
                        ' alone.
                        registroInforme("Numerico2") = (registro("tarjeta") * impuesto) / totalFac
                    End If
                    registroInforme("Numerico4") = 0
                    registroInforme("Numerico3") = 0
                    On Error Resume Next
                    If registro("impuestoIncluido") = False Then
                        ' Discount and surcharge were zeroed just above, so doble1 and Numerico1
                        ' depend only on the card amount and its tax share.
                        registroInforme("doble1") = registro("tarjeta") + registroInforme("Numerico3") - registroInforme("Numerico4")
                        registroInforme("Numerico1") = registro("tarjeta") + registroInforme("Numerico3") - registroInforme("Numerico4") + registroInforme("numerico2")
                    Else
                        registroInforme("doble1") = registro("tarjeta") - registroInforme("Numerico2") + registroInforme("Numerico3") - registroInforme("Numerico4")
                        registroInforme("Numerico1") = registro("tarjeta") + registroInforme("Numerico3") - registroInforme("Numerico4")
                    End If

                    On Error GoTo 0
                    dt.Rows.Add(registroInforme)

                End If

            End If

        Loop
        ' Closed before the expense queries reuse the reader.
        registro.Close()

        ' Inserts every row added above. This must run before the UPDATE statements below, which
        ' only touch rows already stored in informes, including any left by the older-range pass.
        da.Update(dt)

        ' gastos, retiradas y salidas del cajon.

        SQL = "Select sum(importe) as valor" & _
              " from gastos" & _
              " where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        ' When a shop is selected, expenses are matched with LIKE and single quotes doubled. No
        ' wildcard is added, so the match is exact unless tiendaSel itself holds % or _.
        If tiendaSel <> "" Then
            SQL = SQL & " and gastos.tienda like '" & Replace(tiendaSel, "'", "''") & "'"
        End If

        ' A SUM over no matching rows returns one row with a null value, which becomes 0 below.
        registro = bd.ConsultaBD_DataTableReader(SQL)
        If registro.Read Then
            TotalGastos = IIf(IsDBNull(registro("valor")), 0, registro("valor"))
        End If


        If desde = hasta Then
            SQL = "Select sum(importe) as valor" & _
                  " from retiradas" & _
                  " where fecha = #" & Format(desde, formatoFecha) & "#"
            If tiendaSel <> "" Then
                SQL = SQL & " and retiradas.tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
            End If

            registro = bd.ConsultaBD_DataTableReader(SQL)
            If registro.Read Then
                TotalRetirada = IIf(IsDBNull(registro("valor")), 0, registro("valor"))
            End If

        End If

        ' Numbers are spliced into the SQL as text. The comma-to-dot Replace keeps a decimal comma
        ' from the current culture out of the statement.
        bdInformes.GrabacionBD("update informes set numerico17= " & Replace(TotalSalidasCajon, ",", "."))
        ' Expenses are added to any numerico5 already in each row, with null read as 0: null plus
        ' 40 gives 40, and 25 plus 40 gives 65.
        bdInformes.GrabacionBD("update informes set numerico5=IIf(numerico5 Is Null, 0, numerico5) + " & Replace(TotalGastos, ",", "."))

        ' Company name and address go into every row. fecha1 and fecha2 use MM/dd/yyyy with the
        ' invariant culture, so the #...# literal reads the same under any locale.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " & _
                                "                    TEXTO34= '" & Replace(Emp_Dir, "'", "''") & "', " & _
                                "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " & _
                                "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")

        ' For any language other than Castellano (compared in upper case), each caption goes
        ' through traducirTexto and is escaped with TextoSQL before it is spliced in. Otherwise
        ' the Spanish captions are written as literals.
        If idiomaTrad.ToUpper <> "CASTELLANO" Then

            bdInformes.GrabacionBD("update informes set texto26='" & TextoSQL(traducirTexto(bd, "Fecha")) & "'")
            bdInformes.GrabacionBD("update informes set texto25='" & TextoSQL(traducirTexto(bd, "Numero")) & "'")
            bdInformes.GrabacionBD("update informes set texto22='" & TextoSQL(traducirTexto(bd, "Mesa")) & "'")
            bdInformes.GrabacionBD("update informes set texto27='" & TextoSQL(traducirTexto(bd, "Hora Ap.")) & "'")
            bdInformes.GrabacionBD("update informes set texto28='" & TextoSQL(traducirTexto(bd, "Hora Cierre")) & "'")
            bdInformes.GrabacionBD("update informes set texto29='" & TextoSQL(traducirTexto(bd, "F. Pago")) & "'")
            bdInformes.GrabacionBD("update informes set texto30='" & TextoSQL(traducirTexto(bd, "Importe")) & "'")
            bdInformes.GrabacionBD("update informes set texto31='" & TextoSQL(traducirTexto(bd, "Impuesto")) & "'")
            bdInformes.GrabacionBD("update informes set texto32='" & TextoSQL(traducirTexto(bd, "Total")) & "'")
            bdInformes.GrabacionBD("update informes set texto20='" & TextoSQL(traducirTexto(bd, "Total Caja")) & "'")
            bdInformes.GrabacionBD("update informes set texto23='" & TextoSQL(traducirTexto(bd, "Descuento")) & "'")
            bdInformes.GrabacionBD("update informes set texto24='" & TextoSQL(traducirTexto(bd, "recargo")) & "'")
            bdInformes.GrabacionBD("update informes set texto13='" & TextoSQL(traducirTexto(bd, "Totalizado por Forma de Pago")) & "'")
            ' The Desde and Hasta captions append the date in the current culture's short format,
            ' unlike fecha1 and fecha2 above.
            bdInformes.GrabacionBD("update informes set texto14='" & TextoSQL(traducirTexto(bd, "Desde")) & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & TextoSQL(traducirTexto(bd, "Hasta")) & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & TextoSQL(traducirTexto(bd, "Cantidad")) & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & TextoSQL(traducirTexto(bd, "Ventas x Formas de Pago")) & "'")
        Else
            bdInformes.GrabacionBD("update informes set texto26='Fecha'")
            bdInformes.GrabacionBD("update informes set texto25='Numero'")
            bdInformes.GrabacionBD("update informes set texto22='Mesa'")
            bdInformes.GrabacionBD("update informes set texto27='Hora Ap.'")
            bdInformes.GrabacionBD("update informes set texto28='Hora Cierre'")
            bdInformes.GrabacionBD("update informes set texto29='F. Pago'")
            bdInformes.GrabacionBD("update informes set texto30='Importe'")
            bdInformes.GrabacionBD("update informes set texto31='Impuesto'")
            bdInformes.GrabacionBD("update informes set texto32='Total'")
            bdInformes.GrabacionBD("update informes set texto20='Total Caja'")
            bdInformes.GrabacionBD("update informes set texto23='Descuento'")
            bdInformes.GrabacionBD("update informes set texto24='recargo'")
            bdInformes.GrabacionBD("update informes set texto13='Totalizado por Forma de Pago'")
            ' Same captions as the translated branch, with the dates again in the current
            ' culture's short format.
            bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto16='Cantidad'")
            bdInformes.GrabacionBD("update informes set texto17='Ventas x Formas de Pago'")

        End If

    End Sub


End Class
