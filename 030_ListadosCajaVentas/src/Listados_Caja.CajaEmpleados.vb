' Builds the per-employee cash-desk report for the Desde–Hasta range. One method reads the sales
' database through bd and gathers per-employee amounts in an in-memory DataTable. It saves those
' rows to listadoventasdependientas through an OleDb adapter on conexionInformes, then writes
' summary amounts, the cash difference and caption texts to informeaux and caja through
' bdInformes. The Total, Efectivo, TCredito and ImpEntregasCta columns are filled in fixed passes,
' and each pass either merges into the row with the same idCodigoVenta or appends a new row.
' Company-wide cash figures are kept in local Doubles and combined into CAJ_Diferencia only after
' the row table has been saved, and ranges starting on or before the migration date first run the
' same-named report from the imported Listados_Caja_Ventas_Tpv namespace.
Imports Listados_Caja_Ventas_Tpv
Imports Utilidades

Partial Public Class Listados_Caja

    ''' <summary>
    ''' Works only from shared fields of the class (Desde, Hasta, TerminalListado, tiendaSel,
    ''' impuestoincluido, List_Completo, tipo_Programa, idiomaTrad) and the bd and bdInformes
    ''' helpers, and leaves its results only in the report tables. Statement order matters: rows
    ''' must exist before later passes can look them up by code, and the informeaux rows must be
    ''' inserted before the caption updates at the end, which act on every row of that table.
    ''' </summary>
    Private Sub CrearListadoCajaDiariaGeneralxEmpleados()

        ' Company-wide totals kept outside the per-employee table; each is filled by one or more
        ' aggregate queries below, and all of them meet in Total_Diferencia.
        Dim Entradas_Compras As Double = 0
        Dim Salidas_Compras As Double = 0
        Dim Total_Efectivo As Double = 0
        Dim Devoluciones_Compras As Double = 0
        Dim Consumos_Dinero_Fraccionado As Double = 0
        Dim Notas_Credito_Dinero_Fraccionado As Double = 0
        Dim Cobros_Valores As Double = 0 'Cobros de productos con vales
        Dim Cobros_Tarjetas_Regalo As Double = 0
        ' Declared without an initialiser, so both start at 0 like any Double; Consumos_Depositos
        ' is later replaced by a helper result and Total_Diferencia is reset before use.
        Dim Consumos_Depositos As Double
        Dim Total_Diferencia As Double
        Dim cadSelect As String

        ' The opening BEGIN reaches the reports store before any insert; the later BEGIN and END
        ' statements depend on tipo_Programa.
        bdInformes.GrabacionBD("BEGIN")
        ' Adds the caja header row stamped with the database's current date; this is the row that
        ' the difference and the shop are written into near the end.
        Dim id_Caja As Integer = bdInformes.GrabacionBD("INSERT into caja (CAJ_FECHA) Values (Date())")

        ' Only ranges that begin on or before fechaMigracion reach the pre-migration report. For
        ' example, with fechaMigracion on the 15th, Desde on the 10th runs it and Desde on the
        ' 16th skips it. Hasta is passed unchanged, so the delegated report receives the full
        ' range.
        If HaMigrado Then
            If Desde <= fechaMigracion Then
                ' The trailing arguments pass an empty string and -1 twice; the new object works
                ' from the same connections, language, program type, range, shop, summary flag and
                ' Terminal as this one.
                Dim Informe As New Listados_Caja_Ventas_Tpv.Listados_Caja(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, Desde, Hasta, List_Completo, tiendaSel, Resumido, Terminal, "", -1, -1)
                ' continuar is checked after construction, so the delegated listing is produced
                ' only when that object reports it can go on.
                If Informe.continuar Then
                    Informe.CrearListadoCajaDiariaGeneralxEmpleados()
                End If
            End If
        End If

        ' Tab_DatNeg is the per-employee working table. It holds one row per idCodigoVenta with
        ' the Total, Efectivo, TCredito and ImpEntregasCta columns, and repeats the header fields
        ' empresa, tienda, desde and hasta on each row.
        Dim Tab_DatNeg As New DataTable
        ' The id_caja = 0 filter gives the adapter the table's column layout. Fill also loads any
        ' stored rows that carry id_caja 0, and those rows then take part in the idCodigoVenta
        ' lookups below.
        Dim DatNegTableAdapter As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM listadoventasdependientas where id_caja = 0", conexionInformes)
        Dim DatNegCommandBuilder As New System.Data.OleDb.OleDbCommandBuilder(DatNegTableAdapter)
        ' The builder derives the INSERT from the SELECT's column list, and passing True names the
        ' parameters after the columns. The Update near the end relies on this command for every
        ' row added in memory.
        DatNegTableAdapter.InsertCommand = DatNegCommandBuilder.GetInsertCommand(True)

        ' After Fill, NewRow yields rows with the stored column set, so every column name assigned
        ' below must exist in listadoventasdependientas.
        DatNegTableAdapter.Fill(Tab_DatNeg)

        ' First pass: sales totals per employee for every document type except 4. With tax
        ' included the total is sum(importe); otherwise the next line replaces the whole statement
        ' with sum(baseimponible+importeiva), so a base of 100 and VAT of 21 give 121. A
        ' TerminalListado of -1 leaves out the terminal condition, so every terminal is included.
        cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta,sum(importe) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and tipodocumento<>4 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        If impuestoincluido = False Then cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta,sum(baseimponible+importeiva) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and tipodocumento<>4 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        ' An empty tiendaSel leaves the statement without a shop condition, so all shops are
        ' counted; the same test guards the shop condition in every query below.
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
        ' Grouping by both name and code gives one result row per name/code pair, and the
        ' descending order sets the order in which new rows are appended.
        cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta order by Total desc"

        Dim DatNegReader As DataTableReader = bd.ConsultaBD_DataTableReader(cadSelect)
        ' Every grouped row is appended as a new table row, with no lookup, because this is the
        ' first pass to create rows.
        While DatNegReader.Read()
            Dim NewFila As DataRow = Tab_DatNeg.NewRow
            NewFila("empresa") = Emp_Nombre
            NewFila("tienda") = espacio
            NewFila("desde") = Desde
            NewFila("hasta") = Hasta
            NewFila("idCodigoVenta") = DatNegReader!cj_codigodependienta
            ' A code of -1 gets the fixed label ' - ' instead of the name read from cj_ventareal.
            If DatNegReader!cj_codigodependienta = -1 Then
                NewFila("Dependienta") = " - "
            Else
                NewFila("Dependienta") = DatNegReader!Dependienta
            End If
            NewFila("total") = DatNegReader!Total

            Tab_DatNeg.Rows.Add(NewFila)

        End While

        ' Second pass: the same per-employee totals, restricted to document type 4, which the
        ' first pass excluded. These rows are also appended without a lookup, so a code present in
        ' both passes ends up on two rows. The later lookups merge only when exactly one row
        ' matches; otherwise they append yet another row for that code.
        cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta,sum(importe) as Total, sum(importevale) as TotImporteVale from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and tipodocumento=4 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        If impuestoincluido = False Then cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta,sum(baseimponible+importeiva) as Total, sum(importevale) as TotImporteVale from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and tipodocumento=4 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
        cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta order by Total desc"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)

        While DatNegReader.Read()
            Dim NewFila As DataRow = Tab_DatNeg.NewRow
            NewFila("empresa") = Emp_Nombre
            NewFila("tienda") = espacio
            NewFila("desde") = Desde
            NewFila("hasta") = Hasta
            NewFila("idCodigoVenta") = DatNegReader!cj_codigodependienta
            ' For code -1 the label depends on FacturasPeruChile, which chooses between the two
            ' fixed texts.
            If DatNegReader!cj_codigodependienta = -1 Then
                NewFila("Dependienta") = IIf(FacturasPeruChile, " - Anular Facturas ", " - En proceso de Facturación ")
            Else
                NewFila("Dependienta") = DatNegReader!Dependienta
            End If
            NewFila("total") = DatNegReader!Total

            Tab_DatNeg.Rows.Add(NewFila)
        End While

        ' Third pass: type-4 amounts split by TipoPagoID, used to adjust Total by payment method.
        ' This statement always sums importe whatever impuestoincluido is; the tax setting only
        ' changes how the amounts are combined below.
        cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta, TipoPagoID, sum(importe) as Total, sum(importevale) as TotImporteVale from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and tipodocumento=4 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "")
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
        cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta, TipoPagoID"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        While DatNegReader.Read()
            Dim fila() As DataRow
            Dim FilaN As DataRow
            ' Looks up the employee code as a string literal; Select returns every matching row,
            ' including any loaded by Fill.
            fila = Tab_DatNeg.Select("idCodigoVenta='" & DatNegReader!cj_codigodependienta & "'")
            ' A missing TipoPagoID counts as 'Efectivo', so payment lines with no type are added
            ' rather than subtracted.
            Dim TipoPago As String = IIf(IsDBNull(DatNegReader!TipoPagoID), "Efectivo", DatNegReader!TipoPagoID)

            ' When exactly one row matches, the amount merges into it; with zero matches or more
            ' than one, a new row is appended for the code.
            If fila.Count = 1 Then
                FilaN = fila(0)
                ' Cash adds the group's amount to Total, and any other payment type subtracts it,
                ' with a DBNull Total counting as 0. For example, a Total of 100 and a 'Tarjeta'
                ' group of 30 give 70.
                If impuestoincluido = True Then
                    If TipoPago = "Efectivo" Then
                        FilaN!Total = IIf(IsDBNull(FilaN!Total), 0, FilaN!Total) + DatNegReader!Total
                    Else
                        FilaN!Total = IIf(IsDBNull(FilaN!Total), 0, FilaN!Total) - DatNegReader!Total
                    End If
                Else
                    ' Without included tax the voucher amount is added back on both branches. A
                    ' Total of 100, a 'Tarjeta' group of 30 and a TotImporteVale of 5 give 100 -
                    ' 30 + 5 = 75, while the same figures as 'Efectivo' give 135.
                    If TipoPago = "Efectivo" Then
                        'Ventas de productos con vale
                        FilaN!Total = IIf(IsDBNull(FilaN!Total), 0, FilaN!Total) + DatNegReader!Total + DatNegReader!TotImporteVale
                    Else
                        FilaN!Total = IIf(IsDBNull(FilaN!Total), 0, FilaN!Total) - DatNegReader!Total + DatNegReader!TotImporteVale
                    End If
                End If
            Else
                ' With no single match, a new row starts from the signed amount alone, and code -1
                ' gets the fixed pending-invoice-returns label.
                FilaN = Tab_DatNeg.NewRow
                FilaN!empresa = Emp_Nombre
                FilaN!tienda = espacio
                FilaN!desde = Desde
                FilaN!hasta = Hasta
                FilaN!idCodigoVenta = DatNegReader!cj_codigodependienta
                If DatNegReader!cj_codigodependienta = -1 Then
                    FilaN!Dependienta = "Devol. pend. Facturas"
                Else
                    FilaN!Dependienta = DatNegReader!Dependienta
                End If
                If impuestoincluido = True Then
                    If TipoPago = "Efectivo" Then
                        FilaN!Total = DatNegReader!Total
                    Else
                        ' A new row from a non-cash group starts negative; for example, 30 by card
                        ' gives -30.
                        FilaN!Total = -DatNegReader!Total
                    End If
                Else
                    If TipoPago = "Efectivo" Then
                        FilaN!Total = DatNegReader!Total + DatNegReader!TotImporteVale
                    Else
                        FilaN!Total = -DatNegReader!Total + DatNegReader!TotImporteVale
                    End If
                End If

                Tab_DatNeg.Rows.Add(FilaN)
            End If
        End While

        ' Only the complete listing includes credit notes: rows of cajatiendadependientasnota are
        ' filtered by fechanota, and their baseimponible per employee is added to Total.
        If List_Completo Then
            ' For credit notes, the shop condition tests idtiendaorigen rather than idtienda.
            cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta, sum(baseimponible) as Total from cajatiendadependientasnota where CJ_Activo<>0 and CJ_VentaReal<>'' and fechanota between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
            If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtiendaorigen = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
            cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta"
            DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
            While DatNegReader.Read()
                Dim fila() As DataRow
                Dim FilaN As DataRow
                fila = Tab_DatNeg.Select("idCodigoVenta='" & DatNegReader!cj_codigodependienta & "'")
                If fila.Count = 1 Then
                    FilaN = fila(0)
                    ' The note base is added onto the row's existing Total; a code without a
                    ' single match gets a new row holding only that base.
                    FilaN!Total = FilaN!Total + DatNegReader!Total
                Else
                    FilaN = Tab_DatNeg.NewRow
                    FilaN!empresa = Emp_Nombre
                    FilaN!tienda = espacio
                    FilaN!desde = Desde
                    FilaN!hasta = Hasta
                    FilaN!idCodigoVenta = DatNegReader!cj_codigodependienta
                    If DatNegReader!cj_codigodependienta = -1 Then
                        FilaN!Dependienta = "Devol. pend. Facturas"
                    Else
                        FilaN!Dependienta = DatNegReader!Dependienta
                    End If
                    FilaN!total = DatNegReader!Total

                    Tab_DatNeg.Rows.Add(FilaN)
                End If

            End While
        End If

        ' Efectivo passes start here with cash entries of every document type per employee. The
        ' sum is ImporteEntrada with tax included, or base plus VAT otherwise, and each merge also
        ' stamps TipoMov 'Ventas' on the row.
        cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta, sum(ImporteEntrada) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        If impuestoincluido = False Then
            ' Without included tax the whole statement is replaced, keeping the TipoPago =
            ' 'Efectivo' condition.
            cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta,sum(baseimponible+importeiva) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        End If
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
        cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta order by Total desc"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        While DatNegReader.Read()
            Dim fila() As DataRow
            Dim FilaN As DataRow
            fila = Tab_DatNeg.Select("idCodigoVenta='" & DatNegReader!cj_codigodependienta & "'")

            If fila.Count = 1 Then
                FilaN = fila(0)
                ' The cash sum is added to any Efectivo already on the row, with DBNull counting
                ' as 0.
                FilaN!Efectivo = IIf(IsDBNull(FilaN!Efectivo), 0, FilaN!Efectivo) + DatNegReader!Total
                FilaN!TipoMov = "Ventas"
            Else
                FilaN = Tab_DatNeg.NewRow
                FilaN!empresa = Emp_Nombre
                FilaN!tienda = espacio
                FilaN!desde = Desde
                FilaN!hasta = Hasta
                FilaN!idCodigoVenta = DatNegReader!cj_codigodependienta
                If DatNegReader!cj_codigodependienta = -1 Then
                    FilaN!Dependienta = "Devol. pend. Facturas"
                Else
                    FilaN!Dependienta = DatNegReader!Dependienta
                End If
                FilaN!Efectivo = DatNegReader!Total
                FilaN!TipoMov = "Ventas"
                Tab_DatNeg.Rows.Add(FilaN)
            End If

        End While

        ' Individual type-4 cash movements, not grouped. Each line is credited to the code that
        ' ObtenerCodigoEmpleadosVentaCompartida returns for its IdMovCaja, TipoMovER and
        ' IdPrevCom, not to cj_codigodependienta.
        cadSelect = "select ImporteEntrada as totalEfectivoEntrada,TipoMovER,IdMovCaja,IdPrevCom from cajatiendadependientas where (CJ_Activo<>0) and (CJ_VentaReal<>'') and tipodocumento = 4 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        If impuestoincluido = False Then cadSelect = "select (baseimponible+importeiva) as totalEfectivoEntrada,TipoMovER,IdMovCaja,IdPrevCom from cajatiendadependientas where (CJ_Activo<>0) and (CJ_VentaReal<>'') and tipodocumento = 4 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & "))"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        While DatNegReader.Read()
            Dim descripcionEmpleado As String = ""
            ' descripcionEmpleado starts empty; whatever it holds after the call becomes the
            ' Dependienta label if a new row has to be created.
            Dim codigoEmpleado As String = ObtenerCodigoEmpleadosVentaCompartida(bd, DatNegReader!IdMovCaja, DatNegReader!TipoMovER, DatNegReader!IdPrevCom, descripcionEmpleado)
            Dim fila() As DataRow
            Dim FilaN As DataRow

            fila = Tab_DatNeg.Select("idCodigoVenta='" & codigoEmpleado & "'")
            If fila.Count = 1 Then
                FilaN = fila(0)
                Dim ENBD As Double = 0
                ' ENBD holds the current Efectivo, or 0 when that is DBNull, so the line's amount
                ' is always added to a number.
                If Not IsDBNull(FilaN!Efectivo) Then
                    ENBD = FilaN!Efectivo
                End If
                FilaN!Efectivo = ENBD + DatNegReader!totalEfectivoEntrada
                FilaN!TipoMov = "Ventas"
            Else
                FilaN = Tab_DatNeg.NewRow
                FilaN!empresa = Emp_Nombre
                FilaN!tienda = espacio
                FilaN!desde = Desde
                FilaN!hasta = Hasta
                FilaN!idCodigoVenta = codigoEmpleado
                ' A new row here is labelled with the helper's description instead of
                ' cj_ventareal, and no -1 check is applied.
                FilaN!Dependienta = descripcionEmpleado
                FilaN!Efectivo = DatNegReader!totalEfectivoEntrada
                FilaN!TipoMov = "Ventas"
                Tab_DatNeg.Rows.Add(FilaN)
            End If

        End While

        ' Grouped type-4 cash totals are added to Efectivo in this pass on top of the line-by-line
        ' amounts above; every Efectivo pass accumulates and none replaces.
        cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta, sum(ImporteEntrada) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and tipodocumento=4 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        If impuestoincluido = False Then
            cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta, sum(baseimponible+importeiva) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and tipodocumento=4 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        End If
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
        cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta order by Total desc"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        While DatNegReader.Read()
            Dim fila() As DataRow
            Dim FilaN As DataRow
            fila = Tab_DatNeg.Select("idCodigoVenta='" & DatNegReader!cj_codigodependienta & "'")

            If fila.Count = 1 Then
                FilaN = fila(0)
                FilaN!Efectivo = IIf(IsDBNull(FilaN!Efectivo), 0, FilaN!Efectivo) + DatNegReader!Total
                FilaN!TipoMov = "Ventas"
            Else
                FilaN = Tab_DatNeg.NewRow
                FilaN!empresa = Emp_Nombre
                FilaN!tienda = espacio
                FilaN!desde = Desde
                FilaN!hasta = Hasta
                FilaN!idCodigoVenta = DatNegReader!cj_codigodependienta
                If DatNegReader!cj_codigodependienta = -1 Then
                    FilaN!Dependienta = "Devol. pend. Facturas"
                Else
                    FilaN!Dependienta = DatNegReader!Dependienta
                End If
                FilaN!Efectivo = DatNegReader!Total
                FilaN!TipoMov = "Ventas"
                Tab_DatNeg.Rows.Add(FilaN)
            End If

        End While

        ' Type-1 cash movements are selected by CJ_FechaDNegativos instead of fecha, so that date
        ' decides whether they fall in the range. As with the type-4 lines, each line is credited
        ' through the shared-sale helper.
        cadSelect = "select ImporteEntrada as totalEfectivoEntrada,TipoMovER,IdMovCaja,IdPrevCom from cajatiendadependientas where (CJ_Activo<>0) and (CJ_VentaReal<>'') and tipodocumento = 1 and CJ_FechaDNegativos between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        If impuestoincluido = False Then
            cadSelect = "select (baseimponible+importeiva) as totalEfectivoEntrada,TipoMovER,IdMovCaja,IdPrevCom from cajatiendadependientas where (CJ_Activo<>0) and (CJ_VentaReal<>'') and tipodocumento = 1 and CJ_FechaDNegativos between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        End If
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & "))"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        While DatNegReader.Read()
            Dim descripcionEmpleado As String = ""
            ' The helper's code decides the row, and its description labels the row if one is
            ' created.
            Dim codigoEmpleado As String = ObtenerCodigoEmpleadosVentaCompartida(bd, DatNegReader!IdMovCaja, DatNegReader!TipoMovER, DatNegReader!IdPrevCom, descripcionEmpleado)
            Dim fila() As DataRow
            Dim FilaN As DataRow

            fila = Tab_DatNeg.Select("idCodigoVenta='" & codigoEmpleado & "'")
            If fila.Count = 1 Then
                FilaN = fila(0)
                Dim efectivoEmpleado As Double = 0
                If Not IsDBNull(FilaN!Efectivo) Then
                    efectivoEmpleado = FilaN!Efectivo
                End If
                FilaN!Efectivo = efectivoEmpleado + DatNegReader!totalEfectivoEntrada
                FilaN!TipoMov = "Ventas"
            Else
                FilaN = Tab_DatNeg.NewRow
                FilaN!empresa = Emp_Nombre
                FilaN!tienda = espacio
                FilaN!desde = Desde
                FilaN!hasta = Hasta
                FilaN!idCodigoVenta = codigoEmpleado
                FilaN!Dependienta = descripcionEmpleado
                FilaN!Efectivo = DatNegReader!totalEfectivoEntrada
                FilaN!TipoMov = "Ventas"
                Tab_DatNeg.Rows.Add(FilaN)
            End If

        End While

        ' Cash adjustment by payment method over all document types. It always sums ImporteEntrada
        ' and handles vouchers as in the Total pass. For example, with tax included, an Efectivo
        ' of 200 and a 'Tarjeta' group of 50 give 150.
        cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta, TipoPagoID, sum(ImporteEntrada) as Total, sum(importevale) as TotImporteVale from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "")
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
        cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta, TipoPagoID"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        While DatNegReader.Read()
            Dim fila() As DataRow
            Dim FilaN As DataRow

            fila = Tab_DatNeg.Select("idCodigoVenta='" & DatNegReader!cj_codigodependienta & "'")
            ' A null TipoPagoID is read as 'Efectivo' here too.
            Dim TipoPago As String = IIf(IsDBNull(DatNegReader!TipoPagoID), "Efectivo", DatNegReader!TipoPagoID)

            If fila.Count = 1 Then
                FilaN = fila(0)
                If impuestoincluido = True Then
                    If TipoPago = "Efectivo" Then
                        FilaN!Efectivo = IIf(IsDBNull(FilaN!Efectivo), 0, FilaN!Efectivo) + DatNegReader!Total
                    Else
                        FilaN!Efectivo = IIf(IsDBNull(FilaN!Efectivo), 0, FilaN!Efectivo) - DatNegReader!Total
                    End If
                Else
                    If TipoPago = "Efectivo" Then
                        FilaN!Efectivo = IIf(IsDBNull(FilaN!Efectivo), 0, FilaN!Efectivo) + DatNegReader!Total + DatNegReader!TotImporteVale
                    Else
                        ' Without included tax the voucher sum is added back, so 200 - 50 + 10
                        ' gives 160.
                        FilaN!Efectivo = IIf(IsDBNull(FilaN!Efectivo), 0, FilaN!Efectivo) - DatNegReader!Total + DatNegReader!TotImporteVale
                    End If
                End If
                FilaN!TipoMov = "Ventas"
            Else
                FilaN = Tab_DatNeg.NewRow
                FilaN!empresa = Emp_Nombre
                FilaN!tienda = espacio
                FilaN!desde = Desde
                FilaN!hasta = Hasta
                FilaN!idCodigoVenta = DatNegReader!cj_codigodependienta
                If DatNegReader!cj_codigodependienta = -1 Then
                    FilaN!Dependienta = "Devol. pend. Facturas"
                Else
                    FilaN!Dependienta = DatNegReader!Dependienta
                End If
                If impuestoincluido = True Then
                    If TipoPago = "Efectivo" Then
                        FilaN!Efectivo = DatNegReader!Total
                    Else
                        FilaN!Efectivo = -DatNegReader!Total
                    End If
                Else
                    If TipoPago = "Efectivo" Then
                        FilaN!Efectivo = DatNegReader!Total + DatNegReader!TotImporteVale
                    Else
                        FilaN!Efectivo = -DatNegReader!Total + DatNegReader!TotImporteVale
                    End If
                End If
                FilaN!TipoMov = "Ventas"

                Tab_DatNeg.Rows.Add(FilaN)
            End If

        End While

        ' Complete listing only: cash credit notes per employee are added to Efectivo, first
        ' grouped by employee and then line by line through the shared-sale helper.
        If List_Completo Then
            cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta, sum(baseimponible) as Total from cajatiendadependientasnota where CJ_Activo<>0 and CJ_VentaReal<>'' and fechanota between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
            If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtiendaorigen = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
            cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta"

            DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
            While DatNegReader.Read()
                Dim fila() As DataRow
                Dim FilaN As DataRow

                fila = Tab_DatNeg.Select("idCodigoVenta='" & DatNegReader!cj_codigodependienta & "'")

                If fila.Count = 1 Then
                    FilaN = fila(0)
                    FilaN!Efectivo = IIf(IsDBNull(FilaN!Efectivo), 0, FilaN!Efectivo) + DatNegReader!Total
                    FilaN!TipoMov = "Ventas"
                Else
                    FilaN = Tab_DatNeg.NewRow
                    FilaN!empresa = Emp_Nombre
                    FilaN!tienda = espacio
                    FilaN!desde = Desde
                    FilaN!hasta = Hasta
                    FilaN!idCodigoVenta = DatNegReader!cj_codigodependienta
                    If DatNegReader!cj_codigodependienta = -1 Then
                        FilaN!Dependienta = "Devol. pend. Facturas"
                    Else
                        FilaN!Dependienta = DatNegReader!Dependienta
                    End If
                    FilaN!Efectivo = DatNegReader!Total
                    FilaN!TipoMov = "Ventas"
                    Tab_DatNeg.Rows.Add(FilaN)
                End If

            End While

            ' baseimponible is selected under two aliases. An existing row is increased by Total,
            ' while a new row starts from totalEfectivoEntrada, and both hold the same value.
            cadSelect = "select baseimponible as Total, baseimponible as totalEfectivoEntrada, TipoMovER, IdMovCaja, IdPrevCom from cajatiendadependientasnota where CJ_Activo<>0 and CJ_VentaReal<>'' and fechanota between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
            If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtiendaorigen = " & tiendaSel & " or " & tiendaSel & "))"

            DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
            While DatNegReader.Read()
                Dim descripcionEmpleado As String = ""
                Dim codigoEmpleado As String = ObtenerCodigoEmpleadosVentaCompartida(bd, DatNegReader!IdMovCaja, DatNegReader!TipoMovER, DatNegReader!IdPrevCom, descripcionEmpleado)
                Dim fila() As DataRow
                Dim FilaN As DataRow

                fila = Tab_DatNeg.Select("idCodigoVenta='" & codigoEmpleado & "'")
                If fila.Count = 1 Then
                    FilaN = fila(0)
                    FilaN!Efectivo = IIf(IsDBNull(FilaN!Efectivo), 0, FilaN!Efectivo) + DatNegReader!Total
                    FilaN!TipoMov = "Ventas"
                Else
                    FilaN = Tab_DatNeg.NewRow
                    FilaN!empresa = Emp_Nombre
                    FilaN!tienda = espacio
                    FilaN!desde = Desde
                    FilaN!hasta = Hasta
                    FilaN!idCodigoVenta = codigoEmpleado
                    FilaN!Dependienta = descripcionEmpleado
                    FilaN!Efectivo = DatNegReader!totalEfectivoEntrada
                    FilaN!TipoMov = "Ventas"
                    Tab_DatNeg.Rows.Add(FilaN)
                End If

            End While
        End If

        ' Entradas_Compras is built from several sources: the cash-entry sum over all documents,
        ' the historical values of document types 6 and 8, and the type-4 cash sum. Cash outflows
        ' are then subtracted, and cash notes are added for the complete listing.
        cadSelect = "select sum(ImporteEntrada) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "")
        If impuestoincluido = False Then
            cadSelect = "select sum(baseimponible+importeiva) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "")
        End If
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & "'"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        If DatNegReader.Read() Then
            ' Only one aggregate row is read; IsDBNull covers a range with no cash entries, where
            ' SUM returns null.
            Entradas_Compras = Entradas_Compras + IIf(IsDBNull(DatNegReader!Total), 0, DatNegReader!Total)
        End If

        ' historicocajadependientas is filtered only by CJ_Fecha, with no terminal or shop
        ' condition, and each row's valor is added one at a time.
        cadSelect = "select valor as Total from historicocajadependientas where TipoDocumento = 6 and CJ_Fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "'"
        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        While DatNegReader.Read()
            Entradas_Compras = Entradas_Compras + IIf(IsDBNull(DatNegReader!Total), 0, DatNegReader!Total)
        End While
        DatNegReader.Close()

        ' The same accumulation for document type 8.
        cadSelect = "select valor as Total from historicocajadependientas where TipoDocumento = 8 and CJ_Fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "'"
        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        While DatNegReader.Read()
            Entradas_Compras = Entradas_Compras + IIf(IsDBNull(DatNegReader!Total), 0, DatNegReader!Total)
        End While
        DatNegReader.Close()

        ' The type-4 cash sum is added as its own amount after the all-document sum above.
        cadSelect = "select sum(ImporteEntrada) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and tipodocumento=4 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "")
        If impuestoincluido = False Then
            cadSelect = "select sum(baseimponible+importeiva) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and tipodocumento=4 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "")
        End If
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & "'"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        If DatNegReader.Read() Then
            Entradas_Compras = Entradas_Compras + IIf(IsDBNull(DatNegReader!Total), 0, DatNegReader!Total)
        End If

        ' Cash outflows (ImporteSalida) lower Entradas_Compras; for example, entries of 300 and
        ' outflows of 50 leave 250.
        cadSelect = "select sum(ImporteSalida) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "")
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & "'"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        If DatNegReader.Read() Then
            Entradas_Compras = Entradas_Compras - IIf(IsDBNull(DatNegReader!Total), 0, DatNegReader!Total)
        End If

        ' Complete listing only: cash credit-note bases are added to Entradas_Compras.
        If List_Completo Then
            cadSelect = "select sum(baseimponible) as Total from cajatiendadependientasnota where CJ_Activo<>0 and CJ_VentaReal<>'' and fechanota between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Efectivo' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "")
            If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtiendaorigen = " & tiendaSel & " or " & tiendaSel & "'"

            DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
            If DatNegReader.Read() Then
                Entradas_Compras = Entradas_Compras + IIf(IsDBNull(DatNegReader!Total), 0, DatNegReader!Total)
            End If
        End If

        ' The three helpers receive the terminal as a string, so 'all terminals' arrives as '-1'.
        ' Their results are subtracted in Total_Diferencia and listed in informeaux when positive.
        Cobros_Valores = ObtenerTotalCobrosValesDescuento(bd, Desde, Hasta, CStr(TerminalListado), tiendaSel)
        Cobros_Tarjetas_Regalo = ObtenerTotalCobrosTarjetasRegalo(bd, Desde, Hasta, CStr(TerminalListado), tiendaSel)
        Consumos_Depositos = ObtenerTotalConsumoDineroDeposito(bd, Desde, Hasta, CStr(TerminalListado), tiendaSel)

        ' TCredito passes: card entries add, card outflows subtract, type-4 card entries add, and
        ' card credit notes add when List_Completo is set. Each merge also sets TipoMovTCredito to
        ' 'Tarjeta'.
        cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta, sum(ImporteEntrada) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Tarjeta' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        If impuestoincluido = False Then
            cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta,sum(baseimponible+importeiva) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Tarjeta' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        End If
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
        cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta order by Total desc"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        While DatNegReader.Read()
            Dim fila() As DataRow
            Dim FilaN As DataRow

            fila = Tab_DatNeg.Select("idCodigoVenta='" & DatNegReader!cj_codigodependienta & "'")

            If fila.Count = 1 Then
                FilaN = fila(0)
                ' Card entries increase TCredito, with DBNull counting as 0.
                FilaN!TCredito = IIf(IsDBNull(FilaN!TCredito), 0, FilaN!TCredito) + DatNegReader!Total
                FilaN!TipoMovTCredito = "Tarjeta"
            Else
                FilaN = Tab_DatNeg.NewRow
                FilaN!empresa = Emp_Nombre
                FilaN!tienda = espacio
                FilaN!desde = Desde
                FilaN!hasta = Hasta
                FilaN!idCodigoVenta = DatNegReader!cj_codigodependienta
                If DatNegReader!cj_codigodependienta = -1 Then
                    FilaN!Dependienta = "Devol. pend. Facturas"
                Else
                    FilaN!Dependienta = DatNegReader!Dependienta
                End If
                FilaN!TCredito = DatNegReader!Total
                FilaN!TipoMovTCredito = "Tarjeta"
                Tab_DatNeg.Rows.Add(FilaN)
            End If

        End While

        ' Card outflows are subtracted from TCredito, and a new row for such a code starts
        ' negative; for example, outflows of 40 give -40.
        cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta, sum(ImporteSalida) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Tarjeta' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "")
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
        cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta order by Total desc"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        While DatNegReader.Read()
            Dim fila() As DataRow
            Dim FilaN As DataRow

            fila = Tab_DatNeg.Select("idCodigoVenta='" & DatNegReader!cj_codigodependienta & "'")

            If fila.Count = 1 Then
                FilaN = fila(0)
                FilaN!TCredito = IIf(IsDBNull(FilaN!TCredito), 0, FilaN!TCredito) - DatNegReader!Total
                FilaN!TipoMovTCredito = "Tarjeta"
            Else
                FilaN = Tab_DatNeg.NewRow
                FilaN!empresa = Emp_Nombre
                FilaN!tienda = espacio
                FilaN!desde = Desde
                FilaN!hasta = Hasta
                FilaN!idCodigoVenta = DatNegReader!cj_codigodependienta
                If DatNegReader!cj_codigodependienta = -1 Then
                    FilaN!Dependienta = "Devol. pend. Facturas"
                Else
                    FilaN!Dependienta = DatNegReader!Dependienta
                End If
                FilaN!TCredito = -DatNegReader!Total
                FilaN!TipoMovTCredito = "Tarjeta"
                Tab_DatNeg.Rows.Add(FilaN)
            End If

        End While

        ' Type-4 card entries are always summed from ImporteEntrada; this pass has no
        ' base-plus-VAT variant.
        cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta, sum(ImporteEntrada) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and tipodocumento=4 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Tarjeta' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
        cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta order by Total desc"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        While DatNegReader.Read()
            Dim fila() As DataRow
            Dim FilaN As DataRow

            fila = Tab_DatNeg.Select("idCodigoVenta='" & DatNegReader!cj_codigodependienta & "'")

            If fila.Count = 1 Then
                FilaN = fila(0)
                FilaN!TCredito = IIf(IsDBNull(FilaN!TCredito), 0, FilaN!TCredito) + DatNegReader!Total
                FilaN!TipoMovTCredito = "Tarjeta"
            Else
                FilaN = Tab_DatNeg.NewRow
                FilaN!empresa = Emp_Nombre
                FilaN!tienda = espacio
                FilaN!desde = Desde
                FilaN!hasta = Hasta
                FilaN!idCodigoVenta = DatNegReader!cj_codigodependienta
                If DatNegReader!cj_codigodependienta = -1 Then
                    FilaN!Dependienta = "Devol. pend. Facturas"
                Else
                    FilaN!Dependienta = DatNegReader!Dependienta
                End If
                FilaN!TCredito = DatNegReader!Total
                FilaN!TipoMovTCredito = "Tarjeta"
                Tab_DatNeg.Rows.Add(FilaN)
            End If

        End While

        ' Card credit notes, read only for the complete listing, add their base to TCredito.
        If List_Completo Then
            cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta, sum(baseimponible) as Total from cajatiendadependientasnota where CJ_Activo<>0 and CJ_VentaReal<>'' and fechanota between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Tarjeta' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
            If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtiendaorigen = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
            cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta"

            DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
            While DatNegReader.Read()
                Dim fila() As DataRow
                Dim FilaN As DataRow

                fila = Tab_DatNeg.Select("idCodigoVenta='" & DatNegReader!cj_codigodependienta & "'")

                If fila.Count = 1 Then
                    FilaN = fila(0)
                    FilaN!TCredito = IIf(IsDBNull(FilaN!TCredito), 0, FilaN!TCredito) + DatNegReader!Total
                    FilaN!TipoMovTCredito = "Tarjeta"
                Else
                    FilaN = Tab_DatNeg.NewRow
                    FilaN!empresa = Emp_Nombre
                    FilaN!tienda = espacio
                    FilaN!desde = Desde
                    FilaN!hasta = Hasta
                    FilaN!idCodigoVenta = DatNegReader!cj_codigodependienta
                    If DatNegReader!cj_codigodependienta = -1 Then
                        FilaN!Dependienta = "Devol. pend. Facturas"
                    Else
                        FilaN!Dependienta = DatNegReader!Dependienta
                    End If
                    FilaN!TCredito = DatNegReader!Total
                    FilaN!TipoMovTCredito = "Tarjeta"
                    Tab_DatNeg.Rows.Add(FilaN)
                End If

            End While
        End If

        ' ImpEntregasCta passes follow the same pattern for 'Entrega a cuenta': entries add,
        ' outflows subtract, type-4 entries add, and credit notes add when List_Completo is set.
        cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta, sum(ImporteEntrada) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Entrega a cuenta' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
        cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta order by Total desc"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        While DatNegReader.Read()
            Dim fila() As DataRow
            Dim FilaN As DataRow

            fila = Tab_DatNeg.Select("idCodigoVenta='" & DatNegReader!cj_codigodependienta & "'")

            If fila.Count = 1 Then
                FilaN = fila(0)
                FilaN!ImpEntregasCta = IIf(IsDBNull(FilaN!ImpEntregasCta), 0, FilaN!ImpEntregasCta) + DatNegReader!Total
                FilaN!TipoMovEntregasCta = "Entregas a Cuenta"
            Else
                FilaN = Tab_DatNeg.NewRow
                FilaN!empresa = Emp_Nombre
                FilaN!tienda = espacio
                FilaN!desde = Desde
                FilaN!hasta = Hasta
                FilaN!idCodigoVenta = DatNegReader!cj_codigodependienta
                If DatNegReader!cj_codigodependienta = -1 Then
                    FilaN!Dependienta = "Devol. pend. Facturas"
                Else
                    FilaN!Dependienta = DatNegReader!Dependienta
                End If
                FilaN!ImpEntregasCta = DatNegReader!Total
                FilaN!TipoMovEntregasCta = "Entregas a Cuenta"
                Tab_DatNeg.Rows.Add(FilaN)
            End If

        End While

        ' Only outflows with Nomina_Entregas_a_Cta set are subtracted; other on-account outflows
        ' leave ImpEntregasCta as it is.
        cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta, sum(ImporteSalida) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Entrega a cuenta' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & " and Nomina_Entregas_a_Cta<>0"
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
        cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta order by Total desc"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        While DatNegReader.Read()
            Dim fila() As DataRow
            Dim FilaN As DataRow

            fila = Tab_DatNeg.Select("idCodigoVenta='" & DatNegReader!cj_codigodependienta & "'")

            If fila.Count = 1 Then
                FilaN = fila(0)
                ' Flagged outflows reduce the running amount; for example, 80 in entries and 30
                ' out leave 50.
                FilaN!ImpEntregasCta = IIf(IsDBNull(FilaN!ImpEntregasCta), 0, FilaN!ImpEntregasCta) - DatNegReader!Total
                FilaN!TipoMovEntregasCta = "Entregas a Cuenta"
            Else
                FilaN = Tab_DatNeg.NewRow
                FilaN!empresa = Emp_Nombre
                FilaN!tienda = espacio
                FilaN!desde = Desde
                FilaN!hasta = Hasta
                FilaN!idCodigoVenta = DatNegReader!cj_codigodependienta
                If DatNegReader!cj_codigodependienta = -1 Then
                    FilaN!Dependienta = "Devol. pend. Facturas"
                Else
                    FilaN!Dependienta = DatNegReader!Dependienta
                End If
                FilaN!ImpEntregasCta = -DatNegReader!Total
                FilaN!TipoMovEntregasCta = "Entregas a Cuenta"
                Tab_DatNeg.Rows.Add(FilaN)
            End If

        End While

        cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta, sum(ImporteEntrada) as Total from cajatiendadependientas where CJ_Activo<>0 and CJ_VentaReal<>'' and tipodocumento=4 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Entrega a cuenta' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
        cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta order by Total desc"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        While DatNegReader.Read()
            Dim fila() As DataRow
            Dim FilaN As DataRow

            fila = Tab_DatNeg.Select("idCodigoVenta='" & DatNegReader!cj_codigodependienta & "'")

            If fila.Count = 1 Then
                FilaN = fila(0)
                FilaN!ImpEntregasCta = IIf(IsDBNull(FilaN!ImpEntregasCta), 0, FilaN!ImpEntregasCta) + DatNegReader!Total
                FilaN!TipoMovEntregasCta = "Entregas a Cuenta"
            Else
                FilaN = Tab_DatNeg.NewRow
                FilaN!empresa = Emp_Nombre
                FilaN!tienda = espacio
                FilaN!desde = Desde
                FilaN!hasta = Hasta
                FilaN!idCodigoVenta = DatNegReader!cj_codigodependienta
                If DatNegReader!cj_codigodependienta = -1 Then
                    FilaN!Dependienta = "Devol. pend. Facturas"
                Else
                    FilaN!Dependienta = DatNegReader!Dependienta
                End If
                FilaN!ImpEntregasCta = DatNegReader!Total
                FilaN!TipoMovEntregasCta = "Entregas a Cuenta"
                Tab_DatNeg.Rows.Add(FilaN)
            End If

        End While

        ' Credit notes paid on account add their base to ImpEntregasCta; in this pass
        ' TipoMovEntregasCta is set to 'Tarjeta'.
        If List_Completo Then
            cadSelect = "select cj_ventareal as Dependienta, cj_codigodependienta, sum(baseimponible) as Total from cajatiendadependientasnota where CJ_Activo<>0 and CJ_VentaReal<>'' and fechanota between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' and TipoPago = 'Entrega a cuenta' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "") & ""
            If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtiendaorigen = " & tiendaSel & " or " & tiendaSel & " in (select idtienda from historicocambiostiendaarticulos where tipocambio = 4 and idarticulo = {0} and idmovimiento = {1} and valorcampo = " & tiendaSel & "))"
            cadSelect = cadSelect & " group by cj_ventareal, cj_codigodependienta"

            DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
            While DatNegReader.Read()
                Dim fila() As DataRow
                Dim FilaN As DataRow

                fila = Tab_DatNeg.Select("idCodigoVenta='" & DatNegReader!cj_codigodependienta & "'")

                If fila.Count = 1 Then
                    FilaN = fila(0)
                    FilaN!ImpEntregasCta = IIf(IsDBNull(FilaN!ImpEntregasCta), 0, FilaN!ImpEntregasCta) + DatNegReader!Total
                    FilaN!TipoMovEntregasCta = "Tarjeta"
                Else
                    FilaN = Tab_DatNeg.NewRow
                    FilaN!empresa = Emp_Nombre
                    FilaN!tienda = espacio
                    FilaN!desde = Desde
                    FilaN!hasta = Hasta
                    FilaN!idCodigoVenta = DatNegReader!cj_codigodependienta
                    If DatNegReader!cj_codigodependienta = -1 Then
                        FilaN!Dependienta = "Devol. pend. Facturas"
                    Else
                        FilaN!Dependienta = DatNegReader!Dependienta
                    End If
                    FilaN!ImpEntregasCta = DatNegReader!Total
                    FilaN!TipoMovEntregasCta = "Tarjeta"
                    Tab_DatNeg.Rows.Add(FilaN)
                End If

            End While
        End If

        ' Salidas_Compras sums ImporteSalidaCompras from sales movements and then adds the same
        ' column from credit notes; neither query has the CJ_VentaReal condition.
        cadSelect = "select sum(ImporteSalidaCompras) as TotalSalidas from cajatiendadependientas where CJ_Activo<>0 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "")
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or idtiendaorigen = " & tiendaSel & "'"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        If DatNegReader.Read() Then
            Salidas_Compras = IIf(IsDBNull(DatNegReader!TotalSalidas), 0, DatNegReader!TotalSalidas)
        End If

        cadSelect = "select sum(ImporteSalidaCompras) as TotalSalidas from cajatiendadependientasnota where CJ_Activo<>0 and fechanota between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "")
        If tiendaSel <> "" Then cadSelect = cadSelect & " and (idtienda = " & tiendaSel & " or idtiendaorigen = " & tiendaSel & "'"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        If DatNegReader.Read() Then
            Salidas_Compras = Salidas_Compras + IIf(IsDBNull(DatNegReader!TotalSalidas), 0, DatNegReader!TotalSalidas)
        End If

        ' Total_Efectivo is the sum of ImporteEfectivo over every active movement in range and is
        ' the starting figure of the difference.
        cadSelect = "select sum(ImporteEfectivo) as TotalImporte from cajatiendadependientas where CJ_Activo<>0 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "")
        If tiendaSel <> "" Then cadSelect = cadSelect & " and idtienda = '" & tiendaSel & "'"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        If DatNegReader.Read() Then
            Total_Efectivo = IIf(IsDBNull(DatNegReader!TotalImporte), 0, DatNegReader!TotalImporte)
        End If

        ' Devoluciones_Compras comes from ImporteDevolucionCompras and is subtracted in the
        ' difference.
        cadSelect = "select sum(ImporteDevolucionCompras) as TotalImporte from cajatiendadependientas where CJ_Activo<>0 and fecha between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "")
        If tiendaSel <> "" Then cadSelect = cadSelect & " and idtienda = '" & tiendaSel & "'"

        DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
        If DatNegReader.Read() Then
            Devoluciones_Compras = IIf(IsDBNull(DatNegReader!TotalImporte), 0, DatNegReader!TotalImporte)
        End If

        ' The fractional-money figures are read only for single-day reports, using exact CJ_Fecha.
        ' For a multi-day range both stay 0 and drop out of the difference.
        If Desde = Hasta Then
            cadSelect = "select sum(ConsumoDineroFraccionado) as TotalImporte from cajatiendadependientas where CJ_Activo<>0 and CJ_Fecha = '" & Format(Desde, formatoFecha) & "' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "")
            If tiendaSel <> "" Then cadSelect = cadSelect & " and CJ_tienda = '" & tiendaSel & "'"

            DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
            If DatNegReader.Read() Then
                Consumos_Dinero_Fraccionado = IIf(IsDBNull(DatNegReader!TotalImporte), 0, DatNegReader!TotalImporte)
            End If

            ' The credit-note counterpart, read from cajatiendadependientasnota and filtered by
            ' idtiendaorigen.
            cadSelect = "select sum(NotaCreditoDineroFraccionado) as TotalImporte from cajatiendadependientasnota where CJ_Activo<>0 and CJ_Fecha = '" & Format(Desde, formatoFecha) & "' " & IIf(TerminalListado > -1, " and terminal = '" & TerminalListado & "'", "")
            If tiendaSel <> "" Then cadSelect = cadSelect & " and idtiendaorigen = '" & tiendaSel & "'"

            DatNegReader = bd.ConsultaBD_DataTableReader(cadSelect)
            If DatNegReader.Read() Then
                Notas_Credito_Dinero_Fraccionado = IIf(IsDBNull(DatNegReader!TotalImporte), 0, DatNegReader!TotalImporte)
            End If
        End If

        ' Writes every row added in memory to listadoventasdependientas through the generated
        ' INSERT. This happens before the null-to-zero updates further down, which then act on the
        ' stored rows.
        Dim filasGrabadas As Integer = DatNegTableAdapter.Update(Tab_DatNeg)
        Total_Diferencia = 0

        ' The cash difference is Total_Efectivo + Notas_Credito - Consumos_Fraccionado + Entradas
        ' - Salidas - Devoluciones, minus vouchers, gift cards and deposits. For example, 500 + 20
        ' - 10 + 300 - 50 - 40 = 720, and deducting 15, 25 and 5 leaves 675.
        Total_Diferencia = Total_Efectivo + Notas_Credito_Dinero_Fraccionado - Consumos_Dinero_Fraccionado + Entradas_Compras - Salidas_Compras - Devoluciones_Compras
        Total_Diferencia = Total_Diferencia - Cobros_Valores - Cobros_Tarjetas_Regalo - Consumos_Depositos

        ' Each summary amount is listed only when positive: campoOrden 2 holds amounts subtracted
        ' in the difference and 1 holds amounts added. A zero or negative amount still counts in
        ' Total_Diferencia but gets no line.
        If Cobros_Valores > 0 Then
            ' The Double is turned into text in the current culture, and a comma decimal separator
            ' is swapped for a dot so the SQL literal parses; for example, 12,5 becomes 12.5.
            bdInformes.GrabacionBD("INSERT into informeaux (campoOrden, importe1, texto1) Values (2, " & Replace(Cobros_Valores, ",", ".") & ", 'Cobros Valores')")
        End If
        If Cobros_Tarjetas_Regalo > 0 Then
            Dim resCobrosTarjetas As Integer = bdInformes.GrabacionBD("INSERT into informeaux (campoOrden, importe1, texto1) Values (2, " & Replace(Cobros_Tarjetas_Regalo, ",", ".") & ", 'Cobros Tarjetas Regalo')")
        End If
        If Consumos_Depositos > 0 Then
            Dim resConsumosDepositos As Integer = bdInformes.GrabacionBD("INSERT into informeaux (campoOrden, importe1, texto1) Values (2, " & Replace(Consumos_Depositos, ",", ".") & ", 'Consumos Depositos')")
        End If
        If Salidas_Compras > 0 Then
            bdInformes.GrabacionBD("INSERT into informeaux (campoOrden, importe1, texto1) Values (2, " & Replace(Salidas_Compras, ",", ".") & ", 'Salidas Compras')")
        End If
        If Devoluciones_Compras > 0 Then
            Dim resDevoluciones As Integer = bdInformes.GrabacionBD("INSERT into informeaux (campoOrden, importe1, texto1) Values (2, " & Replace(Devoluciones_Compras, ",", ".") & ", 'Devoluciones Compras')")
        End If
        ' Cash, fractional credit notes and Entradas_Compras go in under campoOrden 1, the amounts
        ' that raise the difference.
        If Total_Efectivo > 0 Then
            bdInformes.GrabacionBD("INSERT into informeaux (campoOrden, importe1, texto1) Values (1, " & Replace(Total_Efectivo, ",", ".") & ", 'Efectivo')")
        End If
        ' Outside single-day reports this value is 0, so no line is written.
        If Notas_Credito_Dinero_Fraccionado > 0 Then bdInformes.GrabacionBD("INSERT into informeaux (campoOrden, importe1, texto1) Values (1, " & Replace(Notas_Credito_Dinero_Fraccionado, ",", ".") & ", 'Notas Credito Dinero Fraccionado')")
        If Entradas_Compras > 0 Then
            Dim resEntradas As Integer = bdInformes.GrabacionBD("INSERT into informeaux (campoOrden, importe1, texto1) Values (1, " & Replace(Entradas_Compras, ",", ".") & ", 'Entradas Compras')")
        End If
        ' Fractional consumption is subtracted in the difference and is therefore listed under
        ' campoOrden 2.
        If Consumos_Dinero_Fraccionado > 0 Then bdInformes.GrabacionBD("INSERT into informeaux (campoOrden, importe1, texto1) Values (2, " & Replace(Consumos_Dinero_Fraccionado, ",", ".") & ", 'Consumos Dinero Fraccionado')")

        ' The statement has no WHERE clause, so CAJ_Diferencia is set on every row in caja,
        ' including the one inserted at the start.
        bdInformes.GrabacionBD("Update  Caja set CAJ_Diferencia=" & Replace(Total_Diferencia, ",", "."))

        ' The BEGIN and END statements that follow depend on tipo_Programa. Names containing ASC
        ' or TPV send BEGIN then END; a name containing Autoventa but neither of those sends only
        ' BEGIN; 'Ferrne Profesional' sends BEGIN, END and BEGIN again.
        If tipo_Programa.Contains("ASC") Or tipo_Programa.Contains("Autoventa") Or tipo_Programa.Contains("TPV") Or tipo_Programa = "Ferrne Profesional" Then
            Dim resInicio As Integer = bdInformes.GrabacionBD("BEGIN")
        End If

        If tipo_Programa.Contains("ASC") Or tipo_Programa.Contains("TPV") Or tipo_Programa = "Ferrne Profesional" Then bdInformes.GrabacionBD("END")

        If tipo_Programa = "Ferrne Profesional" Then bdInformes.GrabacionBD("BEGIN")

        ' The shop is written to caja only when one was selected, again with no WHERE clause.
        If tiendaSel.Length > 0 Then bdInformes.GrabacionBD("UPDATE caja set CAJ_tienda='" & tiendaSel & "'")

        ' Records the listing under both 'Caja' and 'Caja Diaria', each with the database date.
        Dim resListado As Integer = bdInformes.GrabacionBD("INSERT into ListadosImpresos (Listado,FechaListado) VALUES ('Caja',Date())")
        bdInformes.GrabacionBD("INSERT into ListadosImpresos (Listado,FechaListado) VALUES ('Caja Diaria',Date())")
        ' A row created by a pass that never set Efectivo or total stores null there; these
        ' updates turn such nulls into 0 across the whole table and leave the other amount columns
        ' as stored.
        bdInformes.GrabacionBD("UPDATE listadoventasdependientas set Efectivo = 0 where Efectivo is null")
        Dim resTotales As Integer = bdInformes.GrabacionBD("UPDATE listadoventasdependientas set total = 0 where total is null")

        ' For any language other than 'ESP', fixed captions are translated with traducirTexto and
        ' written to texto2 through texto10 of every informeaux row. Single quotes are doubled so
        ' the translated text stays inside the SQL literal.
        If idiomaTrad <> "ESP" Then
            ' Each UPDATE runs over all informeaux rows, so it has to come after the summary
            ' inserts above in order to reach them.
            bdInformes.GrabacionBD("UPDATE  informeaux set texto2 = '" & Replace(traducirTexto(bd, "PENDIENTE FACTURAR"), "'", "''") & "'")
            bdInformes.GrabacionBD("UPDATE  informeaux set texto3 = '" & Replace(traducirTexto(bd, "NO DEFINIDO"), "'", "''") & "'")
            Dim resTraduccion1 As Integer = bdInformes.GrabacionBD("UPDATE  informeaux set texto4 = '" & Replace(traducirTexto(bd, "EN PROCESO DE FACTURACION"), "'", "''") & "'")

            ' texto1 is overwritten with the translated 'Concepto' on every row, replacing the
            ' concept texts inserted above, such as 'Efectivo'.
            Dim resTraduccion2 As Integer = bdInformes.GrabacionBD("UPDATE  informeaux set texto1 = '" & Replace(traducirTexto(bd, "Concepto"), "'", "''") & "'")
            bdInformes.GrabacionBD("UPDATE  informeaux set texto5 = '" & Replace(traducirTexto(bd, "Caja"), "'", "''") & "'")

            ' Date captions join the translated word with the short date in the current culture,
            ' giving the word, ': ' and then Desde.
            Dim resTraduccion3 As Integer = bdInformes.GrabacionBD("UPDATE  informeaux set texto6 = '" & Replace(traducirTexto(bd, "Desde"), "'", "''") & ": " & Desde.ToShortDateString() & "'")
            Dim resTraduccion4 As Integer = bdInformes.GrabacionBD("UPDATE  informeaux set texto7 = '" & Replace(traducirTexto(bd, "Hasta"), "'", "''") & ": " & Hasta.ToShortDateString() & "'")

            ' Program types in this list get no Ventas, Tarjeta or Entregas captions. 'TPV
            ' Peluqueria' is matched by exact name, so it is excluded even though it contains TPV.
            If tipo_Programa.Contains("Elite") Or tipo_Programa = "TPV Peluqueria" Or tipo_Programa.Contains("Hosteleria") Or tipo_Programa.Contains("Restauracion") Or tipo_Programa.Contains("Farmacia") Or tipo_Programa.Contains("Optica") Or tipo_Programa.Contains("Tintoreria") Then

            Else
                bdInformes.GrabacionBD("UPDATE  informeaux set texto8 = '" & Replace(traducirTexto(bd, "Ventas"), "'", "''") & "'")

                ' The Tarjeta and Entregas a Cuenta captions are written only for ASC, TPV and
                ' 'Ferrne Profesional' types.
                If tipo_Programa.Contains("ASC") Or tipo_Programa = "Ferrne Profesional" Or tipo_Programa.Contains("TPV") Then
                    bdInformes.GrabacionBD("UPDATE  informeaux set texto9 = '" & Replace(traducirTexto(bd, "Tarjeta"), "'", "''") & "'")
                    bdInformes.GrabacionBD("UPDATE  informeaux set texto10 = '" & Replace(traducirTexto(bd, "Entregas a Cuenta"), "'", "''") & "'")
                End If
            End If
        End If

    End Sub


End Class
