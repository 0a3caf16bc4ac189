' Rebuilds Ventas_ResumenContableTotalizado for the Desde to Hasta range. It first clears the
' table and adds up num_ventas from the ticket view, the negative ticket view and, when
' List_Completo is set, the multi-store view. It then adds rows in three groups: invoiced series
' ranges, closed tickets not yet invoiced, and returns. The adapter filled from the same table
' supplies the column layout and the generated insert command. A final UPDATE stamps the company,
' spacing, count and range onto the stored rows.
Imports System.Drawing.Printing
Imports Utilidades
Imports Microsoft.Reporting.WinForms
Imports Listados_Caja_Ventas_Tpv
Imports System.Data.OleDb


Partial Public Class Listados_Ventas



    Public Sub CrearInformeResumenContableTotalizado_RD()

        Dim num_ventas As Integer
        Dim nom_tlf As String
        Dim pobx As String
        Dim direccion As String
        Dim cp As String
        Dim nom_pago As String
        Dim nom_cliente As String
        Dim nif As String
        Dim estado As String


        num_ventas = 0

        Dim guardadoBD As Integer
        ' The closing UPDATE has no WHERE clause, so clearing the table here keeps rows from an
        ' earlier run from being stamped with this run's header.
        guardadoBD = bdInformes.GrabacionBD(" DELETE FROM Ventas_ResumenContableTotalizado")
        ' necesito un datatable y en el guardo lo que despues exporto a excel y reporte

        Dim sql As String
        Dim dr As DataRow

        Dim dt As New DataTable

        ' The command builder needs this select to generate the insert command. Any rows Fill
        ' loads stay Unchanged, so Update never inserts them again.
        Dim da As New OleDbDataAdapter("SELECT * FROM Ventas_ResumenContableTotalizado", conexionInformes)

        Dim cb As New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)

        da.Fill(dt)


        ' Rows are filtered by comparing TIENDA and TIENDA2 with the formatted Desde and Hasta.
        ' When the sum is null, the HAVING clause returns no row, so Read is false and num_ventas
        ' keeps its value.
        sql = "Select sum(num_ventas) as num_ventas FROM Ventas_Tickets HAVING SUM(num_ventas) is not NULL AND TIENDA = '" + Format(Desde, formatoFecha) + "' AND TIENDA2 = '" + Format(Hasta, formatoFecha) + "'"
        If tiendaSel <> "" Then
            sql = sql + " AND IdTienda IN (" + tiendaSel + ")"
        End If

        Dim dr1 As DataTableReader
        dr1 = bd.ConsultaBD_DataTableReader(sql)
        If dr1.Read Then

            ' The IsDBNull check treats a null sum as 0.
            num_ventas = num_ventas + IIf(IsDBNull(dr1("num_ventas")), 0, dr1("num_ventas"))

        End If

        dr1.Close()

        sql = "Select sum(num_ventas) as num_ventas FROM Ventas_TicketsNegativos HAVING SUM(num_ventas) is not NULL AND TIENDA = '" + Format(Desde, formatoFecha) + "' AND TIENDA2 = '" + Format(Hasta, formatoFecha) + "'"
        If tiendaSel <> "" Then
            sql = sql + " AND IdTienda IN (" + tiendaSel + ")"
        End If


        dr1 = bd.ConsultaBD_DataTableReader(sql)
        If dr1.Read Then

            num_ventas = num_ventas + IIf(IsDBNull(dr1("num_ventas")), 0, dr1("num_ventas"))

        End If

        dr1.Close()



        ' Only the full listing adds the count from Ventas_VariasTiendas.
        If List_Completo Then
            sql = "Select sum(num_ventas) as num_ventas  FROM Ventas_VariasTiendas HAVING SUM(num_ventas) is not NULL AND TIENDA = '" + Format(Desde, formatoFecha) + "' AND TIENDA2 = '" + Format(Hasta, formatoFecha) + "'"
            If tiendaSel <> "" Then
                sql = sql + " AND IdTienda IN (" + tiendaSel + ")"

            End If

            dr1 = bd.ConsultaBD_DataTableReader(sql)


            If dr1.Read Then
                num_ventas = num_ventas + IIf(IsDBNull(dr1("num_ventas")), 0, dr1("num_ventas"))

            End If


            dr1.Close()
        End If

        ' Only ranges with a FacturaFinal are listed, in date order. Each row shows its
        ' FacturaInicial as the invoice number.
        sql = "Select Fecha, Serie, FacturaInicial, FacturaFinal, IdCliente, IdFormaPago, Subtotal, ImporteBase, ImporteTotal FROM Ventas_Facturas_Serie_RangoFechas HAVING TIENDA = '" + Format(Desde, formatoFecha) + "' AND TIENDA2 = '" + Format(Hasta, formatoFecha) + "' AND FacturaFinal IS NOT NULL"
        sql += " ORDER BY Fecha"

        dr1 = bd.ConsultaBD_DataTableReader(sql)
        While dr1.Read
            nom_tlf = Principal.ObtenerNomTlfYPobxCodigo(bd, CLng(dr1("IdCliente")), pobx, direccion, cp)
            nom_pago = Principal.obtenerNomFormaPagoXCodigo(bd, CLng(dr1("IdFormaPago")))
            nom_cliente = Principal.ObtenerNomClienteYNIFxCodigo(bd, CLng(dr1("IdCliente")), nif)

            dr = dt.NewRow()
            dr("Tipo") = "FACTURADO"
            dr("NOMBRETLF") = nom_tlf
            dr("NOMBREPOBX") = pobx
            dr("NOMBRECP") = cp
            ' The date is stored as dd/MM/yyyy text. For example, 5 March becomes "05/03/yyyy"
            ' with the year filled in.
            dr("fechaVenta") = Format(dr1("Fecha"), "dd/MM/yyyy")
            dr("TipoFactura") = dr1("Serie")
            dr("NumeroFacturas") = dr1("FacturaInicial")
            dr("NOMBRECLI") = nom_cliente
            dr("NIFEMPRESA") = nif
            dr("FormaPago") = nom_pago
            dr("Subtotal") = dr1("Subtotal")
            ' Both branches give the same result: the tax is the total minus the base. For
            ' example, a total of 121 and a base of 100 give 21.
            If impuestoincluido Then
                dr("Totalbase") = dr1("ImporteBase")
                dr("TotalTicket") = dr1("ImporteTotal")
                dr("Totalimpuesto") = dr("TotalTicket") - dr("Totalbase")
            Else
                dr("Totalbase") = dr1("ImporteBase")
                dr("TotalTicket") = dr1("ImporteTotal")
                dr("Totalimpuesto") = dr("TotalTicket") - dr("Totalbase")
            End If
            dt.Rows.Add(dr)
        End While
        dr1.Close()

        Dim execSQL4 As Integer
        ' This Update inserts the FACTURADO rows and marks them Unchanged. The second Update
        ' therefore writes only the rows added after this point.
        execSQL4 = da.Update(dt)


        sql = "Select Fecha, Serie, IdCliente, IdFormaPago, Subtotal, ImporteBase, ImporteTotal FROM Ventas_TicketsCerrados HAVING TIENDA = '" + Format(Desde, formatoFecha) + "' AND TIENDA2 = '" + Format(Hasta, formatoFecha) + "' AND Facturado = False"
        sql += " ORDER BY Fecha"

        dr1 = bd.ConsultaBD_DataTableReader(sql)
        While dr1.Read
            nom_tlf = Principal.ObtenerNomTlfYPobxCodigo(bd, CLng(dr1("IdCliente")), pobx, direccion, cp)
            nom_pago = Principal.obtenerNomFormaPagoXCodigo(bd, CLng(dr1("IdFormaPago")))
            nom_cliente = Principal.ObtenerNomClienteYNIFxCodigo(bd, CLng(dr1("IdCliente")), nif)

            dr = dt.NewRow()
            ' The label is BOLETA when FacturasPeruChile is set and NO FACTURADO otherwise.
            dr("Tipo") = IIf(FacturasPeruChile, "BOLETA", "NO FACTURADO")
            dr("NOMBRETLF") = nom_tlf
            dr("NOMBREPOBX") = pobx
            dr("NOMBRECP") = cp
            dr("fechaVenta") = Format(dr1("Fecha"), "dd/MM/yyyy")
            dr("TipoFactura") = dr1("Serie")
            ' This query selects no number column, so NumeroFacturas repeats the series.
            dr("NumeroFacturas") = dr1("Serie")
            dr("NOMBRECLI") = nom_cliente
            dr("NIFEMPRESA") = nif
            dr("FormaPago") = nom_pago
            dr("Subtotal") = dr1("Subtotal")
            If impuestoincluido Then
                dr("Totalbase") = dr1("ImporteBase")
                dr("TotalTicket") = dr1("ImporteTotal")
                dr("Totalimpuesto") = dr("TotalTicket") - dr("Totalbase")
            Else
                dr("Totalbase") = dr1("ImporteBase")
                dr("TotalTicket") = dr1("ImporteTotal")
                dr("Totalimpuesto") = dr("TotalTicket") - dr("Totalbase")
            End If
            dt.Rows.Add(dr)
        End While
        dr1.Close()


        sql = "Select Fecha, Serie, Numero, Estado, IdCliente, IdFormaPago, Subtotal, ImporteBase, ImporteTotal FROM Ventas_TicketsNegativos HAVING TIENDA = '" + Format(Desde, formatoFecha) + "' AND TIENDA2 = '" + Format(Hasta, formatoFecha) + "'"
        sql += " ORDER BY Fecha"

        dr1 = bd.ConsultaBD_DataTableReader(sql)
        While dr1.Read
            ' A null Estado becomes "". Only rows with an empty Estado can keep a positive sign
            ' below.
            estado = CStr(IIf(IsDBNull(dr1("Estado")), "", dr1("Estado")))
            nom_tlf = Principal.ObtenerNomTlfYPobxCodigo(bd, CLng(dr1("IdCliente")), pobx, direccion, cp)
            nom_pago = Principal.obtenerNomFormaPagoXCodigo(bd, CLng(dr1("IdFormaPago")))
            nom_cliente = Principal.ObtenerNomClienteYNIFxCodigo(bd, CLng(dr1("IdCliente")), nif)

            Dim drDevolucion As DataRow = dt.NewRow()
            drDevolucion("Tipo") = "DEVOLUCION"
            drDevolucion("NOMBRETLF") = nom_tlf
            drDevolucion("NOMBREPOBX") = pobx
            drDevolucion("NOMBRECP") = cp
            drDevolucion("fechaVenta") = Format(dr1("Fecha"), "dd/MM/yyyy")
            drDevolucion("TipoFactura") = dr1("Serie")
            ' The document number is the series and the number joined by a dash, for example
            ' "A-12".
            drDevolucion("NumeroFacturas") = dr1("Serie") & "-" & dr1("Numero")
            drDevolucion("NOMBRECLI") = nom_cliente
            drDevolucion("NIFEMPRESA") = nif
            drDevolucion("FormaPago") = nom_pago
            drDevolucion("Subtotal") = dr1("Subtotal")

            ' Abs drops the stored signs. Each branch below then applies one sign to the base, the
            ' total and the tax together.
            Dim importeBase As Double = Math.Abs(dr1("ImporteBase"))
            Dim importeTotal As Double = Math.Abs(dr1("ImporteTotal"))

            ' With an empty Estado and ImporteTotal 60.5 on base 50, the row gets 50, 60.5 and tax
            ' 10.5. If ImporteTotal is -60.5 or 0, the row gets -50, -60.5 and -10.5. A non-empty
            ' Estado always gives the negative figures.
            If impuestoincluido Then
                If estado = "" Then
                    If dr1("ImporteTotal") > 0 Then
                        drDevolucion("Totalbase") = importeBase
                        drDevolucion("TotalTicket") = importeTotal
                        drDevolucion("Totalimpuesto") = -importeBase + importeTotal
                    Else
                        drDevolucion("Totalbase") = -importeBase
                        drDevolucion("TotalTicket") = -importeTotal
                        drDevolucion("Totalimpuesto") = importeBase - importeTotal
                    End If
                Else
                    drDevolucion("Totalbase") = -importeBase
                    drDevolucion("TotalTicket") = -importeTotal
                    drDevolucion("Totalimpuesto") = importeBase - importeTotal
                End If
            Else
                ' Without tax included, the same sign rules and figures apply.
                If estado = "" Then
                    If dr1("ImporteTotal") > 0 Then
                        drDevolucion("Totalbase") = importeBase
                        drDevolucion("TotalTicket") = importeTotal
                        drDevolucion("Totalimpuesto") = -importeBase + importeTotal
                    Else
                        drDevolucion("Totalbase") = -importeBase
                        drDevolucion("TotalTicket") = -importeTotal
                        drDevolucion("Totalimpuesto") = importeBase - importeTotal
                    End If
                Else
                    drDevolucion("Totalbase") = -importeBase
                    drDevolucion("TotalTicket") = -importeTotal
                    drDevolucion("Totalimpuesto") = importeBase - importeTotal
                End If
            End If
            dt.Rows.Add(drDevolucion)
        End While
        dr1.Close()

        Dim execSQL5 As Integer
        ' The count covers only the non-invoiced and return rows, because the invoiced rows were
        ' already written.
        execSQL5 = da.Update(dt)

        ' Single quotes in the company name and in the spacing value are doubled so they stay
        ' inside their SQL literals. The dates are written as dd/MM/yyyy text. The statement has
        ' no WHERE clause, so every row in the table receives these values.
        guardadoBD = bdInformes.GrabacionBD("UPDATE Ventas_ResumenContableTotalizado SET Empresa = '" + Replace(Emp_Nombre, "'", "''") + "', Espacio = '" + Replace(espacio, "'", "''") + "', NumVentas = " + CStr(num_ventas) + ", Desde = '" + Desde.ToString("dd/MM/yyyy") + "', Hasta = '" + Hasta.ToString("dd/MM/yyyy") + "'")


    End Sub


End Class
