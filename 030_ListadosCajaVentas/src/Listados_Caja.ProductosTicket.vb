' Builds a sales-by-product report for the range Desde to Hasta by reading from the main database
' through bd and writing to the report database through bdInformes. Sales rows only feed running
' totals. Returns, the optional full-list rows, one fixed-format query and negative sales each add
' detail rows to a DataTable that one OleDbDataAdapter.Update inserts at the end. The totals are
' then written as separate statements, followed by a net value and optional translated labels.
' Every query, column name and fixed text comes from DameFrase, concatenated with the dates
' formatted by formatoFecha and with tiendaSel, where an empty tiendaSel means no store filter.
Imports Utilidades.Dates
Imports Utilidades.Strings
Imports Listados_Caja_Ventas_Tpv.Funciones
Imports Listados_Caja_Ventas_Tpv.ModuloClases

Partial Public Class Listados_Caja

    ''' <summary>
    ''' Takes no arguments and relies on members not declared here: Desde, Hasta, tiendaSel,
    ''' List_Completo, impuestoincluido, tipo_Programa, migracion, FacturasPeruChile,
    ''' Doblenumeracion, idiomaTrad, Emp_Nombre, bd, bdInformes and conexionInformes. The order of
    ''' steps matters. Every detail loop must add its rows before the single Update, and every total
    ''' must be complete before the summary statements near the end.
    ''' </summary>
    Private Sub CrearListadoVentasxProductosTicket()
        Dim SQL_Str As String = ""
        Dim DataTableReader_SQL As DataTableReader
        ' Each running total starts at zero, so a query that returns no row leaves its total at 0
        ' in the summary statements and in the net value.
        Dim TotalEntradasAbonos As Double = 0
        Dim UnidVentas As Long = 0
        Dim ImporteVentasIVA As Double = 0
        Dim TotalSalidasDevol As Double = 0
        Dim RectificacionNegativa As Double = 0
        Dim RectificacionNegativaTick As Double = 0
        Dim TotalCosteVentasSinDevol As Double = 0
        Dim RectificacionPositiva As Double = 0
        Dim ImporteVentasDevolucionesConAbono As Double = 0
        Dim ImporteVtaSAbonos As Double = 0

        ' Runs against the report database before the adapter fills Tabla, so the fill below sees
        ' the report table as this statement leaves it.
        bdInformes.GrabacionBD(DameFrase(15502))

        'primero borro los datos que hubiera
        Dim vbnull As Boolean = False
        ' Tabla collects the detail rows from the returns, full-list, fixed-format and
        ' negative-sales loops. Its columns come from the Fill below, so every column name
        ' assigned through DameFrase must exist in that table or the assignment throws.
        Dim Tabla As New DataTable
        Dim oledat As New System.Data.OleDb.OleDbDataAdapter(DameFrase(15547), conexionInformes)
        Dim oledatcomando As New OleDb.OleDbCommandBuilder(oledat)
        ' The command builder derives an INSERT from the adapter's SELECT, and True makes its
        ' parameters use column names. Rows created with NewRow and Rows.Add are in the Added
        ' state, so the final Update sends only those as inserts and leaves the filled rows alone.
        oledat.InsertCommand = oledatcomando.GetInsertCommand(True)
        ' Fill gives Tabla its schema and current contents, which NewRow needs to build rows with
        ' the right columns.
        oledat.Fill(Tabla)

        ' TotalEntradasAbonos is fetched only for a single-day range. For longer ranges it stays
        ' 0, which removes it from Valorneto and suppresses its conditional line later, although
        ' its summary statement is still written.
        If Desde = Hasta Then
            SQL_Str = DameFrase(15592) & Format$(Desde, formatoFecha) & DameFrase(103581) & tiendaSel & DameFrase(16086)
            DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)
            ' Only the first row is read. If the query returns none, the total keeps its initial
            ' 0.
            If DataTableReader_SQL.Read Then TotalEntradasAbonos = DataTableReader_SQL.Item(DameFrase(16417))
        End If
        'Entradas a caja por ventas
        SQL_Str = DameFrase(105525) & Format$(Desde, formatoFecha) & DameFrase(18096) & Format$(Hasta, formatoFecha) & DameFrase(18111)
        ' An empty tiendaSel means no store filter is appended. Each of the three unit queries
        ' uses its own filter fragment around the store value, so the fragments cannot be swapped
        ' between them.
        If tiendaSel <> "" Then SQL_Str = SQL_Str & DameFrase(18114) & tiendaSel & DameFrase(59793)
        DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)
        If DataTableReader_SQL.Read Then
            ' DBNull becomes 0. IIf evaluates both arguments, but reading a DBNull item does not
            ' throw, and the Object result is added to the Long through late binding.
            UnidVentas = UnidVentas + IIf(IsDBNull(DataTableReader_SQL.Item(DameFrase(18815))), 0, DataTableReader_SQL.Item(DameFrase(18815)))
        End If
        DataTableReader_SQL.Close()
        'Devoluciones de ventas del dia
        SQL_Str = DameFrase(105711) & Format$(Desde, formatoFecha) & DameFrase(18096) & Format$(Hasta, formatoFecha) & DameFrase(18111)
        If tiendaSel <> "" Then SQL_Str = SQL_Str & DameFrase(22121) & tiendaSel & DameFrase(59793)
        DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)
        If DataTableReader_SQL.Read Then
            ' The second query adds its units to the same UnidVentas, so the summary carries one
            ' combined unit figure.
            UnidVentas = UnidVentas + IIf(IsDBNull(DataTableReader_SQL.Item(DameFrase(18815))), 0, DataTableReader_SQL.Item(DameFrase(18815)))
        End If
        DataTableReader_SQL.Close()
        ' The third unit query contributes only when List_Completo is set, which matches the extra
        ' detail section that is also limited to List_Completo.
        If List_Completo Then
            SQL_Str = DameFrase(105905) & Format$(Desde, formatoFecha) & DameFrase(18096) & Format$(Hasta, formatoFecha) & DameFrase(18111)
            If tiendaSel <> "" Then SQL_Str = SQL_Str & DameFrase(25339) & tiendaSel & DameFrase(59793)
            DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)
            If DataTableReader_SQL.Read Then
                UnidVentas = UnidVentas + IIf(IsDBNull(DataTableReader_SQL.Item(DameFrase(18815))), 0, DataTableReader_SQL.Item(DameFrase(18815)))
            End If
            DataTableReader_SQL.Close()
        End If


        Dim ListImpuestos As Dictionary(Of String, Double)
        ListImpuestos = New Dictionary(Of String, Double)
        Dim ImporteIVAInc As Double = 0
        SQL_Str = DameFrase(106139)
        ' This four-marker tipo_Programa test recurs throughout the method. When any marker is
        ' contained, the query gets extra fragments, and later steps switch to
        ' Principal.obtenerCosteProdxCodigo_textil and Principal.ObtenerDescTallaColor.
        ' String.Contains is a substring test, so a program type that merely includes a marker
        ' also matches.
        If tipo_Programa.Contains(DameFrase(18756)) Or
            tipo_Programa.Contains(DameFrase(18777)) Or
            tipo_Programa.Contains(DameFrase(18796)) Or
            tipo_Programa.Contains(DameFrase(107379)) Then
            SQL_Str = SQL_Str & DameFrase(107394)
            SQL_Str = SQL_Str & DameFrase(107479)
            SQL_Str = SQL_Str & DameFrase(107540)
        End If
        SQL_Str = SQL_Str & DameFrase(107601) & Format$(Desde, formatoFecha) & DameFrase(95873) & Format$(Hasta, formatoFecha) & DameFrase(108451)
        If tiendaSel <> "" Then
            ' tiendaSel is inserted three times, once into each filter fragment. It is
            ' concatenated as raw text, so the value must fit the statement text as it stands.
            SQL_Str = SQL_Str & DameFrase(108500) & tiendaSel & DameFrase(108573) & tiendaSel & DameFrase(108634) & tiendaSel & DameFrase(59793)
        End If
        SQL_Str = SQL_Str & DameFrase(18252)
        DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)
        ' Sales rows create no row in Tabla. They only feed ImporteVentasIVA,
        ' TotalCosteVentasSinDevol and ImporteVtaSAbonos.
        While DataTableReader_SQL.Read
            If impuestoincluido Then
                ImporteIVAInc = ImporteIVAInc + DataTableReader_SQL.Item(DameFrase(18633))
                If ListImpuestos.Keys.Contains(CStr(DataTableReader_SQL.Item(DameFrase(22479)))) = False Then
                    ListImpuestos.Add(CStr(DataTableReader_SQL.Item(DameFrase(22479))), DataTableReader_SQL.Item(DameFrase(18633)))
                Else
                    ListImpuestos(CStr(DataTableReader_SQL.Item(DameFrase(22479)))) = fPago(CStr(DataTableReader_SQL.Item(DameFrase(22479)))) + DataTableReader_SQL.Item(DameFrase(18633))
                End If
            Else
                ImporteIVAInc = ImporteIVAInc + (DataTableReader_SQL.Item(DameFrase(18633)) + (DataTableReader_SQL.Item(DameFrase(18646)) + DataTableReader_SQL.Item(DameFrase(18663))))
                If ListImpuestos.Keys.Contains(CStr(DataTableReader_SQL.Item(DameFrase(22479)))) = False Then
                    ListImpuestos.Add(CStr(DataTableReader_SQL.Item(DameFrase(22479))), ImporteIVAInc)
                Else
                    ListImpuestos(CStr(DataTableReader_SQL.Item(DameFrase(22479)))) = fPago(CStr(DataTableReader_SQL.Item(DameFrase(22479)))) + DataTableReader_SQL.Item(DameFrase(18633)) + (DataTableReader_SQL.Item(DameFrase(18646)) + DataTableReader_SQL.Item(DameFrase(18663)))
                End If
            End If
            ' ImporteVentasIVA takes the raw column 18633 whatever impuestoincluido is, so it
            ' follows the stored amount rather than the gross figure computed for credit notes.
            ImporteVentasIVA = ImporteVentasIVA + DataTableReader_SQL.Item(DameFrase(18633))
            If tipo_Programa.Contains(DameFrase(18756)) Or
            tipo_Programa.Contains(DameFrase(18777)) Or
            tipo_Programa.Contains(DameFrase(18796)) Or
            tipo_Programa.Contains(DameFrase(107379)) Then
                ' Each row's cost is a unit cost times column 25664. For the matched program types
                ' the unit cost comes from obtenerCosteProdxCodigo_textil with product 25740 and
                ' the 25788 value, using DameFrase(25823) when 25788 is DBNull. Otherwise it is
                ' read from column 108697. Example: a unit cost of 4.5 with 25664 = 3 adds 13.5.
                TotalCosteVentasSinDevol = TotalCosteVentasSinDevol + Principal.obtenerCosteProdxCodigo_textil(bd, DataTableReader_SQL(DameFrase(25740)), IIf(IsDBNull(DataTableReader_SQL(DameFrase(25788))), DameFrase(25823), DataTableReader_SQL(DameFrase(25788)))) * DataTableReader_SQL(DameFrase(25664))
            Else
                TotalCosteVentasSinDevol = TotalCosteVentasSinDevol + DataTableReader_SQL(DameFrase(108697)) * DataTableReader_SQL(DameFrase(25664))
            End If
            If DataTableReader_SQL(DameFrase(18578)) = 4 Then  ' notas de crédito
                ' Rows with type 4 in column 18578 add their gross amount to ImporteVtaSAbonos.
                ' That total is later subtracted in Valorneto and written negated. Column 18633 is
                ' the amount and 18646 plus 18663 are the tax parts. With an amount of 121 and
                ' taxes of 21 and 0, the row adds 121 when impuestoincluido is set and 142
                ' otherwise.
                If impuestoincluido Then
                    ImporteVtaSAbonos = ImporteVtaSAbonos + DataTableReader_SQL.Item(DameFrase(18633))
                Else
                    ImporteVtaSAbonos = ImporteVtaSAbonos + (DataTableReader_SQL.Item(DameFrase(18633)) + (DataTableReader_SQL.Item(DameFrase(18646)) + DataTableReader_SQL.Item(DameFrase(18663))))
                End If
            End If
        End While
        ' The reader is closed before SQL_Str and DataTableReader_SQL are reused for the returns
        ' query.
        DataTableReader_SQL.Close()

        'Ahora obtengo Las devoluciones-->Se consideran salidas
        SQL_Str = DameFrase(108708)
        If tipo_Programa.Contains(DameFrase(18756)) Or
            tipo_Programa.Contains(DameFrase(18777)) Or
            tipo_Programa.Contains(DameFrase(18796)) Or
            tipo_Programa.Contains(DameFrase(107379)) Then
            SQL_Str = SQL_Str & DameFrase(109994)
            SQL_Str = SQL_Str & DameFrase(110083)
            SQL_Str = SQL_Str & DameFrase(110148)
        End If

        ' The returns query has the same shape as the sales query: dates joined by
        ' DameFrase(95873), a store filter with three occurrences of tiendaSel, and its own
        ' closing fragment.
        SQL_Str = SQL_Str & DameFrase(110213) & Format$(Desde, formatoFecha) & DameFrase(95873) & Format$(Hasta, formatoFecha) & DameFrase(111095)
        If tiendaSel <> "" Then
            SQL_Str = SQL_Str & DameFrase(111144) & tiendaSel & DameFrase(108573) & tiendaSel & DameFrase(108634) & tiendaSel & DameFrase(59793)
        End If

        SQL_Str = SQL_Str & DameFrase(111221)
        DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)
        While DataTableReader_SQL.Read
            ' Each returned row becomes one Added row in Tabla, inserted later by oledat.Update.
            ' Columns not assigned here stay DBNull in that insert.
            Dim FilaNueva As DataRow = Tabla.NewRow
            FilaNueva(DameFrase(16150)) = DataTableReader_SQL.Item(DameFrase(18352)) 'cabeceraFacturasDescripcion
            FilaNueva(DameFrase(16163)) = DataTableReader_SQL.Item(DameFrase(18373)) 'numFacturaCliente 'Descripcion 1
            FilaNueva(DameFrase(16182)) = DataTableReader_SQL.Item(DameFrase(18373)) 'numFacturaCliente 'Referencia
            ' With FacturasPeruChile or Doblenumeracion set, the reference gets a suffix:
            ' DameFrase(111292) when FacturasPeruChile is True, otherwise DameFrase(111297). With
            ' neither flag the reference is the bare invoice number.
            If FacturasPeruChile Or Doblenumeracion Then FilaNueva(DameFrase(16182)) = FilaNueva(DameFrase(16182)) &
                IIf(FacturasPeruChile = True, DameFrase(111292), DameFrase(111297))
            FilaNueva(DameFrase(16225)) = DataTableReader_SQL.Item(DameFrase(22479)) 'forma de pago 'Descripcion 2
            FilaNueva(DameFrase(56139)) = DataTableReader_SQL.Item(DameFrase(111302)) ' Cod. Cliente
            FilaNueva(DameFrase(111325)) = DataTableReader_SQL.Item(DameFrase(25740)) 'codigoProducto
            If tipo_Programa.Contains(DameFrase(18756)) Or
            tipo_Programa.Contains(DameFrase(18777)) Or
            tipo_Programa.Contains(DameFrase(18796)) Or
            tipo_Programa.Contains(DameFrase(107379)) Then
                ' The raw 25788 value is copied into column 111340 even when it is DBNull. A
                ' description is looked up only when the value is present and differs from the
                ' DameFrase(25823) default.
                FilaNueva(DameFrase(111340)) = DataTableReader_SQL.Item(DameFrase(25788))
                If Not IsDBNull(DataTableReader_SQL.Item(DameFrase(25788))) Then
                    If DataTableReader_SQL.Item(DameFrase(25788)) <> DameFrase(25823) Then
                        ' NumTalla and NumColor start at -1 and are handed to
                        ' ObtenerDescTallaColor. Their values are not read afterwards in this
                        ' method.
                        Dim NumTalla = -1
                        Dim NumColor = -1
                        FilaNueva(DameFrase(16197)) = Principal.ObtenerDescTallaColor(bd, DataTableReader_SQL.Item(DameFrase(25740)), DataTableReader_SQL.Item(DameFrase(25788)), NumTalla, NumColor)
                    End If
                End If


            Else
                ' If the row has no 111355 value, ObtenerCodBarrasProdXCodigo is asked by product
                ' code. A non-empty result goes to column 1496; otherwise column 111380, or an
                ' empty string when it is DBNull, is stored there. If 111355 is present, only
                ' column 16197 is filled, from 111407, and column 1496 is left unset. The
                ' full-list and negative-sales loops repeat this rule.
                Dim StrBarras As String = IIf(IsDBNull(DataTableReader_SQL.Item(DameFrase(111355))), "", DataTableReader_SQL.Item(DameFrase(111355)))
                If StrBarras.Length = 0 Then
                    StrBarras = Principal.ObtenerCodBarrasProdXCodigo(bd, DataTableReader_SQL.Item(DameFrase(25740)))
                    If StrBarras.Length > 0 Then
                        FilaNueva(DameFrase(1496)) = StrBarras
                    Else
                        StrBarras = IIf(IsDBNull(DataTableReader_SQL.Item(DameFrase(111380))), "", DataTableReader_SQL.Item(DameFrase(111380)))
                        FilaNueva(DameFrase(1496)) = StrBarras
                    End If
                Else
                    FilaNueva(DameFrase(16197)) = DataTableReader_SQL.Item(DameFrase(111407))
                End If
            End If


            FilaNueva(DameFrase(111432)) = DataTableReader_SQL.Item(DameFrase(25664)) 'UnidadesDevueltas
            FilaNueva(DameFrase(16263)) = DataTableReader_SQL.Item(DameFrase(25688))
            FilaNueva(DameFrase(16276)) = DataTableReader_SQL.Item(DameFrase(18462))  'Tipo IVA
            ' The tax-type column is relabelled only when 87557 holds a positive id and column
            ' 18578 is not negative. Example: 87557 = 57 with 35210 = 57 gives DameFrase(111451),
            ' and with 35210 = 60 it gives DameFrase(18587). DBNull or 0 in 87557 keeps the value
            ' from 18462.
            Dim IdTicketRectificado As Double = 0
            If Not IsDBNull(DataTableReader_SQL.Item(DameFrase(87557))) Then IdTicketRectificado = DataTableReader_SQL.Item(DameFrase(87557))
            If IdTicketRectificado > 0 And DataTableReader_SQL.Item(DameFrase(18578)) > -1 Then
                If IdTicketRectificado = DataTableReader_SQL.Item(DameFrase(35210)) Then
                    FilaNueva(DameFrase(16276)) = DameFrase(111451)
                Else
                    FilaNueva(DameFrase(16276)) = DameFrase(18587)
                End If
            End If
            FilaNueva(DameFrase(16289)) = DataTableReader_SQL.Item(DameFrase(18578))
            FilaNueva(DameFrase(111480)) = DataTableReader_SQL.Item(DameFrase(25664)) 'importeLinea
            FilaNueva(DameFrase(111501)) = DataTableReader_SQL.Item(DameFrase(111522)) 'importe Apuntes(suplidos)
            ' Both tax modes fill base, tax and gross. With an amount of 121 and taxes of 21 and
            ' 0, impuestoincluido gives base 100, tax 21 and gross 121. Otherwise the result is
            ' base 121, tax 21 and gross 142.
            If impuestoincluido Then
                FilaNueva(DameFrase(16304)) = DataTableReader_SQL.Item(DameFrase(18633)) - (DataTableReader_SQL.Item(DameFrase(18646)) + DataTableReader_SQL.Item(DameFrase(18663))) 'Base Imponible
                FilaNueva(DameFrase(16323)) = DataTableReader_SQL.Item(DameFrase(18646)) + DataTableReader_SQL.Item(DameFrase(18663)) 'Impuesto
                FilaNueva(DameFrase(16342)) = DataTableReader_SQL.Item(DameFrase(18633)) 'Importe
            Else
                FilaNueva(DameFrase(16304)) = DataTableReader_SQL.Item(DameFrase(18633)) 'Base Imponible
                FilaNueva(DameFrase(16323)) = DataTableReader_SQL.Item(DameFrase(18646)) + DataTableReader_SQL.Item(DameFrase(18663)) 'Impuesto
                FilaNueva(DameFrase(16342)) = DataTableReader_SQL.Item(DameFrase(18633)) + (DataTableReader_SQL.Item(DameFrase(18646)) + DataTableReader_SQL.Item(DameFrase(18663))) 'Importe
            End If
            ' Return rows add column 18633 and their cost with a plus sign, exactly as sales rows
            ' do.
            ImporteVentasIVA = ImporteVentasIVA + DataTableReader_SQL.Item(DameFrase(18633))
            If tipo_Programa.Contains(DameFrase(18756)) Or
            tipo_Programa.Contains(DameFrase(18777)) Or
            tipo_Programa.Contains(DameFrase(18796)) Or
            tipo_Programa.Contains(DameFrase(107379)) Then
                TotalCosteVentasSinDevol = TotalCosteVentasSinDevol + Principal.obtenerCosteProdxCodigo_textil(bd, DataTableReader_SQL(DameFrase(25740)), IIf(IsDBNull(DataTableReader_SQL(DameFrase(25788))), DameFrase(25823), DataTableReader_SQL(DameFrase(25788)))) * DataTableReader_SQL(DameFrase(25664))
            Else
                TotalCosteVentasSinDevol = TotalCosteVentasSinDevol + DataTableReader_SQL(DameFrase(108697)) * DataTableReader_SQL(DameFrase(25664))
            End If

            ' The fixed pair written to columns 16361 and 16379 is what tells the loops' rows
            ' apart in the report table. The pairs are 111545/18319 here, 25852/25855 for the full
            ' list, 31283/31288 for the fixed-format rows and 29246/117173 for negative sales.
            FilaNueva(DameFrase(16361)) = DameFrase(111545)
            FilaNueva(DameFrase(16379)) = DameFrase(18319) 'tickets
            If DataTableReader_SQL.Item(DameFrase(18578)) = 4 Then   ' notas de crédito
                ' Credit notes get the DameFrase(22448) prefix on the payment text. Their gross
                ' column, already set above for the current tax mode, is added to
                ' ImporteVtaSAbonos, so this check must stay after the gross assignment.
                FilaNueva(DameFrase(16225)) = DameFrase(22448) & DataTableReader_SQL.Item(DameFrase(22479)) 'forma de pago 'Descripcion 2
                ImporteVtaSAbonos = ImporteVtaSAbonos + FilaNueva(DameFrase(16342))
            End If
            Tabla.Rows.Add(FilaNueva)
        End While
        DataTableReader_SQL.Close()
        Dim CodBarras As String

        ' The extra section runs only for List_Completo. Its rows skip the rectified-ticket
        ' relabelling and the ObtenerDescTallaColor description, but barcodes are resolved for
        ' every program type.
        If List_Completo Then
            SQL_Str = DameFrase(111548)
            If tipo_Programa.Contains(DameFrase(18756)) Or
            tipo_Programa.Contains(DameFrase(18777)) Or
            tipo_Programa.Contains(DameFrase(18796)) Or
            tipo_Programa.Contains(DameFrase(107379)) Then SQL_Str = SQL_Str & DameFrase(112938)
            SQL_Str = SQL_Str & DameFrase(113047) & Format$(Desde, formatoFecha) & DameFrase(95873) & Format$(Hasta, formatoFecha) & DameFrase(16016)
            If tiendaSel <> "" Then SQL_Str = SQL_Str & DameFrase(114277) & tiendaSel & DameFrase(25436) & tiendaSel & DameFrase(114374) & tiendaSel & DameFrase(16086)

            SQL_Str = SQL_Str & DameFrase(25495)

            DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)
            While DataTableReader_SQL.Read
                Dim FilaNueva As DataRow = Tabla.NewRow
                FilaNueva(DameFrase(16150)) = DataTableReader_SQL.Item(DameFrase(18352)) 'cabeceraFacturasDescripcion
                FilaNueva(DameFrase(16163)) = DataTableReader_SQL.Item(DameFrase(18373)) 'numFacturaCliente 'Descripcion 1
                FilaNueva(DameFrase(16182)) = DataTableReader_SQL.Item(DameFrase(18373)) 'numFacturaCliente 'Referencia
                FilaNueva(DameFrase(56139)) = DataTableReader_SQL.Item(DameFrase(111302)) ' Cod. Cliente
                FilaNueva(DameFrase(111325)) = DataTableReader_SQL.Item(DameFrase(25740)) 'codigoProducto

                FilaNueva(DameFrase(111432)) = DataTableReader_SQL.Item(DameFrase(25664)) 'UnidadesDevueltas
                FilaNueva(DameFrase(16225)) = DataTableReader_SQL.Item(DameFrase(22479)) 'forma de pago 'Descripcion 2
                FilaNueva(DameFrase(16263)) = DataTableReader_SQL.Item(DameFrase(25688))
                FilaNueva(DameFrase(16276)) = DataTableReader_SQL.Item(DameFrase(18462))  'Tipo IVA
                FilaNueva(DameFrase(16289)) = DataTableReader_SQL.Item(DameFrase(18578))
                FilaNueva(DameFrase(111480)) = DataTableReader_SQL.Item(DameFrase(25664)) 'importeLinea
                FilaNueva(DameFrase(111501)) = DataTableReader_SQL.Item(DameFrase(111522)) 'importe Apuntes(suplidos)
                If impuestoincluido Then
                    FilaNueva(DameFrase(16304)) = DataTableReader_SQL.Item(DameFrase(18633)) - (DataTableReader_SQL.Item(DameFrase(18646)) + DataTableReader_SQL.Item(DameFrase(18663))) 'Base Imponible
                    FilaNueva(DameFrase(16323)) = DataTableReader_SQL.Item(DameFrase(18646)) + DataTableReader_SQL.Item(DameFrase(18663)) 'Impuesto
                    FilaNueva(DameFrase(16342)) = DataTableReader_SQL.Item(DameFrase(18633)) 'Importe
                Else
                    FilaNueva(DameFrase(16304)) = DataTableReader_SQL.Item(DameFrase(18633)) 'Base Imponible
                    FilaNueva(DameFrase(16323)) = DataTableReader_SQL.Item(DameFrase(18646)) + DataTableReader_SQL.Item(DameFrase(18663)) 'Impuesto
                    FilaNueva(DameFrase(16342)) = DataTableReader_SQL.Item(DameFrase(18633)) + (DataTableReader_SQL.Item(DameFrase(18646)) + DataTableReader_SQL.Item(DameFrase(18663))) 'Importe
                End If
                CodBarras = IIf(IsDBNull(DataTableReader_SQL.Item(DameFrase(111355))), "", DataTableReader_SQL.Item(DameFrase(111355)))
                If CodBarras.Length = 0 Then
                    CodBarras = Principal.ObtenerCodBarrasProdXCodigo(bd, DataTableReader_SQL.Item(DameFrase(25740)))
                    If CodBarras.Length > 0 Then
                        FilaNueva(DameFrase(1496)) = CodBarras
                    Else
                        CodBarras = IIf(IsDBNull(DataTableReader_SQL.Item(DameFrase(111380))), "", DataTableReader_SQL.Item(DameFrase(111380)))
                        FilaNueva(DameFrase(1496)) = CodBarras
                    End If
                Else
                    FilaNueva(DameFrase(16197)) = DataTableReader_SQL.Item(DameFrase(111407))
                End If
                ImporteVentasIVA = ImporteVentasIVA + DataTableReader_SQL.Item(DameFrase(18633))
                If tipo_Programa.Contains(DameFrase(18756)) Or
            tipo_Programa.Contains(DameFrase(18777)) Or
            tipo_Programa.Contains(DameFrase(18796)) Or
            tipo_Programa.Contains(DameFrase(107379)) Then
                    TotalCosteVentasSinDevol = TotalCosteVentasSinDevol + Principal.obtenerCosteProdxCodigo_textil(bd, DataTableReader_SQL(DameFrase(25740)), IIf(IsDBNull(DataTableReader_SQL(DameFrase(25788))), DameFrase(25823), DataTableReader_SQL(DameFrase(25788)))) * DataTableReader_SQL(DameFrase(25664))
                Else
                    TotalCosteVentasSinDevol = TotalCosteVentasSinDevol + DataTableReader_SQL(DameFrase(108697)) * DataTableReader_SQL(DameFrase(25664))
                End If
                ' Credit notes are handled as in the returns loop: the payment text is prefixed
                ' and the gross amount from column 16342 is added to ImporteVtaSAbonos.
                If DataTableReader_SQL.Item(DameFrase(18578)) = 4 Then
                    FilaNueva(DameFrase(16225)) = DameFrase(22448) & DataTableReader_SQL.Item(DameFrase(22479)) 'forma de pago 'Descripcion 2
                    ImporteVtaSAbonos = ImporteVtaSAbonos + FilaNueva(DameFrase(16342))
                End If
                FilaNueva(DameFrase(16361)) = DameFrase(25852)
                FilaNueva(DameFrase(16379)) = DameFrase(25855)
                Tabla.Rows.Add(FilaNueva)
            End While
            DataTableReader_SQL.Close()
        End If

        SQL_Str = DameFrase(114435) & Format$(Desde, formatoFecha) & DameFrase(18096) & Format$(Hasta, formatoFecha) & DameFrase(31044)
        ' The store filter is applied here only when migracion is also set. Otherwise every store
        ' in the range is read.
        If migracion And tiendaSel <> "" Then SQL_Str = SQL_Str & DameFrase(29060) & tiendaSel & DameFrase(16086)
        SQL_Str = SQL_Str & DameFrase(25495)
        DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)

        While DataTableReader_SQL.Read
            ' Each row gets a fixed payment text and tax type, -1 in column 16289 and zero tax,
            ' with base and gross both set to the negated 31248 value. Example: 50 gives base -50,
            ' tax 0 and gross -50. These rows change neither ImporteVentasIVA nor the cost total.
            Dim FilaNueva As DataRow = Tabla.NewRow
            FilaNueva(DameFrase(16150)) = DataTableReader_SQL.Item(DameFrase(18352)) 'cabeceraFacturasDescripcion
            FilaNueva(DameFrase(16163)) = DataTableReader_SQL.Item(DameFrase(18373)) 'numFacturaCliente 'Descripcion 1
            FilaNueva(DameFrase(16182)) = DataTableReader_SQL.Item(DameFrase(18373)) 'numFacturaCliente 'Referencia
            FilaNueva(DameFrase(16197)) = ""
            FilaNueva(DameFrase(16225)) = DameFrase(31168) 'forma de pago 'Descripcion 2
            FilaNueva(DameFrase(16263)) = DataTableReader_SQL.Item(DameFrase(18445)) 'Porcentaje iva
            FilaNueva(DameFrase(16276)) = DameFrase(31219)  'Tipo IVA
            FilaNueva(DameFrase(16289)) = -1
            FilaNueva(DameFrase(16304)) = -DataTableReader_SQL.Item(DameFrase(31248)) 'Base Imponible
            FilaNueva(DameFrase(16323)) = 0 'Impuesto
            FilaNueva(DameFrase(16342)) = -DataTableReader_SQL.Item(DameFrase(31248)) 'Importe
            FilaNueva(DameFrase(16361)) = DameFrase(31283)
            FilaNueva(DameFrase(16379)) = DameFrase(31288)
            Tabla.Rows.Add(FilaNueva)
        End While

        'Ahora obtengo los Valores de las regularizaciones positivas del IVA
        SQL_Str = DameFrase(114593) & Format$(Desde, formatoFecha) & DameFrase(18096) & Format$(Hasta, formatoFecha) & DameFrase(16016)
        If tiendaSel <> "" Then SQL_Str = SQL_Str & DameFrase(114733) & tiendaSel & DameFrase(16086)
        DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)
        ' Only one row is read. DBNull gives 0, and no row keeps the initial 0.
        If DataTableReader_SQL.Read Then RectificacionPositiva = IIf(IsDBNull(DataTableReader_SQL.Item(DameFrase(83019))), 0, DataTableReader_SQL.Item(DameFrase(83019)))

        'ventas negativas del dia
        SQL_Str = DameFrase(114796)
        If tipo_Programa.Contains(DameFrase(18756)) Or
            tipo_Programa.Contains(DameFrase(18777)) Or
            tipo_Programa.Contains(DameFrase(18796)) Or
            tipo_Programa.Contains(DameFrase(107379)) Then SQL_Str = SQL_Str & DameFrase(116058)
        SQL_Str = SQL_Str & DameFrase(116139) & Format$(Desde, formatoFecha) & DameFrase(95873) & Format$(Hasta, formatoFecha) & DameFrase(116957)
        If tiendaSel <> "" Then SQL_Str = SQL_Str &
            DameFrase(117008) & tiendaSel & DameFrase(25436) & tiendaSel & DameFrase(114374) & tiendaSel & DameFrase(16086)
        SQL_Str = SQL_Str & DameFrase(117077)

        SQL_Str = SQL_Str & DameFrase(25495)

        DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)
        While DataTableReader_SQL.Read
            Dim FilaNueva As DataRow = Tabla.NewRow
            ' StrFP holds column 29148, or the marker DameFrase(29199) when that column is DBNull.
            ' Rows equal to the marker keep the stored signs. Any other value makes the code below
            ' flip signs and subtract from the totals.
            Dim StrFP As String = CType(IIf(IsDBNull(DataTableReader_SQL.Item(DameFrase(29148))), DameFrase(29199), DataTableReader_SQL.Item(DameFrase(29148))), String)
            FilaNueva(DameFrase(16150)) = DataTableReader_SQL.Item(DameFrase(18352)) 'cabeceraFacturasDescripcion
            FilaNueva(DameFrase(16163)) = DataTableReader_SQL.Item(DameFrase(18373)) 'numFacturaCliente 'Descripcion 1
            ' The reference joins the invoice number, the separator DameFrase(29103) and column
            ' 29110.
            FilaNueva(DameFrase(16182)) = DataTableReader_SQL.Item(DameFrase(18373)) & DameFrase(29103) & DataTableReader_SQL.Item(DameFrase(29110)) 'numFacturaCliente 'Referencia
            If FacturasPeruChile Or Doblenumeracion Then
                ' When a numbering flag is set, False in column 29249 adds DameFrase(117138).
                ' Otherwise the suffix is chosen by FacturasPeruChile, as in the returns loop.
                If DataTableReader_SQL.Item(DameFrase(29249)) = False Then
                    FilaNueva(DameFrase(16182)) = FilaNueva(DameFrase(16182)) & DameFrase(117138)
                Else
                    FilaNueva(DameFrase(16182)) = FilaNueva(DameFrase(16182)) &
                        IIf(FacturasPeruChile = True, DameFrase(111292), DameFrase(111297))
                End If
            End If
            Dim StrBarras As String = IIf(IsDBNull(DataTableReader_SQL.Item(DameFrase(111355))), "", DataTableReader_SQL.Item(DameFrase(111355)))
            If StrBarras.Length = 0 Then
                StrBarras = Principal.ObtenerCodBarrasProdXCodigo(bd, DataTableReader_SQL.Item(DameFrase(25740)))
                If StrBarras.Length > 0 Then
                    FilaNueva(DameFrase(1496)) = StrBarras
                Else
                    StrBarras = IIf(IsDBNull(DataTableReader_SQL.Item(DameFrase(111380))), "", DataTableReader_SQL.Item(DameFrase(111380)))
                    FilaNueva(DameFrase(1496)) = StrBarras
                End If
            Else
                FilaNueva(DameFrase(16197)) = DataTableReader_SQL.Item(DameFrase(111407))
            End If


            FilaNueva(DameFrase(56139)) = DataTableReader_SQL.Item(DameFrase(111302)) ' Cod. Cliente
            FilaNueva(DameFrase(111325)) = DataTableReader_SQL.Item(DameFrase(25740)) 'codigoProducto
            FilaNueva(DameFrase(111432)) = -DataTableReader_SQL.Item(DameFrase(25664)) 'UnidadesDevueltas
            ' The payment-text prefix depends on StrFP: DameFrase(117143) for the marker value and
            ' DameFrase(117158) otherwise.
            If StrFP = DameFrase(29199) Then
                FilaNueva(DameFrase(16225)) = DameFrase(117143) & DataTableReader_SQL.Item(DameFrase(22479)) 'forma de pago 'Descripcion 2
            Else
                FilaNueva(DameFrase(16225)) = DameFrase(117158) & DataTableReader_SQL.Item(DameFrase(22479)) 'forma de pago 'Descripcion 2
            End If
            Dim Base1 As Double
            Dim Base2 As Double
            Dim Imp1 As Double
            If tipo_Programa.Contains(DameFrase(18756)) Or
            tipo_Programa.Contains(DameFrase(18777)) Or
            tipo_Programa.Contains(DameFrase(18796)) Or
            tipo_Programa.Contains(DameFrase(107379)) Then
                ' For the matched program types the ObtenerDescTallaColor text is appended to the
                ' payment description after DameFrase(40345). The returns loop puts it in column
                ' 16197 instead.
                If Not IsDBNull(DataTableReader_SQL.Item(DameFrase(25788))) Then
                    If DataTableReader_SQL.Item(DameFrase(25788)) <> DameFrase(25823) Then
                        Dim NumTalla = -1
                        Dim NumColor = -1
                        FilaNueva(DameFrase(16225)) = FilaNueva(DameFrase(16225)) & DameFrase(40345) & Principal.ObtenerDescTallaColor(bd, DataTableReader_SQL.Item(DameFrase(25740)), DataTableReader_SQL.Item(DameFrase(25788)), NumTalla, NumColor)
                    End If
                End If

            End If

            FilaNueva(DameFrase(16263)) = DataTableReader_SQL.Item(DameFrase(25688))
            FilaNueva(DameFrase(16276)) = DataTableReader_SQL.Item(DameFrase(18462))  'Tipo IVA
            FilaNueva(DameFrase(16289)) = DataTableReader_SQL.Item(DameFrase(18578))
            ' Base1 and Base2 start as the absolute tax parts 18646 and 18663, and Imp1 as the
            ' absolute amount 18633. The marker branch overwrites them with the signed values, and
            ' the other branch negates Base1 and Base2.
            Base1 = Math.Abs(DataTableReader_SQL.Item(DameFrase(18646)))
            Base2 = Math.Abs(DataTableReader_SQL.Item(DameFrase(18663)))
            Imp1 = Math.Abs(DataTableReader_SQL.Item(DameFrase(18633)))
            If impuestoincluido Then
                If StrFP = DameFrase(29199) Then
                    Base1 = DataTableReader_SQL.Item(DameFrase(18646))
                    Base2 = DataTableReader_SQL.Item(DameFrase(18663))
                    Imp1 = DataTableReader_SQL.Item(DameFrase(18633))
                    FilaNueva(DameFrase(111480)) = DataTableReader_SQL.Item(DameFrase(25664)) 'importeLinea
                    FilaNueva(DameFrase(111501)) = DataTableReader_SQL.Item(DameFrase(111522)) 'importe Apuntes(suplidos)
                    ' With tax included and the marker value, signed values are kept. Example:
                    ' Imp1 121, Base1 21 and Base2 0 give base 100, tax 21 and gross 121. When
                    ' Imp1 is zero or below, the base adds the tax parts instead and the tax is
                    ' negated.
                    If Imp1 > 0 Then
                        FilaNueva(DameFrase(16304)) = Imp1 - Base1 - Base2 'Base Imponible
                        FilaNueva(DameFrase(16323)) = Base1 + Base2 'Impuesto
                        FilaNueva(DameFrase(16342)) = Imp1  'Importe
                    Else
                        FilaNueva(DameFrase(16304)) = Imp1 + Base1 + Base2 'Base Imponible
                        FilaNueva(DameFrase(16323)) = -Base1 - Base2 'Impuesto
                        FilaNueva(DameFrase(16342)) = Imp1  'Importe
                    End If
                Else
                    ' With tax included and a non-marker value, absolute values force a negative
                    ' result. Example: amounts of 121 and taxes of 21 and 0 give base -121 + 21 =
                    ' -100, tax -21 and gross -121. Column 111480 gets the negated 25664 value.
                    FilaNueva(DameFrase(16304)) = -Imp1 + Base1 + Base2 'Base Imponible
                    Base1 = Base1 * -1
                    Base2 = Base2 * -1
                    FilaNueva(DameFrase(16323)) = Base1 + Base2 'Impuesto
                    FilaNueva(DameFrase(16342)) = -Imp1  'Importe
                    FilaNueva(DameFrase(111480)) = -DataTableReader_SQL.Item(DameFrase(25664)) 'importeLinea
                    FilaNueva(DameFrase(111501)) = DataTableReader_SQL.Item(DameFrase(111522)) 'importe Apuntes(suplidos)
                End If

            Else
                If StrFP = DameFrase(29199) Then
                    Base1 = DataTableReader_SQL.Item(DameFrase(18646))
                    Base2 = DataTableReader_SQL.Item(DameFrase(18663))
                    Imp1 = DataTableReader_SQL.Item(DameFrase(18633))
                    FilaNueva(DameFrase(111480)) = DataTableReader_SQL.Item(DameFrase(25664)) 'importeLinea
                    FilaNueva(DameFrase(111501)) = DataTableReader_SQL.Item(DameFrase(111522)) 'importe Apuntes(suplidos)
                    ' Without tax included, the amount is the base and the taxes are added to give
                    ' the gross. Example for the marker value: Imp1 121, Base1 21 and Base2 0 give
                    ' base 121, tax 21 and gross 142.
                    If Imp1 > 0 Then
                        FilaNueva(DameFrase(16304)) = Imp1 'Base Imponible
                        FilaNueva(DameFrase(16323)) = Base1 + Base2 'Impuesto
                        FilaNueva(DameFrase(16342)) = Imp1 + Base1 + Base2 'Importe
                    Else
                        FilaNueva(DameFrase(16304)) = Imp1 'Base Imponible
                        FilaNueva(DameFrase(16323)) = -Base1 - Base2 'Impuesto
                        FilaNueva(DameFrase(16342)) = Imp1 - Base1 - Base2 'Importe
                    End If
                Else
                    ' For a non-marker row without tax included, an absolute amount of 121 with
                    ' taxes of 21 and 0 gives base -121, tax -21 and gross -142.
                    FilaNueva(DameFrase(16304)) = -Imp1 'Base Imponible
                    Base1 = Base1 * -1
                    Base2 = Base2 * -1
                    FilaNueva(DameFrase(16323)) = Base1 + Base2 'Impuesto
                    FilaNueva(DameFrase(16342)) = -Imp1 + Base1 + Base2 'Importe
                    FilaNueva(DameFrase(111480)) = -DataTableReader_SQL.Item(DameFrase(25664)) 'importeLinea
                    FilaNueva(DameFrase(111501)) = DataTableReader_SQL.Item(DameFrase(111522)) 'importe Apuntes(suplidos)
                End If

            End If
            ' The totals use the same split. Marker rows add the raw 18633 amount and their cost,
            ' while other rows subtract them, so a stored 121 on a non-marker row lowers
            ' ImporteVentasIVA by 121.
            If StrFP = DameFrase(29199) Then
                ImporteVentasIVA = ImporteVentasIVA + DataTableReader_SQL.Item(DameFrase(18633))
            Else
                ImporteVentasIVA = ImporteVentasIVA - DataTableReader_SQL.Item(DameFrase(18633))
            End If
            If tipo_Programa.Contains(DameFrase(18756)) Or
            tipo_Programa.Contains(DameFrase(18777)) Or
            tipo_Programa.Contains(DameFrase(18796)) Or
            tipo_Programa.Contains(DameFrase(107379)) Then
                If StrFP = DameFrase(29199) Then
                    TotalCosteVentasSinDevol = TotalCosteVentasSinDevol + Principal.obtenerCosteProdxCodigo_textil(bd, DataTableReader_SQL(DameFrase(25740)), IIf(IsDBNull(DataTableReader_SQL(DameFrase(25788))), DameFrase(25823), DataTableReader_SQL(DameFrase(25788)))) * DataTableReader_SQL(DameFrase(25664))
                Else
                    TotalCosteVentasSinDevol = TotalCosteVentasSinDevol - Principal.obtenerCosteProdxCodigo_textil(bd, DataTableReader_SQL(DameFrase(25740)), IIf(IsDBNull(DataTableReader_SQL(DameFrase(25788))), DameFrase(25823), DataTableReader_SQL(DameFrase(25788)))) * DataTableReader_SQL(DameFrase(25664))
                End If
            Else
                If StrFP = DameFrase(29199) Then
                    TotalCosteVentasSinDevol = TotalCosteVentasSinDevol + DataTableReader_SQL(DameFrase(108697)) * DataTableReader_SQL(DameFrase(25664))
                Else
                    TotalCosteVentasSinDevol = TotalCosteVentasSinDevol - DataTableReader_SQL(DameFrase(108697)) * DataTableReader_SQL(DameFrase(25664))
                End If

            End If

            FilaNueva(DameFrase(16361)) = DameFrase(29246)
            FilaNueva(DameFrase(16379)) = DameFrase(117173) 'tickets
            Tabla.Rows.Add(FilaNueva)
        End While
        DataTableReader_SQL.Close()

        'Obtengo el Valor total de Regularizaciones negativas del iva
        SQL_Str = DameFrase(93420) & Format$(Desde, formatoFecha) & DameFrase(18096) & Format$(Hasta, formatoFecha) & DameFrase(18111)
        If tiendaSel <> "" Then SQL_Str = SQL_Str & DameFrase(93545) & tiendaSel & DameFrase(16086)
        DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)

        ' RectificacionNegativa is a single-row total. DBNull or no row leaves it at 0.
        If DataTableReader_SQL.Read Then RectificacionNegativa = IIf(IsDBNull(DataTableReader_SQL.Item(DameFrase(83019))), 0, DataTableReader_SQL.Item(DameFrase(83019)))

        ' RectificacionNegativaTick is fetched only for a single-day range. For longer ranges it
        ' stays 0 in Valorneto, like TotalEntradasAbonos.
        If Desde = Hasta Then
            SQL_Str = DameFrase(93301) & Format$(Desde, formatoFecha) & DameFrase(18111)
            If tiendaSel <> "" Then SQL_Str = SQL_Str & DameFrase(90351) & tiendaSel & DameFrase(16086)
            DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)
            If DataTableReader_SQL.Read Then RectificacionNegativaTick = IIf(IsDBNull(DataTableReader_SQL.Item(DameFrase(83019))), 0, DataTableReader_SQL.Item(DameFrase(83019)))
        End If

        ' All Added rows in Tabla are inserted here through the generated INSERT, and Ok receives
        ' the count the adapter reports. This call must follow every detail loop, because rows
        ' added later would not be sent.
        Dim Ok As Integer = oledat.Update(Tabla)
        ' Both branches write the same values in the same order, each through its own statement
        ' fragments: ImporteVentasIVA, TotalEntradasAbonos, UnidVentas, RectificacionNegativa,
        ' TotalCosteVentasSinDevol, RectificacionPositiva, the header and the negated
        ' ImporteVtaSAbonos.
        If vbnull Then
            ' Replace converts each Double to text with the current culture and swaps
            ' DameFrase(37405) for DameFrase(815) before the text is appended to the statement.
            Dim Liqimp As Integer = bdInformes.GrabacionBD(DameFrase(117266) & Replace(ImporteVentasIVA, DameFrase(37405), DameFrase(815)))
            bdInformes.GrabacionBD(DameFrase(37601) & Replace(TotalEntradasAbonos, DameFrase(37405), DameFrase(815)))
            Liqimp = bdInformes.GrabacionBD(DameFrase(117357) & Replace(UnidVentas, DameFrase(37405), DameFrase(815)))
            Liqimp = bdInformes.GrabacionBD(DameFrase(117446) & Replace(RectificacionNegativa, DameFrase(37405), DameFrase(815)))
            bdInformes.GrabacionBD(DameFrase(117535) & Replace(TotalCosteVentasSinDevol, DameFrase(37405), DameFrase(815)))
            Liqimp = bdInformes.GrabacionBD(DameFrase(117620) & Replace(RectificacionPositiva, DameFrase(37405), DameFrase(815)))
            ' The header concatenates Emp_Nombre, espacio and both dates as ToShortDateString
            ' text, so these dates follow the current culture rather than formatoFecha.
            Liqimp = bdInformes.GrabacionBD(DameFrase(37861) & Emp_Nombre & DameFrase(37922) & espacio & DameFrase(37989) & Desde.ToShortDateString & DameFrase(38054) & Hasta.ToShortDateString & DameFrase(18111))
            ' ImporteVtaSAbonos is written negated, so credit notes totalling 121 are stored as
            ' -121.
            bdInformes.GrabacionBD(DameFrase(117707) & Replace(-ImporteVtaSAbonos, DameFrase(37405), DameFrase(815)))
        Else
            Dim Liqimp As Integer = bdInformes.GrabacionBD(DameFrase(37408) & Replace(ImporteVentasIVA, DameFrase(37405), DameFrase(815)))
            bdInformes.GrabacionBD(DameFrase(37601) & Replace(TotalEntradasAbonos, DameFrase(37405), DameFrase(815)))
            Liqimp = bdInformes.GrabacionBD(DameFrase(37666) & Replace(UnidVentas, DameFrase(37405), DameFrase(815)))
            Liqimp = bdInformes.GrabacionBD(DameFrase(37731) & Replace(RectificacionNegativa, DameFrase(37405), DameFrase(815)))
            bdInformes.GrabacionBD(DameFrase(37475) & Replace(TotalCosteVentasSinDevol, DameFrase(37405), DameFrase(815)))
            bdInformes.GrabacionBD(DameFrase(37796) & Replace(RectificacionPositiva, DameFrase(37405), DameFrase(815)))
            Liqimp = bdInformes.GrabacionBD(DameFrase(37861) & Emp_Nombre & DameFrase(37922) & espacio & DameFrase(37989) & Desde.ToShortDateString & DameFrase(38054) & Hasta.ToShortDateString & DameFrase(18111))
            Liqimp = bdInformes.GrabacionBD(DameFrase(117798) & Replace(-ImporteVtaSAbonos, DameFrase(37405), DameFrase(815)))
        End If
        ' With migracion set, one more statement is issued that carries tiendaSel.
        If migracion Then
            Dim Liqimp As Integer = bdInformes.GrabacionBD(DameFrase(38119) & tiendaSel & DameFrase(16086))
        End If
        bdInformes.GrabacionBD(DameFrase(38198))
        ' The three queries below run only for program types equal to DameFrase(18684) or
        ' DameFrase(18691), or containing one of six markers. Their rows bypass Tabla and are
        ' written one statement at a time.
        If tipo_Programa = DameFrase(18684) Or tipo_Programa = DameFrase(18691) Or
            tipo_Programa.Contains(DameFrase(18712)) Or tipo_Programa.Contains(DameFrase(18737)) Or
            tipo_Programa.Contains(DameFrase(18756)) Or tipo_Programa.Contains(DameFrase(18777)) Or
            tipo_Programa.Contains(DameFrase(38921)) Or tipo_Programa.Contains(DameFrase(18796)) Then
            SQL_Str = DameFrase(38938) & Format$(Desde, formatoFecha) & DameFrase(18096) & Format$(Hasta, formatoFecha) & DameFrase(40040)
            DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)
            While DataTableReader_SQL.Read
                Dim StrDetalle As String = ""
                ' StrDetalle is DameFrase(40276) plus column 40194 when that column is present and
                ' 40235 is above -1. A non-null 40293 then replaces it, so 40293 wins when both
                ' apply. Example: 40194 present, 40235 = 0 and 40293 DBNull give the 40194 text.
                If Not IsDBNull(DataTableReader_SQL.Item(DameFrase(40194))) Then
                    If DataTableReader_SQL.Item(DameFrase(40235)) > -1 Then StrDetalle = DameFrase(40276) & DataTableReader_SQL.Item(DameFrase(40194))
                End If
                If Not IsDBNull(DataTableReader_SQL.Item(DameFrase(40293))) Then StrDetalle = DameFrase(40276) & DataTableReader_SQL.Item(DameFrase(40293))
                ' The name joins 40332 and 40348 with DameFrase(40345). When the trimmed result is
                ' empty, the DameFrase(40367) placeholder is used instead. TextoSql is applied to
                ' the name before it enters the statement.
                Dim StrNombre As String = DataTableReader_SQL.Item(DameFrase(40332)) & DameFrase(40345) & DataTableReader_SQL.Item(DameFrase(40348))
                If Trim(StrNombre) = "" Then StrNombre = DameFrase(40367)
                bdInformes.GrabacionBD(DameFrase(40400) & DataTableReader_SQL.Item(DameFrase(40642)) & DameFrase(40653) & DataTableReader_SQL.Item(DameFrase(40660)) & DameFrase(40677) & TextoSql(StrNombre) & DameFrase(40684) & DataTableReader_SQL.Item(DameFrase(27797)) & DameFrase(40721) & DataTableReader_SQL.Item(DameFrase(25896)) & DameFrase(40721) & DataTableReader_SQL.Item(DameFrase(40728)) & DameFrase(40721) & StrDetalle & DameFrase(40721) & DameFrase(40747) & DameFrase(40764))
            End While
            ' The second query writes rows in the same format. Only the fragment DameFrase(42045),
            ' used in place of DameFrase(40747), differs in the insert.
            SQL_Str = DameFrase(40769) & Format$(Desde, formatoFecha) & DameFrase(18096) & Format$(Hasta, formatoFecha) & DameFrase(41891)
            DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)
            While DataTableReader_SQL.Read
                Dim StrDetalle As String = ""
                If Not IsDBNull(DataTableReader_SQL.Item(DameFrase(40194))) Then
                    If DataTableReader_SQL.Item(DameFrase(40235)) > -1 Then StrDetalle = DameFrase(40276) & DataTableReader_SQL.Item(DameFrase(40194))
                End If
                If Not IsDBNull(DataTableReader_SQL.Item(DameFrase(40293))) Then StrDetalle = DameFrase(40276) & DataTableReader_SQL.Item(DameFrase(40293))
                Dim StrNombre As String = DataTableReader_SQL.Item(DameFrase(40332)) & DameFrase(40345) & DataTableReader_SQL.Item(DameFrase(40348))
                If Trim(StrNombre) = "" Then StrNombre = DameFrase(40367)
                Dim Grabadas As Integer = bdInformes.GrabacionBD(DameFrase(40400) & DataTableReader_SQL.Item(DameFrase(40642)) & DameFrase(40653) & DataTableReader_SQL.Item(DameFrase(40660)) & DameFrase(40677) & TextoSql(StrNombre) & DameFrase(40684) & DataTableReader_SQL.Item(DameFrase(27797)) & DameFrase(40721) & DataTableReader_SQL.Item(DameFrase(25896)) & DameFrase(40721) & DataTableReader_SQL.Item(DameFrase(40728)) & DameFrase(40721) & StrDetalle & DameFrase(40721) & DameFrase(42045) & DameFrase(40764))
            End While
            SQL_Str = DameFrase(42060) & Format$(Desde, formatoFecha) & DameFrase(18096) & Format$(Hasta, formatoFecha) & DameFrase(18111)
            DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)
            While DataTableReader_SQL.Read
                Dim StrDetalle As String = ""
                ' The third query uses a different insert built from DameFrase(43020), with column
                ' 29110 appearing twice. StrDetalle is taken from 40194 whenever it is present,
                ' without the 40235 check.
                If Not IsDBNull(DataTableReader_SQL.Item(DameFrase(40194))) Then StrDetalle = DameFrase(40276) & DataTableReader_SQL.Item(DameFrase(40194))
                Dim StrNombre As String = DataTableReader_SQL.Item(DameFrase(40332)) & DameFrase(40345) & DataTableReader_SQL.Item(DameFrase(40348))
                If Trim(StrNombre) = "" Then StrNombre = DameFrase(40367)
                Dim Grabadas As Integer = bdInformes.GrabacionBD(DameFrase(43020) & DataTableReader_SQL.Item(DameFrase(40642)) & DameFrase(43240) & DataTableReader_SQL.Item(DameFrase(29110)) & DameFrase(43240) & TextoSql(StrNombre) & DameFrase(43249) & DataTableReader_SQL.Item(DameFrase(29110)) & DameFrase(40721) & DataTableReader_SQL.Item(DameFrase(25896)) & DameFrase(40721) & DataTableReader_SQL.Item(DameFrase(43292)) & DameFrase(40721) & StrDetalle & DameFrase(40764))
            End While
        End If

        SQL_Str = DameFrase(81876) & Format$(Desde, formatoFecha) & DameFrase(18096) & Format$(Hasta, formatoFecha) & DameFrase(117863)
        If tiendaSel <> "" Then SQL_Str = SQL_Str & DameFrase(59637) & tiendaSel & DameFrase(27430) & tiendaSel & DameFrase(16086)
        DataTableReader_SQL = bd.ConsultaBD_DataTableReader(SQL_Str)
        ' TotalSalidasDevol is a single-row total. DBNull or no row leaves it at 0.
        If DataTableReader_SQL.Read Then TotalSalidasDevol = IIf(IsDBNull(DataTableReader_SQL.Item(DameFrase(82361))), 0, DataTableReader_SQL.Item(DameFrase(82361)))

        Dim Valorneto As Double
        ' Example: TotalSalidasDevol 30, RectificacionNegativa 5, TotalEntradasAbonos 100,
        ' RectificacionNegativaTick 2, RectificacionPositiva 10 and ImporteVtaSAbonos 8 give -30 -
        ' 5 + 100 - 2 + 10 - 8 = 65.
        Valorneto = -TotalSalidasDevol - RectificacionNegativa + TotalEntradasAbonos + ImporteVentasDevolucionesConAbono - RectificacionNegativaTick + RectificacionPositiva - ImporteVtaSAbonos
        ' Each component above zero is also written as its own line. Terms added in Valorneto use
        ' the DameFrase(84047) prefix and subtracted terms use DameFrase(83669), each with its own
        ' closing fragment. Values of zero or below write nothing.
        If ImporteVentasDevolucionesConAbono > 0 Then bdInformes.GrabacionBD(DameFrase(84047) & Replace(ImporteVentasDevolucionesConAbono, DameFrase(37405), DameFrase(815)) & DameFrase(84250))
        If TotalSalidasDevol > 0 Then
            Dim Liqimp As Integer = bdInformes.GrabacionBD(DameFrase(83669) & Replace(TotalSalidasDevol, DameFrase(37405), DameFrase(815)) & DameFrase(83961))
        End If
        If RectificacionNegativa > 0 Then bdInformes.GrabacionBD(DameFrase(83669) & Replace(RectificacionNegativa, DameFrase(37405), DameFrase(815)) & DameFrase(84008))
        If RectificacionPositiva > 0 Then bdInformes.GrabacionBD(DameFrase(84047) & Replace(RectificacionPositiva, DameFrase(37405), DameFrase(815)) & DameFrase(84150))
        If TotalEntradasAbonos > 0 Then bdInformes.GrabacionBD(DameFrase(84047) & Replace(TotalEntradasAbonos, DameFrase(37405), DameFrase(815)) & DameFrase(84215))
        If RectificacionNegativaTick > 0 Then
            Dim Liqimp As Integer = bdInformes.GrabacionBD(DameFrase(83669) & Replace(RectificacionNegativaTick, DameFrase(37405), DameFrase(815)) & DameFrase(84299))
        End If
        If ImporteVtaSAbonos > 0 Then
            Dim Liqimp As Integer = bdInformes.GrabacionBD(DameFrase(83669) & Replace(ImporteVtaSAbonos, DameFrase(37405), DameFrase(815)) & DameFrase(117930))
        End If

        'Guardo los datos informativos
        bdInformes.GrabacionBD(DameFrase(84344) & Replace(Valorneto, DameFrase(37405), DameFrase(815)))
        ' Translated labels are written only when idiomaTrad differs from DameFrase(43321). Each
        ' statement is a prefix, the text returned by Principal.traducirTexto and
        ' DameFrase(16086).
        If idiomaTrad <> DameFrase(43321) Then
            bdInformes.GrabacionBD(DameFrase(117979) & Principal.traducirTexto(bd, DameFrase(43401)) & DameFrase(16086))
            Dim SqlStPie As Integer = bdInformes.GrabacionBD(DameFrase(118038) & Principal.traducirTexto(bd, DameFrase(18373)) & DameFrase(16086))
            ' The matched program types take their label from DameFrase(118097), and other types
            ' take it from DameFrase(118124).
            If tipo_Programa.Contains(DameFrase(18756)) Or
            tipo_Programa.Contains(DameFrase(18777)) Or
            tipo_Programa.Contains(DameFrase(18796)) Or
            tipo_Programa.Contains(DameFrase(107379)) Then
                SqlStPie = bdInformes.GrabacionBD(DameFrase(44054) & Principal.traducirTexto(bd, DameFrase(118097)) & DameFrase(16086))
            Else
                SqlStPie = bdInformes.GrabacionBD(DameFrase(44054) & Principal.traducirTexto(bd, DameFrase(118124)) & DameFrase(16086))
            End If
            SqlStPie = bdInformes.GrabacionBD(DameFrase(118151) & Principal.traducirTexto(bd, DameFrase(43604)) & DameFrase(16086))
            bdInformes.GrabacionBD(DameFrase(118210) & Principal.traducirTexto(bd, DameFrase(18445)) & DameFrase(16086))
            SqlStPie = bdInformes.GrabacionBD(DameFrase(44148) & Principal.traducirTexto(bd, DameFrase(43739)) & DameFrase(16086))
            bdInformes.GrabacionBD(DameFrase(44236) & Principal.traducirTexto(bd, DameFrase(43813)) & DameFrase(16086))
            Dim SqlstSPI As Integer = bdInformes.GrabacionBD(DameFrase(44346) & Principal.traducirTexto(bd, DameFrase(43887)) & DameFrase(16086))
            SqlstSPI = bdInformes.GrabacionBD(DameFrase(44450) & Principal.traducirTexto(bd, DameFrase(43963)) & DameFrase(16086))
            SqlstSPI = bdInformes.GrabacionBD(DameFrase(43974) & Principal.traducirTexto(bd, DameFrase(44033)) & DameFrase(16086))
            SqlstSPI = bdInformes.GrabacionBD(DameFrase(118269) & Principal.traducirTexto(bd, DameFrase(95911)) & DameFrase(16086))
            bdInformes.GrabacionBD(DameFrase(43412) & Principal.traducirTexto(bd, DameFrase(44113)) & DameFrase(16086))
            SqlstSPI = bdInformes.GrabacionBD(DameFrase(43471) & Principal.traducirTexto(bd, DameFrase(44207)) & DameFrase(16086))
            SqlstSPI = bdInformes.GrabacionBD(DameFrase(43545) & Principal.traducirTexto(bd, DameFrase(44295)) & DameFrase(16086))
            SqlstSPI = bdInformes.GrabacionBD(DameFrase(43621) & Principal.traducirTexto(bd, DameFrase(47929)) & DameFrase(16086))
            bdInformes.GrabacionBD(DameFrase(43680) & Principal.traducirTexto(bd, DameFrase(44611)) & DameFrase(16086))
            bdInformes.GrabacionBD(DameFrase(43754) & Principal.traducirTexto(bd, DameFrase(44725)) & DameFrase(16086))
            bdInformes.GrabacionBD(DameFrase(43828) & Principal.traducirTexto(bd, DameFrase(44931)) & DameFrase(16086))
            bdInformes.GrabacionBD(DameFrase(43904) & Principal.traducirTexto(bd, DameFrase(105439)) & DameFrase(16086))

            ' The range labels append the date as ToShortDateString after DameFrase(40345), so
            ' this text also follows the current culture.
            SqlstSPI = bdInformes.GrabacionBD(DameFrase(44946) & Principal.traducirTexto(bd, DameFrase(40642)) & DameFrase(40345) & Desde.ToShortDateString & DameFrase(16086)) 'Desde
            bdInformes.GrabacionBD(DameFrase(45005) & Principal.traducirTexto(bd, DameFrase(45064)) & DameFrase(40345) & Hasta.ToShortDateString & DameFrase(16086)) 'Hasta
            bdInformes.GrabacionBD(DameFrase(105466) & Principal.traducirTexto(bd, DameFrase(118328)) & DameFrase(16086))

            SqlstSPI = bdInformes.GrabacionBD(DameFrase(45075) & Principal.traducirTexto(bd, DameFrase(118437)) & DameFrase(16086))
            SqlstSPI = bdInformes.GrabacionBD(DameFrase(118454) & Principal.traducirTexto(bd, DameFrase(118513)) & DameFrase(16086))
            SqlstSPI = bdInformes.GrabacionBD(DameFrase(118560) & Principal.traducirTexto(bd, DameFrase(118619)) & DameFrase(16086))
            bdInformes.GrabacionBD(DameFrase(118646) & Principal.traducirTexto(bd, DameFrase(118705)) & DameFrase(16086))
            bdInformes.GrabacionBD(DameFrase(118722) & Principal.traducirTexto(bd, DameFrase(118781)) & DameFrase(16086))
            SqlstSPI = bdInformes.GrabacionBD(DameFrase(118269) & Principal.traducirTexto(bd, DameFrase(118812)) & DameFrase(16086))
        End If
    End Sub

End Class
