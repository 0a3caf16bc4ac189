' Builds a per-employee sales summary from the LDV sales-line table and saves it as rows of an
' auxiliary report table. It runs a fixed series of queries, each filtered by the date range, the
' employee code and, if a shop is chosen, the shop name. Every result row becomes a new table row
' with the employee name in DE_titulo, a label in DE_p1, base or detail text in DE_p2_a or
' DE_p2_b, a count or marker in DE_p1_orden and an amount in DE_suma2. The blocks run in this
' order: sales by VAT type, the optional full listing, intra-community VAT, returns, discounts,
' goods cost, commission and a zero-amount breakdown for hospitality program types. A single
' da.Update at the end inserts every added row.
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Utilidades


Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Reads the class-level conexionInformes, bd, formatoFecha, impuestoincluido and
    ''' tipo_Programa, so those must be set before the call. An empty tiendaSel turns off the shop
    ''' filter. Nothing is returned; the inserted rows are the result. The date bounds go into
    ''' Access # literals in formatoFecha, and codEmpleado is concatenated as a number.
    ''' </summary>
    Private Sub CrearListadoVentasxEmpleadoIndividualTotalizado(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String, codEmpleado As Long, nombreEmpleado As String)
        Dim sql As String = ""
        Dim resultado As DataTableReader
        Dim tabla = New DataTable
        ' The adapter is built on the select-all query of the auxiliary table, and the command
        ' builder derives its insert command from that select, using column names as parameter
        ' names. Fill loads the existing rows as Unchanged, so the final Update sends only rows
        ' added by this method.
        Dim da = New OleDbDataAdapter(My.Resources.SQLAuxiliar_SelTodos, conexionInformes)
        Dim cb As New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        Dim num As Integer = da.Fill(tabla)
        ' Doubles single quotes so a shop name such as O'Neil becomes O'Neil with the quote
        ' doubled inside the quoted SQL literal. Every shop filter below uses this escaped copy,
        ' never tiendaSel itself.
        Dim tiendaSql As String = Replace(tiendaSel, "'", "''")


        '----------------------------------------------------
        '----------------------------------------------------
        '----- Ventas total ---------------
        '----------------------------------------------------
        '----------------------------------------------------

        sql = "SELECT Sum(LDV.Subtotal) AS ImpBaseDGT, Count(*) AS Unidades, Sum(LDV.Subtotal+LDV.importe_ImpIncluido+LDV.importe_Iva+LDV.importe_Recargo-LDV.importe_Descuento) AS ImporteTotalDGT, LDV.CodTipoIVA " &
                "FROM LDV " &
                "WHERE LDV.FechaVenta Between #" & Format(desde, formatoFecha) & "# And  #" & Format(hasta, formatoFecha) & "# AND LDV.CodEmpleado=" & codEmpleado & " " &
                "GROUP BY  prodImpuestoIncluido, LDV.CodTipoIVA;"
        ' Without tax-included pricing, the base takes ImporteDescuento off Subtotal as a
        ' percentage: Subtotal 100 with ImporteDescuento 10 gives 100*(1-10/100)=90.
        ' ImporteTotalDGT stays Subtotal plus the three tax and surcharge amounts minus
        ' importe_Descuento. The query groups by prodImpuestoIncluido as well as CodTipoIVA, so
        ' one VAT type can give two rows.
        If Not impuestoincluido Then sql = "SELECT Sum(LDV.Subtotal*(1-(ImporteDescuento/100))) AS ImpBaseDGT, Count(*) AS Unidades, Sum(LDV.Subtotal+LDV.importe_ImpIncluido+LDV.importe_Iva+LDV.importe_Recargo-LDV.importe_Descuento) AS ImporteTotalDGT, LDV.CodTipoIVA " &
                "FROM LDV " &
                "WHERE LDV.FechaVenta Between #" & Format(desde, formatoFecha) & "# And  #" & Format(hasta, formatoFecha) & "# AND LDV.CodEmpleado=" & codEmpleado & " " &
                "GROUP BY  prodImpuestoIncluido, LDV.CodTipoIVA;"
        'filtra por tiendas
        If tiendaSel <> "" Then
            ' The shop condition is spliced in by replacing the text "GROUP BY", which places it
            ' at the end of the WHERE clause. The query must therefore contain that text exactly
            ' once. Lines whose Nombre_Tienda is NULL are kept whatever shop is chosen.
            sql = Replace(sql, "GROUP BY", "and (LDV.Nombre_Tienda='" & tiendaSql & "' OR LDV.Nombre_Tienda='" & tiendaSql & "' Or LDV.Nombre_Tienda Is Null) GROUP BY")
        End If
        sql = sql & ""
        resultado = bd.ConsultaBD_DataTableReader(sql)
        Dim fila As DataRow
        ' Each result row, one per grouping key, becomes one report row, read forward in query
        ' order.
        While resultado.Read()
            fila = tabla.NewRow
            fila.Item("DE_titulo") = nombreEmpleado
            ' Maps the VAT code to a label. The three Propio codes share "Ventas Ordinario" and
            ' the three NoSujeto codes share "Ventas No Sujetas". A code not listed leaves DE_p1
            ' at the default of the new row, and the row is still added.
            Select Case resultado.Item("CodTipoIVA")
                Case campos.ItemIVATipo.cPropio, campos.ItemIVATipo.cPropio_Int1, campos.ItemIVATipo.cPropio_Int2
                    fila.Item("DE_p1") = "Ventas Ordinario"
                Case campos.ItemIVATipo.cSuperreducido
                    fila.Item("DE_p1") = "Ventas Superreducidas"
                Case campos.ItemIVATipo.cNoSujeto, campos.ItemIVATipo.cNoSujeto_Art2, campos.ItemIVATipo.cNoSujeto_Art7
                    fila.Item("DE_p1") = "Ventas No Sujetas"
                Case campos.ItemIVATipo.cReducido
                    fila.Item("DE_p1") = "Ventas Reducidas"
                Case campos.ItemIVATipo.cGeneral
                    fila.Item("DE_p1") = "Ventas Generales"
                Case campos.ItemIVATipo.cEspeciales
                    fila.Item("DE_p1") = "Ventas Especiales"
                Case campos.ItemIVATipo.cIntracomunitarias
                    fila.Item("DE_p1") = "Ventas Intracomunitarias"
            End Select
            fila.Item("DE_p2_a") = resultado.Item("ImpBaseDGT")
            ' For the Int2 and Int1 codes, DE_p2_a becomes text, for example "(Int. 2) 150" for a
            ' base of 150. Other codes store the raw number, so DE_p2_a must accept both. At most
            ' one of the two checks matches.
            If resultado.Item("CodTipoIVA") = campos.ItemIVATipo.cPropio_Int2 Then fila.Item("DE_p2_a") = "(Int. 2) " & resultado.Item("ImpBaseDGT")
            If resultado.Item("CodTipoIVA") = campos.ItemIVATipo.cPropio_Int1 Then fila.Item("DE_p2_a") = "(Int. 1) " & resultado.Item("ImpBaseDGT")
            ' For sales rows, DE_p1_orden holds the number of grouped lines, not a sort position.
            fila.Item("DE_p1_orden") = resultado.Item("Unidades")
            fila.Item("DE_suma2") = resultado.Item("ImporteTotalDGT")
            tabla.Rows.Add(fila)
        End While
        'linea de total base ventas
        sql = "SELECT Sum(LDV.Subtotal) AS ImpBaseDGT, Count(*) AS Unidades, Sum(LDV.Subtotal+LDV.importe_ImpIncluido+LDV.importe_Iva+LDV.importe_Recargo-LDV.importe_Descuento) AS ImporteTotalDGT, LDV.CodTipoIVA " &
                "FROM LDV " &
                "WHERE LDV.FechaVenta Between #" & Format(desde, formatoFecha) & "# And  #" & Format(hasta, formatoFecha) & "# AND LDV.CodEmpleado=" & codEmpleado & " " &
                "GROUP BY prodImpuestoIncluido, LDV.CodTipoIVA;"
        ' Builds the same grouped sales query as the first block, with the same impuestoincluido
        ' choice and shop splice, and appends its rows with the same label mapping.
        If Not impuestoincluido Then sql = "SELECT Sum(LDV.Subtotal*(1-(ImporteDescuento/100))) AS ImpBaseDGT, Count(*) AS Unidades, Sum(LDV.Subtotal+LDV.importe_ImpIncluido+LDV.importe_Iva+LDV.importe_Recargo-LDV.importe_Descuento) AS ImporteTotalDGT, LDV.CodTipoIVA " &
                "FROM LDV " &
                "WHERE LDV.FechaVenta Between #" & Format(desde, formatoFecha) & "# And  #" & Format(hasta, formatoFecha) & "# AND LDV.CodEmpleado=" & codEmpleado & " " &
                "GROUP BY prodImpuestoIncluido, LDV.CodTipoIVA;"
        If tiendaSel <> "" Then
            sql = Replace(sql, "GROUP BY", "and (LDV.Nombre_Tienda='" & tiendaSql & "' OR LDV.Nombre_Tienda='" & tiendaSql & "' Or LDV.Nombre_Tienda Is Null) GROUP BY")
        End If
        sql = sql & ""
        resultado = bd.ConsultaBD_DataTableReader(sql)
        While resultado.Read()
            fila = tabla.NewRow
            fila.Item("DE_titulo") = nombreEmpleado
            Select Case resultado.Item("CodTipoIVA")
                Case campos.ItemIVATipo.cPropio, campos.ItemIVATipo.cPropio_Int1, campos.ItemIVATipo.cPropio_Int2
                    fila.Item("DE_p1") = "Ventas Ordinario"
                Case campos.ItemIVATipo.cSuperreducido
                    fila.Item("DE_p1") = "Ventas Superreducidas"
                Case campos.ItemIVATipo.cNoSujeto, campos.ItemIVATipo.cNoSujeto_Art2, campos.ItemIVATipo.cNoSujeto_Art7
                    fila.Item("DE_p1") = "Ventas No Sujetas"
                Case campos.ItemIVATipo.cReducido
                    fila.Item("DE_p1") = "Ventas Reducidas"
                Case campos.ItemIVATipo.cGeneral
                    fila.Item("DE_p1") = "Ventas Generales"
                Case campos.ItemIVATipo.cEspeciales
                    fila.Item("DE_p1") = "Ventas Especiales"
                Case campos.ItemIVATipo.cIntracomunitarias
                    fila.Item("DE_p1") = "Ventas Intracomunitarias"
            End Select
            fila.Item("DE_p2_a") = resultado.Item("ImpBaseDGT")
            If resultado.Item("CodTipoIVA") = campos.ItemIVATipo.cPropio_Int2 Then fila.Item("DE_p2_a") = "(Int. 2) " & resultado.Item("ImpBaseDGT")
            If resultado.Item("CodTipoIVA") = campos.ItemIVATipo.cPropio_Int1 Then fila.Item("DE_p2_a") = "(Int. 1) " & resultado.Item("ImpBaseDGT")
            fila.Item("DE_p1_orden") = resultado.Item("Unidades")
            fila.Item("DE_suma2") = resultado.Item("ImporteTotalDGT")
            tabla.Rows.Add(fila)
        End While
        'Si se solicita el listado completo
        If List_Completo Then
            'linea de total base ventas
            sql = "SELECT Sum(LDV.Subtotal+ LDV.importe_ImpIncluido+LDV.importe_Iva+LDV.importe_Recargo-LDV.importe_Descuento) AS ImpBaseDGT, Count(*) AS Unidades, " &
                "Sum(LDV.Subtotal+LDV.importe_ImpIncluido+LDV.importe_Iva+LDV.importe_Recargo-LDV.importe_Descuento) AS ImporteTotalDGT, " &
                "LDV.CodTipoIVA " &
                "FROM LDV " &
                "WHERE LDV.FechaVenta Between #" & Format(desde, formatoFecha) & "# And  #" & Format(hasta, formatoFecha) & "# AND LDV.CodEmpleado=" & codEmpleado & " AND LDV.prodImpuestoIncluido " &
                "GROUP BY LDV.CodTipoIVA;"
            ' Runs only for the full listing, and only over lines where prodImpuestoIncluido is
            ' true, grouped by CodTipoIVA alone. Here ImpBaseDGT uses the full gross formula, so
            ' it equals ImporteTotalDGT. For example, Subtotal 100 with importe_Iva 21 and
            ' importe_Descuento 5 gives 116 in both columns.
            If tiendaSel <> "" Then
                sql = Replace(sql, "GROUP BY", "and (LDV.Nombre_Tienda='" & tiendaSql & "' OR LDV.Nombre_Tienda='" & tiendaSql & "' Or LDV.Nombre_Tienda Is Null) GROUP BY")
            End If
            sql = sql & ""
            resultado = bd.ConsultaBD_DataTableReader(sql)
            While resultado.Read()
                fila = tabla.NewRow
                fila.Item("DE_titulo") = nombreEmpleado
                Select Case resultado.Item("CodTipoIVA")
                    Case campos.ItemIVATipo.cPropio, campos.ItemIVATipo.cPropio_Int1, campos.ItemIVATipo.cPropio_Int2
                        fila.Item("DE_p1") = "Ventas Ordinario"
                    Case campos.ItemIVATipo.cSuperreducido
                        fila.Item("DE_p1") = "Ventas Superreducidas"
                    Case campos.ItemIVATipo.cNoSujeto, campos.ItemIVATipo.cNoSujeto_Art2, campos.ItemIVATipo.cNoSujeto_Art7
                        fila.Item("DE_p1") = "Ventas No Sujetas"
                    Case campos.ItemIVATipo.cReducido
                        fila.Item("DE_p1") = "Ventas Reducidas"
                    Case campos.ItemIVATipo.cGeneral
                        fila.Item("DE_p1") = "Ventas Generales"
                    Case campos.ItemIVATipo.cEspeciales
                        fila.Item("DE_p1") = "Ventas Especiales"
                    Case campos.ItemIVATipo.cIntracomunitarias
                        fila.Item("DE_p1") = "Ventas Intracomunitarias"
                End Select
                fila.Item("DE_p2_a") = resultado.Item("ImpBaseDGT")
                ' As above, the Int codes turn the base text in DE_p2_a into a prefixed string.
                If resultado.Item("CodTipoIVA") = campos.ItemIVATipo.cPropio_Int2 Then fila.Item("DE_p2_a") = "(Int. 2) " & resultado.Item("ImpBaseDGT")
                If resultado.Item("CodTipoIVA") = campos.ItemIVATipo.cPropio_Int1 Then fila.Item("DE_p2_a") = "(Int. 1) " & resultado.Item("ImpBaseDGT")
                fila.Item("DE_p1_orden") = resultado.Item("Unidades")
                fila.Item("DE_suma2") = resultado.Item("ImporteTotalDGT")
                fila.Item("DE_suma2") = resultado.Item("ImporteTotalDGT")
                tabla.Rows.Add(fila)
            End While

        End If

        ' Sums importe_Iva over intra-community lines for the employee and date range. The
        ' concepto literal is not read. Because there is no GROUP BY, the shop condition is
        ' appended directly with AND.
        sql = "SELECT Sum(LDV.importe_Iva) AS ImporteTotal, " &
                "'IGCI A Pagar:' as concepto " &
                "FROM LDV " &
                "WHERE LDV.CodTipoIVA=" & campos.ItemIVATipo.cIntracomunitarias & " AND LDV.FechaVenta Between #" & Format(desde, formatoFecha) & "# And  #" & Format(hasta, formatoFecha) & "# AND LDV.CodEmpleado=" & codEmpleado
        If tiendaSel <> "" Then
            sql = sql & " and (LDV.Nombre_Tienda='" & tiendaSql & "' Or LDV.Nombre_Tienda Is Null)"
        End If
        resultado = bd.ConsultaBD_DataTableReader(sql)
        While resultado.Read()
            ' An aggregate with no matching lines still returns one row, holding NULL, so this
            ' check is what prevents an empty deduction row.
            If Not IsDBNull(resultado.Item("ImporteTotal")) Then
                fila = tabla.NewRow
                fila.Item("DE_titulo") = nombreEmpleado
                fila.Item("DE_p1") = "IGCI A Deducir"
                fila.Item("DE_p2_a") = ""
                fila.Item("DE_p1_orden") = 1
                ' Stores the intra-community VAT as a deduction: a sum of 42 becomes -42. DE_p2_a
                ' is blank and DE_p1_orden is 1.
                fila.Item("DE_suma2") = -IIf(IsDBNull(resultado.Item("ImporteTotal")), 0, resultado.Item("ImporteTotal"))
                tabla.Rows.Add(fila)

            End If
        End While
        ' Runs the same intra-community VAT query again and, when the sum is not NULL, appends
        ' another "IGCI A Deducir" row built the same way.
        sql = "SELECT Sum(LDV.importe_Iva) AS ImporteTotal, " &
                "'IGCI A Pagar:' as concepto " &
                "FROM LDV " &
                "WHERE LDV.CodTipoIVA=" & campos.ItemIVATipo.cIntracomunitarias & " AND LDV.FechaVenta Between #" & Format(desde, formatoFecha) & "# And  #" & Format(hasta, formatoFecha) & "# AND LDV.CodEmpleado=" & codEmpleado
        If tiendaSel <> "" Then
            sql = sql & " and (LDV.Nombre_Tienda='" & tiendaSql & "' Or LDV.Nombre_Tienda Is Null)"
        End If
        resultado = bd.ConsultaBD_DataTableReader(sql)
        While resultado.Read()
            If Not IsDBNull(resultado.Item("ImporteTotal")) Then
                fila = tabla.NewRow
                fila.Item("DE_titulo") = nombreEmpleado
                fila.Item("DE_p1") = "IGCI A Deducir"
                fila.Item("DE_p2_a") = ""
                fila.Item("DE_p1_orden") = 1
                fila.Item("DE_suma2") = -IIf(IsDBNull(resultado.Item("ImporteTotal")), 0, resultado.Item("ImporteTotal"))
                tabla.Rows.Add(fila)

            End If
        End While

        'devoluciones
        sql = "SELECT Sum(LDV.Subtotal) AS ImpBaseDGT, Count(*) AS Unidades, Sum(LDV.Subtotal+LDV.importe_ImpIncluido+LDV.importe_Iva+LDV.importe_Recargo-LDV.importe_Descuento) AS ImporteTotalDGT, LDV.CodTipoIVA " &
                "FROM LDV " &
                "WHERE LDV.Subtotal<0 AND LDV.FechaVenta Between #" & Format(desde, formatoFecha) & "# And  #" & Format(hasta, formatoFecha) & "# AND LDV.CodEmpleado=" & codEmpleado & " " &
                "GROUP BY LDV.CodTipoIVA;"
        sql = sql & ""
        ' Returns are lines with a negative Subtotal, grouped only by VAT code. The shop condition
        ' is spliced before GROUP BY, as in the sales blocks.
        If tiendaSel <> "" Then
            sql = Replace(sql, "GROUP BY", "and (LDV.Nombre_Tienda='" & tiendaSql & "' OR LDV.Nombre_Tienda='" & tiendaSql & "' Or LDV.Nombre_Tienda Is Null) GROUP BY")
        End If
        sql = sql & ""
        resultado = bd.ConsultaBD_DataTableReader(sql)
        While resultado.Read()
            fila = tabla.NewRow
            fila.Item("DE_titulo") = nombreEmpleado
            ' Uses the same code-to-label mapping as the sales blocks, with "Devoluciones" in
            ' place of "Ventas".
            Select Case resultado.Item("CodTipoIVA")
                Case campos.ItemIVATipo.cPropio, campos.ItemIVATipo.cPropio_Int1, campos.ItemIVATipo.cPropio_Int2
                    fila.Item("DE_p1") = "Devoluciones Ordinario"
                Case campos.ItemIVATipo.cSuperreducido
                    fila.Item("DE_p1") = "Devoluciones Superreducidas"
                Case campos.ItemIVATipo.cNoSujeto, campos.ItemIVATipo.cNoSujeto_Art2, campos.ItemIVATipo.cNoSujeto_Art7
                    fila.Item("DE_p1") = "Devoluciones No Sujetas"
                Case campos.ItemIVATipo.cReducido
                    fila.Item("DE_p1") = "Devoluciones Reducidas"
                Case campos.ItemIVATipo.cGeneral
                    fila.Item("DE_p1") = "Devoluciones Generales"
                Case campos.ItemIVATipo.cEspeciales
                    fila.Item("DE_p1") = "Devoluciones Especiales"
                Case campos.ItemIVATipo.cIntracomunitarias
                    fila.Item("DE_p1") = "Devoluciones Intracomunitarias"
            End Select
            ' The return base goes to DE_p2_b, but the Int1 and Int2 prefixed texts still go to
            ' DE_p2_a. Rows for those codes therefore carry both columns.
            fila.Item("DE_p2_b") = resultado.Item("ImpBaseDGT")
            If resultado.Item("CodTipoIVA") = campos.ItemIVATipo.cPropio_Int2 Then fila.Item("DE_p2_a") = "(Dev. Int. 2) " & resultado.Item("ImpBaseDGT")
            If resultado.Item("CodTipoIVA") = campos.ItemIVATipo.cPropio_Int1 Then fila.Item("DE_p2_a") = "(Dev. Int. 1) " & resultado.Item("ImpBaseDGT")
            ' Both values are negated: 3 returned lines give DE_p1_orden -3, and a total of -50 is
            ' stored as 50.
            fila.Item("DE_p1_orden") = -resultado.Item("Unidades")
            fila.Item("DE_suma2") = -resultado.Item("ImporteTotalDGT")
            tabla.Rows.Add(fila)
        End While

        'descuentos
        sql = "SELECT LDV.importe_Descuento AS Importe, LDV.Nombre_Producto AS Concepto " &
                "FROM LDV " &
                "WHERE LDV.importe_Descuento<>0 AND LDV.FechaVenta Between #" & Format(desde, formatoFecha) & "# And  #" & Format(hasta, formatoFecha) & "# AND LDV.CodEmpleado=" & codEmpleado
        ' One row per line with a non-zero importe_Descuento, without aggregation. The trailing
        ' semicolon is added only when the shop filter is present.
        If tiendaSel <> "" Then
            sql = sql & " and (LDV.Nombre_Tienda='" & tiendaSql & "' Or LDV.Nombre_Tienda Is Null);"
        End If
        resultado = bd.ConsultaBD_DataTableReader(sql)
        While resultado.Read()
            fila = tabla.NewRow
            fila.Item("DE_titulo") = nombreEmpleado
            fila.Item("DE_p1") = "-Descuentos"
            ' The product name is shown in parentheses and the discount amount is negated, so 4
            ' becomes -4. DE_p1_orden -1 marks the row as a deduction.
            fila.Item("DE_p2_a") = "(" & resultado.Item("Concepto") & ")"
            fila.Item("DE_p1_orden") = -1
            fila.Item("DE_suma2") = -resultado.Item("Importe")
            tabla.Rows.Add(fila)
        End While

        'coste mercancia
        sql = "SELECT LDV.precio_compra*-1 AS Importe, LDV.Nombre_Producto AS Concepto " &
                "FROM LDV " &
                "WHERE LDV.FechaVenta Between #" & Format(desde, formatoFecha) & "# And  #" & Format(hasta, formatoFecha) & "# AND LDV.CodEmpleado=" & codEmpleado
        ' Produces one row per sale line in range, with no filter on the cost. The SQL already
        ' negates precio_compra, so a cost of 12 is stored as -12, and a zero cost still yields a
        ' row.
        If tiendaSel <> "" Then
            sql = sql & " and (LDV.Nombre_Tienda='" & tiendaSql & "' Or LDV.Nombre_Tienda Is Null);"
        End If
        resultado = bd.ConsultaBD_DataTableReader(sql)
        While resultado.Read()
            fila = tabla.NewRow
            fila.Item("DE_titulo") = nombreEmpleado
            fila.Item("DE_p1") = "Coste mercancia"
            ' The product name is prefixed with "Producto: " and DE_p1_orden is fixed at 1.
            fila.Item("DE_p2_a") = "Producto: " & resultado.Item("Concepto")
            fila.Item("DE_p1_orden") = 1
            fila.Item("DE_suma2") = resultado.Item("Importe")
            tabla.Rows.Add(fila)
        End While

        'comision del empleado
        sql = "SELECT Sum(LDV.Subtotal*(PorcentajeRepercutir/100)) AS Importe " &
                "FROM LDV " &
                "WHERE LDV.selPagoComisionGeneral=1 AND LDV.FechaVenta Between #" & Format(desde, formatoFecha) & "# And  #" & Format(hasta, formatoFecha) & "# AND LDV.CodEmpleado=" & codEmpleado
        If tiendaSel <> "" Then
            sql = sql & " and (LDV.Nombre_Tienda='" & tiendaSql & "' Or LDV.Nombre_Tienda Is Null);"
        End If
        ' Commission is Subtotal times PorcentajeRepercutir percent, only over lines marked with
        ' selPagoComisionGeneral=1. For example, 200 at 5 gives 10, which is stored as -10. With no
        ' such lines the sum is NULL and the row carries 0.
        resultado = bd.ConsultaBD_DataTableReader(sql)
        While resultado.Read()
            fila = tabla.NewRow
            fila.Item("DE_titulo") = nombreEmpleado
            ' DE_p2_a is not set on the commission row. The ungrouped Sum always returns exactly
            ' one row.
            fila.Item("DE_p1") = "-Comisión Empleado Total"
            fila.Item("DE_p1_orden") = -1
            fila.Item("DE_suma2") = -IIf(IsDBNull(resultado.Item("Importe")), 0, resultado.Item("Importe"))
            tabla.Rows.Add(fila)
        End While

        ' String.Contains is case-sensitive and matches substrings, so any tipo_Programa
        ' containing "Bar" qualifies, while "bar" does not. Or evaluates every test without
        ' short-circuiting.
        If tipo_Programa.Contains("Hosteleria") Or tipo_Programa.Contains("Restaurante") Or tipo_Programa.Contains("Cafeteria") Or tipo_Programa.Contains("Bar") Or tipo_Programa.Contains("Pizzeria") Then
            sql = "SELECT Sum(LDV.Subtotal) AS ImpBaseDGT, Count(*) AS Unidades, LDV.CodTipoIVA " &
                    "FROM LDV " &
                    "WHERE LDV.FechaVenta Between #" & Format(desde, formatoFecha) & "# And  #" & Format(hasta, formatoFecha) & "# AND LDV.CodEmpleado=" & codEmpleado & " " &
                    "GROUP BY LDV.CodTipoIVA;"
            ' Uses the same percentage-discounted base as the first sales block when
            ' impuestoincluido is off. Unlike that block, it groups only by CodTipoIVA, so each
            ' VAT type gives one row.
            If Not impuestoincluido Then sql = "SELECT Sum(LDV.Subtotal*(1-(ImporteDescuento/100))) AS ImpBaseDGT, Count(*) AS Unidades, LDV.CodTipoIVA " &
                    "FROM LDV " &
                    "WHERE LDV.FechaVenta Between #" & Format(desde, formatoFecha) & "# And  #" & Format(hasta, formatoFecha) & "# AND LDV.CodEmpleado=" & codEmpleado & " " &
                    "GROUP BY LDV.CodTipoIVA;"
            If tiendaSel <> "" Then
                sql = Replace(sql, "GROUP BY", "and (LDV.Nombre_Tienda='" & tiendaSql & "' OR LDV.Nombre_Tienda='" & tiendaSql & "' Or LDV.Nombre_Tienda Is Null) GROUP BY")
            End If
            sql = sql & ""
            resultado = bd.ConsultaBD_DataTableReader(sql)
            While resultado.Read()
                fila = tabla.NewRow
                fila.Item("DE_titulo") = nombreEmpleado
                ' Uses the same mapping of VAT codes to sales labels and Int prefixes as the
                ' earlier sales blocks.
                Select Case resultado.Item("CodTipoIVA")
                    Case campos.ItemIVATipo.cPropio, campos.ItemIVATipo.cPropio_Int1, campos.ItemIVATipo.cPropio_Int2
                        fila.Item("DE_p1") = "Ventas Ordinario"
                    Case campos.ItemIVATipo.cSuperreducido
                        fila.Item("DE_p1") = "Ventas Superreducidas"
                    Case campos.ItemIVATipo.cNoSujeto, campos.ItemIVATipo.cNoSujeto_Art2, campos.ItemIVATipo.cNoSujeto_Art7
                        fila.Item("DE_p1") = "Ventas No Sujetas"
                    Case campos.ItemIVATipo.cReducido
                        fila.Item("DE_p1") = "Ventas Reducidas"
                    Case campos.ItemIVATipo.cGeneral
                        fila.Item("DE_p1") = "Ventas Generales"
                    Case campos.ItemIVATipo.cEspeciales
                        fila.Item("DE_p1") = "Ventas Especiales"
                    Case campos.ItemIVATipo.cIntracomunitarias
                        fila.Item("DE_p1") = "Ventas Intracomunitarias"
                End Select
                fila.Item("DE_p2_a") = resultado.Item("ImpBaseDGT")
                If resultado.Item("CodTipoIVA") = campos.ItemIVATipo.cPropio_Int2 Then fila.Item("DE_p2_a") = "(Int. 2) " & resultado.Item("ImpBaseDGT")
                If resultado.Item("CodTipoIVA") = campos.ItemIVATipo.cPropio_Int1 Then fila.Item("DE_p2_a") = "(Int. 1) " & resultado.Item("ImpBaseDGT")
                fila.Item("DE_p1_orden") = resultado.Item("Unidades")
                ' The amount is fixed at 0, so these rows show base and units without changing any
                ' sum of DE_suma2.
                fila.Item("DE_suma2") = 0
                tabla.Rows.Add(fila)
            End While
        End If
        ' Sends each row added above through the generated insert command. Rows loaded by Fill are
        ' not resent. A database error here raises an exception out of the method.
        da.Update(tabla)
    End Sub


End Class
