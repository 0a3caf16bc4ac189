' Builds the data for a till-summary ticket by writing rows to the database instead of producing
' output itself. The single method first runs two write statements and loads a DataTable through
' an OleDbDataAdapter. It then adds one signed amount row per record from three date-range queries
' and two aggregate queries, and writes payment-method rows separately through
' BaseDatos.GrabacionBD. Every query shares the filters held in class state: FromDate/ToDate,
' TerminalListado, CashClosureId with Terminal, and tiendaSel. Only after all rows are added does
' one adapter Update insert them, and then header, summary, closure and translation rows are
' written.
Imports System.Data.OleDb
Imports Utilidades
Imports Resources

Partial Public Class Listados_Caja


#Region "Imprime el listado de caja en modo ticket"

    ''' <summary>
    ''' Reads the class fields FromDate, ToDate, FormatoFecha, TerminalListado, Terminal,
    ''' CashClosureId, tiendaSel, impuestoincluido, IsMigration and Language. A value of -1 for
    ''' TerminalListado or CashClosureId, or an empty tiendaSel, drops that filter from every query
    ''' that checks it. Several of the totals declared below are assigned only when the range is a
    ''' single day.
    ''' </summary>
    Public Sub CrearListadoCajaDiariaGeneralFormatoTicket()

        Dim Importe_Facturas As Double = 0
        Dim Importe_Facturas_Con_IVA As Double = 0
        Dim Devoluciones As Double = 0
        Dim Cobro_efectivo As Double = 0
        Dim Tarjeta As Double = 0
        Dim Vales As Double = 0
        Dim Otras_Formas As Double = 0
        Dim Aplazados As Double = 0
        Dim Gastos_Caja As Double = 0
        Dim sSql As String = ""

        '---------------------------------------------------------------------------------
        Dim Resultado_Borrado As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(121))

        Dim Resultado_Borrado_Medios As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(65094))

        ' The reader variable is reused for every query below, and each assignment replaces the
        ' previous reader.
        Dim READ_Facturas As DataTableReader

        'Hago un select from para poder rellenar la tabla
        Dim dtCaja As New DataTable
        ' Fill loads the table's current rows and schema so that NewRow yields rows with the right
        ' columns. Loaded rows stay Unchanged, so the later Update inserts only the rows this
        ' method adds.
        Dim daAdaptadorAlbaranes As New OleDbDataAdapter(StringPool.DecodeString(166), ConexionOleDb)
        Dim cmAlbaranes As New OleDbCommandBuilder(daAdaptadorAlbaranes)
        ' The builder generates the INSERT that Update uses. Passing True names the generated
        ' parameters after the columns.
        daAdaptadorAlbaranes.InsertCommand = cmAlbaranes.GetInsertCommand(True)
        daAdaptadorAlbaranes.Fill(dtCaja)

        ' Query text is built by concatenation: the date range formatted with FormatoFecha, then a
        ' terminal clause only when TerminalListado > -1. IIf evaluates both branches, and here
        ' both are plain strings.
        sSql = StringPool.DecodeString(65147) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & IIf(TerminalListado > -1, StringPool.DecodeString(7713) & TerminalListado & StringPool.DecodeString(1098), "")
        ' The cash-closure filter pairs CashClosureId with the current Terminal, not with
        ' TerminalListado.
        If CashClosureId > -1 Then sSql = sSql & StringPool.DecodeString(65885) & CashClosureId & StringPool.DecodeString(65954) & Terminal & StringPool.DecodeString(1098)
        ' tiendaSel is spliced in twice, so the same store value constrains two parts of the
        ' query.
        If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(7640) & tiendaSel & StringPool.DecodeString(66023) & tiendaSel & StringPool.DecodeString(1098)
        ' The closing fragment must be appended after all the optional filters.
        sSql &= StringPool.DecodeString(66096)

        READ_Facturas = Connection.ConsultaBD_DataTableReader(sSql)

        Dim Resumen As String

        ' First pass: each record yields a positive row keyed by its identifier, plus an optional
        ' negative row and payment-method rows.
        While READ_Facturas.Read
            Dim dFilaNotaFac As DataRow
            dFilaNotaFac = dtCaja.NewRow
            ' Every row added to dtCaja has the same three columns: the record identifier, a fixed
            ' encoded label for this pass, and a signed amount.
            dFilaNotaFac.Item(StringPool.DecodeString(4404)) = READ_Facturas.Item(StringPool.DecodeString(8320))
            dFilaNotaFac.Item(StringPool.DecodeString(5802)) = StringPool.DecodeString(66438)
            ' With impuestoincluido the amount column is stored as is. Otherwise a second column
            ' is added to it, so 100 plus 21 stores 121.
            If impuestoincluido Then
                dFilaNotaFac.Item(StringPool.DecodeString(4360)) = READ_Facturas.Item(StringPool.DecodeString(37752))
            Else
                dFilaNotaFac.Item(StringPool.DecodeString(4360)) = READ_Facturas.Item(StringPool.DecodeString(37752)) + READ_Facturas.Item(StringPool.DecodeString(66449))
            End If
            dtCaja.Rows.Add(dFilaNotaFac)

            'Para cada factura, miro cual es el total de la misma
            Dim total_factura As Double = 0
            ' When TryGetAmount succeeds for the record, a second row with the same key stores the
            ' negated amount. A record of 100 with 20 reported therefore nets to 80 across its two
            ' rows. On failure only the first row exists.
            If DbQueries.TryGetAmount(Connection, CLng(READ_Facturas.Item(StringPool.DecodeString(7899))), total_factura, False) Then
                'Lo inserto
                dFilaNotaFac = dtCaja.NewRow
                dFilaNotaFac.Item(StringPool.DecodeString(4404)) = READ_Facturas.Item(StringPool.DecodeString(8320))
                dFilaNotaFac.Item(StringPool.DecodeString(5802)) = StringPool.DecodeString(66468)
                dFilaNotaFac.Item(StringPool.DecodeString(4360)) = -total_factura
                dtCaja.Rows.Add(dFilaNotaFac)
            End If

            'Compruebo si tiene forma de pago, y si la tiene, si es varias inserto la forma de pago
            If READ_Facturas.Item(StringPool.DecodeString(8083)) = 3 Then
                'Tengo que buscar las formas de pago
                Dim READ_formas_de_pago_FV As DataTableReader
                ' For payment code 3 the record is split. This follow-up query, keyed by the
                ' record's identifier, yields one row per payment method, and each is written with
                ' its own label and amount.
                READ_formas_de_pago_FV = Connection.ConsultaBD_DataTableReader(StringPool.DecodeString(66479) & READ_Facturas.Item(StringPool.DecodeString(8320)))
                While READ_formas_de_pago_FV.Read
                    'meto la forma de pago con su importe, para poder asignarle el total a cada una en el informe
                    BaseDatos.GrabacionBD(StringPool.DecodeString(66827) & READ_formas_de_pago_FV.Item(StringPool.DecodeString(66934)) & StringPool.DecodeString(66951) & Replace(READ_formas_de_pago_FV.Item(StringPool.DecodeString(5958)), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(66956))
                End While
            ElseIf READ_Facturas.Item(StringPool.DecodeString(66959)) > 0 Then
                ' Other payment codes, when the checked field is positive, start from the record
                ' amount and subtract two optional positive deductions. For example, 121 minus 10
                ' minus 5 gives 106.
                Dim Base_IVA_Actual As Double = CDbl(READ_Facturas.Item(StringPool.DecodeString(37752)))
                ' Any exception in the deductions is swallowed. The base keeps whatever was
                ' subtracted before the failure, and the payment row is still written.
                Try
                    If READ_Facturas.Item(StringPool.DecodeString(66968)) > 0 Then
                        Base_IVA_Actual = Base_IVA_Actual - READ_Facturas.Item(StringPool.DecodeString(66968))
                    End If

                    Dim Importe_Pie_Actual As Double = 0
                    ' A null footer amount counts as zero, so nothing is subtracted.
                    If Not IsDBNull(READ_Facturas.Item(StringPool.DecodeString(21614))) Then
                        Importe_Pie_Actual = CDbl(READ_Facturas.Item(StringPool.DecodeString(21614)))
                    End If
                    If Importe_Pie_Actual > 0 Then
                        Base_IVA_Actual = Base_IVA_Actual - Importe_Pie_Actual
                    End If
                Catch ex As Exception
                End Try
                ' The label comes from GetStringValueOrEmpty for the record's payment code. The
                ' Double is turned into text, and one encoded substring is replaced before it is
                ' embedded in the statement.
                Dim id_fpago_tempo As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(66827) & DbQueries.GetStringValueOrEmpty(Connection, CLng(READ_Facturas.Item(StringPool.DecodeString(8083)))) & StringPool.DecodeString(66951) & Replace(Base_IVA_Actual, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(66956))
            End If
        End While

        '-------------------------------------------------------------------------
        sSql = StringPool.DecodeString(67003) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(67535) & IIf(TerminalListado > -1, StringPool.DecodeString(18193) & TerminalListado & StringPool.DecodeString(1098), "")
        If CashClosureId > -1 Then sSql = sSql & StringPool.DecodeString(67602) & CashClosureId & StringPool.DecodeString(67667) & Terminal & StringPool.DecodeString(1098)
        If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(67732) & tiendaSel & StringPool.DecodeString(67801) & tiendaSel & StringPool.DecodeString(1098)
        sSql &= StringPool.DecodeString(67870)

        ' Second pass: the same filters, with different clause fragments, feed rows whose amount
        ' is negated.
        READ_Facturas = Connection.ConsultaBD_DataTableReader(sSql)

        While READ_Facturas.Read

            Dim dFilaNotaFac As DataRow
            dFilaNotaFac = dtCaja.NewRow
            dFilaNotaFac.Item(StringPool.DecodeString(4404)) = READ_Facturas.Item(StringPool.DecodeString(8320))
            dFilaNotaFac.Item(StringPool.DecodeString(5802)) = StringPool.DecodeString(68062)
            If impuestoincluido Then
                ' Here the amount is negated, so 50 is stored as -50.
                dFilaNotaFac.Item(StringPool.DecodeString(4360)) = -READ_Facturas.Item(StringPool.DecodeString(37752))
            Else
                ' Unary minus binds only to the first column, so 50 and 10 store -50 + 10 = -40.
                dFilaNotaFac.Item(StringPool.DecodeString(4360)) = -READ_Facturas.Item(StringPool.DecodeString(37752)) + READ_Facturas.Item(StringPool.DecodeString(66449))
            End If
            dtCaja.Rows.Add(dFilaNotaFac)

            ' This pass has no code-3 split. Any positive value in the checked field writes one
            ' payment row using the unreduced record amount, with a different middle fragment than
            ' the first pass.
            If READ_Facturas.Item(StringPool.DecodeString(66959)) > 0 Then
                Dim id_fpago_tempo As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(66827) & DbQueries.GetStringValueOrEmpty(Connection, CLng(READ_Facturas.Item(StringPool.DecodeString(8083)))) & StringPool.DecodeString(68083) & Replace(READ_Facturas.Item(StringPool.DecodeString(37752)), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(66956))
            End If

        End While

        '-------------------------------------------------------------------------
        sSql = StringPool.DecodeString(68090) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & IIf(TerminalListado > -1, StringPool.DecodeString(16798) & TerminalListado & StringPool.DecodeString(1098), "")
        If CashClosureId > -1 Then sSql = sSql & StringPool.DecodeString(68564) & CashClosureId & StringPool.DecodeString(68625) & Terminal & StringPool.DecodeString(1098)
        If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(68686) & tiendaSel & StringPool.DecodeString(68753) & tiendaSel & StringPool.DecodeString(1098)
        sSql &= StringPool.DecodeString(68820)

        ' Third pass: rows store the raw amount whatever impuestoincluido is. Payments are handled
        ' as in the first pass, but without deductions.
        READ_Facturas = Connection.ConsultaBD_DataTableReader(sSql)

        While READ_Facturas.Read
            Dim dFilaNotaFac As DataRow
            dFilaNotaFac = dtCaja.NewRow
            dFilaNotaFac.Item(StringPool.DecodeString(4404)) = READ_Facturas.Item(StringPool.DecodeString(8320))
            dFilaNotaFac.Item(StringPool.DecodeString(5802)) = StringPool.DecodeString(68899)
            dFilaNotaFac.Item(StringPool.DecodeString(4360)) = READ_Facturas.Item(StringPool.DecodeString(37752))
            dtCaja.Rows.Add(dFilaNotaFac)

            If READ_Facturas.Item(StringPool.DecodeString(8083)) = 3 Then
                'Tengo que buscar las formas de pago
                Dim READ_formas_de_pago_FV As DataTableReader
                READ_formas_de_pago_FV = Connection.ConsultaBD_DataTableReader(StringPool.DecodeString(66479) & READ_Facturas.Item(StringPool.DecodeString(8320)))
                While READ_formas_de_pago_FV.Read
                    'meto la forma de pago con su importe
                    Dim id_fpago_tempo As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(66827) & READ_formas_de_pago_FV.Item(StringPool.DecodeString(66934)) & StringPool.DecodeString(66951) & Replace(READ_formas_de_pago_FV.Item(StringPool.DecodeString(5958)), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(66956))
                End While
            ElseIf READ_Facturas.Item(StringPool.DecodeString(66959)) > 0 Then
                Dim id_fpago_tempo As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(66827) & DbQueries.GetStringValueOrEmpty(Connection, CLng(READ_Facturas.Item(StringPool.DecodeString(8083)))) & StringPool.DecodeString(66951) & Replace(READ_Facturas.Item(StringPool.DecodeString(37752)), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(66956))
            End If
        End While

        '-------------------------------------------------------------------------
        sSql = StringPool.DecodeString(68922) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & IIf(TerminalListado > -1, StringPool.DecodeString(7713) & TerminalListado & StringPool.DecodeString(1098), "")
        ' This aggregate query and the next filter only by dates, terminal and store, never by
        ' CashClosureId.
        If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(40483)

        READ_Facturas = Connection.ConsultaBD_DataTableReader(sSql)
        ' Only the first row is read. A null aggregate adds no row; otherwise a row keyed 0 stores
        ' the negated total, so 35 becomes -35.
        If READ_Facturas.Read Then
            If Not IsDBNull(READ_Facturas.Item(StringPool.DecodeString(37752))) Then
                'Inserto la linea de total
                Dim dFilaNota As DataRow
                dFilaNota = dtCaja.NewRow
                dFilaNota.Item(StringPool.DecodeString(4404)) = 0
                dFilaNota.Item(StringPool.DecodeString(5802)) = StringPool.DecodeString(69172)
                dFilaNota.Item(StringPool.DecodeString(4360)) = -IIf(IsDBNull(READ_Facturas.Item(StringPool.DecodeString(37752))), 0, READ_Facturas.Item(StringPool.DecodeString(37752)))
                dtCaja.Rows.Add(dFilaNota)
            End If
        End If

        '-------------------------------------------------------------------------
        sSql = StringPool.DecodeString(69205) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & IIf(TerminalListado > -1, StringPool.DecodeString(7713) & TerminalListado & StringPool.DecodeString(1098), "")
        If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(40483)

        ' Same shape as the previous aggregate, with its own query and label.
        READ_Facturas = Connection.ConsultaBD_DataTableReader(sSql)
        If READ_Facturas.Read Then
            If Not IsDBNull(READ_Facturas.Item(StringPool.DecodeString(37752))) Then
                'Inserto la linea de total
                Dim dFilaNota As DataRow
                dFilaNota = dtCaja.NewRow
                dFilaNota.Item(StringPool.DecodeString(4404)) = 0
                dFilaNota.Item(StringPool.DecodeString(5802)) = StringPool.DecodeString(69455)
                dFilaNota.Item(StringPool.DecodeString(4360)) = -IIf(IsDBNull(READ_Facturas.Item(StringPool.DecodeString(37752))), 0, READ_Facturas.Item(StringPool.DecodeString(37752)))
                dtCaja.Rows.Add(dFilaNota)
            End If
        End If

        ' Update must run after every row is added, because it issues the builder's INSERT for
        ' each Added row in dtCaja. Rows added after this point would not be saved.
        Dim Filas_Actualizadas As Integer = daAdaptadorAlbaranes.Update(dtCaja)

        '--------------------------------------------------------------------------------
        If FromDate = ToDate Then
            ' Invoice, voucher and card totals are looked up only for a single-day range. For
            ' longer ranges they stay 0, which also suppresses their translation rows below.
            ' TerminalListado is concatenated after the date even when it is -1.
            sSql = StringPool.DecodeString(69486) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(69583) & TerminalListado & StringPool.DecodeString(1098) & IIf(TerminalListado > -1, StringPool.DecodeString(63023) & TerminalListado & StringPool.DecodeString(1098), "")
            If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(5648) & tiendaSel & StringPool.DecodeString(1098)
            READ_Facturas = Connection.ConsultaBD_DataTableReader(sSql)
            If READ_Facturas.Read Then
                If Not IsDBNull(READ_Facturas.Item(StringPool.DecodeString(5958))) Then
                    Importe_Facturas_Con_IVA = CDbl(READ_Facturas.Item(StringPool.DecodeString(5958)))
                End If
            End If

            sSql = StringPool.DecodeString(69620) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(69583) & TerminalListado & StringPool.DecodeString(1098) & IIf(TerminalListado > -1, StringPool.DecodeString(19928) & TerminalListado & StringPool.DecodeString(1098), "")
            If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(69762) & tiendaSel & StringPool.DecodeString(1098)
            READ_Facturas = Connection.ConsultaBD_DataTableReader(sSql)
            If READ_Facturas.Read Then
                If Not IsDBNull(READ_Facturas.Item(StringPool.DecodeString(69821))) Then
                    Vales = CDbl(READ_Facturas.Item(StringPool.DecodeString(69821)))
                End If
            End If

            sSql = StringPool.DecodeString(69854) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(69583) & TerminalListado & StringPool.DecodeString(1098) & IIf(TerminalListado > -1, StringPool.DecodeString(19468) & TerminalListado & StringPool.DecodeString(1098), "")
            If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(69967) & tiendaSel & StringPool.DecodeString(1098)
            ' Only this third lookup also applies CashClosureId.
            If CashClosureId > -1 Then sSql = sSql & StringPool.DecodeString(70020) & CashClosureId & StringPool.DecodeString(70069) & Terminal & StringPool.DecodeString(1098)
            READ_Facturas = Connection.ConsultaBD_DataTableReader(sSql)
            If READ_Facturas.Read Then
                ' A null total becomes 0 before CDbl converts it.
                Tarjeta = CDbl(IIf(IsDBNull(READ_Facturas.Item(StringPool.DecodeString(62499))), 0, READ_Facturas.Item(StringPool.DecodeString(62499))))
            End If
        End If

        '--------------------------------------------------------------------------------
        Resumen = StringPool.DecodeString(70118)
        ' Each result row adds its two columns, joined by a separator and ended by a carriage
        ' return, to the summary text.
        sSql = StringPool.DecodeString(70165) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & IIf(TerminalListado > -1, StringPool.DecodeString(70268) & TerminalListado & StringPool.DecodeString(1098), "")
        If tiendaSel <> "" Then sSql = sSql & StringPool.DecodeString(22991) & tiendaSel & StringPool.DecodeString(40483)
        READ_Facturas = Connection.ConsultaBD_DataTableReader(sSql)
        While READ_Facturas.Read
            Resumen = Resumen & READ_Facturas.Item(StringPool.DecodeString(31867)) & StringPool.DecodeString(70331) & READ_Facturas.Item(StringPool.DecodeString(70338)) & ControlChars.Cr
        End While

        ' The header statement embeds Emp_Nombre, espacio, both dates in the culture's short date
        ' format, and the three same-day totals. Each total is turned into text with the same
        ' substring replacement.
        Dim Resultado_Cabecera As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(37763) & Emp_Nombre & StringPool.DecodeString(70361) & espacio & StringPool.DecodeString(70426) & FromDate.ToShortDateString() & StringPool.DecodeString(70489) & ToDate.ToShortDateString() & StringPool.DecodeString(70552) & Replace(Vales, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(70619) & Replace(Tarjeta, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(70684) & Replace(Importe_Facturas_Con_IVA, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))

        ' With IsMigration an extra statement keyed by tiendaSel is written.
        If IsMigration Then
            Dim Resultado_Caja As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(70749) & tiendaSel & StringPool.DecodeString(1098))
        End If

        ' Mid keeps at most the first 254 characters of the summary, so longer text is cut without
        ' notice.
        Dim Resultado_Resumen As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(70826) & Mid(Resumen, 1, 254) & StringPool.DecodeString(1098))

        ' For a closure, its row is read by identifier. A null amount becomes 0 and null
        ' observations become an empty string, while the description goes straight through CStr.
        If CashClosureId > -1 Then
            sSql = StringPool.DecodeString(70887) & CashClosureId
            READ_Facturas = Connection.ConsultaBD_DataTableReader(sSql)
            If READ_Facturas.Read Then
                Dim Descripcion_Cierre As String = CStr(READ_Facturas.Item(StringPool.DecodeString(1899)))
                Dim Importe_Cierre As Double = CDbl(IIf(IsDBNull(READ_Facturas.Item(StringPool.DecodeString(71363))), 0, READ_Facturas.Item(StringPool.DecodeString(71363))))
                Dim Observaciones_Cierre As String = CStr(IIf(IsDBNull(READ_Facturas.Item(StringPool.DecodeString(23030))), "", READ_Facturas.Item(StringPool.DecodeString(23030))))
                ' The closure row is written with TerminalListado, not Terminal.
                Dim Resultado_Cierre As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(71394) & Replace(Importe_Cierre, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(71455) & Descripcion_Cierre & StringPool.DecodeString(71516) & TerminalListado & StringPool.DecodeString(71589) & Observaciones_Cierre & StringPool.DecodeString(1098))
            End If
        End If

        ' Translation rows are written only when Language differs from one encoded value. Each
        ' label is fetched, or created, through DbQueries.GetOrCreateValue.
        If Language <> StringPool.DecodeString(31787) Then
            BaseDatos.GrabacionBD(StringPool.DecodeString(31808) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & FromDate.ToShortDateString() & StringPool.DecodeString(1098))
            Dim Resultado_Traduccion_2 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(31878) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & ToDate.ToShortDateString() & StringPool.DecodeString(1098))
            Dim Resultado_Traduccion_3 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(31937) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(71652)) & StringPool.DecodeString(1098))
            Dim Resultado_Traduccion_4 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(32011) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32279)) & StringPool.DecodeString(1098))
            Dim Resultado_Traduccion_5 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(33020) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(71675)) & StringPool.DecodeString(1098))
            ' These three labels are written only when their totals are positive, which requires a
            ' single-day range.
            If Importe_Facturas_Con_IVA > 0 Then BaseDatos.GrabacionBD(StringPool.DecodeString(32087) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(5843)) & StringPool.DecodeString(1098))
            If Tarjeta > 0 Then BaseDatos.GrabacionBD(StringPool.DecodeString(33340) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(71710)) & StringPool.DecodeString(1098))
            If Vales > 0 Then
                Dim Resultado_Traduccion_6 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(32146) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(71723)) & StringPool.DecodeString(1098))
            End If
            Dim Resultado_Traduccion_7 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(33412) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(71742)) & StringPool.DecodeString(1098))
            Dim Resultado_Traduccion_8 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(32294) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(71783)) & StringPool.DecodeString(1098))
            Dim Resultado_Traduccion_9 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(32370) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(71818)) & StringPool.DecodeString(1098))
            BaseDatos.GrabacionBD(StringPool.DecodeString(71871) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(71936)) & StringPool.DecodeString(1098))
        End If

    End Sub
#End Region

End Class
