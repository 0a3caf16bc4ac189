' Builds the per-day sales listing in the informes report table. It empties informes, lets
' Listados_Caja_Ventas.Ventas handle the pre-migration part of the range when one applies, and
' then appends one row per cabecera_factura, cabecera_boleta and cabecera_abono header read
' through bd for the desde to hasta range. Rows go in through an OleDbDataAdapter over informes,
' so each Update call writes only the rows added since the previous call. Cash figures, company
' data, range dates and column captions are then written with UPDATE statements that have no WHERE
' clause. Every row in informes, including any already there before tabla was filled, therefore
' ends up holding the same values.
Imports UtilidadesNet
Imports System.Data.OleDb
Imports Listados_Caja_Ventas

Partial Public Class Ventas

    ''' <summary>
    ''' Per document row, doble1 holds the tax and numerico1 the amount including tax. Numerico2 and
    ''' numerico6 hold the amount without tax, Numerico3 the surcharge and Numerico4 the discount
    ''' plus any extra discount for that number. numerico5 holds the tip, Texto4 names the document
    ''' kind and texto10 holds its number.
    ''' </summary>
    Private Sub CrearListadoVentasXDia()
        Dim c As String = ""
        Dim dr As DataTableReader
        ' hayVenta is not a flag: it receives the summed CajaInicialSiguienteDia for a one-day
        ' listing and otherwise keeps the Double default of 0. gastos and retiradas likewise stay
        ' 0 when nothing is read for them.
        Dim ventaNeta, gastos, propinas, retiradas, hayVenta, total, iva, descuento,recargo As Double
        Dim numero As Long
        Dim Articulo As String
        Dim contador As Integer

        'Miro si el Desde es menor que la Fecha de Migración
        ventaNeta = 0
        gastos = 0
        iva = 0
        descuento = 0
        recargo =0
        total = 0
        retiradas = 0
        Articulo = ""
        contador = 0

        ' Emptying informes first matters because every UPDATE at the end touches all rows, so
        ' rows left from an earlier listing would be restamped and shown again.
        bdInformes.GrabacionBD("Delete from informes")
        If HaMigrado = True Then
            ' Dates up to three months before the migration go to the pre-migration listing, whose
            ' range ends at fechaMigracion minus three months, or at hasta when hasta is earlier.
            ' The queries below still use the full desde to hasta range.
            If desde <= fechaMigracion.AddMonths(-3) Then
                ' The pre-migration listing gets the same bd and bdInformes, and its
                ' CrearListadoVentasXDia runs only when continuar comes back True from
                ' construction.
                Dim v As New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, -1L, "", -1L, "", False, False, False, False, -1L, -1L)
                If v.continuar = True Then
                    v.CrearListadoVentasXDia()
                End If
            End If
        End If

        Dim tabla As New DataTable
        ' Select * gives tabla the full column set of informes, so NewRow below yields rows with
        ' every column named in this method. The adapter uses Principal.conexionInformes, while
        ' the delete and updates go through bdInformes.
        Dim adaptador As New OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim cb As New OleDbCommandBuilder(adaptador)
        ' Only an INSERT command is generated, since rows are only ever added to tabla, never
        ' edited or deleted.
        adaptador.InsertCommand = cb.GetInsertCommand(True)
        ' Filling after the pre-migration listing loads whatever informes already holds as
        ' Unchanged rows, so the Update calls below insert only the rows added here and never
        ' duplicate those.
        adaptador.Fill(tabla)

        'Primera sentencia : esto es para recargar el importe de la caja inicial para el primer dia y demas

        If desde = hasta Then
            ' Only a one-day listing reads the opening cash, the sum of CajaInicialSiguienteDia
            ' over cierre_caja rows dated that day. A null sum becomes 0.
            c = "Select sum(CajaInicialSiguienteDia) as importe from cierre_caja where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
            dr = bd.ConsultaBD_DataTableReader(c)
            If dr.Read Then
                hayVenta = IIf(IsDBNull(dr("importe")), 0, dr("importe"))
            End If
        End If
        'Selecciono los cabeceras para ese dia
        c = "Select cabecera_factura.fechaventa,cabecera_Factura.numero, cabecera_Factura.total as total,  cabecera_factura.impuestoIncluido, cabecera_factura.impuesto as impuesto, cabecera_factura.descuento as descuento, cabecera_factura.recargo as recargo, propinas.importe as propina   from (cabecera_factura left join propinas on cabecera_factura.numero = propinas.numVenta)  where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and cabecera_factura.borrar=0  group by cabecera_factura.fechaventa,cabecera_Factura.numero, propinas.importe, cabecera_Factura.total, cabecera_Factura.impuesto, cabecera_factura.impuestoIncluido, cabecera_Factura.descuento, cabecera_Factura.recargo  order by cabecera_Factura.numero"
        ' Headers with borrar other than 0 are left out. The grouping includes propinas.importe,
        ' so a sale joined to tips of different amounts gives one row per amount, and a sale with
        ' no tip still appears with a null propina.
        dr = bd.ConsultaBD_DataTableReader(c)
        Do While dr.Read = True
            Dim fila As DataRow = tabla.NewRow
            ' A null tax is stored as 0 so the sums below can add doble1.
            If IsDBNull(dr("impuesto")) Then
                fila("doble1") = 0
            Else
                fila("doble1") = dr("impuesto")
            End If
            fila("Texto4") = "Facturas"
            fila("fecha3") = dr("fechaVenta")
            fila("texto10") = CLng(dr("Numero"))
            ' Without included tax, total is the base. For example, total 100, recargo 5,
            ' descuento 10 and impuesto 21 give Numerico2 and numerico6 = 95 and numerico1 = 116.
            If dr("impuestoIncluido") = False Then
                ' If this sum raises, for example on a null operand, Numerico2 is left unset and
                ' execution goes on; the other lines of the branch run outside this guard.
                On Error Resume Next
                fila("Numerico2") = dr("total") + dr("recargo") - dr("descuento")
                On Error GoTo 0
                Dim Sdescuentos As Double = 0
                ' One extra lookup per document adds the amount Principal.obtenerDescuentoXNumero
                ' returns for this number to the header discount in Numerico4. The other amounts
                ' do not use it.
                Sdescuentos = Principal.obtenerDescuentoXNumero(bd, CLng(dr("Numero")))
                fila("Numerico4") = dr("descuento") + Sdescuentos
                fila("numerico1") = dr("total") - dr("descuento") + dr("recargo") + fila("doble1")
                fila("Numerico3") = dr("recargo")
                fila("numerico6") = dr("total") + dr("recargo") - dr("descuento")
            Else
                On Error Resume Next
                ' With tax included, total already contains it. For example, total 121, impuesto
                ' 21 and no recargo or descuento give Numerico2 and numerico6 = 100 and numerico1
                ' = 121.
                fila("Numerico2") = dr("total") - fila("doble1") + dr("recargo") - dr("descuento")
                On Error GoTo 0
                Dim Sdescuentos As Double = 0
                Sdescuentos = Principal.obtenerDescuentoXNumero(bd, CLng(dr("Numero")))
                fila("Numerico4") = dr("descuento") + Sdescuentos
                fila("numerico1") = dr("total") - dr("descuento") + dr("recargo")
                fila("Numerico3") = dr("recargo")
                fila("numerico6") = dr("total") - fila("doble1") + dr("recargo") - dr("descuento")
            End If
            fila("numerico5") = 0
            ' Only a positive tip is copied; a null, zero or negative one leaves numerico5 at 0.
            If Not IsDBNull(dr("propina")) Then
                If dr("propina") > 0 Then
                    fila("numerico5") = dr("propina")
                End If
            End If
            tabla.Rows.Add(fila)
        Loop
        ' Update inserts the invoice rows now and marks them Unchanged, so the next Update sends
        ' only the ticket rows.
        adaptador.Update(tabla)


        'Seleciono los cabeceras para ese dia
        c = "Select cabecera_boleta.fechaventa,cabecera_boleta.numero, cabecera_boleta.total as total,cabecera_boleta.impuestoIncluido, cabecera_boleta.impuesto as impuesto, cabecera_boleta.descuento as descuento, cabecera_boleta.recargo as recargo, propinas.importe as propina   from (cabecera_boleta left join propinas on cabecera_boleta.numero = propinas.numVenta)  where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and cabecera_boleta.borrar=0  group by cabecera_boleta.fechaventa,cabecera_boleta.numero, propinas.importe, cabecera_boleta.total, cabecera_boleta.impuestoIncluido,cabecera_boleta.impuesto, cabecera_boleta.descuento, cabecera_boleta.recargo  order by cabecera_boleta.numero"
        dr = bd.ConsultaBD_DataTableReader(c)
        Do While dr.Read = True
            Dim fila As DataRow = tabla.NewRow
            If IsDBNull(dr("impuesto")) Then
                fila("doble1") = 0
            Else
                fila("doble1") = dr("impuesto")
            End If
            ' Tickets use the same arithmetic as invoices; only the Texto4 caption depends on
            ' ChilePeru.
            If ChilePeru = True Then
                fila("Texto4") = "Boletas"
            Else
                fila("Texto4") = "Tickets"
            End If

            fila("fecha3") = dr("fechaVenta")
            fila("texto10") = CLng(dr("Numero"))
            If dr("impuestoIncluido") = False Then
                On Error Resume Next
                fila("Numerico2") = dr("total") + dr("recargo") - dr("descuento")
                On Error GoTo 0
                Dim Sdescuentos As Double = 0
                Sdescuentos = Principal.obtenerDescuentoXNumero(bd, CLng(dr("Numero")))
                fila("Numerico4") = dr("descuento") + Sdescuentos
                fila("numerico1") = dr("total") - dr("descuento") + dr("recargo") + fila("doble1")
                fila("Numerico3") = dr("recargo")
                fila("numerico6") = dr("total") + dr("recargo") - dr("descuento")
            Else
                On Error Resume Next
                fila("Numerico2") = dr("total") - fila("doble1") + dr("recargo") - dr("descuento")
                On Error GoTo 0
                Dim Sdescuentos As Double = 0
                Sdescuentos = Principal.obtenerDescuentoXNumero(bd, CLng(dr("Numero")))
                fila("Numerico4") = dr("descuento") + Sdescuentos
                fila("numerico1") = dr("total") - dr("descuento") + dr("recargo")
                fila("Numerico3") = dr("recargo")
                fila("numerico6") = dr("total") - fila("doble1") + dr("recargo") - dr("descuento")
            End If
            fila("numerico5") = 0
            If Not IsDBNull(dr("propina")) Then
                If dr("propina") > 0 Then
                    fila("numerico5") = dr("propina")
                End If
            End If
            tabla.Rows.Add(fila)
        Loop
        dr.Close()
        adaptador.Update(tabla)


        'Seleciono los cabeceras para ese dia
        c = "Select cabecera_abono.fechaventa,cabecera_abono.numero, cabecera_abono.total as total,  cabecera_abono.impuestoIncluido, cabecera_abono.impuesto as impuesto, cabecera_abono.descuento as descuento, cabecera_abono.recargo as recargo, propinas.importe as propina        ,cabecera_abono.Num_factura   from (cabecera_abono left join propinas on cabecera_abono.numero = propinas.numVenta)  where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# and cabecera_abono.borrar=0  group by cabecera_abono.fechaventa,cabecera_abono.numero,cabecera_abono.num_factura, propinas.importe, cabecera_abono.total, cabecera_abono.impuesto, cabecera_abono.impuestoIncluido, cabecera_abono.descuento, cabecera_abono.recargo  order by cabecera_abono.numero"
        dr = bd.ConsultaBD_DataTableReader(c)
        Do While dr.Read = True
            Dim fila As DataRow = tabla.NewRow
            fila("Texto4") = "Facturas Rect."
            fila("fecha3") = dr("fechaVenta")
            ' The credit-note number is joined with the invoice it refers to, for example 12 and
            ' 345 give "12 / 345".
            fila("texto10") = CStr(CLng(dr("Numero"))) & " / " & dr("num_factura")
            If dr("impuestoIncluido") = False Then
                ' A positive total follows the invoice arithmetic. A zero or negative total goes
                ' to the Else branch, which works from the absolute tax and reverses the signs of
                ' descuento and recargo.
                If dr("total") > 0 Then
                    Dim Sdescuentos As Double = 0
                    Sdescuentos = Principal.obtenerDescuentoXNumero(bd, CLng(dr("Numero")))
                    fila("Numerico4") = IIf(IsDBNull(dr("descuento")), 0, dr("descuento")) + Sdescuentos
                    fila("numerico1") = dr("total") - dr("descuento") + dr("recargo") + dr("impuesto")
                    fila("Numerico3") = dr("recargo")
                    fila("numerico6") = dr("total") + dr("recargo") - dr("descuento")
                    On Error Resume Next
                    fila("Numerico2") = dr("total") + dr("recargo") - dr("descuento")
                    On Error GoTo 0
                    If IsDBNull(dr("impuesto")) Then
                        fila("doble1") = 0
                    Else
                        fila("doble1") = dr("impuesto")
                    End If

                Else
                    ' Example: total -100, impuesto -21, descuento 10 and recargo 5 give costeIVA
                    ' 21 and numerico1 = -100+10-5-21 = -116. Numerico2 and numerico6 are
                    ' -100-5+10 = -95, and doble1 is -21.
                    Dim costeIVA As Double = CType(Math.Abs(dr("impuesto")), Double)
                    Dim Sdescuentos As Double = 0
                    Sdescuentos = Principal.obtenerDescuentoXNumero(bd, CLng(dr("Numero")))
                    fila("Numerico4") = IIf(IsDBNull(dr("descuento")), 0, dr("descuento")) + Sdescuentos
                    fila("numerico1") = dr("total") + dr("descuento") - dr("recargo") - costeIVA
                    fila("Numerico3") = dr("recargo")
                    fila("numerico6") = dr("total") - dr("recargo") + dr("descuento")
                    On Error Resume Next
                    fila("Numerico2") = dr("total") - dr("recargo") + dr("descuento")
                    On Error GoTo 0
                    If IsDBNull(costeIVA) Then
                        fila("doble1") = 0
                    Else
                        fila("doble1") = -costeIVA
                    End If
                End If
            Else
                ' With tax included and a positive total, the tax is taken off for the net. For
                ' example, total 121, impuesto 21 and no recargo or descuento give numerico6 and
                ' Numerico2 = 100 and numerico1 = 121.
                If dr("total") > 0 Then
                    Dim Sdescuentos As Double = 0
                    Sdescuentos = Principal.obtenerDescuentoXNumero(bd, CLng(dr("Numero")))
                    fila("Numerico4") = IIf(IsDBNull(dr("descuento")), 0, dr("descuento")) + Sdescuentos
                    fila("numerico1") = dr("total") - IIf(IsDBNull(dr("descuento")), 0, dr("descuento")) + dr("recargo")
                    fila("Numerico3") = dr("recargo")
                    fila("numerico6") = dr("total") - dr("impuesto") + dr("recargo") - IIf(IsDBNull(dr("descuento")), 0, dr("descuento"))
                    On Error Resume Next
                    fila("Numerico2") = dr("total") - dr("impuesto") + dr("recargo") - IIf(IsDBNull(dr("descuento")), 0, dr("descuento"))
                    On Error GoTo 0
                    If IsDBNull(dr("impuesto")) Then
                        fila("doble1") = 0
                    Else
                        fila("doble1") = dr("impuesto")
                    End If

                Else
                    ' Example: total -121, impuesto -21 and no descuento or recargo give costeIVA
                    ' 21 and numerico1 = -121. numerico6 and Numerico2 are -121+21 = -100, and
                    ' doble1 is -21.
                    Dim costeIVA As Double = CType(Math.Abs(dr("impuesto")), Double)
                    Dim Sdescuentos As Double = 0
                    Sdescuentos = Principal.obtenerDescuentoXNumero(bd, CLng(dr("Numero")))
                    fila("Numerico4") = IIf(IsDBNull(dr("descuento")), 0, dr("descuento")) + Sdescuentos
                    fila("numerico1") = dr("total") + IIf(IsDBNull(dr("descuento")), 0, dr("descuento")) - dr("recargo")
                    fila("Numerico3") = dr("recargo")
                    fila("numerico6") = dr("total") + costeIVA - dr("recargo") + IIf(IsDBNull(dr("descuento")), 0, dr("descuento"))
                    On Error Resume Next
                    fila("Numerico2") = dr("total") + costeIVA - dr("recargo") + IIf(IsDBNull(dr("descuento")), 0, dr("descuento"))
                    On Error GoTo 0
                    If IsDBNull(costeIVA) Then
                        fila("doble1") = 0
                    Else
                        fila("doble1") = -costeIVA
                    End If

                End If

            End If
            ' Credit-note rows always get a tip of 0, even though the query joins propinas.
            fila("numerico5") = 0
            tabla.Rows.Add(fila)
        Loop
        ' This last Update inserts only the credit-note rows.
        adaptador.Update(tabla)


        ' Expenses are summed over the whole range, unlike the opening cash and withdrawals. With
        ' no expense rows, SUM returns null and gastos becomes 0.
        c = "Select sum(importe) as valor from gastos where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        dr = bd.ConsultaBD_DataTableReader(c)
        If dr.Read Then
            gastos = IIf(IsDBNull(dr("valor")), 0, dr("valor"))
        End If
        dr.Close()

        ' Withdrawals are read only for a one-day listing, matching fecha exactly; for a range,
        ' retiradas stays 0.
        If desde = hasta Then
            c = "Select sum(importe) as valor from retiradas where fecha = #" & Format(desde, formatoFecha) & "#"
            dr = bd.ConsultaBD_DataTableReader(c)
            If dr.Read Then
                retiradas = IIf(IsDBNull(dr("valor")), 0, dr("valor"))
            End If
            dr.Close()
        End If
        ' With no WHERE, this value goes into every row, and with no rows nothing is stored.
        ' Turning a Double into text uses the current culture, so a comma decimal separator is
        ' replaced by the dot SQL needs: 1234,5 becomes 1234.5.
        bdInformes.GrabacionBD("update informes set numerico12= " & Replace(hayVenta, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico11= " & Replace(gastos, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico13= " & Replace(retiradas, ",", "."))
        ' Doubling apostrophes keeps a name containing a quote from ending the SQL literal. These
        ' dates are written month/day/year, the order Access reads between #, whatever the culture.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Principal.Emp_Nombre, "'", "''") & "', " & _
                                "                    TEXTO34= '" & Replace(Principal.Emp_Dir, "'", "''") & "', " & _
                                "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " & _
                                "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")


        ' Any language other than Castellano gets each caption from Principal.traducirTexto, with
        ' apostrophes doubled for the SQL literal. Castellano writes the Spanish literals of the
        ' Else branch directly.
        If idiomaTrad.ToUpper <> "CASTELLANO" Then
            bdInformes.GrabacionBD("update informes set texto26='" & Replace(Principal.traducirTexto(bd, "Fecha"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto25='" & Replace(Principal.traducirTexto(bd, "Numero"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto22='" & Replace(Principal.traducirTexto(bd, "Propina"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto30='" & Replace(Principal.traducirTexto(bd, "Importe"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto31='" & Replace(Principal.traducirTexto(bd, "Impuesto"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto32='" & Replace(Principal.traducirTexto(bd, "Total General"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto27='" & Replace(Principal.traducirTexto(bd, "Total Gastos"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto28='" & Replace(Principal.traducirTexto(bd, "C. Inicial"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto29='" & Replace(Principal.traducirTexto(bd, "Total Retiradas"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto20='" & Replace(Principal.traducirTexto(bd, "Total General"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto23='" & Replace(Principal.traducirTexto(bd, "Descuento"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto24='" & Replace(Principal.traducirTexto(bd, "recargo"), "'", "''") & "'")

            bdInformes.GrabacionBD("update informes set texto13='" & Replace(Principal.traducirTexto(bd, "Totalizado por Forma de Pago"), "'", "''") & "'")
            ' texto14 and texto15 join the caption with the culture's short date. They are display
            ' text, not Access date literals like fecha1 and fecha2, and the date part is not
            ' escaped.
            bdInformes.GrabacionBD("update informes set texto14='" & Replace(Principal.traducirTexto(bd, "Desde"), "'", "''") & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & Replace(Principal.traducirTexto(bd, "Hasta"), "'", "''") & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & Replace(Principal.traducirTexto(bd, "Cantidad"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & Replace(Principal.traducirTexto(bd, "Ventas Generales por Dia"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto8='" & Replace(Principal.traducirTexto(bd, "Neto"), "'", "''") & "'")
        Else
            ' Both branches fill the same eighteen caption columns, texto20 and texto32 both with
            ' Total General, so the report reads the same fields in every language.
            bdInformes.GrabacionBD("update informes set texto26='Fecha'")
            bdInformes.GrabacionBD("update informes set texto25='Numero'")
            bdInformes.GrabacionBD("update informes set texto22='Propina'")
            bdInformes.GrabacionBD("update informes set texto30='Importe'")
            bdInformes.GrabacionBD("update informes set texto31='Impuesto'")
            bdInformes.GrabacionBD("update informes set texto32='Total General'")
            bdInformes.GrabacionBD("update informes set texto27='Total Gastos'")
            bdInformes.GrabacionBD("update informes set texto28='C. Inicial'")
            bdInformes.GrabacionBD("update informes set texto29='Total Retiradas'")
            bdInformes.GrabacionBD("update informes set texto20='Total General'")
            bdInformes.GrabacionBD("update informes set texto23='Descuento'")
            bdInformes.GrabacionBD("update informes set texto24='recargo'")
            bdInformes.GrabacionBD("update informes set texto13='Totalizado por Forma de Pago'")
            bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto16='Cantidad'")
            bdInformes.GrabacionBD("update informes set texto17='Ventas Generales por Dia'")
            bdInformes.GrabacionBD("update informes set texto8='Neto'")
        End If

    End Sub

End Class
