' Builds a detailed listing for the period Desde to Hasta, optionally limited to the store in
' tiendaSel, and saves it for a report. The rows go into the table loaded from conexionInformes
' through an OleDb adapter: one DataRow for each detail line read through bd, taken from two or
' three header/detail query passes plus one pass whose rows carry negated amounts. While the rows
' are built, running totals are kept in local Doubles, and the negated pass subtracts from several
' of them. After a single adapter.Update, separate aggregate queries supply further amounts, and
' every total plus a derived cash total is written to bdInformes one statement at a time. All rows
' must be added before Update, and every accumulator must be final before the summary statements
' are built.
Imports Listados_Caja_Ventas_Tpv.I_D_Datos
Imports Listados_Caja_Ventas_Tpv.I_D_Conexion
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports Utilidades.Codigos
Imports Utilidades.MiKrypto


Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Fills the report table and the summary records in one call and returns nothing. It reads the
    ''' shared fields Desde, Hasta, tiendaSel, migracion, FacturasPeruChile, Doblenumeracion,
    ''' List_Completo, tipo_Programa and idiomaTrad, and it needs the connections bd, bdInformes and
    ''' conexionInformes to be open already.
    ''' </summary>
    Private Sub CrearListadoVentasXEditoriales()
        Dim SQL As String = ""
        Dim dr1, dr2 As DataTableReader
        ' These accumulators start at zero and are only changed inside the loops or by the
        ' single-row aggregate queries further down. Whatever is left in them when the method ends
        ' is what gets written to bdInformes.
        Dim importeApertura As Double = 0
        Dim numFact As Long = 0
        Dim importeRes As Double = 0
        Dim importeCobros As Double = 0
        Dim importePagos As Double = 0
        Dim importeBruto As Double = 0
        Dim totalAnul As Double = 0
        Dim recepPago As Double = 0
        Dim unidades As Double = 0
        Dim importeProductos As Double = 0
        Dim costeProductos As Double = 0
        Dim descuentoEmp As Double = 0
        Dim descuentoAutor As Double = 0

        ' Runs the first fixed statement on bdInformes before the report table is read. Its return
        ' value is kept in indexCab.
        Dim indexCab As Integer = bdInformes.GrabacionBD(Cadenas.Leer(15502))

        Dim dt1 As New DataTable
        ' The adapter's select text also defines the columns that NewRow produces. That is why
        ' every column name assigned below must exist in its result.
        Dim adapter As New OleDb.OleDbDataAdapter(Cadenas.Leer(15547), conexionInformes)
        Dim builder As New OleDb.OleDbCommandBuilder(adapter)

        ' Passing True makes the builder name its insert parameters after the table's columns.
        ' adapter.Update later uses this command to write the new rows.
        adapter.InsertCommand = builder.GetInsertCommand(True)
        ' Fill loads both the schema and any existing rows. Rows loaded by Fill are in the
        ' Unchanged state, so Update does not insert them again; only rows added in this method
        ' are inserted.
        Dim numRegs As Integer = adapter.Fill(dt1)

        ' The opening amount is read only for a single-day range. For a multi-day range
        ' importeApertura stays 0, which removes it from totalCaja and skips its own summary line.
        If Desde = Hasta Then
            SQL = Cadenas.Leer(15592) & Format(Desde, formatoFecha) & Cadenas.Leer(103581) & tiendaSel & Cadenas.Leer(16086)
            dr1 = bd.ConsultaBD_DataTableReader(SQL)
            If dr1.Read Then importeApertura = dr1(Cadenas.Leer(16417))
        End If

        ' First pass: header rows between the two formatted dates.
        SQL = Cadenas.Leer(159388) & Format(Desde, formatoFecha) & Cadenas.Leer(18096) & Format(Hasta, formatoFecha) & Cadenas.Leer(18111)
        ' An empty tiendaSel adds no store filter. Otherwise the store code is inserted three
        ' times into the filter text.
        If tiendaSel <> "" Then SQL += Cadenas.Leer(18114) & tiendaSel & Cadenas.Leer(114374) & tiendaSel & Cadenas.Leer(25436) & tiendaSel & Cadenas.Leer(16086)
        SQL += Cadenas.Leer(18252)

        dr1 = bd.ConsultaBD_DataTableReader(SQL)

        ' The outer loop runs once per header row and the inner loop once per detail line of that
        ' header. numFact counts header rows across all three header passes, but not in the
        ' negated pass further down.
        While dr1.Read
            numFact += 1
            ' The detail query is keyed by the header's value in column 18815. A new reader is
            ' opened for every header.
            SQL = Cadenas.Leer(169602) & dr1(Cadenas.Leer(18815)) & Cadenas.Leer(169872)
            If tiendaSel <> "" Then SQL += Cadenas.Leer(160264) & tiendaSel & Cadenas.Leer(16086)
            dr2 = bd.ConsultaBD_DataTableReader(SQL)
            While dr2.Read
                ' A detail line whose field 25740 equals 2 and whose type equals
                ' Cadenas.Leer(25774) produces no row. Its amount goes into totalAnul instead, and
                ' totalAnul later raises totalCaja.
                If dr2(Cadenas.Leer(25740)) = 2 And dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25774) Then
                    totalAnul += dr2(Cadenas.Leer(18633))
                Else

                    ' Every row takes the same common values: the company name, espacio, the date
                    ' range and the header fields. The type-specific Select blocks below may then
                    ' overwrite some of them.
                    Dim nuevaFila As DataRow = dt1.NewRow()
                    nuevaFila(Cadenas.Leer(59950)) = Emp_Nombre
                    nuevaFila(Cadenas.Leer(59965)) = espacio
                    ' The migration column is filled only when migracion is set, with a fixed
                    ' prefix followed by tiendaSel. Otherwise it is left unassigned.
                    If migracion Then nuevaFila(Cadenas.Leer(160335)) = Cadenas.Leer(160350) & tiendaSel
                    nuevaFila(Cadenas.Leer(2178)) = Desde
                    nuevaFila(Cadenas.Leer(38850)) = Hasta
                    nuevaFila(Cadenas.Leer(16150)) = dr1(Cadenas.Leer(18352))
                    nuevaFila(Cadenas.Leer(16163)) = dr1(Cadenas.Leer(18373))
                    nuevaFila(Cadenas.Leer(16182)) = dr1(Cadenas.Leer(18373))
                    ' Columns 16163 and 16182 both start from the same header value. Only 16182
                    ' gets a suffix, and only when FacturasPeruChile or Doblenumeracion is set.
                    If FacturasPeruChile Or Doblenumeracion Then nuevaFila(Cadenas.Leer(16182)) = nuevaFila(Cadenas.Leer(16182)) & Cadenas.Leer(117138)
                    nuevaFila(Cadenas.Leer(16197)) = dr1(Cadenas.Leer(18386))
                    nuevaFila(Cadenas.Leer(16225)) = dr2(Cadenas.Leer(22479))
                    nuevaFila(Cadenas.Leer(16263)) = dr2(Cadenas.Leer(25688))
                    nuevaFila(Cadenas.Leer(16276)) = dr1(Cadenas.Leer(18462))
                    nuevaFila(Cadenas.Leer(16289)) = Principal.ObtenerEditorialxItem(bd, dr2(Cadenas.Leer(25740)), dr2(Cadenas.Leer(25753)))
                    ' The first amount column is the line total minus the sum of two other
                    ' amounts, and the next column holds that sum. For example, 121 with 20 and 1
                    ' gives 100 here and 21 in column 16323.
                    nuevaFila(Cadenas.Leer(16304)) = dr2(Cadenas.Leer(18633)) - (dr2(Cadenas.Leer(18646)) + dr2(Cadenas.Leer(18663)))
                    nuevaFila(Cadenas.Leer(16323)) = dr2(Cadenas.Leer(18646)) + dr2(Cadenas.Leer(18663))
                    nuevaFila(Cadenas.Leer(16342)) = dr2(Cadenas.Leer(18633))

                    ' The first Select adds to the totals according to the line type. A header
                    ' whose field 18578 equals 4 contributes nothing to recepPago,
                    ' importeProductos or the two discount totals.
                    Select Case dr2(Cadenas.Leer(25753))
                        Case Cadenas.Leer(25774), Cadenas.Leer(25777), Cadenas.Leer(25780)
                            If dr2(Cadenas.Leer(25740)) <> 2 Then
                                If dr1(Cadenas.Leer(18578)) <> 4 Then recepPago += dr2(Cadenas.Leer(18633))
                                ' Units are counted for these types even when the header's field
                                ' 18578 equals 4. Lines with field 25740 equal to 2 are excluded
                                ' from both recepPago and unidades.
                                unidades += 1 * dr2(Cadenas.Leer(25664))
                            End If
                            If tipo_Programa.Contains(Cadenas.Leer(18756)) Or tipo_Programa.Contains(Cadenas.Leer(18777)) Or tipo_Programa.Contains(Cadenas.Leer(18796)) Then nuevaFila(Cadenas.Leer(16289)) = Cadenas.Leer(160369)
                        Case Cadenas.Leer(25785)
                            ' importeProductos follows the header check on 18578. costeProductos
                            ' below is added for every line of this type, whatever that header
                            ' value is.
                            If dr1(Cadenas.Leer(18578)) <> 4 Then importeProductos += dr2(Cadenas.Leer(18633))
                            If tipo_Programa.Contains(Cadenas.Leer(18756)) Or tipo_Programa.Contains(Cadenas.Leer(18777)) Or tipo_Programa.Contains(Cadenas.Leer(18796)) Or tipo_Programa.Contains(Cadenas.Leer(107379)) Then
                                ' The cost is a unit cost multiplied by the quantity in 25664; for
                                ' example, 3.5 × 4 adds 14. The cost function used depends on
                                ' tipo_Programa, and when 25788 is DBNull the second argument
                                ' falls back to Cadenas.Leer(25823).
                                costeProductos += Principal.obtenerCosteProdxCodigo_textil(bd, dr2(Cadenas.Leer(25740)), IIf(IsDBNull(dr2(Cadenas.Leer(25788))), Cadenas.Leer(25823), dr2(Cadenas.Leer(25788)))) * dr2(Cadenas.Leer(25664))
                            Else
                                costeProductos += Principal.ObtenerCosteProdXCodigo(bd, dr2(Cadenas.Leer(25740))) * dr2(Cadenas.Leer(25664))
                            End If
                        Case Cadenas.Leer(25828), Cadenas.Leer(25831), Cadenas.Leer(25836)
                            ' Three line types feed descuentoEmp. It is added to recepPago at the
                            ' end.
                            If dr1(Cadenas.Leer(18578)) <> 4 Then descuentoEmp += dr2(Cadenas.Leer(18633))
                        Case Cadenas.Leer(25843)
                            If dr1(Cadenas.Leer(18578)) <> 4 Then descuentoAutor += dr2(Cadenas.Leer(18633))
                    End Select

                    ' The second Select sets the two classification columns 16361 and 16379. For
                    ' some types it also rebuilds the description in 16225 from the quantity,
                    ' fixed text and the item text.
                    Select Case dr2(Cadenas.Leer(25753))
                        Case Cadenas.Leer(25785), Cadenas.Leer(25828), Cadenas.Leer(25774), Cadenas.Leer(25780), Cadenas.Leer(25836), Cadenas.Leer(131935), Cadenas.Leer(25843), Cadenas.Leer(160384)
                            nuevaFila(Cadenas.Leer(16361)) = Cadenas.Leer(111545)
                            nuevaFila(Cadenas.Leer(16379)) = Cadenas.Leer(18319)
                            ' For these two types the description becomes the quantity, a
                            ' separator, a fixed label and the original text from 22479.
                            If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25780) Or dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25836) Then nuevaFila(Cadenas.Leer(16225)) = dr2(Cadenas.Leer(25664)) & Cadenas.Leer(25681) & Cadenas.Leer(124099) & dr2(Cadenas.Leer(22479))
                            If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(131935) Then nuevaFila(Cadenas.Leer(16225)) = dr2(Cadenas.Leer(25664)) & Cadenas.Leer(25681) & Cadenas.Leer(131946) & dr2(Cadenas.Leer(22479))
                            If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25843) Then nuevaFila(Cadenas.Leer(16225)) = Cadenas.Leer(160391) & dr2(Cadenas.Leer(22479))
                            If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(160384) Then nuevaFila(Cadenas.Leer(16225)) = Cadenas.Leer(160414) & dr2(Cadenas.Leer(22479))
                        Case Cadenas.Leer(25777), Cadenas.Leer(25831)
                            nuevaFila(Cadenas.Leer(16361)) = Cadenas.Leer(124122)
                            nuevaFila(Cadenas.Leer(16379)) = Cadenas.Leer(124125)
                            ' For these two types the description is prefixed with the value
                            ' returned by Principal.ObtenerNumSesionesBono for the header's 18373
                            ' value.
                            nuevaFila(Cadenas.Leer(16225)) = Principal.ObtenerNumSesionesBono(bd, dr1(Cadenas.Leer(18373))) & Cadenas.Leer(124156) & dr2(Cadenas.Leer(22479))
                    End Select

                    ' This check runs after both Select blocks, so it overrides any description
                    ' they built. It also zeroes the three amount columns, yet the row is still
                    ' added to the listing.
                    If dr1(Cadenas.Leer(18578)) = 4 Then
                        nuevaFila(Cadenas.Leer(16225)) = Cadenas.Leer(22448) & dr2(Cadenas.Leer(22479))
                        nuevaFila(Cadenas.Leer(16304)) = 0
                        nuevaFila(Cadenas.Leer(16323)) = 0
                        nuevaFila(Cadenas.Leer(16342)) = 0
                    End If

                    ' At this point the row is only added to dt1, in the Added state. Nothing
                    ' reaches the database until adapter.Update.
                    dt1.Rows.Add(nuevaFila)

                End If

            End While

        End While

        ' Second pass: the same row-building runs over a different pair of header and detail
        ' queries. Its results go into the same accumulators and the same numFact counter.
        SQL = Cadenas.Leer(169927) & Format(Desde, formatoFecha) & Cadenas.Leer(18096) & Format(Hasta, formatoFecha) & Cadenas.Leer(18111)
        If tiendaSel <> "" Then SQL += Cadenas.Leer(22121) & tiendaSel & Cadenas.Leer(114374) & tiendaSel & Cadenas.Leer(25436) & tiendaSel & Cadenas.Leer(16086)
        SQL += Cadenas.Leer(22267)
        dr1 = bd.ConsultaBD_DataTableReader(SQL)

        While dr1.Read
            numFact += 1
            ' The detail query is built the same way as in the first pass, using a different
            ' leading text and the same closing text.
            SQL = Cadenas.Leer(170835) & dr1(Cadenas.Leer(18815)) & Cadenas.Leer(169872)
            If tiendaSel <> "" Then SQL += Cadenas.Leer(161365) & tiendaSel & Cadenas.Leer(16086)

            dr2 = bd.ConsultaBD_DataTableReader(SQL)
            While dr2.Read
                If dr2(Cadenas.Leer(25740)) = 2 And dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25774) Then
                    totalAnul += dr2(Cadenas.Leer(18633))
                Else

                    Dim nuevaFila As DataRow = dt1.NewRow()
                    nuevaFila(Cadenas.Leer(59950)) = Emp_Nombre
                    nuevaFila(Cadenas.Leer(59965)) = espacio
                    If migracion Then nuevaFila(Cadenas.Leer(160335)) = Cadenas.Leer(160350) & tiendaSel
                    nuevaFila(Cadenas.Leer(2178)) = Desde
                    nuevaFila(Cadenas.Leer(38850)) = Hasta
                    nuevaFila(Cadenas.Leer(16150)) = dr1(Cadenas.Leer(18352))
                    nuevaFila(Cadenas.Leer(16163)) = dr1(Cadenas.Leer(18373))
                    nuevaFila(Cadenas.Leer(16182)) = dr1(Cadenas.Leer(18373))
                    ' In this pass the number column always gets a suffix: one value when
                    ' FacturasPeruChile is set and another otherwise. The Doblenumeracion flag is
                    ' not consulted here.
                    If FacturasPeruChile Then
                        nuevaFila(Cadenas.Leer(16182)) = nuevaFila(Cadenas.Leer(16182)) & Cadenas.Leer(111292)
                    Else
                        nuevaFila(Cadenas.Leer(16182)) = nuevaFila(Cadenas.Leer(16182)) & Cadenas.Leer(111297)
                    End If
                    nuevaFila(Cadenas.Leer(16197)) = dr1(Cadenas.Leer(18386))
                    nuevaFila(Cadenas.Leer(16225)) = dr2(Cadenas.Leer(22479))
                    nuevaFila(Cadenas.Leer(16263)) = dr2(Cadenas.Leer(25688))
                    nuevaFila(Cadenas.Leer(16276)) = dr1(Cadenas.Leer(18462))
                    nuevaFila(Cadenas.Leer(16289)) = Principal.ObtenerEditorialxItem(bd, dr2(Cadenas.Leer(25740)), dr2(Cadenas.Leer(25753)))
                    nuevaFila(Cadenas.Leer(16304)) = dr2(Cadenas.Leer(18633)) - (dr2(Cadenas.Leer(18646)) + dr2(Cadenas.Leer(18663)))
                    nuevaFila(Cadenas.Leer(16323)) = dr2(Cadenas.Leer(18646)) + dr2(Cadenas.Leer(18663))
                    nuevaFila(Cadenas.Leer(16342)) = dr2(Cadenas.Leer(18633))

                    Select Case dr2(Cadenas.Leer(25753))
                        Case Cadenas.Leer(25774), Cadenas.Leer(25777), Cadenas.Leer(25780)
                            If dr2(Cadenas.Leer(25740)) <> 2 Then
                                If dr1(Cadenas.Leer(18578)) <> 4 Then recepPago += dr2(Cadenas.Leer(18633))
                                unidades += 1 * dr2(Cadenas.Leer(25664))
                            End If
                            If tipo_Programa.Contains(Cadenas.Leer(18756)) Or tipo_Programa.Contains(Cadenas.Leer(18777)) Or tipo_Programa.Contains(Cadenas.Leer(18796)) Then nuevaFila(Cadenas.Leer(16289)) = Cadenas.Leer(160369)
                        Case Cadenas.Leer(25785)
                            If dr1(Cadenas.Leer(18578)) <> 4 Then importeProductos += dr2(Cadenas.Leer(18633))
                            If tipo_Programa.Contains(Cadenas.Leer(18756)) Or tipo_Programa.Contains(Cadenas.Leer(18777)) Or tipo_Programa.Contains(Cadenas.Leer(18796)) Or tipo_Programa.Contains(Cadenas.Leer(107379)) Then
                                costeProductos += Principal.obtenerCosteProdxCodigo_textil(bd, dr2(Cadenas.Leer(25740)), IIf(IsDBNull(dr2(Cadenas.Leer(25788))), Cadenas.Leer(25823), dr2(Cadenas.Leer(25788)))) * dr2(Cadenas.Leer(25664))
                            Else
                                costeProductos += Principal.ObtenerCosteProdXCodigo(bd, dr2(Cadenas.Leer(25740))) * dr2(Cadenas.Leer(25664))
                            End If
                        Case Cadenas.Leer(25828), Cadenas.Leer(25831), Cadenas.Leer(25836)
                            If dr1(Cadenas.Leer(18578)) <> 4 Then descuentoEmp += dr2(Cadenas.Leer(18633))
                        Case Cadenas.Leer(25843)
                            If dr1(Cadenas.Leer(18578)) <> 4 Then descuentoAutor += dr2(Cadenas.Leer(18633))
                    End Select

                    Select Case dr2(Cadenas.Leer(25753))
                        Case Cadenas.Leer(25785), Cadenas.Leer(25828), Cadenas.Leer(25774), Cadenas.Leer(25780), Cadenas.Leer(25836), Cadenas.Leer(131935), Cadenas.Leer(25843), Cadenas.Leer(160384)
                            nuevaFila(Cadenas.Leer(16361)) = Cadenas.Leer(111545)
                            nuevaFila(Cadenas.Leer(16379)) = Cadenas.Leer(18319)
                            If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25780) Or dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25836) Then nuevaFila(Cadenas.Leer(16225)) = dr2(Cadenas.Leer(25664)) & Cadenas.Leer(25681) & Cadenas.Leer(124099) & dr2(Cadenas.Leer(22479))
                            If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(131935) Then nuevaFila(Cadenas.Leer(16225)) = dr2(Cadenas.Leer(25664)) & Cadenas.Leer(25681) & Cadenas.Leer(131946) & dr2(Cadenas.Leer(22479))
                            If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25843) Then nuevaFila(Cadenas.Leer(16225)) = Cadenas.Leer(160391) & dr2(Cadenas.Leer(22479))
                            If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(160384) Then nuevaFila(Cadenas.Leer(16225)) = Cadenas.Leer(160414) & dr2(Cadenas.Leer(22479))
                        Case Cadenas.Leer(25777), Cadenas.Leer(25831)
                            nuevaFila(Cadenas.Leer(16361)) = Cadenas.Leer(124122)
                            nuevaFila(Cadenas.Leer(16379)) = Cadenas.Leer(124125)
                            nuevaFila(Cadenas.Leer(16225)) = Principal.ObtenerNumSesionesBono(bd, dr1(Cadenas.Leer(18373))) & Cadenas.Leer(124156) & dr2(Cadenas.Leer(22479))
                    End Select

                    If dr1(Cadenas.Leer(18578)) = 4 Then
                        nuevaFila(Cadenas.Leer(16225)) = Cadenas.Leer(22448) & dr2(Cadenas.Leer(22479))
                        nuevaFila(Cadenas.Leer(16304)) = 0
                        nuevaFila(Cadenas.Leer(16323)) = 0
                        nuevaFila(Cadenas.Leer(16342)) = 0
                    End If

                    dt1.Rows.Add(nuevaFila)

                End If

            End While

        End While


        ' The third pass runs only when List_Completo is set. It adds rows and totals in the same
        ' way as the other passes, and numFact keeps counting.
        If List_Completo Then
            SQL = Cadenas.Leer(161440) & Format(Desde, formatoFecha) & Cadenas.Leer(18096) & Format(Hasta, formatoFecha) & Cadenas.Leer(18111)
            If tiendaSel <> "" Then SQL += Cadenas.Leer(162696) & tiendaSel & Cadenas.Leer(114374) & tiendaSel & Cadenas.Leer(25436) & tiendaSel & Cadenas.Leer(16086)
            SQL += Cadenas.Leer(162793)
            dr1 = bd.ConsultaBD_DataTableReader(SQL)

            While dr1.Read
                numFact += 1
                SQL = Cadenas.Leer(171117) & dr1(Cadenas.Leer(18815)) & Cadenas.Leer(169872)
                If tiendaSel <> "" Then SQL += Cadenas.Leer(163070) & tiendaSel & Cadenas.Leer(16086)

                dr2 = bd.ConsultaBD_DataTableReader(SQL)
                While dr2.Read
                    If dr2(Cadenas.Leer(25740)) = 2 And dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25774) Then
                        totalAnul += dr2(Cadenas.Leer(18633))
                    Else

                        Dim nuevaFila As DataRow = dt1.NewRow()
                        nuevaFila(Cadenas.Leer(59950)) = Emp_Nombre
                        nuevaFila(Cadenas.Leer(59965)) = espacio
                        If migracion Then nuevaFila(Cadenas.Leer(160335)) = Cadenas.Leer(160350) & tiendaSel
                        nuevaFila(Cadenas.Leer(2178)) = Desde
                        nuevaFila(Cadenas.Leer(38850)) = Hasta
                        ' In this pass column 16182 is copied from the header without any suffix.
                        nuevaFila(Cadenas.Leer(16150)) = dr1(Cadenas.Leer(18352))
                        nuevaFila(Cadenas.Leer(16163)) = dr1(Cadenas.Leer(18373))
                        nuevaFila(Cadenas.Leer(16182)) = dr1(Cadenas.Leer(18373))
                        nuevaFila(Cadenas.Leer(16197)) = dr1(Cadenas.Leer(18386))
                        nuevaFila(Cadenas.Leer(16225)) = dr2(Cadenas.Leer(22479))
                        nuevaFila(Cadenas.Leer(16263)) = dr2(Cadenas.Leer(25688))
                        nuevaFila(Cadenas.Leer(16276)) = dr1(Cadenas.Leer(18462))
                        nuevaFila(Cadenas.Leer(16289)) = Principal.ObtenerEditorialxItem(bd, dr2(Cadenas.Leer(25740)), dr2(Cadenas.Leer(25753)))
                        nuevaFila(Cadenas.Leer(16304)) = dr2(Cadenas.Leer(18633)) - (dr2(Cadenas.Leer(18646)) + dr2(Cadenas.Leer(18663)))
                        nuevaFila(Cadenas.Leer(16323)) = dr2(Cadenas.Leer(18646)) + dr2(Cadenas.Leer(18663))
                        nuevaFila(Cadenas.Leer(16342)) = dr2(Cadenas.Leer(18633))

                        Select Case dr2(Cadenas.Leer(25753))
                            Case Cadenas.Leer(25774), Cadenas.Leer(25777), Cadenas.Leer(25780)
                                If dr2(Cadenas.Leer(25740)) <> 2 Then
                                    If dr1(Cadenas.Leer(18578)) <> 4 Then recepPago += dr2(Cadenas.Leer(18633))
                                    unidades += 1 * dr2(Cadenas.Leer(25664))
                                End If
                                If tipo_Programa.Contains(Cadenas.Leer(18756)) Or tipo_Programa.Contains(Cadenas.Leer(18777)) Or tipo_Programa.Contains(Cadenas.Leer(18796)) Or tipo_Programa.Contains(Cadenas.Leer(107379)) Then nuevaFila(Cadenas.Leer(16289)) = Cadenas.Leer(160369)
                            Case Cadenas.Leer(25785)
                                If dr1(Cadenas.Leer(18578)) <> 4 Then importeProductos += dr2(Cadenas.Leer(18633))
                                If tipo_Programa.Contains(Cadenas.Leer(18756)) Or tipo_Programa.Contains(Cadenas.Leer(18777)) Or tipo_Programa.Contains(Cadenas.Leer(18796)) Or tipo_Programa.Contains(Cadenas.Leer(107379)) Then
                                    costeProductos += Principal.obtenerCosteProdxCodigo_textil(bd, dr2(Cadenas.Leer(25740)), IIf(IsDBNull(dr2(Cadenas.Leer(25788))), Cadenas.Leer(25823), dr2(Cadenas.Leer(25788)))) * dr2(Cadenas.Leer(25664))
                                Else
                                    costeProductos += Principal.ObtenerCosteProdXCodigo(bd, dr2(Cadenas.Leer(25740))) * dr2(Cadenas.Leer(25664))
                                End If
                            Case Cadenas.Leer(25828), Cadenas.Leer(25831), Cadenas.Leer(25836)
                                If dr1(Cadenas.Leer(18578)) <> 4 Then descuentoEmp += dr2(Cadenas.Leer(18633))
                            Case Cadenas.Leer(25843)
                                If dr1(Cadenas.Leer(18578)) <> 4 Then descuentoAutor += dr2(Cadenas.Leer(18633))
                        End Select

                        Select Case dr2(Cadenas.Leer(25753))
                            Case Cadenas.Leer(25785), Cadenas.Leer(25828), Cadenas.Leer(25774), Cadenas.Leer(25780), Cadenas.Leer(25836), Cadenas.Leer(131935), Cadenas.Leer(25843), Cadenas.Leer(160384)
                                If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25780) Or dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25836) Then nuevaFila(Cadenas.Leer(16225)) = dr2(Cadenas.Leer(25664)) & Cadenas.Leer(25681) & Cadenas.Leer(124099) & dr2(Cadenas.Leer(22479))
                                If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(131935) Then nuevaFila(Cadenas.Leer(16225)) = dr2(Cadenas.Leer(25664)) & Cadenas.Leer(25681) & Cadenas.Leer(131946) & dr2(Cadenas.Leer(22479))
                                If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25843) Then nuevaFila(Cadenas.Leer(16225)) = Cadenas.Leer(160391) & dr2(Cadenas.Leer(22479))
                                If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(160384) Then nuevaFila(Cadenas.Leer(16225)) = Cadenas.Leer(160414) & dr2(Cadenas.Leer(22479))
                            Case Cadenas.Leer(25777), Cadenas.Leer(25831)
                                nuevaFila(Cadenas.Leer(16225)) = Principal.ObtenerNumSesionesBono(bd, dr1(Cadenas.Leer(18373))) & Cadenas.Leer(124156) & dr2(Cadenas.Leer(22479))
                        End Select

                        If dr1(Cadenas.Leer(18578)) = 4 Then
                            nuevaFila(Cadenas.Leer(16225)) = Cadenas.Leer(22448) & dr2(Cadenas.Leer(22479))
                            nuevaFila(Cadenas.Leer(16304)) = 0
                            nuevaFila(Cadenas.Leer(16323)) = 0
                            nuevaFila(Cadenas.Leer(16342)) = 0
                        End If
                        ' Every row from this pass gets the same two classification values
                        ' whatever its type. This happens after the check on 18578, so those rows
                        ' keep these values too.
                        nuevaFila(Cadenas.Leer(16361)) = Cadenas.Leer(25852)
                        nuevaFila(Cadenas.Leer(16379)) = Cadenas.Leer(25855)
                        dt1.Rows.Add(nuevaFila)

                    End If

                End While

            End While
        End If

        ' This is a single-row aggregate, with DBNull read as 0. importeRes is subtracted from
        ' totalCaja and gets its own summary line when it is positive.
        SQL = Cadenas.Leer(81876) & Format(Desde, formatoFecha) & Cadenas.Leer(18096) & Format(Hasta, formatoFecha) & Cadenas.Leer(117863)
        If tiendaSel <> "" Then SQL += Cadenas.Leer(59637) & tiendaSel & Cadenas.Leer(27430) & tiendaSel & Cadenas.Leer(16086)
        dr1 = bd.ConsultaBD_DataTableReader(SQL)
        ' If the query returns no row, importeRes keeps its initial 0.
        If dr1.Read Then importeRes = IIf(IsDBNull(dr1(Cadenas.Leer(82361))), 0, dr1(Cadenas.Leer(82361)))

        ' importeCobros is read the same way. It is added to totalCaja.
        SQL = Cadenas.Leer(114593) & Format(Desde, formatoFecha) & Cadenas.Leer(18096) & Format(Hasta, formatoFecha) & Cadenas.Leer(16016)
        If tiendaSel <> "" Then SQL += Cadenas.Leer(114733) & tiendaSel & Cadenas.Leer(16086)
        dr1 = bd.ConsultaBD_DataTableReader(SQL)
        If dr1.Read Then importeCobros = IIf(IsDBNull(dr1(Cadenas.Leer(83019))), 0, dr1(Cadenas.Leer(83019)))

        ' The negated pass has no detail line excluded. Every detail line of each selected header
        ' becomes a row, and numFact is not increased here.
        SQL = Cadenas.Leer(135039) & Format(Desde, formatoFecha) & Cadenas.Leer(18096) & Format(Hasta, formatoFecha) & Cadenas.Leer(16016)
        If tiendaSel <> "" Then SQL += Cadenas.Leer(88321) & tiendaSel & Cadenas.Leer(25436) & tiendaSel & Cadenas.Leer(114374) & tiendaSel & Cadenas.Leer(16086)
        SQL += Cadenas.Leer(117077)
        SQL += Cadenas.Leer(25495)
        dr1 = bd.ConsultaBD_DataTableReader(SQL)

        While dr1.Read
            ' Unlike the other passes, no closing text is appended to the detail query before the
            ' store filter.
            SQL = Cadenas.Leer(135953) & dr1(Cadenas.Leer(18815))
            If tiendaSel <> "" Then SQL += Cadenas.Leer(136244) & tiendaSel & Cadenas.Leer(16086)

            dr2 = bd.ConsultaBD_DataTableReader(SQL)
            While dr2.Read
                Dim nuevaFila As DataRow = dt1.NewRow()
                nuevaFila(Cadenas.Leer(59950)) = Emp_Nombre
                nuevaFila(Cadenas.Leer(59965)) = espacio
                If migracion Then nuevaFila(Cadenas.Leer(160335)) = Cadenas.Leer(160350) & tiendaSel
                nuevaFila(Cadenas.Leer(2178)) = Desde
                nuevaFila(Cadenas.Leer(38850)) = Hasta
                nuevaFila(Cadenas.Leer(16150)) = dr1(Cadenas.Leer(18352))
                nuevaFila(Cadenas.Leer(16163)) = dr1(Cadenas.Leer(18373))
                ' The number column joins the header's 18373 value, a separator and its 29110
                ' value. The date column is taken from 27721 instead of 18386.
                nuevaFila(Cadenas.Leer(16182)) = dr1(Cadenas.Leer(18373)) & Cadenas.Leer(29103) & dr1(Cadenas.Leer(29110))
                nuevaFila(Cadenas.Leer(16197)) = dr1(Cadenas.Leer(27721))
                nuevaFila(Cadenas.Leer(16225)) = Cadenas.Leer(29133) & dr2(Cadenas.Leer(22479))
                nuevaFila(Cadenas.Leer(16263)) = dr2(Cadenas.Leer(25688))
                nuevaFila(Cadenas.Leer(16276)) = dr1(Cadenas.Leer(18462))
                nuevaFila(Cadenas.Leer(16289)) = Principal.ObtenerEditorialxItem(bd, dr2(Cadenas.Leer(25740)), dr2(Cadenas.Leer(25753)))
                ' All three amount columns are negated, and a DBNull in 18663 counts as 0. For
                ' example, a total of 50 with 8 and DBNull gives -58 in column 16304, 8 in column
                ' 16323 and -50 in column 16342.
                nuevaFila(Cadenas.Leer(16304)) = -(dr2(Cadenas.Leer(18633)) + (dr2(Cadenas.Leer(18646)) + IIf(IsDBNull(dr2(Cadenas.Leer(18663))), 0, dr2(Cadenas.Leer(18663)))))
                nuevaFila(Cadenas.Leer(16323)) = dr2(Cadenas.Leer(18646)) + IIf(IsDBNull(dr2(Cadenas.Leer(18663))), 0, dr2(Cadenas.Leer(18663)))
                nuevaFila(Cadenas.Leer(16342)) = -dr2(Cadenas.Leer(18633))

                ' recepPago and unidades are reduced for these types without the checks on 25740
                ' and 18578 that the other passes apply.
                If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25774) Or dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25777) Or dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25780) Then
                    recepPago -= dr2(Cadenas.Leer(18633))
                    unidades -= 1 * dr2(Cadenas.Leer(25664))
                End If
                ' importeProductos is reduced only when 18578 is not 4. costeProductos is reduced
                ' by the same unit-cost × quantity figure that the other passes add.
                If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25785) Then
                    If dr1(Cadenas.Leer(18578)) <> 4 Then importeProductos -= dr2(Cadenas.Leer(18633))
                    If tipo_Programa.Contains(Cadenas.Leer(18756)) Or tipo_Programa.Contains(Cadenas.Leer(18777)) Or tipo_Programa.Contains(Cadenas.Leer(18796)) Or tipo_Programa.Contains(Cadenas.Leer(107379)) Then
                        costeProductos -= Principal.obtenerCosteProdxCodigo_textil(bd, dr2(Cadenas.Leer(25740)), IIf(IsDBNull(dr2(Cadenas.Leer(25788))), Cadenas.Leer(25823), dr2(Cadenas.Leer(25788)))) * dr2(Cadenas.Leer(25664))
                    Else
                        costeProductos -= Principal.ObtenerCosteProdXCodigo(bd, dr2(Cadenas.Leer(25740))) * dr2(Cadenas.Leer(25664))
                    End If
                End If
                If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25828) Or dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25831) Or dr2(Cadenas.Leer(25753)) = Cadenas.Leer(25836) Then descuentoEmp -= dr2(Cadenas.Leer(18633))
                ' descuentoAutor is reduced when the type equals Cadenas.Leer(164204).
                If dr2(Cadenas.Leer(25753)) = Cadenas.Leer(164204) Then descuentoAutor -= dr2(Cadenas.Leer(18633))
                ' Every row from this pass gets the same two classification values.
                nuevaFila(Cadenas.Leer(16361)) = Cadenas.Leer(29246)
                nuevaFila(Cadenas.Leer(16379)) = Cadenas.Leer(136309)
                dt1.Rows.Add(nuevaFila)
            End While

        End While

        ' importePagos is a single aggregate, with DBNull read as 0. It is subtracted from
        ' totalCaja.
        SQL = Cadenas.Leer(83030) & Format(Desde, formatoFecha) & Cadenas.Leer(18096) & Format(Hasta, formatoFecha) & Cadenas.Leer(18111)
        If tiendaSel <> "" Then SQL += Cadenas.Leer(83162) & tiendaSel & Cadenas.Leer(16086)
        dr1 = bd.ConsultaBD_DataTableReader(SQL)
        If dr1.Read Then importePagos = IIf(IsDBNull(dr1(Cadenas.Leer(83019))), 0, dr1(Cadenas.Leer(83019)))

        ' Like the opening amount, importeBruto is read only when Desde equals Hasta. Otherwise it
        ' stays 0.
        If Desde = Hasta Then
            SQL = Cadenas.Leer(83219) & Format(Desde, formatoFecha) & Cadenas.Leer(18111)
            If tiendaSel <> "" Then SQL += Cadenas.Leer(83346) & tiendaSel & Cadenas.Leer(16086)
            dr1 = bd.ConsultaBD_DataTableReader(SQL)
            If dr1.Read Then importeBruto = IIf(IsDBNull(dr1(Cadenas.Leer(83019))), 0, dr1(Cadenas.Leer(83019)))
        End If

        adapter.Update(dt1)

        ' The discount totals are folded into recepPago before it is written. For example, 500 +
        ' 30 + 10 gives 540.
        recepPago = recepPago + descuentoEmp + descuentoAutor

        ' Each number is turned into text by implicit conversion. Every occurrence of
        ' Cadenas.Leer(37405) in that text is then replaced with Cadenas.Leer(815) before the text
        ' is appended to the statement.
        bdInformes.GrabacionBD(Cadenas.Leer(37338) & Replace(recepPago, Cadenas.Leer(37405), Cadenas.Leer(815)))
        bdInformes.GrabacionBD(Cadenas.Leer(37408) & Replace(importeProductos, Cadenas.Leer(37405), Cadenas.Leer(815)))
        Dim idxCab3 As Integer = bdInformes.GrabacionBD(Cadenas.Leer(37475) & Replace(costeProductos, Cadenas.Leer(37405), Cadenas.Leer(815)))
        bdInformes.GrabacionBD(Cadenas.Leer(37538) & Replace(unidades, Cadenas.Leer(37405), Cadenas.Leer(815)))
        Dim idxCab5 As Integer = bdInformes.GrabacionBD(Cadenas.Leer(37601) & Replace(importeApertura, Cadenas.Leer(37405), Cadenas.Leer(815)))
        ' numFact is written through the same Replace call. It is the number of header rows read
        ' in the two or three header passes.
        Dim idxCab6 As Integer = bdInformes.GrabacionBD(Cadenas.Leer(37666) & Replace(numFact, Cadenas.Leer(37405), Cadenas.Leer(815)))
        bdInformes.GrabacionBD(Cadenas.Leer(37731) & Replace(importePagos, Cadenas.Leer(37405), Cadenas.Leer(815)))
        Dim idxCab8 As Integer = bdInformes.GrabacionBD(Cadenas.Leer(37796) & Replace(importeRes, Cadenas.Leer(37405), Cadenas.Leer(815)))

        Dim totalCobrosVales As Double = 0
        ' This total is obtained for the same range and store, with -1 as the third argument. It
        ' is subtracted from totalCaja and also gets its own line when it is positive.
        totalCobrosVales = Principal.ObtenerTotalCobrosValesDescuento(bd, Desde, Hasta, -1, tiendaSel)
        Dim idxCab9 As Integer = bdInformes.GrabacionBD(Cadenas.Leer(148812))
        ' Worked example with apertura 100, anulaciones 10, cobros 50, reservas 20, pagos 30 and
        ' bruto 0: -20 - 30 + 100 + 10 - 0 + 50 = 110. A vales total of 5 then brings it to 105.
        Dim totalCaja As Double = -importeRes - importePagos + importeApertura + totalAnul - importeBruto + importeCobros
        totalCaja -= totalCobrosVales

        ' Each component gets its own summary line only when it is greater than 0. Zero or
        ' negative values still count in totalCaja but write no line.
        If totalCobrosVales > 0 Then
            Dim idxVales As Integer = bdInformes.GrabacionBD(Cadenas.Leer(83669) & Replace(totalCobrosVales, Cadenas.Leer(37405), Cadenas.Leer(815)) & Cadenas.Leer(83774))
        End If
        ' totalAnul, importeCobros and importeApertura are written with the same leading text
        ' (84047). importeRes, importePagos, importeBruto and the vales total use 83669. In each
        ' case the trailing text differs.
        If totalAnul > 0 Then bdInformes.GrabacionBD(Cadenas.Leer(84047) & Replace(totalAnul, Cadenas.Leer(37405), Cadenas.Leer(815)) & Cadenas.Leer(84250))
        If importeRes > 0 Then bdInformes.GrabacionBD(Cadenas.Leer(83669) & Replace(importeRes, Cadenas.Leer(37405), Cadenas.Leer(815)) & Cadenas.Leer(83961))
        If importePagos > 0 Then
            Dim idxPagos As Integer = bdInformes.GrabacionBD(Cadenas.Leer(83669) & Replace(importePagos, Cadenas.Leer(37405), Cadenas.Leer(815)) & Cadenas.Leer(84008))
        End If
        If importeCobros > 0 Then
            Dim idxCobros As Integer = bdInformes.GrabacionBD(Cadenas.Leer(84047) & Replace(importeCobros, Cadenas.Leer(37405), Cadenas.Leer(815)) & Cadenas.Leer(84150))
        End If
        If importeApertura > 0 Then
            Dim idxApertura As Integer = bdInformes.GrabacionBD(Cadenas.Leer(84047) & Replace(importeApertura, Cadenas.Leer(37405), Cadenas.Leer(815)) & Cadenas.Leer(84215))
        End If
        If importeBruto > 0 Then bdInformes.GrabacionBD(Cadenas.Leer(83669) & Replace(importeBruto, Cadenas.Leer(37405), Cadenas.Leer(815)) & Cadenas.Leer(84299))
        ' The cash total is always written, even when it is zero or negative.
        Dim idxTotal As Integer = bdInformes.GrabacionBD(Cadenas.Leer(84344) & Replace(totalCaja, Cadenas.Leer(37405), Cadenas.Leer(815)))

        ' The translated labels are written only when idiomaTrad differs from Cadenas.Leer(43321).
        ' Each statement puts the text returned by Principal.traducirTexto between a leading
        ' string and Cadenas.Leer(16086).
        If idiomaTrad <> Cadenas.Leer(43321) Then
            Dim idxA As Integer = bdInformes.GrabacionBD(Cadenas.Leer(117979) & Principal.traducirTexto(bd, Cadenas.Leer(43401)) & Cadenas.Leer(16086))
            bdInformes.GrabacionBD(Cadenas.Leer(118038) & Principal.traducirTexto(bd, Cadenas.Leer(18373)) & Cadenas.Leer(16086))
            Dim idxC As Integer = bdInformes.GrabacionBD(Cadenas.Leer(44054) & Principal.traducirTexto(bd, Cadenas.Leer(43530)) & Cadenas.Leer(16086))
            bdInformes.GrabacionBD(Cadenas.Leer(118151) & Principal.traducirTexto(bd, Cadenas.Leer(43604)) & Cadenas.Leer(16086))
            Dim idxE As Integer = bdInformes.GrabacionBD(Cadenas.Leer(118210) & Principal.traducirTexto(bd, Cadenas.Leer(18445)) & Cadenas.Leer(16086))
            bdInformes.GrabacionBD(Cadenas.Leer(44148) & Principal.traducirTexto(bd, Cadenas.Leer(43739)) & Cadenas.Leer(16086))
            bdInformes.GrabacionBD(Cadenas.Leer(44236) & Principal.traducirTexto(bd, Cadenas.Leer(43813)) & Cadenas.Leer(16086))
            bdInformes.GrabacionBD(Cadenas.Leer(44346) & Principal.traducirTexto(bd, Cadenas.Leer(43887)) & Cadenas.Leer(16086))
            bdInformes.GrabacionBD(Cadenas.Leer(44450) & Principal.traducirTexto(bd, Cadenas.Leer(43963)) & Cadenas.Leer(16086))
            Dim idxJ As Integer = bdInformes.GrabacionBD(Cadenas.Leer(43974) & Principal.traducirTexto(bd, Cadenas.Leer(105393)) & Cadenas.Leer(16086))
            bdInformes.GrabacionBD(Cadenas.Leer(43412) & Principal.traducirTexto(bd, Cadenas.Leer(171459)) & Cadenas.Leer(16086))
            bdInformes.GrabacionBD(Cadenas.Leer(43471) & Principal.traducirTexto(bd, Cadenas.Leer(44033)) & Cadenas.Leer(16086))
            Dim idxM As Integer = bdInformes.GrabacionBD(Cadenas.Leer(43545) & Principal.traducirTexto(bd, Cadenas.Leer(171512)) & Cadenas.Leer(16086))
            ' The last two labels also carry Desde and Hasta, formatted with ToShortDateString,
            ' which follows the current culture's short date pattern.
            Dim idxN As Integer = bdInformes.GrabacionBD(Cadenas.Leer(44946) & Principal.traducirTexto(bd, Cadenas.Leer(40642)) & Cadenas.Leer(40345) & Desde.ToShortDateString() & Cadenas.Leer(16086))
            Dim idxO As Integer = bdInformes.GrabacionBD(Cadenas.Leer(45005) & Principal.traducirTexto(bd, Cadenas.Leer(45064)) & Cadenas.Leer(40345) & Hasta.ToShortDateString() & Cadenas.Leer(16086))
        End If

    End Sub

End Class
