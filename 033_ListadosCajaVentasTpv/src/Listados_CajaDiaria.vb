' Builds the daily cash report and stores it in the database. It loads the report table through an
' OleDb adapter, then runs a chain of queries over FromDate..ToDate, each narrowed by the optional
' shop filter (tiendaSel) and terminal filter (TerminalListado). Each query row is turned into one
' or more report rows, and running totals are kept per category key. The added rows are written
' back with a single adapter Update, and the totals, row count and header text follow through
' BaseDatos.GrabacionBD. The table is then reset and refilled from a second source for a separate
' detail block. Program-type and language settings decide the final extra statements.
Imports System.Data.OleDb
Imports Resources

Partial Public Class Listados_Caja

	''' <summary>Listado de efectivo, TPv e Importe Total de Ventas en Mostrador, Envio y Devoluciones indicando el total de Efectivo menos las devoluciones, así como el Total de Cobros y Pagos con Tarjetas</summary>
	Sub CrearListadoCajaDiariaGeneral()
		' Reused query text: every pass rebuilds it from scratch before calling
		' ConsultaBD_DataTableReader, so nothing from an earlier pass leaks into the next one.
		Dim consulta As String = ""
		' A single reader variable is reassigned for every pass, so each pass must finish reading
		' before the next query replaces it.
		Dim RDT As DataTableReader
		' Only assigned in the single-day branch, from the first row of that query. When FromDate
		' and ToDate differ, or that query returns nothing, 0 is what gets written at the end.
		Dim TOTAL_EFECTIVO As Double = 0
		' Counts rows read in the corrective passes, the second sales pass and the FullListing
		' pass. It counts every row read there, even when no report row is added, and is stored
		' with the other totals.
		Dim raiz As Long = 0
		' Gross amount (column 8138) of the three counter-sale category keys, skipping rows whose
		' column 15234 equals 2. The returns totals are added to it just before it is stored.
		Dim ventas_mos As Double = 0
		' Sum of column 15158 for the same rows that feed ventas_mos.
		Dim tpv_ventas_mos As Double = 0
		Dim ventas_env As Double = 0
		' Per shipped-sale row, a per-unit figure looked up through DbQueries times column 15158.
		' For example, a lookup of 2.5 with a column value of 4 adds 10.
		Dim tpv_ventas_serv As Double = 0
		' Accumulates column 8138 as stored for the three return category keys. It is later folded
		' into ventas_mos, so its sign decides whether it raises or lowers that total.
		Dim devo_mos As Double = 0
		Dim devo_env As Double = 0
		' Filled only by the card-payment pass, from column 5958 of each row.
		Dim Total_Tarjetas_mos_serv_env As Double = 0
		Dim ventas_serv As Double = 0
		' Filled only in the single-day branch further down. It gathers the positive column 5958
		' values, while the matching report rows carry them negated.
		Dim ventas_serv_mos_serv_env As Double = 0


		'En aquellas ventas en las que haya medio de pago tarjeta, comprobaremos si es tpv (bien sea totalmente o parte), 
		'en cuyo caso, tambien tendremos que incluir ese importe (bien sea total o parcial) al importe en efectivo 
		'pues se entiende que para estos casos, todo el importe de la factura (incluso al parte de pago en tpv), se ha incluido en la caja diaria,
		' y por tanto, su importe total, tambien debe aparecer en el listado


		Dim acuHistorico As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(121))


		' Filled from the report source, so NewRow produces rows with the report's columns. Fill
		' leaves the loaded rows Unchanged, so the later Update inserts only the rows this method
		' adds.
		Dim TablaResultados As New DataTable
		' The command builder derives the INSERT from the adapter's select. With
		' GetInsertCommand(True), parameters are named after the columns, so every column set on a
		' new row maps to its field.
		Dim dataDiarioComp As New OleDbDataAdapter(StringPool.DecodeString(166), ConexionOleDb)
		Dim objComp1 As New OleDbCommandBuilder(dataDiarioComp)
		dataDiarioComp.InsertCommand = objComp1.GetInsertCommand(True)
		' filas only records how many existing rows Fill loaded; nothing below depends on it.
		Dim filas As Integer = dataDiarioComp.Fill(TablaResultados)

		Dim filaTabla As DataRow


		' DateTime.Compare returns 0 only when both values match exactly, including the time part.
		' A range whose two ends share a date but differ in time does not enter this branch.
		If DateTime.Compare(FromDate, ToDate) = 0 Then
			'Para el primer dia de trabajo,  comprobaremos si tiene operaciones con tarjeta de credito efectuados en ese mismo dia en empresas tpv, en cuyo caso tenemos que sumarlos
			consulta = StringPool.DecodeString(5224) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1036) & IIf(tiendaSel <> "", StringPool.DecodeString(5648) & tiendaSel & StringPool.DecodeString(1098), "")
			' Any TerminalListado of -1 or less means no terminal filter; 0 and above restricts
			' the query to that terminal.
			If TerminalListado > -1 Then consulta = consulta & StringPool.DecodeString(5713) & CStr(TerminalListado) & StringPool.DecodeString(1098)

			RDT = Connection.ConsultaBD_DataTableReader(consulta)


			' An If rather than a loop, so at most one opening row is added and any further rows
			' of this reader are ignored.
			If RDT.Read Then
				filaTabla = TablaResultados.NewRow
				' Every column is first set to a neutral default: zeros, empty text and fixed
				' labels. The reader values then overwrite column 5868 and the amount columns.
				' Together these fix the layout of this opening row.
				filaTabla(StringPool.DecodeString(5774)) = FromDate.ToShortDateString
				filaTabla(StringPool.DecodeString(4360)) = 0
				filaTabla(StringPool.DecodeString(5787)) = 0
				filaTabla(StringPool.DecodeString(5802)) = ""
				filaTabla(StringPool.DecodeString(5815)) = ""
				filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(5843)
				filaTabla(StringPool.DecodeString(5868)) = ""
				filaTabla(StringPool.DecodeString(5881)) = ""
				filaTabla(StringPool.DecodeString(4456)) = ""
				filaTabla(StringPool.DecodeString(4404)) = 0
				filaTabla(StringPool.DecodeString(5894)) = 0
				filaTabla(StringPool.DecodeString(5913)) = 0
				filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(5932)
				filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(5843)
				' Replaces the empty value set a few lines above. Column 5958 then fills both the
				' net (4404) and total (5913) columns, and the tax column stays 0.
				filaTabla(StringPool.DecodeString(5868)) = RDT(StringPool.DecodeString(5935))
				filaTabla(StringPool.DecodeString(4404)) = RDT(StringPool.DecodeString(5958))
				filaTabla(StringPool.DecodeString(5913)) = RDT(StringPool.DecodeString(5958))
				' The same column 5958 value also becomes the cash total stored at the end.
				TOTAL_EFECTIVO = RDT(StringPool.DecodeString(5958))
				TablaResultados.Rows.Add(filaTabla)
			End If

		End If

		' Main sales pass over the full date range. It uses shop and terminal fragments 7640 and
		' 7713, which differ from those of the single-day query, and closing fragment 7778.
		consulta = StringPool.DecodeString(27440) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & _
		IIf(tiendaSel <> "", StringPool.DecodeString(7640) & tiendaSel & StringPool.DecodeString(1098), "") & IIf(TerminalListado > -1, StringPool.DecodeString(7713) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & StringPool.DecodeString(7778)

		RDT = Connection.ConsultaBD_DataTableReader(consulta)


		' Each reader row yields exactly one report row, built in stages: base fields, amounts,
		' category totals, category labels, then description suffixes. Later stages may overwrite
		' fields set earlier.
		Do While RDT.Read


			filaTabla = TablaResultados.NewRow
			filaTabla(StringPool.DecodeString(5774)) = RDT(StringPool.DecodeString(7878))
			filaTabla(StringPool.DecodeString(4360)) = RDT(StringPool.DecodeString(7899))
			filaTabla(StringPool.DecodeString(5787)) = RDT(StringPool.DecodeString(7899))
			' An empty or whitespace-only value in column 1767 is shown as StringPool entry 7912
			' instead. IIf evaluates both branches, but both only read the row.
			filaTabla(StringPool.DecodeString(5802)) = IIf(RDT(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), RDT(StringPool.DecodeString(1767)))
			filaTabla(StringPool.DecodeString(5815)) = IIf(RDT(StringPool.DecodeString(7929)).ToString.Length = 0, "", RDT(StringPool.DecodeString(7929)))
			' Default description: column 15158, a separator, then column 11984. Rows whose
			' category key matches one of the later branches replace this text.
			filaTabla(StringPool.DecodeString(5830)) = RDT(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & RDT(StringPool.DecodeString(11984))
			filaTabla(StringPool.DecodeString(5868)) = RDT(StringPool.DecodeString(15182))
			' When column 15211 is -1, the plain value from column 15182 is replaced by text from
			' DbQueries.JoinRowValues. That call is keyed on columns 8320 and 15234 plus the
			' category key, with its last argument False.
			If RDT(StringPool.DecodeString(15211)) = -1 Then
				filaTabla(StringPool.DecodeString(5868)) = DbQueries.JoinRowValues(Connection, CLng(RDT(StringPool.DecodeString(8320))), CLng(RDT(StringPool.DecodeString(15234))), CStr(RDT(StringPool.DecodeString(15247))), False)
			End If
			filaTabla(StringPool.DecodeString(5881)) = RDT(StringPool.DecodeString(7967))


			' VB And does not short-circuit, so both IsDBNull tests run. The numeric comparison
			' sits in a nested If so that it only runs on non-null values. If either this check or
			' the next one holds, column 5881 gets StringPool entry 8092.
			If Not IsDBNull(RDT(StringPool.DecodeString(8048))) And Not IsDBNull(RDT(StringPool.DecodeString(8083))) Then
				If RDT(StringPool.DecodeString(8048)) > 0 And RDT(StringPool.DecodeString(8083)) > 0 Then filaTabla(StringPool.DecodeString(5881)) = StringPool.DecodeString(8092)
			End If
			If Not IsDBNull(RDT(StringPool.DecodeString(8103))) And Not IsDBNull(RDT(StringPool.DecodeString(8083))) Then
				If RDT(StringPool.DecodeString(8103)) > 0 And RDT(StringPool.DecodeString(8083)) > 0 Then filaTabla(StringPool.DecodeString(5881)) = StringPool.DecodeString(8092)
			End If

			' Column 8083 is copied as is. It is read again below: a value of 4 forces its own
			' description, and values above 0 gate the suffixes.
			filaTabla(StringPool.DecodeString(4456)) = RDT(StringPool.DecodeString(8083))

			' When impuestoincluido is True, column 8138 is taken as gross. With 121 and tax
			' columns 21 and 0, the row gets net 100, tax 21, total 121. Otherwise 8138 is taken
			' as net: the same row gets net 121, tax 21, total 142.
			If impuestoincluido = True Then
				filaTabla(StringPool.DecodeString(4404)) = RDT(StringPool.DecodeString(8138)) - (RDT(StringPool.DecodeString(8151)) + RDT(StringPool.DecodeString(8168)))
				filaTabla(StringPool.DecodeString(5894)) = RDT(StringPool.DecodeString(8151)) + RDT(StringPool.DecodeString(8168))
				filaTabla(StringPool.DecodeString(5913)) = RDT(StringPool.DecodeString(8138))
			Else
				filaTabla(StringPool.DecodeString(4404)) = RDT(StringPool.DecodeString(8138))
				filaTabla(StringPool.DecodeString(5894)) = RDT(StringPool.DecodeString(8151)) + RDT(StringPool.DecodeString(8168))
				filaTabla(StringPool.DecodeString(5913)) = RDT(StringPool.DecodeString(8138)) + (RDT(StringPool.DecodeString(8151)) + RDT(StringPool.DecodeString(8168)))
			End If

			' First of two Selects on the category key in column 15247. This one only updates the
			' running totals; a key matching no Case leaves every total unchanged.
			Select Case RDT(StringPool.DecodeString(15247))
				Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
					' Rows with column 15234 equal to 2 still appear in the report, but add
					' nothing to the counter-sale totals.
					If RDT(StringPool.DecodeString(15234)) <> 2 Then
						ventas_mos = ventas_mos + RDT(StringPool.DecodeString(8138))
						tpv_ventas_mos = tpv_ventas_mos + (1 * RDT(StringPool.DecodeString(15158)))
					End If
				Case StringPool.DecodeString(15279)
					ventas_env = ventas_env + RDT(StringPool.DecodeString(8138))
					' If ProgramType contains any of the three listed substrings, the per-unit
					' figure comes from GetNumericValueFiltered on column 15234 and column 15282.
					' A null 15282 is replaced by StringPool entry 15317 before the call.
					' Otherwise GetDoubleById on 15234 supplies it.
					If ProgramType.Contains(StringPool.DecodeString(8261)) Or ProgramType.Contains(StringPool.DecodeString(8282)) Or ProgramType.Contains(StringPool.DecodeString(8301)) Then
						tpv_ventas_serv = tpv_ventas_serv + (DbQueries.GetNumericValueFiltered(Connection, CLng(RDT(StringPool.DecodeString(15234))), CStr(IIf(IsDBNull(RDT(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), RDT(StringPool.DecodeString(15282))))) * RDT(StringPool.DecodeString(15158)))
					Else
						tpv_ventas_serv = tpv_ventas_serv + (DbQueries.GetDoubleById(Connection, CLng(RDT(StringPool.DecodeString(15234)))) * RDT(StringPool.DecodeString(15158)))
					End If
				' Return keys add column 8138 exactly as the query returns it, with no sign change
				' here.
				Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
					devo_mos = devo_mos + RDT(StringPool.DecodeString(8138))
				Case StringPool.DecodeString(15337)
					devo_env = devo_env + RDT(StringPool.DecodeString(8138))
			End Select


			' The second Select sets the label columns 1884 and 1912 and may rewrite the
			' description. Its key list covers more categories than the totals Select, so some
			' rows get labels without touching any total.
			Select Case RDT(StringPool.DecodeString(15247))
				Case StringPool.DecodeString(15279), StringPool.DecodeString(15322), StringPool.DecodeString(15268), StringPool.DecodeString(15274), StringPool.DecodeString(15330), StringPool.DecodeString(29012), StringPool.DecodeString(15337), StringPool.DecodeString(29023), StringPool.DecodeString(29030)
					filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
					filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
					' Under the shared label Case, only the keys tested here get a new
					' description. The other keys in that Case keep the default description from
					' earlier.
					If RDT(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or RDT(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then filaTabla(StringPool.DecodeString(5830)) = RDT(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29038) & RDT(StringPool.DecodeString(11984))
					If RDT(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then filaTabla(StringPool.DecodeString(5830)) = RDT(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29061) & RDT(StringPool.DecodeString(11984))
					' Key 15337 drops the column 15158 prefix and shows only a fixed text and
					' column 11984.
					If RDT(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(29092) & RDT(StringPool.DecodeString(11984))
					If RDT(StringPool.DecodeString(15247)) = StringPool.DecodeString(29023) Then filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(29115) & RDT(StringPool.DecodeString(11984))
				Case StringPool.DecodeString(15271), StringPool.DecodeString(15325)
					filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(29158)
					filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(29161)
					' For these two keys the description starts with the integer returned by
					' GetIntegerById for column 7899. For example, 7 with separator 29192 and
					' column 11984 gives "7" + separator + 11984.
					filaTabla(StringPool.DecodeString(5830)) = CStr(DbQueries.GetIntegerById(Connection, CLng(RDT(StringPool.DecodeString(7899))))) & StringPool.DecodeString(29192) & RDT(StringPool.DecodeString(11984))
			End Select


			' Runs after the Select, so a column 8083 of 4 overrides whatever description the
			' category gave.
			If RDT(StringPool.DecodeString(8083)) = 4 Then filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & RDT(StringPool.DecodeString(11984))
			' Key 18693 appears in neither Select, so it gets its labels and description only
			' here.
			If RDT(StringPool.DecodeString(15247)) = StringPool.DecodeString(18693) Then
				filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
				filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
				filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(18698) & RDT(StringPool.DecodeString(11984))
			End If


			' Matches ProgramType either exactly against two values or by substring against five.
			' The suffix is appended when ExistsById finds the record for column 8320.
			If ProgramType = StringPool.DecodeString(8189) Or ProgramType = StringPool.DecodeString(8196) Or ProgramType.Contains(StringPool.DecodeString(8217)) Or ProgramType.Contains(StringPool.DecodeString(8242)) Or ProgramType.Contains(StringPool.DecodeString(8261)) Or ProgramType.Contains(StringPool.DecodeString(8282)) Or ProgramType.Contains(StringPool.DecodeString(8301)) Then
				If DbQueries.ExistsById(Connection, CLng(RDT(StringPool.DecodeString(8320)))) Then filaTabla(StringPool.DecodeString(5830)) = filaTabla(StringPool.DecodeString(5830)) & StringPool.DecodeString(8333)
			End If

			' Suffixes accumulate. Each check that holds appends its text to the description as it
			' stands, in this order: 8333 from the ExistsById test, then 8333 or 8372 from these
			' two.
			If Not IsDBNull(RDT(StringPool.DecodeString(8048))) And Not IsDBNull(RDT(StringPool.DecodeString(8083))) Then
				If RDT(StringPool.DecodeString(8048)) > 0 And RDT(StringPool.DecodeString(8083)) > 0 Then filaTabla(StringPool.DecodeString(5830)) = filaTabla(StringPool.DecodeString(5830)) & StringPool.DecodeString(8333)
			End If
			If Not IsDBNull(RDT(StringPool.DecodeString(8103))) And Not IsDBNull(RDT(StringPool.DecodeString(8083))) Then
				If RDT(StringPool.DecodeString(8103)) > 0 And RDT(StringPool.DecodeString(8083)) > 0 Then filaTabla(StringPool.DecodeString(5830)) = filaTabla(StringPool.DecodeString(5830)) & StringPool.DecodeString(8372)
			End If

			TablaResultados.Rows.Add(filaTabla)

		Loop
		RDT.Close()


		' Second source, same filters as the sales pass. Each row can yield up to two report rows:
		' a negated corrective amount and a negated amount from column 7992.
		consulta = StringPool.DecodeString(8405) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & IIf(tiendaSel <> "", StringPool.DecodeString(7640) & tiendaSel & StringPool.DecodeString(1098), "") & IIf(TerminalListado > -1, StringPool.DecodeString(7713) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & StringPool.DecodeString(7778)
		RDT = Connection.ConsultaBD_DataTableReader(consulta)
		Dim ImporterRectificativaBaseImpo As Double
		Do While RDT.Read

			raiz = raiz + 1
			' Reset before each call so a value left by the previous row cannot pass through if
			' the ByRef argument is not written.
			ImporterRectificativaBaseImpo = 0
			' A row is added only when TryGetAmount returns True. The net and tax columns stay 0
			' and the total is the amount negated, so 50 is listed as -50.
			If DbQueries.TryGetAmount(Connection, CLng(RDT(StringPool.DecodeString(8320))), ImporterRectificativaBaseImpo, False) Then


				filaTabla = TablaResultados.NewRow
				filaTabla(StringPool.DecodeString(5774)) = RDT(StringPool.DecodeString(7878))
				filaTabla(StringPool.DecodeString(4360)) = RDT(StringPool.DecodeString(8320))
				filaTabla(StringPool.DecodeString(5787)) = RDT(StringPool.DecodeString(8320))
				filaTabla(StringPool.DecodeString(5802)) = IIf(RDT(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), RDT(StringPool.DecodeString(1767)))
				filaTabla(StringPool.DecodeString(5815)) = IIf(RDT(StringPool.DecodeString(7929)).ToString.Length = 0, "", RDT(StringPool.DecodeString(7929)))
				filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(9707)
				' Description, label and some value columns come from this query's own columns
				' (7950, 7967, 8083), not from the sales-pass columns.
				filaTabla(StringPool.DecodeString(5868)) = RDT(StringPool.DecodeString(7950))
				filaTabla(StringPool.DecodeString(5881)) = RDT(StringPool.DecodeString(7967))
				filaTabla(StringPool.DecodeString(4456)) = RDT(StringPool.DecodeString(8083))
				filaTabla(StringPool.DecodeString(4404)) = 0
				filaTabla(StringPool.DecodeString(5894)) = 0
				filaTabla(StringPool.DecodeString(5913)) = -ImporterRectificativaBaseImpo
				filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(9740)
				filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(9743)
				TablaResultados.Rows.Add(filaTabla)

			End If


			' Needs column 7992 non-null and above 0. The row carries the value negated in both
			' net and total, so 12.5 is listed as -12.5, and column 4456 gets the fixed StringPool
			' entry 9833.
			If Not IsDBNull(RDT(StringPool.DecodeString(7992))) Then
				If RDT(StringPool.DecodeString(7992)) > 0 Then
					filaTabla = TablaResultados.NewRow
					filaTabla(StringPool.DecodeString(5774)) = RDT(StringPool.DecodeString(7878))
					filaTabla(StringPool.DecodeString(4360)) = RDT(StringPool.DecodeString(8320))
					filaTabla(StringPool.DecodeString(5787)) = RDT(StringPool.DecodeString(8320))
					filaTabla(StringPool.DecodeString(5802)) = IIf(RDT(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), RDT(StringPool.DecodeString(1767)))
					filaTabla(StringPool.DecodeString(5815)) = IIf(RDT(StringPool.DecodeString(7929)).ToString.Length = 0, "", RDT(StringPool.DecodeString(7929)))
					filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(9780)
					filaTabla(StringPool.DecodeString(5868)) = RDT(StringPool.DecodeString(7950))
					filaTabla(StringPool.DecodeString(5881)) = ""
					filaTabla(StringPool.DecodeString(4456)) = StringPool.DecodeString(9833)
					filaTabla(StringPool.DecodeString(4404)) = -RDT(StringPool.DecodeString(7992))
					filaTabla(StringPool.DecodeString(5894)) = 0
					filaTabla(StringPool.DecodeString(5913)) = -RDT(StringPool.DecodeString(7992))
					filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(9836)
					filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(9841)
					TablaResultados.Rows.Add(filaTabla)
				End If
			End If
		Loop
		RDT.Close()

		' A further sales source, using fragments 11626, 11703 and 11772. Its row-building body
		' repeats the main sales pass step for step, so any change to how rows or totals are built
		' must be made in both.
		consulta = StringPool.DecodeString(29205) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & _
		IIf(tiendaSel <> "", StringPool.DecodeString(11626) & tiendaSel & StringPool.DecodeString(1098), "") & IIf(TerminalListado > -1, StringPool.DecodeString(11703) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & StringPool.DecodeString(11772)
		RDT = Connection.ConsultaBD_DataTableReader(consulta)

		Do While RDT.Read
			' Incremented before any row is built, so every row of this pass is counted.
			raiz = raiz + 1
			filaTabla = TablaResultados.NewRow


			filaTabla(StringPool.DecodeString(5774)) = RDT(StringPool.DecodeString(7878))
			filaTabla(StringPool.DecodeString(4360)) = RDT(StringPool.DecodeString(7899))
			filaTabla(StringPool.DecodeString(5787)) = RDT(StringPool.DecodeString(7899))
			filaTabla(StringPool.DecodeString(5802)) = IIf(RDT(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), RDT(StringPool.DecodeString(1767)))
			filaTabla(StringPool.DecodeString(5815)) = IIf(RDT(StringPool.DecodeString(7929)).ToString.Length = 0, "", RDT(StringPool.DecodeString(7929)))
			filaTabla(StringPool.DecodeString(5830)) = RDT(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & RDT(StringPool.DecodeString(11984))
			filaTabla(StringPool.DecodeString(5868)) = RDT(StringPool.DecodeString(15182))
			If RDT(StringPool.DecodeString(15211)) = -1 Then
				filaTabla(StringPool.DecodeString(5868)) = DbQueries.JoinRowValues(Connection, CLng(RDT(StringPool.DecodeString(8320))), CLng(RDT(StringPool.DecodeString(15234))), CStr(RDT(StringPool.DecodeString(15247))), False)
			End If
			filaTabla(StringPool.DecodeString(5881)) = RDT(StringPool.DecodeString(7967))


			If Not IsDBNull(RDT(StringPool.DecodeString(8048))) And Not IsDBNull(RDT(StringPool.DecodeString(8083))) Then
				If RDT(StringPool.DecodeString(8048)) > 0 And RDT(StringPool.DecodeString(8083)) > 0 Then filaTabla(StringPool.DecodeString(5881)) = StringPool.DecodeString(8092)
			End If
			If Not IsDBNull(RDT(StringPool.DecodeString(8103))) And Not IsDBNull(RDT(StringPool.DecodeString(8083))) Then
				If RDT(StringPool.DecodeString(8103)) > 0 And RDT(StringPool.DecodeString(8083)) > 0 Then filaTabla(StringPool.DecodeString(5881)) = StringPool.DecodeString(8092)
			End If

			filaTabla(StringPool.DecodeString(4456)) = RDT(StringPool.DecodeString(8083))

			' Same tax-included split as the main sales pass, controlled by impuestoincluido.
			If impuestoincluido = True Then
				filaTabla(StringPool.DecodeString(4404)) = RDT(StringPool.DecodeString(8138)) - (RDT(StringPool.DecodeString(8151)) + RDT(StringPool.DecodeString(8168)))
				filaTabla(StringPool.DecodeString(5894)) = RDT(StringPool.DecodeString(8151)) + RDT(StringPool.DecodeString(8168))
				filaTabla(StringPool.DecodeString(5913)) = RDT(StringPool.DecodeString(8138))
			Else
				filaTabla(StringPool.DecodeString(4404)) = RDT(StringPool.DecodeString(8138))
				filaTabla(StringPool.DecodeString(5894)) = RDT(StringPool.DecodeString(8151)) + RDT(StringPool.DecodeString(8168))
				filaTabla(StringPool.DecodeString(5913)) = RDT(StringPool.DecodeString(8138)) + (RDT(StringPool.DecodeString(8151)) + RDT(StringPool.DecodeString(8168)))
			End If

			' Same two-stage category handling as the main sales pass: totals first, then labels
			' and descriptions.
			Select Case RDT(StringPool.DecodeString(15247))
				Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
					If RDT(StringPool.DecodeString(15234)) <> 2 Then
						ventas_mos = ventas_mos + RDT(StringPool.DecodeString(8138))
						tpv_ventas_mos = tpv_ventas_mos + (1 * RDT(StringPool.DecodeString(15158)))
					End If
				Case StringPool.DecodeString(15279)
					ventas_env = ventas_env + RDT(StringPool.DecodeString(8138))
					If ProgramType.Contains(StringPool.DecodeString(8261)) Or ProgramType.Contains(StringPool.DecodeString(8282)) Or ProgramType.Contains(StringPool.DecodeString(8301)) Then
						tpv_ventas_serv = tpv_ventas_serv + (DbQueries.GetNumericValueFiltered(Connection, CLng(RDT(StringPool.DecodeString(15234))), CStr(IIf(IsDBNull(RDT(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), RDT(StringPool.DecodeString(15282))))) * RDT(StringPool.DecodeString(15158)))
					Else
						tpv_ventas_serv = tpv_ventas_serv + (DbQueries.GetDoubleById(Connection, CLng(RDT(StringPool.DecodeString(15234)))) * RDT(StringPool.DecodeString(15158)))
					End If
				Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
					devo_mos = devo_mos + RDT(StringPool.DecodeString(8138))
				Case StringPool.DecodeString(15337)
					devo_env = devo_env + RDT(StringPool.DecodeString(8138))
			End Select


			Select Case RDT(StringPool.DecodeString(15247))
				Case StringPool.DecodeString(15279), StringPool.DecodeString(15322), StringPool.DecodeString(15268), StringPool.DecodeString(15274), StringPool.DecodeString(15330), StringPool.DecodeString(29012), StringPool.DecodeString(15337), StringPool.DecodeString(29023), StringPool.DecodeString(29030)
					filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
					filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
					If RDT(StringPool.DecodeString(15247)) = StringPool.DecodeString(15274) Or RDT(StringPool.DecodeString(15247)) = StringPool.DecodeString(15330) Then filaTabla(StringPool.DecodeString(5830)) = RDT(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29038) & RDT(StringPool.DecodeString(11984))
					If RDT(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then filaTabla(StringPool.DecodeString(5830)) = RDT(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & StringPool.DecodeString(29061) & RDT(StringPool.DecodeString(11984))
					If RDT(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(29092) & RDT(StringPool.DecodeString(11984))
					If RDT(StringPool.DecodeString(15247)) = StringPool.DecodeString(29023) Then filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(29115) & RDT(StringPool.DecodeString(11984))
				Case StringPool.DecodeString(15271), StringPool.DecodeString(15325)
					filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(29158)
					filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(29161)
					filaTabla(StringPool.DecodeString(5830)) = CStr(DbQueries.GetIntegerById(Connection, CLng(RDT(StringPool.DecodeString(7899))))) & StringPool.DecodeString(29192) & RDT(StringPool.DecodeString(11984))
			End Select


			' Forced description for column 8083 equal to 4, applied after the category labels as
			' in the main pass.
			If RDT(StringPool.DecodeString(8083)) = 4 Then filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & RDT(StringPool.DecodeString(11984))
			If RDT(StringPool.DecodeString(15247)) = StringPool.DecodeString(18693) Then
				filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
				filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
				filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(18698) & RDT(StringPool.DecodeString(11984))
			End If


			' Same ProgramType test and suffix order as in the main sales pass.
			If ProgramType = StringPool.DecodeString(8189) Or ProgramType = StringPool.DecodeString(8196) Or ProgramType.Contains(StringPool.DecodeString(8217)) Or ProgramType.Contains(StringPool.DecodeString(8242)) Or ProgramType.Contains(StringPool.DecodeString(8261)) Or ProgramType.Contains(StringPool.DecodeString(8282)) Or ProgramType.Contains(StringPool.DecodeString(8301)) Then
				If DbQueries.ExistsById(Connection, CLng(RDT(StringPool.DecodeString(8320)))) Then filaTabla(StringPool.DecodeString(5830)) = filaTabla(StringPool.DecodeString(5830)) & StringPool.DecodeString(8333)
			End If


			If Not IsDBNull(RDT(StringPool.DecodeString(8048))) And Not IsDBNull(RDT(StringPool.DecodeString(8083))) Then
				If RDT(StringPool.DecodeString(8048)) > 0 And RDT(StringPool.DecodeString(8083)) > 0 Then filaTabla(StringPool.DecodeString(5830)) = filaTabla(StringPool.DecodeString(5830)) & StringPool.DecodeString(8333)
			End If
			If Not IsDBNull(RDT(StringPool.DecodeString(8103))) And Not IsDBNull(RDT(StringPool.DecodeString(8083))) Then
				If RDT(StringPool.DecodeString(8103)) > 0 And RDT(StringPool.DecodeString(8083)) > 0 Then filaTabla(StringPool.DecodeString(5830)) = filaTabla(StringPool.DecodeString(5830)) & StringPool.DecodeString(8372)
			End If
			TablaResultados.Rows.Add(filaTabla)
		Loop
		RDT.Close()


		' Corrective source paired with the sales pass above. It uses the same filters and the
		' same two-row-per-source logic as the earlier corrective pass.
		consulta = StringPool.DecodeString(12001) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & _
		IIf(tiendaSel <> "", StringPool.DecodeString(11626) & tiendaSel & StringPool.DecodeString(1098), "") & IIf(TerminalListado > -1, StringPool.DecodeString(11703) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & StringPool.DecodeString(11772)
		RDT = Connection.ConsultaBD_DataTableReader(consulta)
		Dim ImporterRectificativaIvaIncluido As Double
		Do While RDT.Read
			raiz = raiz + 1
			ImporterRectificativaIvaIncluido = 0
			' Only a True result from TryGetAmount adds the negated corrective row. The variable
			' is zeroed first for each row.
			If DbQueries.TryGetAmount(Connection, CLng(RDT(StringPool.DecodeString(8320))), ImporterRectificativaIvaIncluido, False) Then
				filaTabla = TablaResultados.NewRow
				filaTabla(StringPool.DecodeString(5774)) = RDT(StringPool.DecodeString(7878))
				filaTabla(StringPool.DecodeString(4360)) = RDT(StringPool.DecodeString(8320))
				filaTabla(StringPool.DecodeString(5787)) = RDT(StringPool.DecodeString(8320))
				filaTabla(StringPool.DecodeString(5802)) = IIf(RDT(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), RDT(StringPool.DecodeString(1767)))
				filaTabla(StringPool.DecodeString(5815)) = IIf(RDT(StringPool.DecodeString(7929)).ToString.Length = 0, "", RDT(StringPool.DecodeString(7929)))
				filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(9707)
				filaTabla(StringPool.DecodeString(5868)) = RDT(StringPool.DecodeString(7950))
				filaTabla(StringPool.DecodeString(5881)) = RDT(StringPool.DecodeString(7967))
				filaTabla(StringPool.DecodeString(4456)) = RDT(StringPool.DecodeString(8083))
				filaTabla(StringPool.DecodeString(4404)) = 0
				filaTabla(StringPool.DecodeString(5894)) = 0
				filaTabla(StringPool.DecodeString(5913)) = -ImporterRectificativaIvaIncluido
				filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(9740)
				filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(9743)
				TablaResultados.Rows.Add(filaTabla)
			End If

			' Same positive, non-null column 7992 test as before, producing a row negated in net
			' and total.
			If Not IsDBNull(RDT(StringPool.DecodeString(7992))) Then
				If RDT(StringPool.DecodeString(7992)) > 0 Then
					filaTabla = TablaResultados.NewRow
					filaTabla(StringPool.DecodeString(5774)) = RDT(StringPool.DecodeString(7878))
					filaTabla(StringPool.DecodeString(4360)) = RDT(StringPool.DecodeString(8320))
					filaTabla(StringPool.DecodeString(5787)) = RDT(StringPool.DecodeString(8320))
					filaTabla(StringPool.DecodeString(5802)) = IIf(RDT(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), RDT(StringPool.DecodeString(1767)))
					filaTabla(StringPool.DecodeString(5815)) = IIf(RDT(StringPool.DecodeString(7929)).ToString.Length = 0, "", RDT(StringPool.DecodeString(7929)))
					filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(9780)
					filaTabla(StringPool.DecodeString(5868)) = RDT(StringPool.DecodeString(7950))
					filaTabla(StringPool.DecodeString(5881)) = ""
					filaTabla(StringPool.DecodeString(4456)) = StringPool.DecodeString(9833)
					filaTabla(StringPool.DecodeString(4404)) = -RDT(StringPool.DecodeString(7992))
					filaTabla(StringPool.DecodeString(5894)) = 0
					filaTabla(StringPool.DecodeString(5913)) = -RDT(StringPool.DecodeString(7992))
					filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(9836)
					filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(9841)
					TablaResultados.Rows.Add(filaTabla)
				End If
			End If
		Loop
		RDT.Close()

		' Only runs with FullListing. This query puts the date range in twice. Its shop filter,
		' unlike the earlier passes, applies only when IsMigration is set and tiendaSel is
		' non-empty.
		If FullListing Then
			consulta = StringPool.DecodeString(13347) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & _
			StringPool.DecodeString(14625) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(14746) & _
			IIf(TerminalListado > -1, StringPool.DecodeString(14755) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")
			If IsMigration And tiendaSel <> "" Then
				consulta = consulta & StringPool.DecodeString(14844) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(1098)
			End If
			consulta = consulta & StringPool.DecodeString(15000)
			RDT = Connection.ConsultaBD_DataTableReader(consulta)
			' Outer loop over parent rows. For each one, a second query keyed on the parent's
			' column 7899 returns child rows, and each child row becomes one report row.
			While RDT.Read
				raiz = raiz + 1
				consulta = StringPool.DecodeString(15033) & RDT(StringPool.DecodeString(7899))
				' A new child reader is opened for every parent row, so this pass runs one extra
				' query per parent.
				Dim RDTCuentas As DataTableReader = Connection.ConsultaBD_DataTableReader(consulta)
				While RDTCuentas.Read 'Recorremos las cuentas
					filaTabla = TablaResultados.NewRow
					' Date comes from column 7878, or from column 1726 when 7878 is null.
					If IsDBNull(RDT(StringPool.DecodeString(7878))) Then
						filaTabla(StringPool.DecodeString(5774)) = RDT(StringPool.DecodeString(1726))
					Else
						filaTabla(StringPool.DecodeString(5774)) = RDT(StringPool.DecodeString(7878))
					End If
					filaTabla(StringPool.DecodeString(4360)) = RDT(StringPool.DecodeString(8320))
					filaTabla(StringPool.DecodeString(5787)) = RDT(StringPool.DecodeString(8320))
					filaTabla(StringPool.DecodeString(5802)) = IIf(RDT(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), RDT(StringPool.DecodeString(1767)))
					filaTabla(StringPool.DecodeString(5815)) = IIf(RDT(StringPool.DecodeString(7929)).ToString.Length = 0, "", RDT(StringPool.DecodeString(7929)))
					filaTabla(StringPool.DecodeString(5830)) = RDTCuentas(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & RDTCuentas(StringPool.DecodeString(11984))
					filaTabla(StringPool.DecodeString(5868)) = RDTCuentas(StringPool.DecodeString(15182))
					If RDTCuentas(StringPool.DecodeString(15211)) = -1 Then
						filaTabla(StringPool.DecodeString(5868)) = DbQueries.JoinRowValues(Connection, CLng(RDT(StringPool.DecodeString(8320))), CLng(RDTCuentas(StringPool.DecodeString(15234))), CStr(RDTCuentas(StringPool.DecodeString(15247))), False)
					End If
					filaTabla(StringPool.DecodeString(5881)) = RDT(StringPool.DecodeString(7967))
					filaTabla(StringPool.DecodeString(4456)) = RDT(StringPool.DecodeString(8083))

					' Always splits tax as if the amount were gross, whatever impuestoincluido
					' says. With 121 and taxes of 21 this gives net 100, tax 21, total 121.
					filaTabla(StringPool.DecodeString(4404)) = RDTCuentas(StringPool.DecodeString(8138)) - (RDTCuentas(StringPool.DecodeString(8151)) + RDTCuentas(StringPool.DecodeString(8168)))
					filaTabla(StringPool.DecodeString(5894)) = RDTCuentas(StringPool.DecodeString(8151)) + RDTCuentas(StringPool.DecodeString(8168))
					filaTabla(StringPool.DecodeString(5913)) = RDTCuentas(StringPool.DecodeString(8138))


					' Child rows feed the same running totals as the sales passes, with the same
					' exclusion of column 15234 equal to 2.
					Select Case RDTCuentas(StringPool.DecodeString(15247))
						Case StringPool.DecodeString(15268), StringPool.DecodeString(15271), StringPool.DecodeString(15274)
							If RDTCuentas(StringPool.DecodeString(15234)) <> 2 Then
								ventas_mos = ventas_mos + RDTCuentas(StringPool.DecodeString(8138))
								tpv_ventas_mos = tpv_ventas_mos + (1 * RDTCuentas(StringPool.DecodeString(15158)))
							End If
						Case StringPool.DecodeString(15279)
							ventas_env = ventas_env + RDTCuentas(StringPool.DecodeString(8138))
							If ProgramType.Contains(StringPool.DecodeString(8261)) Or ProgramType.Contains(StringPool.DecodeString(8282)) Or ProgramType.Contains(StringPool.DecodeString(8301)) Then
								tpv_ventas_serv = tpv_ventas_serv + (DbQueries.GetNumericValueFiltered(Connection, CLng(RDTCuentas(StringPool.DecodeString(15234))), CStr(IIf(IsDBNull(RDTCuentas(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), RDTCuentas(StringPool.DecodeString(15282))))) * RDTCuentas(StringPool.DecodeString(15158)))
							Else
								tpv_ventas_serv = tpv_ventas_serv + (DbQueries.GetDoubleById(Connection, CLng(RDTCuentas(StringPool.DecodeString(15234)))) * RDTCuentas(StringPool.DecodeString(15158)))
							End If
						Case StringPool.DecodeString(15322), StringPool.DecodeString(15325), StringPool.DecodeString(15330)
							devo_mos = devo_mos + RDTCuentas(StringPool.DecodeString(8138))
						Case StringPool.DecodeString(15337)
							devo_env = devo_env + RDTCuentas(StringPool.DecodeString(8138))
					End Select
					' Every child row gets the fixed labels 15346 and 15349; there are no
					' per-category labels here.
					filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(15346)
					filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(15349)

					TablaResultados.Rows.Add(filaTabla)
				End While

				' After all child rows, one corrective row per parent when TryGetAmount succeeds.
				' Its description column comes from column 15390.
				Dim ImporterRectificativa As Double = 0
				If DbQueries.TryGetAmount(Connection, CLng(RDT(StringPool.DecodeString(8320))), ImporterRectificativa, False) Then
					filaTabla = TablaResultados.NewRow
					filaTabla(StringPool.DecodeString(5774)) = RDT(StringPool.DecodeString(7878))
					filaTabla(StringPool.DecodeString(4360)) = RDT(StringPool.DecodeString(8320))
					filaTabla(StringPool.DecodeString(5787)) = RDT(StringPool.DecodeString(8320))
					filaTabla(StringPool.DecodeString(5802)) = IIf(RDT(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), RDT(StringPool.DecodeString(1767)))
					filaTabla(StringPool.DecodeString(5815)) = IIf(RDT(StringPool.DecodeString(7929)).ToString.Length = 0, "", RDT(StringPool.DecodeString(7929)))
					filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(9707)
					filaTabla(StringPool.DecodeString(5868)) = RDT(StringPool.DecodeString(15390))
					filaTabla(StringPool.DecodeString(5881)) = RDT(StringPool.DecodeString(7967))
					filaTabla(StringPool.DecodeString(4456)) = RDT(StringPool.DecodeString(8083))
					filaTabla(StringPool.DecodeString(4404)) = 0
					filaTabla(StringPool.DecodeString(5894)) = 0
					filaTabla(StringPool.DecodeString(5913)) = -ImporterRectificativa
					filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(9740)
					filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(9743)
					TablaResultados.Rows.Add(filaTabla)

				End If


				' A positive column 15407 adds a row negated in net and total, built the same way
				' as the column 7992 rows of the earlier passes.
				If RDT(StringPool.DecodeString(15407)) > 0 Then
					filaTabla = TablaResultados.NewRow
					filaTabla(StringPool.DecodeString(5774)) = RDT(StringPool.DecodeString(7878))
					filaTabla(StringPool.DecodeString(4360)) = RDT(StringPool.DecodeString(8320))
					filaTabla(StringPool.DecodeString(5787)) = RDT(StringPool.DecodeString(8320))
					filaTabla(StringPool.DecodeString(5802)) = IIf(RDT(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), RDT(StringPool.DecodeString(1767)))
					filaTabla(StringPool.DecodeString(5815)) = IIf(RDT(StringPool.DecodeString(7929)).ToString.Length = 0, "", RDT(StringPool.DecodeString(7929)))
					filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(9780)
					filaTabla(StringPool.DecodeString(5868)) = RDT(StringPool.DecodeString(7950))
					filaTabla(StringPool.DecodeString(5881)) = ""
					filaTabla(StringPool.DecodeString(4456)) = StringPool.DecodeString(9833)
					filaTabla(StringPool.DecodeString(4404)) = -RDT(StringPool.DecodeString(15407))
					filaTabla(StringPool.DecodeString(5894)) = 0
					filaTabla(StringPool.DecodeString(5913)) = -RDT(StringPool.DecodeString(15407))
					filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(9836)
					filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(9841)
					TablaResultados.Rows.Add(filaTabla)
				End If


			End While
		End If

		' Card-payment pass. The terminal filter uses fragment 16798. The shop filter applies only
		' under IsMigration, with tiendaSel spliced into five places of the condition.
		consulta = StringPool.DecodeString(15428) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & _
		IIf(TerminalListado > -1, StringPool.DecodeString(16798) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")
		If IsMigration And tiendaSel <> "" Then
			consulta = consulta & StringPool.DecodeString(16855) & tiendaSel & StringPool.DecodeString(16924) & tiendaSel & StringPool.DecodeString(16999) & _
			tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(17133) & tiendaSel & _
			StringPool.DecodeString(1098)
		End If
		RDT = Connection.ConsultaBD_DataTableReader(consulta)
		While RDT.Read


			filaTabla = TablaResultados.NewRow

			filaTabla(StringPool.DecodeString(5774)) = RDT(StringPool.DecodeString(1726))
			filaTabla(StringPool.DecodeString(4360)) = RDT(StringPool.DecodeString(17198))
			filaTabla(StringPool.DecodeString(5787)) = RDT(StringPool.DecodeString(17198))
			filaTabla(StringPool.DecodeString(5802)) = RDT(StringPool.DecodeString(17215))
			filaTabla(StringPool.DecodeString(5815)) = IIf(RDT(StringPool.DecodeString(7929)).ToString.Length = 0, "", RDT(StringPool.DecodeString(7929)))
			' Description is StringPool entry 17236 followed by column 17291.
			filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(17236) & RDT(StringPool.DecodeString(17291))
			filaTabla(StringPool.DecodeString(5881)) = RDT(StringPool.DecodeString(17314))
			filaTabla(StringPool.DecodeString(4456)) = RDT(StringPool.DecodeString(17331))
			' Card amounts keep their sign. Column 5958 fills net and total, and tax stays 0.
			filaTabla(StringPool.DecodeString(4404)) = RDT(StringPool.DecodeString(5958))
			filaTabla(StringPool.DecodeString(5894)) = 0
			filaTabla(StringPool.DecodeString(5913)) = RDT(StringPool.DecodeString(5958))
			filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(17352)
			filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(17355)
			filaTabla(StringPool.DecodeString(5868)) = RDT(StringPool.DecodeString(5935))

			' The same column 5958 value feeds the card total stored at the end.
			Total_Tarjetas_mos_serv_env = Total_Tarjetas_mos_serv_env + RDT(StringPool.DecodeString(5958))


			TablaResultados.Rows.Add(filaTabla)
		End While

		' Single-day only, with the same exact comparison as the opening row. Unlike the opening
		' branch, every row of this query is used.
		If DateTime.Compare(FromDate, ToDate) = 0 Then
			consulta = StringPool.DecodeString(19545) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(19921) & IIf(TerminalListado > -1, StringPool.DecodeString(19928) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")
			If IsMigration And tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(18554) & tiendaSel & StringPool.DecodeString(1098)
			RDT = Connection.ConsultaBD_DataTableReader(consulta)
			While RDT.Read
				filaTabla = TablaResultados.NewRow
				filaTabla(StringPool.DecodeString(5774)) = RDT(StringPool.DecodeString(1726))
				filaTabla(StringPool.DecodeString(4360)) = 0
				filaTabla(StringPool.DecodeString(5787)) = 0
				filaTabla(StringPool.DecodeString(5802)) = ""
				filaTabla(StringPool.DecodeString(5815)) = ""
				filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(19979)
				filaTabla(StringPool.DecodeString(5868)) = RDT(StringPool.DecodeString(5935))
				filaTabla(StringPool.DecodeString(5881)) = ""
				filaTabla(StringPool.DecodeString(4456)) = ""
				' Listed negated, while the positive value is added to ventas_serv_mos_serv_env. A
				' value of 30 shows as -30 but adds +30 to that total.
				filaTabla(StringPool.DecodeString(4404)) = -RDT(StringPool.DecodeString(5958))
				filaTabla(StringPool.DecodeString(5894)) = 0
				filaTabla(StringPool.DecodeString(5913)) = -RDT(StringPool.DecodeString(5958))
				filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(19996)
				filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(19999)
				ventas_serv_mos_serv_env = ventas_serv_mos_serv_env + RDT(StringPool.DecodeString(5958))
				TablaResultados.Rows.Add(filaTabla)
			End While
		End If

		' Base 20034 with fragment 20520. The next pass reuses the same base with fragment 21475,
		' so the two passes differ in that fragment, the amount column (20724 vs 21614) and the
		' labels.
		consulta = StringPool.DecodeString(20034) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(20520) & IIf(TerminalListado > -1, StringPool.DecodeString(20579) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")
		If IsMigration And tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(18554) & tiendaSel & StringPool.DecodeString(1098)
		consulta = consulta & StringPool.DecodeString(15000)

		RDT = Connection.ConsultaBD_DataTableReader(consulta)
		While RDT.Read


			filaTabla = TablaResultados.NewRow

			filaTabla(StringPool.DecodeString(5774)) = RDT(StringPool.DecodeString(7878))
			filaTabla(StringPool.DecodeString(4360)) = RDT(StringPool.DecodeString(7899))
			filaTabla(StringPool.DecodeString(5787)) = RDT(StringPool.DecodeString(7899))
			filaTabla(StringPool.DecodeString(5802)) = IIf(RDT(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), RDT(StringPool.DecodeString(1767)))
			filaTabla(StringPool.DecodeString(5815)) = IIf(RDT(StringPool.DecodeString(7929)).ToString.Length = 0, "", RDT(StringPool.DecodeString(7929)))
			filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(20644)
			filaTabla(StringPool.DecodeString(5868)) = RDT(StringPool.DecodeString(7950))
			filaTabla(StringPool.DecodeString(5881)) = StringPool.DecodeString(20695)
			' Column 4456 holds -1 for both of these negated passes.
			filaTabla(StringPool.DecodeString(4456)) = -1
			' Net and total both carry column 20724 negated, and tax stays 0.
			filaTabla(StringPool.DecodeString(4404)) = -RDT(StringPool.DecodeString(20724))
			filaTabla(StringPool.DecodeString(5894)) = 0
			filaTabla(StringPool.DecodeString(5913)) = -RDT(StringPool.DecodeString(20724))
			filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(20759)
			filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(20764)

			TablaResultados.Rows.Add(filaTabla)

		End While


		' Twin of the previous pass. It keeps the same filters and negated layout, but reads
		' column 21614 and uses its own description and labels.
		consulta = StringPool.DecodeString(20034) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(21475) & IIf(TerminalListado > -1, StringPool.DecodeString(20579) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")
		If IsMigration And tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(18554) & tiendaSel & StringPool.DecodeString(1098)
		consulta = consulta & StringPool.DecodeString(15000)

		RDT = Connection.ConsultaBD_DataTableReader(consulta)
		While RDT.Read


			filaTabla = TablaResultados.NewRow

			filaTabla(StringPool.DecodeString(5774)) = RDT(StringPool.DecodeString(7878))
			filaTabla(StringPool.DecodeString(4360)) = RDT(StringPool.DecodeString(7899))
			filaTabla(StringPool.DecodeString(5787)) = RDT(StringPool.DecodeString(7899))
			filaTabla(StringPool.DecodeString(5802)) = IIf(RDT(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), RDT(StringPool.DecodeString(1767)))
			filaTabla(StringPool.DecodeString(5815)) = IIf(RDT(StringPool.DecodeString(7929)).ToString.Length = 0, "", RDT(StringPool.DecodeString(7929)))
			filaTabla(StringPool.DecodeString(5830)) = StringPool.DecodeString(21534)
			filaTabla(StringPool.DecodeString(5868)) = RDT(StringPool.DecodeString(7950))
			filaTabla(StringPool.DecodeString(5881)) = StringPool.DecodeString(21585)
			filaTabla(StringPool.DecodeString(4456)) = -1
			filaTabla(StringPool.DecodeString(4404)) = -RDT(StringPool.DecodeString(21614))
			filaTabla(StringPool.DecodeString(5894)) = 0
			filaTabla(StringPool.DecodeString(5913)) = -RDT(StringPool.DecodeString(21614))
			filaTabla(StringPool.DecodeString(1884)) = StringPool.DecodeString(21649)
			filaTabla(StringPool.DecodeString(1912)) = StringPool.DecodeString(21654)

			TablaResultados.Rows.Add(filaTabla)

		End While

		'GRABAMOS TODO EN LA TABLA DEL INFORME
		Dim mmstot As Integer = dataDiarioComp.Update(TablaResultados)
		' Runs after the Update, so it only changes the stored total, never the report rows. The
		' return totals are added as stored: sales 500 with returns -30 and -10 gives 460.
		ventas_mos = ventas_mos + devo_mos + devo_env

		' Each total is converted to text with the current culture. Replace swaps every occurrence
		' of entry 21792 for entry 4528 (start 1, unlimited count, binary compare) before the text
		' is appended to the statement.
		Dim Result1 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(21725) & Replace(ventas_mos, StringPool.DecodeString(21792), StringPool.DecodeString(4528), 1, -1, CompareMethod.Binary))
		Dim Result2 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(21795) & Replace(ventas_env, StringPool.DecodeString(21792), StringPool.DecodeString(4528), 1, -1, CompareMethod.Binary))
		Dim result3 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(21862) & Replace(tpv_ventas_serv, StringPool.DecodeString(21792), StringPool.DecodeString(4528), 1, -1, CompareMethod.Binary))
		Dim Result4 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(21925) & Replace(tpv_ventas_mos, StringPool.DecodeString(21792), StringPool.DecodeString(4528), 1, -1, CompareMethod.Binary))

		' TOTAL_EFECTIVO is 0 here unless the single-day opening query returned a row.
		BaseDatos.GrabacionBD(StringPool.DecodeString(21988) & Replace(TOTAL_EFECTIVO, StringPool.DecodeString(21792), StringPool.DecodeString(4528), 1, -1, CompareMethod.Binary))
		' The row counter goes through the same text replacement as the monetary totals.
		BaseDatos.GrabacionBD(StringPool.DecodeString(22053) & Replace(raiz, StringPool.DecodeString(21792), StringPool.DecodeString(4528), 1, -1, CompareMethod.Binary))
		Dim result5 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(22118) & Replace(ventas_serv, StringPool.DecodeString(21792), StringPool.DecodeString(4528), 1, -1, CompareMethod.Binary))
		BaseDatos.GrabacionBD(StringPool.DecodeString(22183) & Replace(Total_Tarjetas_mos_serv_env, StringPool.DecodeString(21792), StringPool.DecodeString(4528), 1, -1, CompareMethod.Binary))

		' Header statement built from Emp_Nombre, espacio and both dates in the current culture's
		' short date format.
		Dim resultCabecera As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(1970) & Emp_Nombre & StringPool.DecodeString(2031) & espacio & StringPool.DecodeString(22248) & FromDate.ToShortDateString & StringPool.DecodeString(22313) & ToDate.ToShortDateString & StringPool.DecodeString(7637))

		If IsMigration = True Then
			' The shop code is added only when IsMigration is set, inserted directly into the
			' statement text.
			Dim resultado As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(2282) & tiendaSel & StringPool.DecodeString(1098))
		End If

		Dim Coincidencia As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(22378))

		' Reset drops both rows and columns, so the next Fill rebuilds the schema from the second
		' source. Without it, the table would keep the report's columns and the rows below would
		' not match.
		TablaResultados.Reset()
		dataDiarioComp = New OleDbDataAdapter(StringPool.DecodeString(22429), ConexionOleDb)
		' A fresh command builder for the new adapter, so the INSERT targets the second source's
		' columns.
		objComp1 = New OleDbCommandBuilder(dataDiarioComp)

		dataDiarioComp.InsertCommand = objComp1.GetInsertCommand(True)
		dataDiarioComp.Fill(TablaResultados)

		' Here the shop filter applies whenever tiendaSel is non-empty, not only under IsMigration
		' as in the later report passes.
		consulta = StringPool.DecodeString(22480) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) & IIf(TerminalListado > -1, StringPool.DecodeString(22928) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")
		If tiendaSel <> "" Then consulta = consulta & StringPool.DecodeString(22991) & tiendaSel & StringPool.DecodeString(1098)
		RDT = Connection.ConsultaBD_DataTableReader(consulta)
		' Each row copies four columns (1726, 23030, 23039, 23052) into the second table.
		While RDT.Read
			filaTabla = TablaResultados.NewRow
			filaTabla(StringPool.DecodeString(1944)) = RDT(StringPool.DecodeString(1726))
			filaTabla(StringPool.DecodeString(1957)) = RDT(StringPool.DecodeString(23030))
			filaTabla(StringPool.DecodeString(1754)) = RDT(StringPool.DecodeString(23039))
			filaTabla(StringPool.DecodeString(5802)) = RDT(StringPool.DecodeString(23052))
			TablaResultados.Rows.Add(filaTabla)
		End While

		' Inserts only the rows added since this second Fill, as with the first table.
		Dim mmt As Integer = dataDiarioComp.Update(TablaResultados)


		' Same ProgramType test as the sales passes, plus one more substring (23075).
		If ProgramType = StringPool.DecodeString(8189) Or ProgramType = StringPool.DecodeString(8196) Or ProgramType.Contains(StringPool.DecodeString(8217)) Or ProgramType.Contains(StringPool.DecodeString(8242)) Or ProgramType.Contains(StringPool.DecodeString(8261)) Or ProgramType.Contains(StringPool.DecodeString(8282)) Or ProgramType.Contains(StringPool.DecodeString(23075)) Or ProgramType.Contains(StringPool.DecodeString(8301)) Then
			consulta = StringPool.DecodeString(30837) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637)
			RDT = Connection.ConsultaBD_DataTableReader(consulta)
			While RDT.Read
				Dim comentario As String = ""
				' Here the comment text needs column 24348 non-null and column 24389 above -1. The
				' second loop below checks only for null.
				If Not IsDBNull(RDT(StringPool.DecodeString(24348))) Then
					If RDT(StringPool.DecodeString(24389)) > -1 Then comentario = StringPool.DecodeString(24430) & RDT(StringPool.DecodeString(24348))
				End If
				Dim avisoexcel As String = RDT(StringPool.DecodeString(4282)) & StringPool.DecodeString(4295) & RDT(StringPool.DecodeString(4298))
				' A blank or whitespace-only combination of columns 4282 and 4298 is replaced by
				' StringPool entry 24486.
				If Trim(avisoexcel) = "" Then avisoexcel = StringPool.DecodeString(24486)
				' One statement per row, with the row values, avisoexcel and the comment
				' concatenated straight into the SQL text.
				BaseDatos.GrabacionBD(StringPool.DecodeString(27139) & RDT(StringPool.DecodeString(24761)) & StringPool.DecodeString(27359) & RDT(StringPool.DecodeString(18604)) & StringPool.DecodeString(27359) & avisoexcel & StringPool.DecodeString(24803) & RDT(StringPool.DecodeString(18604)) & StringPool.DecodeString(24840) & RDT(StringPool.DecodeString(15390)) & StringPool.DecodeString(24840) & RDT(StringPool.DecodeString(24847)) & StringPool.DecodeString(24840) & comentario & StringPool.DecodeString(24883))
			End While
			' Second source for the same kind of statement. It differs in fragment 27368 and reads
			' column 27411 in place of 24847.
			consulta = StringPool.DecodeString(26179) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637)
			RDT = Connection.ConsultaBD_DataTableReader(consulta)
			While RDT.Read
				Dim comentario As String = ""
				If Not IsDBNull(RDT(StringPool.DecodeString(24348))) Then comentario = StringPool.DecodeString(24430) & RDT(StringPool.DecodeString(24348))
				Dim avisoexcel As String = RDT(StringPool.DecodeString(4282)) & StringPool.DecodeString(4295) & RDT(StringPool.DecodeString(4298))
				If Trim(avisoexcel) = "" Then avisoexcel = StringPool.DecodeString(24486)
				Dim resullll As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(27139) & RDT(StringPool.DecodeString(24761)) & StringPool.DecodeString(27359) & RDT(StringPool.DecodeString(18604)) & StringPool.DecodeString(27359) & avisoexcel & StringPool.DecodeString(27368) & RDT(StringPool.DecodeString(18604)) & StringPool.DecodeString(24840) & RDT(StringPool.DecodeString(15390)) & StringPool.DecodeString(24840) & RDT(StringPool.DecodeString(27411)) & StringPool.DecodeString(24840) & comentario & StringPool.DecodeString(24883))

			End While
		End If

		' Runs only when Language differs from entry 31787. Each statement stores the value that
		' GetOrCreateValue returns for one named key. The two date entries also append FromDate or
		' ToDate in the short date format.
		If Language <> StringPool.DecodeString(31787) Then
			Dim Result9 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(31808) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(31867)) & StringPool.DecodeString(1098))
			BaseDatos.GrabacionBD(StringPool.DecodeString(31878) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(7899)) & StringPool.DecodeString(1098))
			BaseDatos.GrabacionBD(StringPool.DecodeString(31937) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(31996)) & StringPool.DecodeString(1098))
			Dim result10 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(32011) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32070)) & StringPool.DecodeString(1098))
			Dim Result11 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(32087) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(7950)) & StringPool.DecodeString(1098))
			Dim result12 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(32146) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32205)) & StringPool.DecodeString(1098))
			Dim result13 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(32220) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32279)) & StringPool.DecodeString(1098))
			BaseDatos.GrabacionBD(StringPool.DecodeString(32294) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32353)) & StringPool.DecodeString(1098))
			BaseDatos.GrabacionBD(StringPool.DecodeString(32370) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32429)) & StringPool.DecodeString(1098))
			BaseDatos.GrabacionBD(StringPool.DecodeString(32440) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32499)) & StringPool.DecodeString(1098))
			Dim result16 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(32520) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32579)) & StringPool.DecodeString(1098))
			Dim Result17 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(32614) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32673)) & StringPool.DecodeString(1098))
			Dim resulftgf As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(32702) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32761)) & StringPool.DecodeString(1098))
			Dim resultge As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(32812) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32871)) & StringPool.DecodeString(1098))
			Dim resultfre As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(32916) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32975)) & StringPool.DecodeString(1098))
			Dim resultddfd As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(33020) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(33077)) & StringPool.DecodeString(1098))
			BaseDatos.GrabacionBD(StringPool.DecodeString(33134) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(33191)) & StringPool.DecodeString(1098))
			BaseDatos.GrabacionBD(StringPool.DecodeString(33242) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(33299)) & StringPool.DecodeString(1098))
			Dim result18 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(33340) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(33397)) & StringPool.DecodeString(1098))
			BaseDatos.GrabacionBD(StringPool.DecodeString(33412) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & FromDate.ToShortDateString & StringPool.DecodeString(1098))
			Dim result19 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(33471) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & ToDate.ToShortDateString & StringPool.DecodeString(1098))
			Dim result20 As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(33541) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(33600)) & StringPool.DecodeString(1098))
		End If

	End Sub


End Class
