' Builds the data behind a per-client cash report. A chain of SQL queries is read through
' bd.ConsultaBD_DataTableReader, and each result becomes rows of one DataTable that a single
' adapter Update inserts into the report database. The filters come from instance state (Desde,
' Hasta, tiendaSel, TerminalListado, List_Completo, migracion), which must be set before the
' method runs. Running totals kept in local variables are written afterwards with separate
' bdInformes.GrabacionBD statements. The same DataTable is then reset and refilled for a ticket
' list, followed by debt inserts and, for a non-default language, translated report labels.
Imports System.Data.OleDb
Imports Utilidades

Partial Public Class Listados_Caja
#Region "Rutinas"

#Region "Listado Caja Diaria"


    ''' <summary>
    ''' Takes no arguments and returns nothing: every filter is read from instance fields, and the
    ''' result is left in the report database. The steps run in a fixed order: run the
    ''' DELETEmomentaneo statement, load the target table, add rows query by query, Update, write
    ''' the totals, refill the second table, then write debts and labels. If a query or conversion
    ''' throws before the Update, the rows collected so far are never inserted, while statements
    ''' already run through bdInformes stay run.
    ''' </summary>
    Private Overloads Sub CrearListadoCajaDiariaGeneralTotalizadoClientes()

        ' honra y gloria a Dios
        Dim SQL As String = ""
        ' One reader variable is reused for every query below, and each assignment replaces the
        ' previous reader.
        Dim rDatos As DataTableReader
        ' Opening cash amount, set only in the single-day branch. Otherwise it stays 0 when
        ' written with insert_entrega_total_descripcion.
        Dim importeT As Double = 0
        ' Raised once per record read in the pending-collection, sales, invoice and full-listing
        ' header loops, not once per row added. A record that yields no row still counts.
        Dim cajas As Long = 0
        ' Sum of sale-line totals from the full listing, minus returned sale lines. Before being
        ' written it also absorbs GTsub and GTefe.
        Dim IGTv As Double = 0
        ' Units on sale lines: quantities are added for lines on payments on account and
        ' subtracted for returned lines.
        Dim ETsub As Double = 0
        ' Sum of cost-type line totals, with returned cost lines subtracted.
        Dim ETcoste As Double = 0
        ' Cost of cost-type lines, computed as a unit cost from Principal times the line quantity
        ' rather than taken from the line itself.
        Dim GTv As Double = 0
        ' Sum of service-type line totals. It is folded into IGTv before that figure is written.
        Dim GTsub As Double = 0
        ' Sum of Otro-type line totals. It is also folded into IGTv at the end.
        Dim GTefe As Double = 0
        ' Sum of cash-entry amounts, later written with insert_entradas.
        Dim GTtarj As Double = 0
        ' Sum of cash-exit amounts as positive numbers, later written with insert_salidas.
        Dim GTtotal As Double = 0
        Dim GTefev As Double = 0


        ' Runs the DELETEmomentaneo statement before the target table is loaded, so the Fill below
        ' reads the table as that statement leaves it.
        bdInformes.GrabacionBD(My.Resources.DELETEmomentaneo)
        Dim dT As New DataTable
        ' The selecterrados query supplies the schema, so NewRow produces rows carrying the Col_
        ' columns set below. The command builder derives the INSERT that Update will run, and
        ' passing True names its parameters after the columns.
        Dim daT As New OleDbDataAdapter(My.Resources.selecterrados, conexionInformes)
        Dim dbT As New OleDbCommandBuilder(daT)
        daT.InsertCommand = dbT.GetInsertCommand(True)
        ' Rows returned by Fill come in Unchanged, so the later Update sends only the rows added
        ' in this method.
        Dim filasErr As Integer = daT.Fill(dT)

        ' The opening-cash row is added only when both bounds are equal. Because they are DateTime
        ' values, they must match to the tick, time of day included.
        If Desde = Hasta Then

            ' An empty tiendaSel means no store filter. Otherwise the value is spliced straight
            ' into the SQL between resource fragments.
            SQL = My.Resources.Select_Caja_Inicial & Format(Desde, formatoFecha) & My.Resources.One_comilla & IIf(tiendaSel <> "", My.Resources.And_tienda & tiendaSel & My.Resources.comillaAbuelo, "")
            ' A TerminalListado of -1 or less leaves out the terminal condition, so every terminal
            ' is read.
            If TerminalListado > -1 Then SQL = SQL & My.Resources.AndTerminal_Caja & TerminalListado & My.Resources.comillaAbuelo
            rDatos = bd.ConsultaBD_DataTableReader(SQL)

            ' Only the first matching record is used (If, not While), so one opening-cash row at
            ' most.
            If rDatos.Read Then
                Dim r As DataRow = dT.NewRow
                r.Item(My.Resources.Col_Fecha) = Desde.ToShortDateString
                ' Ticket and document 0, with empty client and text columns, mark this row as not
                ' tied to any document.
                r.Item(My.Resources.Col_Ticket) = 0
                r.Item(My.Resources.Col_Documento) = 0
                r.Item(My.Resources.Col_Cliente) = ""
                r.Item(My.Resources.Col_Nombre) = ""
                r.Item(My.Resources.Col_Concepto) = My.Resources.Concepto_Caja_Inicial
                r.Item(My.Resources.Col_Comercial) = ""
                r.Item(My.Resources.Col_FormaPago) = ""
                r.Item(My.Resources.Col_Estado) = ""
                r.Item(My.Resources.Col_Neto) = 0
                r.Item(My.Resources.Col_Impuestos) = 0
                r.Item(My.Resources.Col_Total) = 0
                r.Item(My.Resources.Col_Marca) = My.Resources.Marca_Caja_Inicial
                r.Item(My.Resources.Col_TipoDocumento) = My.Resources.Concepto_Caja_Inicial
                ' Comercial, Neto and Total were preset above and are overwritten here from the
                ' record. Only the columns not overwritten keep the placeholder values.
                r.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Usuario)
                r.Item(My.Resources.Col_Neto) = rDatos.Item(My.Resources.Fld_Importe)
                r.Item(My.Resources.Col_Total) = rDatos.Item(My.Resources.Fld_Importe)
                ' Implicit conversion of the field to Double. A DBNull amount here would throw
                ' before the row is added.
                importeT = rDatos.Item(My.Resources.Fld_Importe)
                dT.Rows.Add(r)
            End If
        End If

        ' First section: records from SELECT_fmovi in the date range, store-filtered with the
        ' And_tienda_fmovi fragment. Each record becomes exactly one row tagged Deuda_Exp.
        SQL = My.Resources.SELECT_fmovi & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Parentesis & IIf(tiendaSel <> "", My.Resources.And_tienda_fmovi & tiendaSel & My.Resources.comillaAbuelo, "")

        ' The terminal condition works as for the opening cash but uses the AndTerminal fragment.
        ' -1 still means all terminals.
        SQL = SQL & IIf(TerminalListado > -1, My.Resources.AndTerminal & TerminalListado & My.Resources.comillaAbuelo, "")


        ' The grouping and ordering fragment is appended last, after every WHERE condition.
        SQL = SQL & My.Resources.groupBy_deuda_orderby_textil

        rDatos = bd.ConsultaBD_DataTableReader(SQL)

        ' One row per record. Per-client columns are filled from the record, and the concept
        ' starts empty so the suffixes below can be appended to it.
        While rDatos.Read


            '***** datos globales para listado excel.
            Dim nuevo As DataRow = dT.NewRow
            nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Deuda_Exp

            '***** Datos por cliente para informe.
            nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Fecha)
            nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Ticket)
            nuevo.Item(My.Resources.Col_Documento) = rDatos.Item(My.Resources.Fld_Ticket)
            ' Blank or whitespace-only client codes become the defecto resource. IIf evaluates
            ' both branches, which is harmless here because both are plain field reads.
            nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
            nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
            nuevo.Item(My.Resources.Col_Concepto) = ""
            nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Vendedor)
            nuevo.Item(My.Resources.Col_FormaPago) = rDatos.Item(My.Resources.Fld_FormaPago)

            ' The payment column can be overridden up to three times, and the last match wins. A
            ' Pendiente above zero gives Gratuito; then Compensado or Parcial above zero, with a
            ' positive Estado, gives Compensado. Example: Pendiente 5, Compensado 1, Estado 2 ends
            ' as Compensado.
            If Not IsDBNull(rDatos.Item(My.Resources.Fld_Pendiente)) Then
                If rDatos.Item(My.Resources.Fld_Pendiente) > 0 Then
                    nuevo.Item(My.Resources.Col_FormaPago) = My.Resources.Gratuito
                End If
            End If
            ' VB And evaluates both sides, but here both sides are IsDBNull checks, so the numeric
            ' comparisons inside run only when both fields hold values.
            If Not IsDBNull(rDatos.Item(My.Resources.Fld_Compensado)) And Not IsDBNull(rDatos.Item(My.Resources.Fld_Estado)) Then
                If rDatos.Item(My.Resources.Fld_Compensado) > 0 And rDatos.Item(My.Resources.Fld_Estado) > 0 Then
                    nuevo.Item(My.Resources.Col_FormaPago) = My.Resources.Compensado
                End If
            End If
            If Not IsDBNull(rDatos.Item(My.Resources.Fld_Parcial)) And Not IsDBNull(rDatos.Item(My.Resources.Fld_Estado)) Then
                If rDatos.Item(My.Resources.Fld_Parcial) > 0 And rDatos.Item(My.Resources.Fld_Estado) > 0 Then
                    nuevo.Item(My.Resources.Col_FormaPago) = My.Resources.Compensado
                End If
            End If
            nuevo.Item(My.Resources.Col_Estado) = rDatos.Item(My.Resources.Fld_Estado)
            If impuestoincluido Then
                ' Neto is the total minus both tax fields, and Total keeps the gross amount.
                ' Example: Total 121, Iva1 21, Iva2 0 gives Neto 100, Impuestos 21, Total 121.
                nuevo.Item(My.Resources.Col_Neto) = rDatos.Item(My.Resources.Fld_Total) - (rDatos.Item(My.Resources.Fld_Iva1) + rDatos.Item(My.Resources.Fld_Iva2)) ' neto
                nuevo.Item(My.Resources.Col_Impuestos) = rDatos.Item(My.Resources.Fld_Iva1) + rDatos.Item(My.Resources.Fld_Iva2) ' 2 impuestos
                nuevo.Item(My.Resources.Col_Total) = rDatos.Item(My.Resources.Fld_Total) 'Bruto IVA INCLUIDO
            Else
                nuevo.Item(My.Resources.Col_Neto) = rDatos.Item(My.Resources.Fld_Total) - (rDatos.Item(My.Resources.Fld_Iva1) + rDatos.Item(My.Resources.Fld_Iva2)) ' neto
                nuevo.Item(My.Resources.Col_Impuestos) = rDatos.Item(My.Resources.Fld_Iva1) + rDatos.Item(My.Resources.Fld_Iva2) ' 2 impuestos
                nuevo.Item(My.Resources.Col_Total) = rDatos.Item(My.Resources.Fld_Total) 'Bruto IVA INCLUIDO
            End If
            ' For the listed program types, the document number is checked with
            ' Principal.ValeDescuentoAplicado. A True result appends the voucher marker to the
            ' concept.
            If tipo_Programa = My.Resources.Textil Or tipo_Programa = My.Resources.Peluquerias Or tipo_Programa.Contains(My.Resources.RestauracionTitulo) Or tipo_Programa.Contains(My.Resources.AutoescuelasTitulo) Or tipo_Programa.Contains(My.Resources.TipoPrograma_A) Or tipo_Programa.Contains(My.Resources.TipoPrograma_B) Or tipo_Programa.Contains(My.Resources.TipoPrograma_C) Then
                If Principal.ValeDescuentoAplicado(bd, rDatos.Item(My.Resources.Fld_Numero)) Then
                    nuevo.Item(My.Resources.Col_Concepto) &= My.Resources.Parenesis_Vale_descuento
                End If
            End If
            ' The &= appends below run independently of each other. A concept can therefore
            ' collect several markers, in this order: voucher check, compensated, partly
            ' compensated.
            If Not IsDBNull(rDatos.Item(My.Resources.Fld_Compensado)) And Not IsDBNull(rDatos.Item(My.Resources.Fld_Estado)) Then
                If rDatos.Item(My.Resources.Fld_Compensado) > 0 And rDatos.Item(My.Resources.Fld_Estado) > 0 Then
                    nuevo.Item(My.Resources.Col_Concepto) &= My.Resources.Parenesis_Vale_descuento
                End If
            End If
            ' Partial compensation needs both Parcial and Estado above zero. Its marker is the
            ' last one appended for this row.
            If Not IsDBNull(rDatos.Item(My.Resources.Fld_Parcial)) And Not IsDBNull(rDatos.Item(My.Resources.Fld_Estado)) Then
                If rDatos.Item(My.Resources.Fld_Parcial) > 0 And rDatos.Item(My.Resources.Fld_Estado) > 0 Then
                    nuevo.Item(My.Resources.Col_Concepto) &= My.Resources.Parenesis_Parcialmente_compensado
                End If
            End If
            dT.Rows.Add(nuevo)
        End While
        ' The reader is closed before rDatos is pointed at the next query.
        rDatos.Close()
        '****************parte para deudas y pendientes cobro.
        SQL = My.Resources.Select_Entregas_pendientes_cobro & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Parentesis & IIf(tiendaSel <> "", My.Resources.And_tienda_fmovi & tiendaSel & My.Resources.comillaAbuelo, "")
        SQL = SQL & IIf(TerminalListado > -1, My.Resources.AndTerminal & TerminalListado & My.Resources.comillaAbuelo, "")
        SQL = SQL & My.Resources.groupBy_deuda_orderby_textil

        rDatos = bd.ConsultaBD_DataTableReader(SQL)
        While rDatos.Read
            ' Counted before any test, so records that add no row still raise cajas.
            cajas += 1

            ' Reset for every record, so an amount left over from the previous record cannot reach
            ' this one's row.
            Dim EntDeuda As Double = 0

            ' When Principal.tiene_deuda returns True, a row is added whose Total is EntDeuda
            ' negated after the call, with Neto and Impuestos 0. Example: EntDeuda 30 gives Total
            ' -30, marked Marca_Entrega.
            If Principal.tiene_deuda(bd, rDatos.Item(My.Resources.Fld_Numero), EntDeuda, False) Then
                Dim nuevo As DataRow = dT.NewRow
                '***** Datos por cliente
                nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Fecha)
                nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Numero)
                nuevo.Item(My.Resources.Col_Documento) = rDatos.Item(My.Resources.Fld_Numero)
                nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
                nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
                nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Entrega_a_cuenta
                nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Vendedor)
                nuevo.Item(My.Resources.Col_FormaPago) = rDatos.Item(My.Resources.Fld_FormaPago)
                nuevo.Item(My.Resources.Col_Estado) = rDatos.Item(My.Resources.Fld_Estado)
                nuevo.Item(My.Resources.Col_Neto) = 0
                nuevo.Item(My.Resources.Col_Impuestos) = 0
                nuevo.Item(My.Resources.Col_Total) = -EntDeuda
                nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Entrega
                nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parenesis_Pendiente_de_cobro
                dT.Rows.Add(nuevo)
            End If

            '***************ahora para los pendiente de cobro
            If Not IsDBNull(rDatos.Item(My.Resources.Fld_Pendiente)) Then
                If rDatos.Item(My.Resources.Fld_Pendiente) > 0 Then

                    Dim nuevo As DataRow = dT.NewRow
                    '***** Datos por cliente
                    nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Fecha)
                    nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Numero)
                    nuevo.Item(My.Resources.Col_Documento) = rDatos.Item(My.Resources.Fld_Numero)
                    nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
                    nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
                    nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Entrega_a_cuenta_Pendientes_De_Aplicar
                    nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Vendedor)
                    nuevo.Item(My.Resources.Col_FormaPago) = ""
                    nuevo.Item(My.Resources.Col_Estado) = My.Resources.Entrega_a_cuenta_pendiente_de_aplicar_
                    nuevo.Item(My.Resources.Col_Neto) = -rDatos.Item(My.Resources.Fld_Pendiente)
                    nuevo.Item(My.Resources.Col_Impuestos) = 0
                    nuevo.Item(My.Resources.Col_Total) = -rDatos.Item(My.Resources.Fld_Pendiente)
                    nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Entrega_Aplicar
                    nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parenesis_Pendiente_de_aplicar
                    dT.Rows.Add(nuevo)
                End If
            End If
        End While
        rDatos.Close()

        '************************************************VENTAS***********************************************
        SQL = My.Resources.Select_MOVI & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Parentesis & IIf(tiendaSel <> "", My.Resources.And_tienda_movi & tiendaSel & My.Resources.comillaAbuelo, "")

        SQL = SQL & IIf(TerminalListado > -1, My.Resources.AndTerminal_movi & TerminalListado & My.Resources.comillaAbuelo, "")

        SQL = SQL & My.Resources.groupBy_movi

        rDatos = bd.ConsultaBD_DataTableReader(SQL)

        While rDatos.Read
            ' Each sales record counts toward cajas and always produces exactly one row.
            cajas += 1
            Dim nuevo As DataRow = dT.NewRow

            ' FacturasPeruChile chooses the document-type label for every sales row.
            If FacturasPeruChile Then
                nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.DOCUMENTO_NO_FISCAL
            Else
                nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.TICKETS
            End If
            '***** Datos por cliente
            nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Fecha)
            nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Ticket)
            nuevo.Item(My.Resources.Col_Documento) = rDatos.Item(My.Resources.Fld_Ticket)
            nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
            nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
            nuevo.Item(My.Resources.Col_Concepto) = ""
            nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Vendedor)
            nuevo.Item(My.Resources.Col_FormaPago) = rDatos.Item(My.Resources.Fld_FormaPago)
            ' Unlike the first section, there is no Gratuito rule here. Only compensated or partly
            ' compensated documents with a positive Estado change the payment column.
            If Not IsDBNull(rDatos.Item(My.Resources.Fld_Compensado)) And Not IsDBNull(rDatos.Item(My.Resources.Fld_Estado)) Then
                If rDatos.Item(My.Resources.Fld_Compensado) > 0 And rDatos.Item(My.Resources.Fld_Estado) > 0 Then
                    nuevo.Item(My.Resources.Col_FormaPago) = My.Resources.Compensado
                End If
            End If
            If Not IsDBNull(rDatos.Item(My.Resources.Fld_Parcial)) And Not IsDBNull(rDatos.Item(My.Resources.Fld_Estado)) Then
                If rDatos.Item(My.Resources.Fld_Parcial) > 0 And rDatos.Item(My.Resources.Fld_Estado) > 0 Then
                    nuevo.Item(My.Resources.Col_FormaPago) = My.Resources.Compensado
                End If
            End If
            nuevo.Item(My.Resources.Col_Estado) = rDatos.Item(My.Resources.Fld_Estado)

            If impuestoincluido Then
                ' Same split as the first section: Neto = Total - (Iva1 + Iva2). Example: total
                ' 60.5 with tax 10.5 gives Neto 50.
                nuevo.Item(My.Resources.Col_Neto) = rDatos.Item(My.Resources.Fld_Total) - (rDatos.Item(My.Resources.Fld_Iva1) + rDatos.Item(My.Resources.Fld_Iva2)) ' neto
                nuevo.Item(My.Resources.Col_Impuestos) = rDatos.Item(My.Resources.Fld_Iva1) + rDatos.Item(My.Resources.Fld_Iva2) ' 2 impuestos
                nuevo.Item(My.Resources.Col_Total) = rDatos.Item(My.Resources.Fld_Total) 'Bruto IVA INCLUIDO
            Else
                nuevo.Item(My.Resources.Col_Neto) = rDatos.Item(My.Resources.Fld_Total) - (rDatos.Item(My.Resources.Fld_Iva1) + rDatos.Item(My.Resources.Fld_Iva2)) ' neto
                nuevo.Item(My.Resources.Col_Impuestos) = rDatos.Item(My.Resources.Fld_Iva1) + rDatos.Item(My.Resources.Fld_Iva2) ' 2 impuestos
                nuevo.Item(My.Resources.Col_Total) = rDatos.Item(My.Resources.Fld_Total) 'Bruto IVA INCLUIDO
            End If
            ' State 4 replaces the empty concept with the Deuda_Inicial prefix plus the record
            ' description. This runs before the suffixes, so any markers added below follow that
            ' text.
            If rDatos.Item(My.Resources.Fld_Estado) = 4 Then
                nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Parenesis_Deuda_Inicial & rDatos.Item(My.Resources.Fld_Descripcion)
            End If
            If tipo_Programa = My.Resources.Textil Or tipo_Programa = My.Resources.Peluquerias Or tipo_Programa.Contains(My.Resources.RestauracionTitulo) Or tipo_Programa.Contains(My.Resources.AutoescuelasTitulo) Or tipo_Programa.Contains(My.Resources.TipoPrograma_A) Or tipo_Programa.Contains(My.Resources.TipoPrograma_B) Or tipo_Programa.Contains(My.Resources.TipoPrograma_C) Then
                If Principal.ValeDescuentoAplicado(bd, rDatos.Item(My.Resources.Fld_Numero)) Then
                    nuevo.Item(My.Resources.Col_Concepto) &= My.Resources.Parenesis_Vale_descuento
                End If
            End If

            If Not IsDBNull(rDatos.Item(My.Resources.Fld_Compensado)) And Not IsDBNull(rDatos.Item(My.Resources.Fld_Estado)) Then
                If rDatos.Item(My.Resources.Fld_Compensado) > 0 And rDatos.Item(My.Resources.Fld_Estado) > 0 Then
                    nuevo.Item(My.Resources.Col_Concepto) &= My.Resources.Parenesis_Vale_descuento
                End If
            End If
            If Not IsDBNull(rDatos.Item(My.Resources.Fld_Parcial)) And Not IsDBNull(rDatos.Item(My.Resources.Fld_Estado)) Then
                If rDatos.Item(My.Resources.Fld_Parcial) > 0 And rDatos.Item(My.Resources.Fld_Estado) > 0 Then
                    nuevo.Item(My.Resources.Col_Concepto) &= My.Resources.Parenesis_Parcialmente_compensado
                End If
            End If

            dT.Rows.Add(nuevo)
        End While
        rDatos.Close()


        '************************************************ FACTURAS ***********************************************
        SQL = My.Resources.Select_facturas_fecha & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Parentesis & IIf(tiendaSel <> "", My.Resources.And_tienda_movi & tiendaSel & My.Resources.comillaAbuelo, "")

        SQL = SQL & IIf(TerminalListado > -1, My.Resources.AndTerminal_movi & TerminalListado & My.Resources.comillaAbuelo, "")

        SQL = SQL & My.Resources.groupBy_movi

        rDatos = bd.ConsultaBD_DataTableReader(SQL)

        While rDatos.Read
            ' Counted per invoice record read, whether or not a row follows.
            cajas += 1

            Dim EntDeuda As Double = 0

            ' Same debt row as in the pending-collection section: Total is -EntDeuda, Neto and
            ' Impuestos are zero, and the mark is Marca_Entrega.
            If Principal.tiene_deuda(bd, rDatos.Item(My.Resources.Fld_Numero), EntDeuda, False) Then
                Dim nuevo As DataRow = dT.NewRow
                '***** Datos por cliente
                nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Fecha)
                nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Numero)
                nuevo.Item(My.Resources.Col_Documento) = rDatos.Item(My.Resources.Fld_Numero)
                nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
                nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
                nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Entrega_a_cuenta
                nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Vendedor)
                nuevo.Item(My.Resources.Col_FormaPago) = rDatos.Item(My.Resources.Fld_FormaPago)
                nuevo.Item(My.Resources.Col_Estado) = rDatos.Item(My.Resources.Fld_Estado)
                nuevo.Item(My.Resources.Col_Neto) = 0
                nuevo.Item(My.Resources.Col_Impuestos) = 0
                nuevo.Item(My.Resources.Col_Total) = -EntDeuda
                nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Entrega
                nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parenesis_Pendiente_de_cobro
                dT.Rows.Add(nuevo)
            End If

            ' A positive Pendiente adds the pending-to-apply row, negated in both Neto and Total,
            ' with an empty payment column.
            If Not IsDBNull(rDatos.Item(My.Resources.Fld_Pendiente)) Then
                If rDatos.Item(My.Resources.Fld_Pendiente) > 0 Then

                    Dim nuevo As DataRow = dT.NewRow
                    nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Fecha)
                    nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Numero)
                    nuevo.Item(My.Resources.Col_Documento) = rDatos.Item(My.Resources.Fld_Numero)
                    nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
                    nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
                    nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Entrega_a_cuenta_Pendientes_De_Aplicar
                    nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Vendedor)
                    nuevo.Item(My.Resources.Col_FormaPago) = ""
                    nuevo.Item(My.Resources.Col_Estado) = My.Resources.Entrega_a_cuenta_pendiente_de_aplicar_
                    nuevo.Item(My.Resources.Col_Neto) = -rDatos.Item(My.Resources.Fld_Pendiente)
                    nuevo.Item(My.Resources.Col_Impuestos) = 0
                    nuevo.Item(My.Resources.Col_Total) = -rDatos.Item(My.Resources.Fld_Pendiente)
                    nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Entrega_Aplicar
                    nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parenesis_Pendiente_de_aplicar
                    dT.Rows.Add(nuevo)
                End If
            End If
        End While
        rDatos.Close()

        ' Payments on account and their lines are included only when List_Completo is True. This
        ' is also the only place the line-type totals grow by addition; returns below only
        ' subtract from them.
        If List_Completo Then
            ' The date range is spliced in twice: once for the main condition and once between
            ' And_Entrega_cta and Fin_Entrega_cta.
            Dim Sql2 As String = My.Resources.Select & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.And_Entrega_cta & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Entrega_cta & IIf(TerminalListado > -1, My.Resources.AndTerminal_entregas & TerminalListado & My.Resources.comillaAbuelo, "")
            SQL = Sql2
            ' Here the store filter applies only when migracion is True and a store is given. With
            ' an empty tiendaSel, or with migracion False, all stores are read.
            If migracion And tiendaSel <> "" Then
                SQL += My.Resources.AndTienda & tiendaSel & My.Resources.groupBy & tiendaSel & My.Resources.comillaAbuelo

            End If

            SQL += My.Resources.OrderBy_Ticket
            rDatos = bd.ConsultaBD_DataTableReader(SQL)

            ' For each header, a second query built from its ticket field fetches the lines. Rows
            ' therefore come out grouped by header, in OrderBy_Ticket order.
            While rDatos.Read

                Dim rProductos As DataTableReader
                ' Counted once per header, not per line.
                cajas += 1

                SQL = My.Resources.Select_lin_secun_entCta & rDatos.Item(My.Resources.Fld_Ticket)


                rProductos = bd.ConsultaBD_DataTableReader(SQL)


                While rProductos.Read
                    Dim nuevo As DataRow = dT.NewRow
                    ' A null Fecha falls back to the Dia field, so the date column is filled from
                    ' whichever of the two holds a value.
                    If Not IsDBNull(rDatos.Item(My.Resources.Fld_Fecha)) Then
                        nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Fecha)
                    Else
                        nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Dia)
                    End If
                    nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Numero)
                    nuevo.Item(My.Resources.Col_Documento) = rDatos.Item(My.Resources.Fld_Numero)
                    nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
                    nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))

                    ' The concept joins the line quantity, the Parentesis_Importe_vale_cliente
                    ' text and the line description.
                    nuevo.Item(My.Resources.Col_Concepto) = rProductos.Item(My.Resources.Fld_Cantidad) & My.Resources.Parentesis_Importe_vale_cliente & rProductos.Item(My.Resources.Fld_Descripcion)

                    nuevo.Item(My.Resources.Col_Comercial) = rProductos.Item(My.Resources.Fld_EmpleadoLinea)
                    ' A Compartida value of -1 replaces the line's employee with the result of
                    ' Principal.ObtenerEmpleadosVentaCompartida for this document, product and
                    ' product type.
                    If rProductos.Item(My.Resources.Fld_Compartida) = -1 Then
                        nuevo.Item(My.Resources.Col_Comercial) = Principal.ObtenerEmpleadosVentaCompartida(bd, rDatos.Item(My.Resources.Fld_Numero), rProductos.Item(My.Resources.Fld_Producto), rProductos.Item(My.Resources.Fld_TipoProducto), False)
                    End If

                    ' Payment and state come from the header, so every line of one payment shows
                    ' the same values.
                    nuevo.Item(My.Resources.Col_FormaPago) = rDatos.Item(My.Resources.Fld_FormaPago)
                    nuevo.Item(My.Resources.Col_Estado) = rDatos.Item(My.Resources.Fld_Estado)

                    ' Per-line split: Neto is the line total minus both taxes, Impuestos is their
                    ' sum, and Total is the line total.
                    nuevo.Item(My.Resources.Col_Neto) = rProductos.Item(My.Resources.Fld_Total) - (rProductos.Item(My.Resources.Fld_Iva1) + rProductos.Item(My.Resources.Fld_Iva2))
                    nuevo.Item(My.Resources.Col_Impuestos) = rProductos.Item(My.Resources.Fld_Iva1) + rProductos.Item(My.Resources.Fld_Iva2)
                    nuevo.Item(My.Resources.Col_Total) = rProductos.Item(My.Resources.Fld_Total)

                    ' The line type decides which running total grows, and types matching no case
                    ' leave every total unchanged. Sale types add the line total to IGTv and the
                    ' quantity to ETsub unless the product code is 2. The cost type adds the line
                    ' total to ETcoste and unit cost times quantity to GTv (cost 4.5 × quantity 3
                    ' adds 13.5). Service types add to GTsub, and Otro adds to GTefe.
                    Select Case rProductos.Item(My.Resources.Fld_TipoProducto)
                        Case My.Resources.TipoLinea_Venta1, My.Resources.TipoLinea_Venta2, My.Resources.TipoLinea_Venta3
                            If rProductos.Item(My.Resources.Fld_Producto) <> 2 Then
                                IGTv += rProductos.Item(My.Resources.Fld_Total)
                                ETsub += 1 * rProductos.Item(My.Resources.Fld_Cantidad)
                            End If
                        Case My.Resources.TipoLinea_Coste
                            ETcoste += rProductos.Item(My.Resources.Fld_Total)
                            If tipo_Programa.Contains(My.Resources.TipoPrograma_A) Or tipo_Programa.Contains(My.Resources.TipoPrograma_B) Or tipo_Programa.Contains(My.Resources.TipoPrograma_C) Then
                                ' The textile cost lookup is keyed by product and size, using
                                ' Talla_Defecto when the size is null. Other program types look up
                                ' the cost by product alone.
                                GTv += Principal.obtenerCosteProdxCodigo_textil(bd, rProductos.Item(My.Resources.Fld_Producto), IIf(IsDBNull(rProductos.Item(My.Resources.Fld_Talla)), My.Resources.Talla_Defecto, rProductos.Item(My.Resources.Fld_Talla))) * rProductos.Item(My.Resources.Fld_Cantidad)
                            Else
                                GTv += Principal.ObtenerCosteProdXCodigo(bd, rProductos.Item(My.Resources.Fld_Producto)) * rProductos.Item(My.Resources.Fld_Cantidad)
                            End If
                        Case My.Resources.TipoLinea_Servicio1, My.Resources.TipoLinea_Servicio2, My.Resources.TipoLinea_Servicio3
                            GTsub += rProductos.Item(My.Resources.Fld_Total)
                        Case My.Resources.TipoLinea_Otro
                            GTefe += rProductos.Item(My.Resources.Fld_Total)
                    End Select

                    nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Linea
                    ' Every line row carries Marca_Linea and the Parentesis_Entrega_a_cta type,
                    ' which separates these rows from the header-level rows added after the loop.
                    nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parentesis_Entrega_a_cta

                    dT.Rows.Add(nuevo)
                End While

                ' After the lines, a debt row for the header follows. It is built like the earlier
                ' debt rows but takes Comercial from Fld_Comercial instead of Fld_Vendedor.
                Dim deudaCliente As Double = 0
                If Principal.tiene_deuda(bd, rDatos.Item(My.Resources.Fld_Numero), deudaCliente, False) Then
                    Dim nuevo As DataRow = dT.NewRow
                    nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Fecha)
                    nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Numero)
                    nuevo.Item(My.Resources.Col_Documento) = rDatos.Item(My.Resources.Fld_Numero)
                    nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
                    nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
                    nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Entrega_a_cuenta
                    nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Comercial)
                    nuevo.Item(My.Resources.Col_FormaPago) = rDatos.Item(My.Resources.Fld_FormaPago)
                    nuevo.Item(My.Resources.Col_Estado) = rDatos.Item(My.Resources.Fld_Estado)
                    nuevo.Item(My.Resources.Col_Neto) = 0
                    nuevo.Item(My.Resources.Col_Impuestos) = 0
                    nuevo.Item(My.Resources.Col_Total) = -deudaCliente
                    nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Entrega
                    nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parenesis_Pendiente_de_cobro
                    dT.Rows.Add(nuevo)
                End If

                ' A positive PendienteAplicar adds a pending-to-apply row with Neto and Total
                ' equal to its negation. For example, 8 gives -8.
                If rDatos.Item(My.Resources.Fld_PendienteAplicar) > 0 Then
                    Dim nuevo As DataRow = dT.NewRow
                    nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Fecha)
                    nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Numero)
                    nuevo.Item(My.Resources.Col_Documento) = rDatos.Item(My.Resources.Fld_Numero)
                    nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
                    nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
                    nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Entrega_a_cuenta_Pendientes_De_Aplicar
                    nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Vendedor)
                    nuevo.Item(My.Resources.Col_FormaPago) = ""
                    nuevo.Item(My.Resources.Col_Estado) = My.Resources.Entrega_a_cuenta_pendiente_de_aplicar_
                    nuevo.Item(My.Resources.Col_Neto) = -rDatos.Item(My.Resources.Fld_PendienteAplicar)
                    nuevo.Item(My.Resources.Col_Impuestos) = 0
                    nuevo.Item(My.Resources.Col_Total) = -rDatos.Item(My.Resources.Fld_PendienteAplicar)
                    nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Entrega_Aplicar
                    nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parenesis_Pendiente_de_aplicar
                    dT.Rows.Add(nuevo)
                End If
            End While
        End If

        '************************************************ ENTRADAS DE CAJA ***********************************************
        SQL = My.Resources.Select_Entradas_Caja & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Parentesis & IIf(TerminalListado > -1, My.Resources.AndTerminal_entradas & TerminalListado & My.Resources.comillaAbuelo, "")
        If migracion And tiendaSel <> "" Then
            SQL += My.Resources.And_Tienda_Entradas1 & tiendaSel & My.Resources.And_Tienda_Entradas2 & tiendaSel & My.Resources.And_Tienda_Entradas3 & tiendaSel & My.Resources.And_Tienda_Entradas4 & tiendaSel & My.Resources.And_Tienda_Entradas5 & tiendaSel & My.Resources.comillaAbuelo
        End If
        rDatos = bd.ConsultaBD_DataTableReader(SQL)

        While rDatos.Read
            Dim nuevo As DataRow = dT.NewRow
            ' Entries use Dia as the date, Movimiento as ticket and document, and Origen in place
            ' of the client.
            nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Dia)
            nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Movimiento)
            nuevo.Item(My.Resources.Col_Documento) = rDatos.Item(My.Resources.Fld_Movimiento)
            nuevo.Item(My.Resources.Col_Cliente) = rDatos.Item(My.Resources.Fld_Origen)
            nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
            nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Prefijo_Entrada & rDatos.Item(My.Resources.Fld_Motivo)
            nuevo.Item(My.Resources.Col_FormaPago) = rDatos.Item(My.Resources.Fld_Forma)
            nuevo.Item(My.Resources.Col_Estado) = rDatos.Item(My.Resources.Fld_Grupo)
            ' Entries keep their amount positive in both Neto and Total, with no tax part.
            nuevo.Item(My.Resources.Col_Neto) = rDatos.Item(My.Resources.Fld_Importe)
            nuevo.Item(My.Resources.Col_Impuestos) = 0
            nuevo.Item(My.Resources.Col_Total) = rDatos.Item(My.Resources.Fld_Importe)
            nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Entrada
            nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parentesis_Entrada_Caja
            nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Usuario)
            ' Each entry amount is added to GTtarj, which is later written with insert_entradas.
            GTtarj += rDatos.Item(My.Resources.Fld_Importe)
            dT.Rows.Add(nuevo)
        End While

        '************************************************ DEVOLUCIONES ***********************************************
        SQL = My.Resources.Select_Devoluciones & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Devoluciones & IIf(TerminalListado > -1, My.Resources.AndTerminal_devol & TerminalListado & My.Resources.comillaAbuelo, "")
        If migracion And tiendaSel <> "" Then
            SQL += My.Resources.And_Tienda_Devol1 & tiendaSel & My.Resources.And_Tienda_Devol2 & tiendaSel & My.Resources.And_Tienda_Devol3 & tiendaSel & My.Resources.comillaAbuelo
        End If
        SQL += My.Resources.OrderBy_Ticket
        rDatos = bd.ConsultaBD_DataTableReader(SQL)

        While rDatos.Read
            Dim rProductos As DataTableReader
            SQL = My.Resources.Select_Lineas_Devolucion & rDatos.Item(My.Resources.Fld_Ticket)
            If migracion And tiendaSel <> "" Then
                SQL += My.Resources.AndTienda_Movi & tiendaSel & My.Resources.comillaAbuelo
            End If
            rProductos = bd.ConsultaBD_DataTableReader(SQL)

            While rProductos.Read
                Dim nuevo As DataRow = dT.NewRow
                nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Fecha)
                nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Numero)
                ' The document shown is the ticket number, Separador_Devolucion and the return
                ' number, joined as text.
                nuevo.Item(My.Resources.Col_Documento) = rDatos.Item(My.Resources.Fld_Numero) & My.Resources.Separador_Devolucion & rDatos.Item(My.Resources.Fld_NumeroDevolucion)
                nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
                nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
                nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Prefijo_Devolucion & rProductos.Item(My.Resources.Fld_Descripcion)
                ' On return rows the employee comes from the line, while payment and state come
                ' from the header.
                nuevo.Item(My.Resources.Col_Comercial) = rProductos.Item(My.Resources.Fld_EmpleadoLinea)
                nuevo.Item(My.Resources.Col_FormaPago) = rDatos.Item(My.Resources.Fld_FormaPago)
                nuevo.Item(My.Resources.Col_Estado) = rDatos.Item(My.Resources.Fld_Estado)

                ' A null IVA type falls back to TipoIva_Defecto. The value is then compared as a
                ' string with TipoIva_Incluido.
                Dim tipoIva As String = IIf(IsDBNull(rDatos.Item(My.Resources.Fld_TipoIva)), My.Resources.TipoIva_Defecto, rDatos.Item(My.Resources.Fld_TipoIva))
                ' Absolute values are the starting point. Only the TipoIva_Incluido branches
                ' reload the raw signed values.
                Dim ivaUno As Double = Math.Abs(rProductos.Item(My.Resources.Fld_Iva1))
                Dim ivaDos As Double = Math.Abs(rProductos.Item(My.Resources.Fld_Iva2))
                Dim totalLinea As Double = Math.Abs(rProductos.Item(My.Resources.Fld_Total))

                ' With prices including tax and IVA type Incluido, a positive total of 121 with
                ' tax 21 gives Neto 100, Impuestos 21, Total 121. A total of -121 with stored tax
                ' -21 gives -100, -21, -121. With any other IVA type the row comes out negative:
                ' absolute values 121 and 21 give -100, -21, -121.
                If impuestoincluido Then
                    If tipoIva = My.Resources.TipoIva_Incluido Then
                        ivaUno = rProductos.Item(My.Resources.Fld_Iva1)
                        ivaDos = rProductos.Item(My.Resources.Fld_Iva2)
                        totalLinea = rProductos.Item(My.Resources.Fld_Total)
                        If totalLinea > 0 Then
                            nuevo.Item(My.Resources.Col_Neto) = totalLinea - ivaUno - ivaDos
                            nuevo.Item(My.Resources.Col_Impuestos) = ivaUno + ivaDos
                            nuevo.Item(My.Resources.Col_Total) = totalLinea
                        Else
                            ivaUno *= -1
                            ivaDos *= -1
                            nuevo.Item(My.Resources.Col_Neto) = totalLinea + ivaUno + ivaDos
                            nuevo.Item(My.Resources.Col_Impuestos) = -ivaUno - ivaDos
                            nuevo.Item(My.Resources.Col_Total) = totalLinea
                        End If
                    Else
                        nuevo.Item(My.Resources.Col_Neto) = -totalLinea + ivaUno + ivaDos
                        ivaUno *= -1
                        ivaDos *= -1
                        nuevo.Item(My.Resources.Col_Impuestos) = ivaUno + ivaDos
                        nuevo.Item(My.Resources.Col_Total) = -totalLinea
                    End If
                Else
                    ' Without tax-inclusive prices, the total is taken as net and tax is added on
                    ' top. With IVA type Incluido, a total of 100 with tax 21 gives 100, 21, 121,
                    ' and -100 with stored -21 gives -100, -21, -121. Other IVA types give -100,
                    ' -21, -121 from absolute values 100 and 21.
                    If tipoIva = My.Resources.TipoIva_Incluido Then
                        ivaUno = rProductos.Item(My.Resources.Fld_Iva1)
                        ivaDos = rProductos.Item(My.Resources.Fld_Iva2)
                        totalLinea = rProductos.Item(My.Resources.Fld_Total)
                        If totalLinea > 0 Then
                            nuevo.Item(My.Resources.Col_Neto) = totalLinea
                            nuevo.Item(My.Resources.Col_Impuestos) = ivaUno + ivaDos
                            nuevo.Item(My.Resources.Col_Total) = totalLinea + ivaUno + ivaDos
                        Else
                            ivaUno *= -1
                            ivaDos *= -1
                            nuevo.Item(My.Resources.Col_Neto) = totalLinea
                            nuevo.Item(My.Resources.Col_Impuestos) = -ivaUno - ivaDos
                            nuevo.Item(My.Resources.Col_Total) = totalLinea - ivaUno - ivaDos
                        End If
                    Else
                        nuevo.Item(My.Resources.Col_Neto) = -totalLinea
                        ivaUno *= -1
                        ivaDos *= -1
                        nuevo.Item(My.Resources.Col_Impuestos) = ivaUno + ivaDos
                        nuevo.Item(My.Resources.Col_Total) = -totalLinea + ivaUno + ivaDos
                    End If
                End If

                ' Returned lines subtract the raw signed line total from the same running totals
                ' that payment lines add to. For example, a stored 50 on a sale line lowers IGTv
                ' by 50.
                Select Case rProductos.Item(My.Resources.Fld_TipoProducto)
                    Case My.Resources.TipoLinea_Venta1, My.Resources.TipoLinea_Venta2, My.Resources.TipoLinea_Venta3
                        IGTv -= rProductos.Item(My.Resources.Fld_Total)
                        ETsub -= 1 * rProductos.Item(My.Resources.Fld_Cantidad)
                    Case My.Resources.TipoLinea_Coste
                        ETcoste -= rProductos.Item(My.Resources.Fld_Total)
                        If tipo_Programa.Contains(My.Resources.TipoPrograma_A) Or tipo_Programa.Contains(My.Resources.TipoPrograma_B) Or tipo_Programa.Contains(My.Resources.TipoPrograma_C) Then
                            GTv -= Principal.obtenerCosteProdxCodigo_textil(bd, rProductos.Item(My.Resources.Fld_Producto), IIf(IsDBNull(rProductos.Item(My.Resources.Fld_Talla)), My.Resources.Talla_Defecto, rProductos.Item(My.Resources.Fld_Talla))) * rProductos.Item(My.Resources.Fld_Cantidad)
                        Else
                            GTv -= Principal.ObtenerCosteProdXCodigo(bd, rProductos.Item(My.Resources.Fld_Producto)) * rProductos.Item(My.Resources.Fld_Cantidad)
                        End If
                    Case My.Resources.TipoLinea_Servicio1, My.Resources.TipoLinea_Servicio2, My.Resources.TipoLinea_Servicio3
                        GTsub -= rProductos.Item(My.Resources.Fld_Total)
                    Case My.Resources.TipoLinea_Otro
                        GTefe -= rProductos.Item(My.Resources.Fld_Total)
                End Select

                ' Special-type lines replace whatever concept was set with Prefijo_Especial plus
                ' the line description.
                If rProductos.Item(My.Resources.Fld_TipoProducto) = My.Resources.TipoLinea_Especial Then
                    nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Prefijo_Especial & rProductos.Item(My.Resources.Fld_Descripcion)
                End If
                nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Devolucion
                ' When EsFactura is False, the row is labelled as a ticket return. Invoices get
                ' the non-fiscal label when FacturasPeruChile is True and the invoice-return label
                ' otherwise.
                If rDatos.Item(My.Resources.Fld_EsFactura) = False Then
                    nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Devolucion_Ticket
                Else
                    If FacturasPeruChile Then
                        nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Devolucion_NoFiscal
                    Else
                        nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Devolucion_Factura
                    End If
                End If
                dT.Rows.Add(nuevo)
            End While
        End While

        '************************************************ SALIDAS DE CAJA ***********************************************
        SQL = My.Resources.Select_Salidas_Caja & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Parentesis & IIf(TerminalListado > -1, My.Resources.AndTerminal_salidas & TerminalListado & My.Resources.comillaAbuelo, "")
        If migracion And tiendaSel <> "" Then
            SQL += My.Resources.AndTienda_Movi & tiendaSel & My.Resources.comillaAbuelo
        End If
        rDatos = bd.ConsultaBD_DataTableReader(SQL)

        While rDatos.Read
            Dim nuevo As DataRow = dT.NewRow
            nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Dia)
            ' Exits carry no document or client, so ticket and document are 0 and the client
            ' columns are empty.
            nuevo.Item(My.Resources.Col_Ticket) = 0
            nuevo.Item(My.Resources.Col_Documento) = 0
            nuevo.Item(My.Resources.Col_Cliente) = ""
            nuevo.Item(My.Resources.Col_Nombre) = ""
            nuevo.Item(My.Resources.Col_Concepto) = rDatos.Item(My.Resources.Fld_Concepto)
            nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Usuario)
            nuevo.Item(My.Resources.Col_FormaPago) = ""
            nuevo.Item(My.Resources.Col_Estado) = ""
            ' The row shows the amount negated while GTtotal adds it as a positive number. An exit
            ' of 40 gives Neto and Total -40 and raises GTtotal by 40.
            nuevo.Item(My.Resources.Col_Neto) = -rDatos.Item(My.Resources.Fld_Importe)
            nuevo.Item(My.Resources.Col_Impuestos) = 0
            nuevo.Item(My.Resources.Col_Total) = -rDatos.Item(My.Resources.Fld_Importe)
            nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Salida
            nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parentesis_Salida_Caja
            GTtotal += rDatos.Item(My.Resources.Fld_Importe)
            dT.Rows.Add(nuevo)
        End While

        ' Withdrawals are listed only for a single-day range, the same condition as the opening
        ' cash.
        If Desde = Hasta Then
            SQL = My.Resources.Select_Retiradas & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Retiradas & IIf(TerminalListado > -1, My.Resources.AndTerminal_retiradas & TerminalListado & My.Resources.comillaAbuelo, "")
            If migracion And tiendaSel <> "" Then
                SQL += My.Resources.AndTienda_Movi & tiendaSel & My.Resources.comillaAbuelo
            End If
            rDatos = bd.ConsultaBD_DataTableReader(SQL)

            While rDatos.Read
                Dim nuevo As DataRow = dT.NewRow
                nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Dia)
                nuevo.Item(My.Resources.Col_Ticket) = 0
                nuevo.Item(My.Resources.Col_Documento) = 0
                nuevo.Item(My.Resources.Col_Cliente) = ""
                nuevo.Item(My.Resources.Col_Nombre) = ""
                ' Withdrawals use the fixed Concepto_Retirada text instead of a concept from the
                ' record, and their amount is negated.
                nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Concepto_Retirada
                nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Usuario)
                nuevo.Item(My.Resources.Col_FormaPago) = ""
                nuevo.Item(My.Resources.Col_Estado) = ""
                nuevo.Item(My.Resources.Col_Neto) = -rDatos.Item(My.Resources.Fld_Importe)
                nuevo.Item(My.Resources.Col_Impuestos) = 0
                nuevo.Item(My.Resources.Col_Total) = -rDatos.Item(My.Resources.Fld_Importe)
                nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Retirada
                nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parentesis_Retirada
                GTefev += rDatos.Item(My.Resources.Fld_Importe)
                dT.Rows.Add(nuevo)
            End While
        End If

        '************************************************ VALES ***********************************************
        SQL = My.Resources.Select_Vales & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Vales & IIf(TerminalListado > -1, My.Resources.AndTerminal_vales & TerminalListado & My.Resources.comillaAbuelo, "")
        If migracion And tiendaSel <> "" Then
            SQL += My.Resources.AndTienda_Movi & tiendaSel & My.Resources.comillaAbuelo
        End If
        SQL += My.Resources.OrderBy_Ticket
        rDatos = bd.ConsultaBD_DataTableReader(SQL)

        While rDatos.Read
            Dim nuevo As DataRow = dT.NewRow
            nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Fecha)
            nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Ticket)
            nuevo.Item(My.Resources.Col_Documento) = rDatos.Item(My.Resources.Fld_Ticket)
            nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
            nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
            nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Concepto_Vale
            nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Vendedor)
            nuevo.Item(My.Resources.Col_FormaPago) = My.Resources.FormaPago_Vale
            ' Estado is a fixed -1 for voucher rows rather than a value from the record.
            nuevo.Item(My.Resources.Col_Estado) = -1
            nuevo.Item(My.Resources.Col_Neto) = -rDatos.Item(My.Resources.Fld_ImporteVale)
            nuevo.Item(My.Resources.Col_Impuestos) = 0
            nuevo.Item(My.Resources.Col_Total) = -rDatos.Item(My.Resources.Fld_ImporteVale)
            nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Vale
            nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parentesis_Vale
            dT.Rows.Add(nuevo)
        End While

        ' Redeemed vouchers use the AndTerminal_canjes fragment and the Parentesis_Vale_Canjeado
        ' label. Otherwise they match the issued-voucher rows.
        SQL = My.Resources.Select_Vales_Canjeados & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Vales & IIf(TerminalListado > -1, My.Resources.AndTerminal_canjes & TerminalListado & My.Resources.comillaAbuelo, "")
        If migracion And tiendaSel <> "" Then
            SQL += My.Resources.AndTienda_Movi & tiendaSel & My.Resources.comillaAbuelo
        End If
        SQL += My.Resources.OrderBy_Ticket
        rDatos = bd.ConsultaBD_DataTableReader(SQL)

        While rDatos.Read
            Dim nuevo As DataRow = dT.NewRow
            nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Fecha)
            nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Ticket)
            nuevo.Item(My.Resources.Col_Documento) = rDatos.Item(My.Resources.Fld_Ticket)
            nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
            nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
            nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Concepto_Vale
            nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Vendedor)
            nuevo.Item(My.Resources.Col_FormaPago) = My.Resources.FormaPago_Vale
            nuevo.Item(My.Resources.Col_Estado) = -1
            nuevo.Item(My.Resources.Col_Neto) = -rDatos.Item(My.Resources.Fld_ImporteVale)
            nuevo.Item(My.Resources.Col_Impuestos) = 0
            nuevo.Item(My.Resources.Col_Total) = -rDatos.Item(My.Resources.Fld_ImporteVale)
            nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Vale
            nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parentesis_Vale_Canjeado
            dT.Rows.Add(nuevo)
        End While

        ' Client vouchers reuse Select_Vales with Fin_Vales_Cliente and take their amount from
        ' Fld_ImporteVale2, with their own concept, payment text and mark.
        SQL = My.Resources.Select_Vales & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Vales_Cliente & IIf(TerminalListado > -1, My.Resources.AndTerminal_vales & TerminalListado & My.Resources.comillaAbuelo, "")
        If migracion And tiendaSel <> "" Then
            SQL += My.Resources.AndTienda_Movi & tiendaSel & My.Resources.comillaAbuelo
        End If
        SQL += My.Resources.OrderBy_Ticket
        rDatos = bd.ConsultaBD_DataTableReader(SQL)

        While rDatos.Read
            Dim nuevo As DataRow = dT.NewRow
            nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Fecha)
            nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Ticket)
            nuevo.Item(My.Resources.Col_Documento) = rDatos.Item(My.Resources.Fld_Ticket)
            nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
            nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
            nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Concepto_Vale_Cliente
            nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Vendedor)
            nuevo.Item(My.Resources.Col_FormaPago) = My.Resources.FormaPago_Vale_Cliente
            nuevo.Item(My.Resources.Col_Estado) = -1
            nuevo.Item(My.Resources.Col_Neto) = -rDatos.Item(My.Resources.Fld_ImporteVale2)
            nuevo.Item(My.Resources.Col_Impuestos) = 0
            nuevo.Item(My.Resources.Col_Total) = -rDatos.Item(My.Resources.Fld_ImporteVale2)
            nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Vale_Cliente
            nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parentesis_Vale_Cliente
            dT.Rows.Add(nuevo)
        End While

        '*******************************rectificativas
        SQL = My.Resources.Select_Rectificativas_Entregas & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Rectificativas
        rDatos = bd.ConsultaBD_DataTableReader(SQL)

        While rDatos.Read
            Dim nuevo As DataRow = dT.NewRow
            nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Dia)
            ' Fld_NumeroRect fills both the ticket and the document columns.
            nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_NumeroRect)
            nuevo.Item(My.Resources.Col_Documento) = rDatos.Item(My.Resources.Fld_NumeroRect)
            nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
            nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
            nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Entrega_a_cuenta_Pendientes_De_Aplicar
            nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Vendedor)
            nuevo.Item(My.Resources.Col_FormaPago) = ""
            nuevo.Item(My.Resources.Col_Estado) = My.Resources.Entrega_a_cuenta_pendiente_de_aplicar_
            nuevo.Item(My.Resources.Col_Neto) = -rDatos.Item(My.Resources.Fld_Importe)
            nuevo.Item(My.Resources.Col_Impuestos) = 0
            nuevo.Item(My.Resources.Col_Total) = -rDatos.Item(My.Resources.Fld_Importe)
            nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Entrega_Aplicar
            nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parenesis_Pendiente_de_aplicar
            dT.Rows.Add(nuevo)
        End While
        rDatos.Close()

        ' Gift cards are also read without store or terminal filters. Their amount stays positive.
        SQL = My.Resources.SelectFormadePago & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.selectTarjetasRegalo
        rDatos = bd.ConsultaBD_DataTableReader(SQL)

        While rDatos.Read
            Dim nuevo As DataRow = dT.NewRow
            nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Fecha)
            nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Ticket)
            ' The document column prefixes the ticket with Prefijo_Tarjeta, while the ticket
            ' column keeps the bare number.
            nuevo.Item(My.Resources.Col_Documento) = My.Resources.Prefijo_Tarjeta & rDatos.Item(My.Resources.Fld_Ticket)
            nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
            nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
            nuevo.Item(My.Resources.Col_Concepto) = My.Resources.FormaPago_Vale_Cliente
            nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Vendedor2)
            ' The payment name is looked up per document number with
            ' Principal.ObtenerNomFormaPagoTarjetaRegalo, one extra call per record.
            nuevo.Item(My.Resources.Col_FormaPago) = Principal.ObtenerNomFormaPagoTarjetaRegalo(bd, rDatos.Item(My.Resources.Fld_Numero))
            nuevo.Item(My.Resources.Col_Estado) = rDatos.Item(My.Resources.Fld_Estado)
            nuevo.Item(My.Resources.Col_Neto) = rDatos.Item(My.Resources.Fld_ImporteTarjeta)
            nuevo.Item(My.Resources.Col_Impuestos) = 0
            nuevo.Item(My.Resources.Col_Total) = rDatos.Item(My.Resources.Fld_ImporteTarjeta)
            nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Tarjeta
            nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parentesis_Tarjetas_Regalo
            dT.Rows.Add(nuevo)
        End While
        rDatos.Close()

        ' Deposits follow the gift-card pattern, including the Fld_ImporteTarjeta amount field,
        ' with their own payment-name lookup and prefix.
        SQL = My.Resources.SelectFormadePagoDeposito & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.selectDineroDeposito
        rDatos = bd.ConsultaBD_DataTableReader(SQL)

        While rDatos.Read
            Dim nuevo As DataRow = dT.NewRow
            nuevo.Item(My.Resources.Col_Fecha) = rDatos.Item(My.Resources.Fld_Fecha)
            nuevo.Item(My.Resources.Col_Ticket) = rDatos.Item(My.Resources.Fld_Ticket)
            nuevo.Item(My.Resources.Col_Documento) = My.Resources.Prefijo_Deposito & rDatos.Item(My.Resources.Fld_Ticket)
            nuevo.Item(My.Resources.Col_Cliente) = IIf(rDatos.Item(My.Resources.Fld_Cliente).ToString.Trim = "", My.Resources.defecto, rDatos.Item(My.Resources.Fld_Cliente))
            nuevo.Item(My.Resources.Col_Nombre) = IIf(rDatos.Item(My.Resources.Fld_Alias).ToString.Length = 0, "", rDatos.Item(My.Resources.Fld_Alias))
            nuevo.Item(My.Resources.Col_Concepto) = My.Resources.Deposito_de_dinero
            nuevo.Item(My.Resources.Col_Comercial) = rDatos.Item(My.Resources.Fld_Vendedor2)
            nuevo.Item(My.Resources.Col_FormaPago) = Principal.ObtenerNomFormaPagoDineroDeposito(bd, rDatos.Item(My.Resources.Fld_Numero))
            nuevo.Item(My.Resources.Col_Estado) = rDatos.Item(My.Resources.Fld_Estado)
            nuevo.Item(My.Resources.Col_Neto) = rDatos.Item(My.Resources.Fld_ImporteTarjeta)
            nuevo.Item(My.Resources.Col_Impuestos) = 0
            nuevo.Item(My.Resources.Col_Total) = rDatos.Item(My.Resources.Fld_ImporteTarjeta)
            nuevo.Item(My.Resources.Col_Marca) = My.Resources.Marca_Deposito
            nuevo.Item(My.Resources.Col_TipoDocumento) = My.Resources.Parentesis_Deposito_Dinero
            dT.Rows.Add(nuevo)
        End While
        rDatos.Close()
        ' One Update inserts every row added since Fill, through the generated INSERT. Until this
        ' call, nothing collected above has been written.
        Dim filasGrabadas As Integer = daT.Update(dT)
        ' Final sales figure. Example: IGTv 200, GTsub 50 and GTefe 10 give 260.
        IGTv = IGTv + GTsub + GTefe
        ' Each total is turned into text in the current culture's number format and run through
        ' Replace before being appended. The text form of the number decides what the statement
        ' receives.
        Dim xt As Integer = bdInformes.GrabacionBD(My.Resources.insert_total_ventas & Replace(IGTv, My.Resources.dosComillas, My.Resources.Uno_comilla, 1, -1))
        Dim xt1 As Integer = bdInformes.GrabacionBD(My.Resources.insert_total_coste & Replace(ETcoste, My.Resources.dosComillas, My.Resources.Uno_comilla, 1, -1))
        Dim xt2 As Integer = bdInformes.GrabacionBD(My.Resources.insert_coste & Replace(GTv, My.Resources.dosComillas, My.Resources.Uno_comilla, 1, -1))
        bdInformes.GrabacionBD(My.Resources.insert_unidades & Replace(ETsub, My.Resources.dosComillas, My.Resources.Uno_comilla, 1, -1))
        bdInformes.GrabacionBD(My.Resources.insert_entrega_total_descripcion & Replace(importeT, My.Resources.dosComillas, My.Resources.Uno_comilla, 1, -1))
        ' cajas is written the same way, as the count of records read rather than rows added.
        Dim xCajas As Integer = bdInformes.GrabacionBD(My.Resources.insert_caja_importe & Replace(cajas, My.Resources.dosComillas, My.Resources.Uno_comilla, 1, -1))
        ' GTtotal holds exits and GTtarj holds entries, matched to insert_salidas and
        ' insert_entradas respectively.
        Dim id As Integer = bdInformes.GrabacionBD(My.Resources.insert_salidas & Replace(GTtotal, My.Resources.dosComillas, My.Resources.Uno_comilla, 1, -1))
        Dim id2 As Integer = bdInformes.GrabacionBD(My.Resources.insert_entradas & Replace(GTtarj, My.Resources.dosComillas, My.Resources.Uno_comilla, 1, -1))
        ' The header record takes the company name through TextoSql and the range as short dates
        ' in the current culture.
        Dim xta1 As Integer = bdInformes.GrabacionBD(My.Resources.insert_cajas_Realizadas & TextoSql(Emp_Nombre) & My.Resources.replace_espacio & espacio & My.Resources.and8 & Desde.ToShortDateString & My.Resources.AndUp & Hasta.ToShortDateString & My.Resources.Fin_Parentesis)
        If migracion Then
            ' Under migracion, an extra statement carrying tiendaSel runs through GrabacionBD.
            bdInformes.GrabacionBD(My.Resources.Select_Importes_Totales_2 & tiendaSel & My.Resources.comillaAbuelo)
        End If

        ' select_suma_importes runs only after every total statement above it has been executed.
        Dim Resulta As Integer = bdInformes.GrabacionBD(My.Resources.select_suma_importes)
        ' Reset drops both rows and schema, so the Fill below loads the columns of the new query
        ' instead of merging them into the old ones.
        dT.Reset()
        ' A fresh adapter and command builder are needed because the insert command must match the
        ' new query's table.
        daT = New OleDbDataAdapter(My.Resources.SELECT_TEXTO_OBLIGADA_RED, conexionInformes)
        dbT = New OleDbCommandBuilder(daT)
        daT.InsertCommand = dbT.GetInsertCommand(True)
        daT.Fill(dT)

        ' Ticket list by date. Here the store filter applies whenever tiendaSel is non-empty, with
        ' no migracion condition.
        SQL = My.Resources.selecionar_Tickets_Fechas & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Parentesis & IIf(TerminalListado > -1, My.Resources.AndTerminal_tickets & TerminalListado & My.Resources.comillaAbuelo, "")
        If tiendaSel <> "" Then

            SQL += My.Resources.Tienda_comillaAbuelo & tiendaSel & My.Resources.comillaAbuelo
        End If
        rDatos = bd.ConsultaBD_DataTableReader(SQL)

        While rDatos.Read
            Dim nuevo As DataRow = dT.NewRow
            ' Only four columns are set. The rest of each new row keeps the DataTable's defaults.
            nuevo.Item(My.Resources.Col_FechaCaja) = rDatos.Item(My.Resources.Fld_Dia)
            nuevo.Item(My.Resources.Col_Caja) = rDatos.Item(My.Resources.Fld_Caja)
            nuevo.Item(My.Resources.Col_Hora) = rDatos.Item(My.Resources.Fld_Hora)
            nuevo.Item(My.Resources.Col_Cliente) = rDatos.Item(My.Resources.Fld_Cliente2)
            dT.Rows.Add(nuevo)
        End While
        ' Inserts the ticket rows just added, through the second adapter's generated INSERT.
        Dim nfilas As Integer = daT.Update(dT)


        '/////////////////////////////////DEUDAS//////////////////////////////////


        If tipo_Programa = My.Resources.Textil Or tipo_Programa = My.Resources.Peluquerias Or tipo_Programa.Contains(My.Resources.RestauracionTitulo) Or tipo_Programa.Contains(My.Resources.AutoescuelasTitulo) Or tipo_Programa.Contains(My.Resources.TipoPrograma_A) Or tipo_Programa.Contains(My.Resources.TipoPrograma_B) Or tipo_Programa.Contains(My.Resources.TipoPrograma_D) Or tipo_Programa.Contains(My.Resources.TipoPrograma_C) Then
            ' Debts are written only for the program types in the condition above, which adds
            ' TipoPrograma_D to the list used earlier. Each record becomes one INSERT executed at
            ' once, not through the adapter.
            SQL = My.Resources.Select_Deudas_A_Cuenta & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Sql_Vale_descuento
            rDatos = bd.ConsultaBD_DataTableReader(SQL)
            While rDatos.Read
                ' CadenaDeuda gets the Deuda text plus Fld_Deuda when that field is not null and
                ' EstadoDeuda is above -1. A non-null DeudaRect then overrides it: Deuda 20,
                ' EstadoDeuda 0, DeudaRect 15 ends with 15.
                Dim CadenaDeuda As String = ""
                If Not IsDBNull(rDatos.Item(My.Resources.Fld_Deuda)) Then
                    If rDatos.Item(My.Resources.Fld_EstadoDeuda) > -1 Then
                        CadenaDeuda = My.Resources.Deuda & rDatos.Item(My.Resources.Fld_Deuda)
                    End If
                End If
                If Not IsDBNull(rDatos.Item(My.Resources.Fld_DeudaRect)) Then
                    CadenaDeuda = My.Resources.Deuda & rDatos.Item(My.Resources.Fld_DeudaRect)
                End If
                ' First name, separator and surname. A result that is blank after trimming is
                ' shown as Efectivo_Mostrador.
                Dim nombreCliente As String = rDatos.Item(My.Resources.Fld_NombreCli) & My.Resources.espacioEntreComillas & rDatos.Item(My.Resources.Fld_Apellidos)
                If Trim(nombreCliente) = "" Then
                    nombreCliente = My.Resources.Efectivo_Mostrador
                End If
                ' Text fields go through TextoLiteral so embedded quotes stay inside the literal.
                ' FechaDoc, Referencia and CadenaDeuda are appended as they are, and
                ' Tipo_Deuda_Venta tags the row's source.
                bdInformes.GrabacionBD(My.Resources.Insert_Tabla_deudas & rDatos.Item(My.Resources.Fld_FechaDoc) & My.Resources.Coma_parentesis_Estado & rDatos.Item(My.Resources.Fld_Referencia) & My.Resources.ComaEstado & TextoLiteral(nombreCliente) & My.Resources.ComaEstado2 & TextoLiteral(rDatos.Item(My.Resources.Fld_Motivo)) & My.Resources.Coma_Comillas & TextoLiteral(rDatos.Item(My.Resources.Fld_Comercial)) & My.Resources.Coma_Comillas & TextoLiteral(rDatos.Item(My.Resources.Fld_Garantia)) & My.Resources.Coma_Comillas & CadenaDeuda & My.Resources.Coma_Comillas & My.Resources.Tipo_Deuda_Venta & My.Resources.Fin_Insert_Deuda)
            End While

            ' Initial debts use the same row logic and the same insert, tagged Tipo_Deuda_Inicial.
            SQL = My.Resources.Select_Deudas_Iniciales & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Deudas_Iniciales
            rDatos = bd.ConsultaBD_DataTableReader(SQL)
            While rDatos.Read
                Dim CadenaDeuda As String = ""
                If Not IsDBNull(rDatos.Item(My.Resources.Fld_Deuda)) Then
                    If rDatos.Item(My.Resources.Fld_EstadoDeuda) > -1 Then
                        CadenaDeuda = My.Resources.Deuda & rDatos.Item(My.Resources.Fld_Deuda)
                    End If
                End If
                If Not IsDBNull(rDatos.Item(My.Resources.Fld_DeudaRect)) Then
                    CadenaDeuda = My.Resources.Deuda & rDatos.Item(My.Resources.Fld_DeudaRect)
                End If
                Dim nombreCliente As String = rDatos.Item(My.Resources.Fld_NombreCli) & My.Resources.espacioEntreComillas & rDatos.Item(My.Resources.Fld_Apellidos)
                If Trim(nombreCliente) = "" Then
                    nombreCliente = My.Resources.Efectivo_Mostrador
                End If
                bdInformes.GrabacionBD(My.Resources.Insert_Tabla_deudas & rDatos.Item(My.Resources.Fld_FechaDoc) & My.Resources.Coma_parentesis_Estado & rDatos.Item(My.Resources.Fld_Referencia) & My.Resources.ComaEstado & TextoLiteral(nombreCliente) & My.Resources.ComaEstado2 & TextoLiteral(rDatos.Item(My.Resources.Fld_Motivo)) & My.Resources.Coma_Comillas & TextoLiteral(rDatos.Item(My.Resources.Fld_Comercial)) & My.Resources.Coma_Comillas & TextoLiteral(rDatos.Item(My.Resources.Fld_Garantia)) & My.Resources.Coma_Comillas & CadenaDeuda & My.Resources.Coma_Comillas & My.Resources.Tipo_Deuda_Inicial & My.Resources.Fin_Insert_Deuda)
            End While

            ' Debts from corrective documents. CadenaDeuda depends only on Fld_Deuda being
            ' non-null, with no EstadoDeuda test.
            SQL = My.Resources.Select_deudas_rect & Format(Desde, formatoFecha) & My.Resources.And_fecha & Format(Hasta, formatoFecha) & My.Resources.Fin_Parentesis
            rDatos = bd.ConsultaBD_DataTableReader(SQL)
            While rDatos.Read
                Dim CadenaDeuda As String = ""
                If Not IsDBNull(rDatos.Item(My.Resources.Fld_Deuda)) Then
                    CadenaDeuda = My.Resources.Deuda & rDatos.Item(My.Resources.Fld_Deuda)
                End If

                Dim nombreCliente As String = rDatos.Item(My.Resources.Fld_NombreCli) & My.Resources.espacioEntreComillas & rDatos.Item(My.Resources.Fld_Apellidos)
                If Trim(nombreCliente) = "" Then
                    nombreCliente = My.Resources.Efectivo_Mostrador
                End If
                ' The return number appears twice in this insert, and the ImporteRect amount is
                ' appended directly after the comment text fragments.
                Dim filasRect As Integer = bdInformes.GrabacionBD(My.Resources.Insert_Tabla_deudas_rect & rDatos.Item(My.Resources.Fld_FechaDoc) & My.Resources.Coma_Comillas2 & rDatos.Item(My.Resources.Fld_NumeroDevolucion) & My.Resources.Coma_Comillas2 & TextoLiteral(nombreCliente) & My.Resources.ComaRect & rDatos.Item(My.Resources.Fld_NumeroDevolucion) & My.Resources.Coma_Comillas & TextoLiteral(rDatos.Item(My.Resources.Fld_Comercial)) & My.Resources.Coma_Comillas & rDatos.Item(My.Resources.Fld_ImporteRect) & My.Resources.Coma_Comillas & CadenaDeuda & My.Resources.Fin_Insert_Deuda)
            End While
        End If

        '/////////////////////////////////TRADUCCIONES//////////////////////////////////
        If idiomaTrad <> My.Resources.Idioma_Defecto Then
            ' Label updates run only when idiomaTrad differs from Idioma_Defecto. Each statement
            ' stores Principal.traducirTexto of a resource key, and some keys are field-name
            ' resources such as Fld_Ticket and Fld_Vendedor.
            Dim filasEt01 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_01 & Principal.traducirTexto(bd, My.Resources.Etiqueta_01) & My.Resources.comillaAbuelo)
            Dim filasEt02 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_02 & Principal.traducirTexto(bd, My.Resources.Fld_Ticket) & My.Resources.comillaAbuelo)
            Dim filasEt03 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_03 & Principal.traducirTexto(bd, My.Resources.Etiqueta_03) & My.Resources.comillaAbuelo)
            Dim filasEt04 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_04 & Principal.traducirTexto(bd, My.Resources.Etiqueta_04) & My.Resources.comillaAbuelo)
            Dim filasEt05 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_05 & Principal.traducirTexto(bd, My.Resources.Fld_Vendedor) & My.Resources.comillaAbuelo)
            Dim filasEt06 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_06 & Principal.traducirTexto(bd, My.Resources.Etiqueta_06) & My.Resources.comillaAbuelo)
            Dim filasEt07 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_07 & Principal.traducirTexto(bd, My.Resources.Etiqueta_07) & My.Resources.comillaAbuelo)
            Dim filasEt08 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_08 & Principal.traducirTexto(bd, My.Resources.Etiqueta_08) & My.Resources.comillaAbuelo)
            bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_09 & Principal.traducirTexto(bd, My.Resources.Etiqueta_09) & My.Resources.comillaAbuelo)
            Dim filasEt10 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_10 & Principal.traducirTexto(bd, My.Resources.Etiqueta_10) & My.Resources.comillaAbuelo)
            Dim filasEt11 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_11 & Principal.traducirTexto(bd, My.Resources.Etiqueta_11) & My.Resources.comillaAbuelo)
            Dim filasEt12 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_12 & Principal.traducirTexto(bd, My.Resources.Etiqueta_12) & My.Resources.comillaAbuelo)
            Dim filasEt13 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_13 & Principal.traducirTexto(bd, My.Resources.Etiqueta_13) & My.Resources.comillaAbuelo)
            bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_14 & Principal.traducirTexto(bd, My.Resources.Etiqueta_14) & My.Resources.comillaAbuelo)
            Dim filasEt15 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_15 & Principal.traducirTexto(bd, My.Resources.Etiqueta_15) & My.Resources.comillaAbuelo)
            bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_16 & Principal.traducirTexto(bd, My.Resources.Etiqueta_16) & My.Resources.comillaAbuelo)
            bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_17 & Principal.traducirTexto(bd, My.Resources.Etiqueta_17) & My.Resources.comillaAbuelo)
            Dim filasEt18 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_18 & Principal.traducirTexto(bd, My.Resources.Etiqueta_18) & My.Resources.comillaAbuelo)
            bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_19 & Principal.traducirTexto(bd, My.Resources.Etiqueta_19) & My.Resources.comillaAbuelo)
            ' Labels 20 and 21 append the start and end dates as short dates after the translated
            ' text.
            Dim filasEt20 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_20 & Principal.traducirTexto(bd, My.Resources.Fld_FechaDoc) & My.Resources.espacioEntreComillas & Desde.ToShortDateString & My.Resources.comillaAbuelo)
            Dim filasEt21 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_21 & Principal.traducirTexto(bd, My.Resources.Etiqueta_21) & My.Resources.espacioEntreComillas & Hasta.ToShortDateString & My.Resources.comillaAbuelo)
            Dim filasEt22 As Integer = bdInformes.GrabacionBD(My.Resources.Upd_Etiqueta_22 & Principal.traducirTexto(bd, My.Resources.Etiqueta_22) & My.Resources.comillaAbuelo)
        End If

    End Sub

    ''' <summary>
    ''' Prepares a value for a SQL text literal. DBNull becomes an empty string; anything else is
    ''' converted with CStr and each single quote is doubled, so it's becomes it''s.
    ''' </summary>
    Private Shared Function TextoLiteral(valor As Object) As String
        If IsDBNull(valor) Then Return ""
        Return CStr(valor).Replace("'", "''")
    End Function


#End Region
#End Region
End Class
