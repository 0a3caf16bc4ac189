' Builds the sales-by-hour listing in the reports database. Old rows for idTabla 15502 are deleted
' first, and for an early enough range a listing is also produced through the Listados_Ventas
' class of Listados_Caja_Ventas_Tpv. Rows read from comanda and movimientos are then added to a
' DataTable that an OleDbDataAdapter binds to DatosFechasListados: drink lines, combined drinks,
' packs (only for a full listing) and closed receipts each get one query and one loop filling the
' same columns. After adaptador.Update inserts those rows, scalar SUM queries give summary totals,
' which are combined into TotalVentas and written with UPDATE statements to rows keyed by fixed
' negative idTabla values. When a translation language is set, the stored labels are rewritten
' through Principal.traducirTexto.
Imports System.Data.OleDb
Imports Utilidades

Partial Public Class Listados_Ventas

    Private Sub CrearListadoVentasXHoras()
        Dim consulta As String = ""
        Dim dr As DataTableReader
        Dim TotalDevOtra As Double = 0
        Dim TotalDevLibre As Double = 0
        Dim TotalEfectivoOtra As Double = 0
        Dim TotalTarjetasOtra As Double = 0
        Dim EntregasCuenta As Double = 0
        ' Doubling each single quote lets the store name be placed inside the quoted SQL literals
        ' of every query below, so a name such as O'Neill does not end the string early.
        Dim tiendaSQL As String = Replace(tiendaSel, "'", "''")


        ' Runs before anything else, including the pre-migration call, so a new run starts without
        ' the rows a previous run left under idTabla 15502.
        bdInformes.GrabacionBD("Delete From DatosFechasListados where idTabla=15502")

        If HaMigrado Then
            ' The pre-migration listing is produced only when the range starts on or before
            ' fechaMigracion. Not Desde > fechaMigracion also admits a start exactly equal to it.
            If Not Me.Desde > fechaMigracion Then
                ' Receives the same connections, language, program type, migration flag, date
                ' range, full-listing flag and store as this instance, plus fixed default values
                ' for the remaining arguments.
                Dim lVCH As New Listados_Caja_Ventas_Tpv.Listados_Ventas(Me.conexion, Me.conexionInformes, idiomaTrad, tipo_Programa, migracion, Me.Desde, Me.Hasta, Me.List_Completo, Me.tiendaSel, "", -1, -1, "", False, -1)
                If lVCH.continuar Then
                    lVCH.CrearListadoVentasXHoras()
                End If
            End If
        End If

        Dim dsInforme As DataTable
        Dim adaptador As OleDbDataAdapter
        Dim comandSQL As OleDbCommandBuilder

        dsInforme = New DataTable
        adaptador = New OleDbDataAdapter("SELECT idTabla, Fecha1, Fecha2, Nombre1,Nombre2,TotalLitros1,TotalLitros2 From DatosFechasListados", conexionInformes)
        comandSQL = New OleDbCommandBuilder(adaptador)

        ' Passing True makes the builder name the insert parameters after the columns. Only
        ' InsertCommand is set, so the Update call further down only has to insert the rows added
        ' by the loops.
        adaptador.InsertCommand = comandSQL.GetInsertCommand(True)
        ' Rows loaded by Fill come back as Unchanged, so the later Update does not write them a
        ' second time.
        Dim number_of_rows_added As Integer = adaptador.Fill(dsInforme)

        ' The price summed per line depends on the movement's control_precio: 1 takes
        ' bebidaPrecio, 2 takes valestaPVP times vale_estancia, and 3 takes valestaPVP times
        ' neto_estancia times porcentaje_estancia. Dates are compared as text in formatoFecha, and
        ' both ends of the range are included.
        consulta = "Select c.bebidaFecha as fecha, c.bebidaNombre as Nombre, Cantidad = Sum(c.bebidaCantidad), Precio = Sum( Case When m.control_precio = 1 Then c.bebidaPrecio " &
            "When m.control_precio = 2 Then c.valestaPVP * m.vale_estancia " &
            "When m.control_precio = 3 Then c.valestaPVP * m.neto_estancia * m.porcentaje_estancia " &
            "End: Null) from comanda as c, movimientos as m " &
            "Where c.bebidaEstrategica <> 2 " &
            "and c.bebidaEstrategica <> 3 " &
            "and bebidaEliminada = 0 " &
            "and m.idMovimiento = c.idCuenta " &
            "and c.bebidaTipo = 1 " &
            "and c.bebidaCategoria = 1 " &
            "and c.bebidaFecha >= '" & Format(Me.Desde, formatoFecha) & "' and c.bebidaFecha <= '" & Format(Me.Hasta, formatoFecha) & "' "
        ' An empty tiendaSel adds no store condition, so the query covers every store.
        If tiendaSel <> "" Then
            consulta += "and m.idTienda = '" & tiendaSQL & "'"
        End If

        dr = bd.ConsultaBD_DataTableReader(consulta)
        While dr.Read
            Dim myNewRow As DataRow
            myNewRow = dsInforme.NewRow()
            ' In migration mode each row is stamped with "MIGRACION " followed by the store, so
            ' its rows can be told apart from the others.
            If migracion Then
                myNewRow.Item("Fijo_Gerencia") = "MIGRACION " & tiendaSel
            End If
            myNewRow.Item("Empresa") = Emp_Nombre
            myNewRow.Item("tienda") = espacio
            myNewRow.Item("FechaD") = Desde
            myNewRow.Item("FechaH") = Hasta
            myNewRow.Item("Nombre2") = dr.Item("Nombre")
            myNewRow.Item("Nombre1") = dr.Item("Nombre")
            If FacturasPeruChile Then
                myNewRow.Item("Nombre1") = myNewRow.Item("Nombre1") & ""
            End If
            ' Hour keeps only the hour of the sale time (a sale at 14:35 goes to 14), and the
            ' listing groups its rows on that value.
            myNewRow.Item("Hora") = Hour(dr.Item("fecha"))
            myNewRow.Item("fecha1") = dr.Item("fecha")
            myNewRow.Item("Cantidad2") = dr.Item("Cantidad")
            ' Cantidad2 keeps the quantity as read. Cantidad1 can be set to zero just below.
            myNewRow.Item("Cantidad1") = dr.Item("Cantidad")
            myNewRow.Item("Precio1") = dr.Item("Precio")


            ' A row whose Estado is 4 keeps its quantity in Cantidad2 but shows 0 in Cantidad1.
            If dr.Item("Estado") = 4 Then
                myNewRow.Item("Cantidad1") = 0
            End If

            dsInforme.Rows.Add(myNewRow)


        End While

        ' This is the same query as the first one but for category 4. Names are prefixed with
        ' COMBINADOS so these rows stay apart from plain drinks of the same name.
        consulta = "Select c.bebidaFecha as fecha, 'COMBINADOS' + c.bebidaNombre as Nombre, Cantidad = Sum(c.bebidaCantidad), Precio = Sum( Case When m.control_precio = 1 Then c.bebidaPrecio " &
            "When m.control_precio = 2 Then c.valestaPVP * m.vale_estancia " &
            "When m.control_precio = 3 Then c.valestaPVP * m.neto_estancia * m.porcentaje_estancia " &
            "End: Null) from comanda as c, movimientos as m " &
            "Where c.bebidaEstrategica <> 2 " &
            "and c.bebidaEstrategica <> 3 " &
            "and bebidaEliminada = 0 " &
            "and m.idMovimiento = c.idCuenta " &
            "and c.bebidaTipo = 1 " &
            "and c.bebidaCategoria = 4 " &
            "and c.bebidaFecha >= '" & Format(Me.Desde, formatoFecha) & "' and c.bebidaFecha <= '" & Format(Me.Hasta, formatoFecha) & "' "
        If tiendaSel <> "" Then
            consulta += "and m.idTienda = '" & tiendaSQL & "'"
        End If

        dr = bd.ConsultaBD_DataTableReader(consulta)
        While dr.Read
            Dim myNewRow As DataRow
            myNewRow = dsInforme.NewRow()
            If migracion Then
                myNewRow.Item("Fijo_Gerencia") = "MIGRACION " & tiendaSel
            End If
            myNewRow.Item("Empresa") = Emp_Nombre
            myNewRow.Item("tienda") = espacio
            myNewRow.Item("FechaD") = Desde
            myNewRow.Item("FechaH") = Hasta
            myNewRow.Item("Nombre2") = dr.Item("Nombre")
            myNewRow.Item("Nombre1") = dr.Item("Nombre")
            If FacturasPeruChile Then
                myNewRow.Item("Nombre1") = myNewRow.Item("Nombre1") & ""
            Else
                myNewRow.Item("Nombre1") = myNewRow.Item("Nombre1") & ""
            End If
            myNewRow.Item("Hora") = Hour(dr.Item("fecha"))
            myNewRow.Item("fecha1") = dr.Item("fecha")
            myNewRow.Item("Cantidad2") = dr.Item("Cantidad")
            myNewRow.Item("Cantidad1") = dr.Item("Cantidad")
            myNewRow.Item("Precio1") = dr.Item("Precio")

            If dr.Item("Estado") = 4 Then
                myNewRow.Item("Cantidad1") = 0
            End If

            dsInforme.Rows.Add(myNewRow)


        End While

        ' Packs are listed only for a full listing. They are chosen by bebidaTipo 5 with no
        ' category condition, and their 'PACKS-' prefix is translated at the end.
        If List_Completo Then
            consulta = "Select c.bebidaFecha as fecha, 'PACKS-' + c.bebidaNombre as Nombre, Cantidad = Sum(c.bebidaCantidad), Precio = Sum( Case When m.control_precio = 1 Then c.bebidaPrecio " &
                "When m.control_precio = 2 Then c.valestaPVP * m.vale_estancia " &
                "When m.control_precio = 3 Then c.valestaPVP * m.neto_estancia * m.porcentaje_estancia " &
                "End: Null) from comanda as c, movimientos as m " &
                "Where c.bebidaTipo = 5 " &
                "and c.bebidaEstrategica <> 2 " &
                "and c.bebidaEstrategica <> 3 " &
                "and bebidaEliminada = 0 " &
                "and m.idMovimiento = c.idCuenta " &
                "and c.bebidaFecha >= '" & Format(Me.Desde, formatoFecha) & "' and c.bebidaFecha <= '" & Format(Me.Hasta, formatoFecha) & "' "
            If tiendaSel <> "" Then
                consulta += "and m.idTienda = '" & tiendaSQL & "'"
            End If
            dr = bd.ConsultaBD_DataTableReader(consulta)
            While dr.Read
                Dim myNewRow As DataRow
                myNewRow = dsInforme.NewRow()
                If migracion Then
                    myNewRow.Item("Fijo_Gerencia") = "MIGRACION " & tiendaSel
                End If
                myNewRow.Item("Empresa") = Emp_Nombre
                myNewRow.Item("tienda") = espacio
                myNewRow.Item("FechaD") = Desde
                myNewRow.Item("FechaH") = Hasta
                myNewRow.Item("Nombre2") = dr.Item("Nombre")
                myNewRow.Item("Nombre1") = dr.Item("Nombre")
                myNewRow.Item("Hora") = Hour(dr.Item("fecha"))
                myNewRow.Item("fecha1") = dr.Item("fecha")
                myNewRow.Item("Cantidad2") = dr.Item("Cantidad")
                myNewRow.Item("Cantidad1") = dr.Item("Cantidad")
                myNewRow.Item("Precio1") = dr.Item("Precio")

                If dr.Item("Estado") = 4 Then
                    myNewRow.Item("Cantidad1") = 0
                End If

                dsInforme.Rows.Add(myNewRow)


            End While
        End If

        ' Counts the closed movements (cerrada = 1) in the range and sums their cash plus card
        ' amounts, using the movement type as the row name.
        consulta = "Select m.fecha as fecha, m.tipo as Nombre, Cantidad = count(*), Precio = Sum(m.efectivo + m.tarjeta) from movimientos as m " &
            "Where m.fecha >= '" & Format(Me.Desde, formatoFecha) & "' and m.fecha <= '" & Format(Me.Hasta, formatoFecha) & "' "
        consulta += "and cerrada = 1 "
        If tiendaSel <> "" Then
            consulta += "and m.idTienda = '" & tiendaSQL & "'"
        End If
        dr = bd.ConsultaBD_DataTableReader(consulta)
        While dr.Read
            Dim myNewRow As DataRow
            myNewRow = dsInforme.NewRow()
            ' A movement with no type is treated as a credit note. A movement whose type is
            ' literally NOTA CREDITO gets the same treatment.
            Dim tipoRecibo As String = IIf(IsDBNull(dr.Item("Nombre")), "NOTA CREDITO", dr.Item("Nombre"))
            If migracion Then
                myNewRow.Item("Fijo_Gerencia") = "MIGRACION " & tiendaSel
            End If
            myNewRow.Item("Empresa") = Emp_Nombre
            myNewRow.Item("tienda") = espacio
            myNewRow.Item("FechaD") = Desde
            myNewRow.Item("FechaH") = Hasta
            myNewRow.Item("Nombre2") = dr.Item("Nombre")
            myNewRow.Item("Hora") = Hour(dr.Item("fecha"))
            myNewRow.Item("fecha1") = dr.Item("fecha")
            myNewRow.Item("Cantidad2") = dr.Item("Cantidad")
            ' Credit notes keep positive values and get a Devolucion suffix. Every other receipt
            ' type is negated: 3 receipts totalling 120 give Cantidad1 -3 and Precio1 -120, while
            ' Cantidad2 stays 3.
            If tipoRecibo = "NOTA CREDITO" Then
                myNewRow.Item("Nombre1") = dr.Item("Nombre") & " *** Devolucion"
                myNewRow.Item("Cantidad1") = dr.Item("Cantidad")
                myNewRow.Item("Precio1") = dr.Item("Precio")
            Else
                myNewRow.Item("Nombre1") = dr.Item("Nombre") & ""
                myNewRow.Item("Cantidad1") = -dr.Item("Cantidad")
                myNewRow.Item("Precio1") = -dr.Item("Precio")
            End If
            If dr.Item("Estado") = 4 Then
                myNewRow.Item("Cantidad1") = 0
            End If

            dsInforme.Rows.Add(myNewRow)


        End While


        '***********************************
        consulta = "Select Sum(c.bebidaCantidad * c.bebidaPrecio) " &
            "from comanda as c, movimientos as m " &
            "Where c.bebidaFecha >= '" & Format(Me.Desde, formatoFecha) & "' and c.bebidaFecha <= '" & Format(Me.Hasta, formatoFecha) & "' " &
            "and c.bebidaEliminada = 0 " &
            "and (m.idMovimiento = c.idCuenta and m.tipo <> 'BONOS-TARJETA REGALO' and m.tipo <> 'BONOS-DINERO DEPOSITO') " &
            "and (c.bebidaTipo = 2 or c.bebidaTipo = 3) " &
            "and c.bebidaEstrategica <> 2 " &
            "and c.bebidaEstrategica <> 3 "
        If tiendaSel <> "" Then
            consulta += "and m.idTienda = '" & tiendaSQL & "" & tiendaSQL & "'"
        End If
        ' TotalDevOtra sums quantity times price of type 2 or 3 lines in the range. It skips
        ' deleted lines, strategic types 2 and 3, and lines on gift-card or deposit bonus
        ' movements.
        dr = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            ' SUM over no rows returns NULL, so the IIf turns that case into 0. This lets the
            ' arithmetic on TotalVentas work on an empty range.
            TotalDevOtra = IIf(IsDBNull(dr.Item(0)), 0, dr.Item(0))
        End If


        ' TotalDevLibre adds total plus entrega_cuentas of the credit notes in the range, leaving
        ' out those with estado 4.
        consulta = "Select Sum(m.total + m.entrega_cuentas) " &
            "from movimientos as m " &
            "Where m.tipo = 'NOTA CREDITO' and m.estado <> 4 " &
            "and m.fecha >= '" & Format(Me.Desde, formatoFecha) & "' and m.fecha <= '" & Format(Me.Hasta, formatoFecha) & "' "
        If tiendaSel <> "" Then
            consulta += "and m.idTienda = '" & tiendaSQL & "'"
        End If
        dr = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            TotalDevLibre = IIf(IsDBNull(dr.Item(0)), 0, dr.Item(0))
        End If


        ' TotalEfectivoOtra is the cash part of every movement that is not a credit note and does
        ' not have estado 4.
        consulta = "Select Sum(m.efectivo) " &
            "from movimientos as m " &
            "Where m.tipo <> 'NOTA CREDITO' and m.estado <> 4 " &
            "and m.fecha >= '" & Format(Me.Desde, formatoFecha) & "' and m.fecha <= '" & Format(Me.Hasta, formatoFecha) & "' "
        If tiendaSel <> "" Then
            consulta += "and m.idTienda = '" & tiendaSQL & "'"
        End If
        dr = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            TotalEfectivoOtra = IIf(IsDBNull(dr.Item(0)), 0, dr.Item(0))
        End If

        ' The exact equality also compares the time part, so these two sums run only when both
        ' ends of the range are the same instant, which is normally a single day.
        If Me.Desde = Me.Hasta Then
            consulta = "select sum(m.entrega_cuentas) " &
                "from movimientos as m " &
                "Where m.fecha = '" & Format(Me.Desde, formatoFecha) & "' "
            If tiendaSel <> "" Then
                consulta += "and m.idTienda = '" & tiendaSQL & "'"
            End If
            dr = bd.ConsultaBD_DataTableReader(consulta)
            If dr.Read Then
                EntregasCuenta = IIf(IsDBNull(dr.Item(0)), 0, dr.Item(0))
            End If

            ' This sums the same field from historico_movimientos for that day and stores the
            ' result in TotalTarjetasOtra.
            consulta = "select sum(m.entrega_cuentas) " &
                "from historico_movimientos as m " &
                "Where m.fecha = '" & Format(Me.Desde, formatoFecha) & "' "
            If tiendaSel <> "" Then
                consulta += "and m.idTienda = '" & tiendaSQL & "'"
            End If
            dr = bd.ConsultaBD_DataTableReader(consulta)
            If dr.Read Then
                TotalTarjetasOtra = IIf(IsDBNull(dr.Item(0)), 0, dr.Item(0))
            End If
        End If

        ' Inserts every row the loops added, through the insert command built from the adapter's
        ' SELECT.
        adaptador.Update(dsInforme)
        Dim TotalVales As Double
        TotalVales = 0

        ' The discount-voucher collections for the same range and store come from Principal, with
        ' -1 passed as the fourth argument.
        TotalVales = Principal.ObtenerTotalCobrosValesDescuento(bd, Me.Desde, Me.Hasta, -1, Me.tiendaSel)
        ' Resets this row's Precio1 so a value from an earlier run does not survive when neither
        ' gift-card nor deposit sales are positive.
        bdInformes.GrabacionBD("UPDATE DatosFechasListados SET Precio1= 0 where idTabla = -488949860")

        Dim TotalVentas As Double
        ' With TotalDevOtra 10, TotalEfectivoOtra 200, TotalDevLibre 5, TotalTarjetasOtra 0,
        ' EntregasCuenta 0 and TotalVales 15, the result is -10 - 200 + 5 + 0 - 0 - 15 = -220.
        TotalVentas = -TotalDevOtra - TotalEfectivoOtra + TotalDevLibre + TotalTarjetasOtra - EntregasCuenta - TotalVales

        Dim ventasTarjetasRegalo As Double = Principal.ObtenerTotalVentasTarjetasRegalo(bd, Me.Desde, Me.Hasta, -1, Me.tiendaSel)
        ' Only a positive amount is added; with 50 in gift-card sales, -220 becomes -170. Replace
        ' swaps the comma of a comma-decimal locale for a point so that SQL reads the number.
        If ventasTarjetasRegalo > 0 Then
            TotalVentas += ventasTarjetasRegalo
            bdInformes.GrabacionBD("UPDATE DatosFechasListados SET Precio1= " & Replace(ventasTarjetasRegalo, ",", ".") & " where idTabla = -488949860")
        End If
        Dim ventasDinerosDeposito As Double = Principal.ObtenerTotalVentasDineroDeposito(bd, Me.Desde, Me.Hasta, -1, Me.tiendaSel)
        ' Deposit sales write to the same idTabla row as gift-card sales. When both amounts are
        ' positive, the row keeps the deposit amount, but TotalVentas includes both.
        If ventasDinerosDeposito > 0 Then
            TotalVentas += ventasDinerosDeposito
            bdInformes.GrabacionBD("UPDATE DatosFechasListados SET Precio1= " & Replace(ventasDinerosDeposito, ",", ".") & " where idTabla = -488949860")
        End If

        ' Each total is written to its own fixed row only when it is positive. A total of zero or
        ' less leaves that row's Precio1 unchanged.
        If TotalDevOtra > 0 Then
            Dim prb As Integer = bdInformes.GrabacionBD("UPDATE DatosFechasListados SET Precio1= " & Replace(TotalDevOtra, ",", ".") & " where idTabla = -488949863")
        End If

        If TotalVales > 0 Then
            Dim prb As Integer = bdInformes.GrabacionBD("UPDATE DatosFechasListados SET Precio1= " & Replace(TotalVales, ",", ".") & " where idTabla = -488949861")
        End If

        ' This targets the same row as TotalVales above, so when both totals are positive the row
        ' ends with TotalEfectivoOtra.
        If TotalEfectivoOtra > 0 Then
            bdInformes.GrabacionBD("UPDATE DatosFechasListados SET Precio1= " & Replace(TotalEfectivoOtra, ",", ".") & " where idTabla = -488949861")
        End If

        If TotalDevLibre > 0 Then
            bdInformes.GrabacionBD("UPDATE DatosFechasListados SET Precio1= " & Replace(TotalDevLibre, ",", ".") & " where idTabla = -488949864")
        End If

        If TotalTarjetasOtra > 0 Then
            Dim prb As Integer = bdInformes.GrabacionBD("UPDATE DatosFechasListados SET Precio1= " & Replace(TotalTarjetasOtra, ",", ".") & " where idTabla = -488949862")
        End If
        If EntregasCuenta > 0 Then
            Dim prb As Integer = bdInformes.GrabacionBD("UPDATE DatosFechasListados SET Precio1= " & Replace(EntregasCuenta, ",", ".") & " where idTabla = -488949867")
        End If

        ' This statement has no WHERE clause, so it sets Precio1 to TotalVentas on every row of
        ' DatosFechasListados, including the rows written above.
        bdInformes.GrabacionBD("UPDATE DatosFechasListados SET Precio1= " & Replace(TotalVentas, ",", "."))



        ' Translation runs only when a language is set. Each translated text has its quotes
        ' doubled before it goes into the SQL literal.
        If idiomaTrad <> "" Then
            Dim prb As Integer = 0
            prb = bdInformes.GrabacionBD("Update DatosFechasListados set Nombre1 = " & "'" & Replace(Principal.traducirTexto(bd, "TOTAL CONTABLE"), "'", "''") & "'")
            prb = bdInformes.GrabacionBD("Update DatosFechasListados set Nombre2 = " & "'" & Replace(Principal.traducirTexto(bd, "TOTAL COMANDAS DEVUELTAS"), "'", "''") & "'")
            prb = bdInformes.GrabacionBD("Update DatosFechasListados set Cantidad2 = " & "'" & Replace(Principal.traducirTexto(bd, "CANTIDAD TOTAL"), "'", "''") & "'")
            ' The search strings start with a space, so only a suffix that follows a space in
            ' Nombre1 is replaced, using the translation of the same spaced text.
            bdInformes.GrabacionBD("Update DatosFechasListados set Nombre1 = REPLACE(Nombre1, ' FACTURACIONES', '" & Replace(Principal.traducirTexto(bd, " FACTURACIONES"), "'", "''") & "')")
            bdInformes.GrabacionBD("Update DatosFechasListados set Nombre1 = REPLACE(Nombre1, ' Devolucion', '" & Replace(Principal.traducirTexto(bd, " Devolucion"), "'", "''") & "')")
            prb = bdInformes.GrabacionBD("Update DatosFechasListados set Nombre1 = REPLACE(Nombre1, ' CAFETERIA', '" & Replace(Principal.traducirTexto(bd, " CAFETERIA"), "'", "''") & "')")
            bdInformes.GrabacionBD("Update DatosFechasListados set Nombre1 = REPLACE(Nombre1, ' INDEPENDIENTES', '" & Replace(Principal.traducirTexto(bd, " INDEPENDIENTES"), "'", "''") & "')")
            prb = bdInformes.GrabacionBD("Update DatosFechasListados set Nombre1 = REPLACE(Nombre1, ' ECOMMERCE', '" & Replace(Principal.traducirTexto(bd, " ECOMMERCE"), "'", "''") & "')")
            prb = bdInformes.GrabacionBD("Update DatosFechasListados set Nombre1 = REPLACE(Nombre1, ' APP', '" & Replace(Principal.traducirTexto(bd, " APP"), "'", "''") & "')")
            bdInformes.GrabacionBD("" & Replace(Principal.traducirTexto(bd, ""), "'", "''") & "" & Desde.ToShortDateString() & "'")
            bdInformes.GrabacionBD("" & Replace(Principal.traducirTexto(bd, ""), "'", "''") & "" & Hasta.ToShortDateString() & "'")
            ' This translates the prefix that the pack query puts on pack names.
            bdInformes.GrabacionBD("Update DatosFechasListados set Nombre1 = REPLACE(Nombre1, 'PACKS-', '" & Replace(Principal.traducirTexto(bd, "PACKS-"), "'", "''") & "')")
        End If


    End Sub

End Class
