' Builds a products-sold report by filling a table in the reports database (conexionInformes /
' bdInformes) from several queries on SalesDatabase for the Desde–Hasta range, optionally limited
' to tiendaSel. Three header/line blocks, the third only when List_Completo is set, each read one
' header query into RsAux1 and, per header, one line query into RsAux2. Each line becomes a new
' row in Td_Ped, and a fourth query adds one row per movement. Running totals (Sumas, Base,
' Reg_Cajon) build up across all blocks, and scalar totals are read afterwards. After
' Adaptador.Update inserts every new row at once, the totals, a balance and optional translated
' labels are written to the reports database with individual GrabacionBD statements.
Imports System.Data.OleDb
Imports Resources

Partial Public Class Listados_Ventas
    ''' <summary>
    ''' Works through class-level state (Desde, Hasta, tiendaSel, tipo_Programa, impuestoincluido,
    ''' List_Completo, migracion, idiomaTrad) and both database objects, so those must be set before
    ''' the call. Nothing in Td_Ped reaches the reports database until the single Adaptador.Update
    ''' near the end. An exception in any loop therefore leaves only the statements already run
    ''' through GrabacionBD.
    ''' </summary>
    Public Sub CrearListadoVentasxProductos()
        'Este listado creará una tabla en la BD de informes
        'donde se irán almacenando los productos vendidos.
        Dim sql = ""
        ' RsAux1 is reused for every header query and scalar query, and RsAux2 for each header's
        ' line query.
        Dim RsAux1, RsAux2 As DataTableReader
        ' Only set when Desde equals Hasta. Otherwise it stays 0, which also skips its conditional
        ' write further down.
        Dim Num_Registros As Double = 0
        ' Counts header rows read by the three header loops, not line rows and not movement rows.
        ' For example, 3 headers in the first block and 2 in the second give 5 when List_Completo
        ' is off.
        Dim Reg_Cajon As Long = 0
        ' Sums the raw amount column of every line row, whatever impuestoincluido is, so it does
        ' not always match the base column written to the rows.
        Dim Sumas As Double = 0
        Dim T_dto As Double = 0
        Dim T_portes As Double = 0
        Dim T_modi As Double = 0
        Dim Base As Double = 0
        Dim Tvent As Double = 0
        Dim Pronto_Pago As Double = 0
        Dim Reg As Integer

        'Creacion de la tabla de productos en la base de datos informes
        '----------------------------------------------------------------------------
        bdInformes.GrabacionBD(StringPool.DecodeString(121))
        '----------------------------------------------------------------------------
        Dim Td_Ped As DataTable = New DataTable

        ' The adapter's select defines the columns that Td_Ped gets from Fill, and every
        ' Linea(...) assignment below must name one of those columns.
        Dim Adaptador As OleDbDataAdapter = New OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)

        Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(Adaptador)
        ' The command builder derives the INSERT from the adapter's select. Passing True makes the
        ' parameter names come from the column names. Only rows added with NewRow/Rows.Add are in
        ' the Added state, so Update inserts just those rows.
        Adaptador.InsertCommand = cb.GetInsertCommand(True)
        Dim Filas = Adaptador.Fill(Td_Ped)

        ' The single-day count is only queried when the range is one day, and its first row's
        ' column becomes Num_Registros.
        If Desde = Hasta Then
            sql = StringPool.DecodeString(5224) & Format(Desde, _dateFormat) & StringPool.DecodeString(80365) & tiendaSel & StringPool.DecodeString(1098)
            RsAux1 = SalesDatabase.ConsultaBD_DataTableReader(sql)
            If RsAux1.Read Then
                Num_Registros = RsAux1(StringPool.DecodeString(5958))
            End If
        End If

        ' First header query, built from the formatted range plus pooled fragments; the store
        ' filter is appended only when tiendaSel is not empty.
        sql = StringPool.DecodeString(126965) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)

        If tiendaSel <> "" Then sql = sql & StringPool.DecodeString(7640) & tiendaSel & StringPool.DecodeString(120984) & tiendaSel & StringPool.DecodeString(121045) & tiendaSel & StringPool.DecodeString(40483)
        sql = sql & StringPool.DecodeString(7778)

        RsAux1 = SalesDatabase.ConsultaBD_DataTableReader(sql)
        Dim Saldo As Double
        Dim Linea As DataRow
        Dim Devuelto As String
        Dim Importe As Double
        ' For each header, the line query is built from that header's key column, read and closed
        ' before the next header is read. One RsAux2 is therefore open at a time.
        Do While RsAux1.Read
            ' Counted per header read, even when its line query returns no rows.
            Reg_Cajon = Reg_Cajon + 1

            sql = StringPool.DecodeString(127927)
            ' When tipo_Programa contains any of the four pooled markers, an extra fragment goes
            ' into the line query. The same test later decides whether one more column is copied
            ' and how Base is computed.
            If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then sql = sql & StringPool.DecodeString(128556)
            sql = sql & StringPool.DecodeString(128641) & RsAux1(StringPool.DecodeString(8320)) & StringPool.DecodeString(128997)
            If tiendaSel <> "" Then sql = sql & StringPool.DecodeString(129044) & tiendaSel & StringPool.DecodeString(1098)

            ' The same tiendaSel filter is applied again to the lines.
            RsAux2 = SalesDatabase.ConsultaBD_DataTableReader(sql)

            Do While RsAux2.Read
                Linea = Td_Ped.NewRow
                ' Header fields are copied onto every line row, so a header with n lines produces
                ' n rows that share these values.
                Linea(StringPool.DecodeString(5774)) = RsAux1(StringPool.DecodeString(7878))
                Linea(StringPool.DecodeString(4360)) = RsAux1(StringPool.DecodeString(7899))
                Linea(StringPool.DecodeString(5787)) = RsAux1(StringPool.DecodeString(7899))

                ' Under FacturasPeruChile or Doblenumeracion a pooled suffix is appended to the
                ' copied header field. This block always uses one suffix, while the second block
                ' picks between two.
                If FacturasPeruChile Or Doblenumeracion Then Linea(StringPool.DecodeString(5787)) = Linea(StringPool.DecodeString(5787)) & StringPool.DecodeString(129113)
                ' IIf evaluates both branches, so reading the column is harmless even when it is
                ' DBNull; a null value becomes "".
                Devuelto = IIf(IsDBNull(RsAux2(StringPool.DecodeString(98809))) = True, "", RsAux2(StringPool.DecodeString(98809)))

                ' When that column is empty, a lookup by the line's id through
                ' DbQueries.GetFirstColumnById is tried first, and then another line column (null
                ' → "") is the fallback. Both results go to the same report column. The id must be
                ' non-null here, because CLng cannot convert DBNull.
                If Devuelto.Length = 0 Then
                    Devuelto = DbQueries.GetFirstColumnById(bd, CLng(RsAux2(StringPool.DecodeString(15234))))
                    If Devuelto.Length > 0 Then
                        Linea(StringPool.DecodeString(129118)) = Devuelto
                    Else
                        Devuelto = IIf(IsDBNull(RsAux2(StringPool.DecodeString(98782))) = True, "", RsAux2(StringPool.DecodeString(98782)))
                        Linea(StringPool.DecodeString(129118)) = Devuelto
                    End If
                Else
                    ' A non-empty value sends a different line column to a different report
                    ' column, so each row fills only one of the two target columns.
                    Linea(StringPool.DecodeString(5802)) = RsAux2(StringPool.DecodeString(129131))
                End If

                Linea(StringPool.DecodeString(37425)) = RsAux2(StringPool.DecodeString(85374))

                Linea(StringPool.DecodeString(1835)) = RsAux2(StringPool.DecodeString(15234))

                ' The extra column is copied only under the same four-marker test used when the
                ' query was built, because the extra fragment is only in the query under that
                ' condition.
                If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                    Linea(StringPool.DecodeString(129156)) = RsAux2(StringPool.DecodeString(15282))
                End If

                Linea(StringPool.DecodeString(84199)) = RsAux2(StringPool.DecodeString(15158))
                Linea(StringPool.DecodeString(5830)) = RsAux2(StringPool.DecodeString(11984))
                Linea(StringPool.DecodeString(5868)) = RsAux2(StringPool.DecodeString(15182))
                ' Set from the header first and then possibly overwritten on the next lines.
                Linea(StringPool.DecodeString(5881)) = RsAux1(StringPool.DecodeString(7967))

                Importe = 0
                If Not IsDBNull(RsAux1(StringPool.DecodeString(66968))) Then Importe = RsAux1(StringPool.DecodeString(66968))
                ' When the header's amount is positive (null counts as 0) and its type column is
                ' greater than -1, the field gets a fixed pooled value instead of the header's
                ' value.
                If Importe > 0 And RsAux1(StringPool.DecodeString(8083)) > -1 Then Linea(StringPool.DecodeString(5881)) = StringPool.DecodeString(8092)
                Linea(StringPool.DecodeString(4456)) = RsAux1(StringPool.DecodeString(8083))
                Linea(StringPool.DecodeString(129171)) = RsAux2(StringPool.DecodeString(15158))
                Linea(StringPool.DecodeString(89357)) = RsAux2(StringPool.DecodeString(84218))

                ' Two tax columns of the line are added together as tax. With impuestoincluido the
                ' line amount already includes tax: an amount of 121 with taxes 21 and 0 gives
                ' base 100, tax 21, total 121.
                If impuestoincluido = True Then
                    Linea(StringPool.DecodeString(4404)) = RsAux2(StringPool.DecodeString(8138)) - (RsAux2(StringPool.DecodeString(8151)) + RsAux2(StringPool.DecodeString(8168)))
                    Linea(StringPool.DecodeString(5894)) = RsAux2(StringPool.DecodeString(8151)) + RsAux2(StringPool.DecodeString(8168))
                    Linea(StringPool.DecodeString(5913)) = RsAux2(StringPool.DecodeString(8138))
                Else
                    ' Without impuestoincluido the amount is the base: an amount of 100 with taxes
                    ' 21 and 0 gives base 100, tax 21, total 121.
                    Linea(StringPool.DecodeString(4404)) = RsAux2(StringPool.DecodeString(8138))
                    Linea(StringPool.DecodeString(5894)) = RsAux2(StringPool.DecodeString(8151)) + RsAux2(StringPool.DecodeString(8168))
                    Linea(StringPool.DecodeString(5913)) = RsAux2(StringPool.DecodeString(8138)) + (RsAux2(StringPool.DecodeString(8151)) + RsAux2(StringPool.DecodeString(8168)))
                End If

                Sumas = Sumas + RsAux2(StringPool.DecodeString(8138))

                ' Under the four-marker test, Base adds a value from
                ' DbQueries.GetNumericValueFiltered for the line id. A pooled default is used when
                ' the filter column is null. The value is multiplied by the multiplier column
                ' copied into two report fields above. For example, a value of 2.5 and a
                ' multiplier of 4 add 10.
                If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                    Base = Base + DbQueries.GetNumericValueFiltered(SalesDatabase, CLng(RsAux2(StringPool.DecodeString(15234))), IIf(IsDBNull(RsAux2(StringPool.DecodeString(15282))) = True, StringPool.DecodeString(15317), RsAux2(StringPool.DecodeString(15282)))) * RsAux2(StringPool.DecodeString(15158))
                Else
                    ' Otherwise a column of the line itself times the same multiplier is added.
                    Base = Base + RsAux2(StringPool.DecodeString(98899)) * RsAux2(StringPool.DecodeString(15158))
                End If

                ' Each block writes its own pair of pooled constants into these two columns, so
                ' rows can be told apart by the block that produced them.
                Linea(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                Linea(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
                ' When the header's type column equals 4, a pooled prefix is put in front of the
                ' field set from the line.
                If RsAux1(StringPool.DecodeString(8083)) = 4 Then Linea(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & RsAux2(StringPool.DecodeString(11984))
                ' The row is only added to Td_Ped in memory; it is inserted later by
                ' Adaptador.Update.
                Td_Ped.Rows.Add(Linea)

            Loop
            ' Closed before the next header is read, since the next iteration assigns a new reader
            ' to RsAux2.
            RsAux2.Close()
        Loop
        RsAux1.Close()

        '-------------------------------------------------------------------------------

        sql = StringPool.DecodeString(129192) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)

        ' The second header/line block has the same structure as the first but uses different
        ' pooled query fragments. Its rows go into the same Td_Ped and add to the same Sumas, Base
        ' and Reg_Cajon.
        If tiendaSel <> "" Then sql = sql & StringPool.DecodeString(130190) & tiendaSel & StringPool.DecodeString(120984) & tiendaSel & StringPool.DecodeString(121045) & tiendaSel & StringPool.DecodeString(40483)
        sql = sql & StringPool.DecodeString(130267)

        RsAux1 = SalesDatabase.ConsultaBD_DataTableReader(sql)
        Dim Linea_No As DataRow
        Dim Devuelto_No As String
        Dim Importe_No As Double
        Do While RsAux1.Read
            Reg_Cajon = Reg_Cajon + 1

            sql = StringPool.DecodeString(130338)
            If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then sql = sql & StringPool.DecodeString(130988)
            sql = sql & StringPool.DecodeString(131077) & RsAux1(StringPool.DecodeString(8320)) & StringPool.DecodeString(128997)
            If tiendaSel <> "" Then sql = sql & StringPool.DecodeString(131441) & tiendaSel & StringPool.DecodeString(1098)

            RsAux2 = SalesDatabase.ConsultaBD_DataTableReader(sql)
            Do While RsAux2.Read
                Linea_No = Td_Ped.NewRow
                Linea_No(StringPool.DecodeString(5774)) = RsAux1(StringPool.DecodeString(7878))
                Linea_No(StringPool.DecodeString(4360)) = RsAux1(StringPool.DecodeString(7899))
                Linea_No(StringPool.DecodeString(5787)) = RsAux1(StringPool.DecodeString(7899))
                ' Unlike the first block, the suffix here depends on which flag is set: one pooled
                ' suffix for FacturasPeruChile, another when only Doblenumeracion is set.
                If FacturasPeruChile Or Doblenumeracion Then Linea_No(StringPool.DecodeString(5787)) = Linea_No(StringPool.DecodeString(5787)) & IIf(FacturasPeruChile, StringPool.DecodeString(131514), StringPool.DecodeString(131519))
                Devuelto_No = IIf(IsDBNull(RsAux2(StringPool.DecodeString(98809))) = True, "", RsAux2(StringPool.DecodeString(98809)))

                If Devuelto_No.Length = 0 Then
                    Devuelto_No = DbQueries.GetFirstColumnById(bd, CLng(RsAux2(StringPool.DecodeString(15234))))
                    If Devuelto_No.Length > 0 Then
                        Linea_No(StringPool.DecodeString(129118)) = Devuelto_No
                    Else
                        Devuelto_No = IIf(IsDBNull(RsAux2(StringPool.DecodeString(98782))) = True, "", RsAux2(StringPool.DecodeString(98782)))
                        Linea_No(StringPool.DecodeString(129118)) = Devuelto_No
                    End If
                Else
                    Linea_No(StringPool.DecodeString(5802)) = RsAux2(StringPool.DecodeString(129131))
                End If

                Linea_No(StringPool.DecodeString(37425)) = RsAux2(StringPool.DecodeString(85374))

                Linea_No(StringPool.DecodeString(1835)) = RsAux2(StringPool.DecodeString(15234))

                If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                    Linea_No(StringPool.DecodeString(129156)) = RsAux2(StringPool.DecodeString(15282))
                End If

                Linea_No(StringPool.DecodeString(84199)) = RsAux2(StringPool.DecodeString(15158))
                Linea_No(StringPool.DecodeString(5830)) = RsAux2(StringPool.DecodeString(11984))
                Linea_No(StringPool.DecodeString(5868)) = RsAux2(StringPool.DecodeString(15182))
                Linea_No(StringPool.DecodeString(5881)) = RsAux1(StringPool.DecodeString(7967))

                Importe_No = 0
                If Not IsDBNull(RsAux1(StringPool.DecodeString(66968))) Then Importe_No = RsAux1(StringPool.DecodeString(66968))
                If Importe_No > 0 And RsAux1(StringPool.DecodeString(8083)) > -1 Then Linea_No(StringPool.DecodeString(5881)) = StringPool.DecodeString(8092)
                Linea_No(StringPool.DecodeString(4456)) = RsAux1(StringPool.DecodeString(8083))
                Linea_No(StringPool.DecodeString(129171)) = RsAux2(StringPool.DecodeString(15158))
                Linea_No(StringPool.DecodeString(89357)) = RsAux2(StringPool.DecodeString(84218))

                If impuestoincluido = True Then
                    Linea_No(StringPool.DecodeString(4404)) = RsAux2(StringPool.DecodeString(8138)) - (RsAux2(StringPool.DecodeString(8151)) + RsAux2(StringPool.DecodeString(8168)))
                    Linea_No(StringPool.DecodeString(5894)) = RsAux2(StringPool.DecodeString(8151)) + RsAux2(StringPool.DecodeString(8168))
                    Linea_No(StringPool.DecodeString(5913)) = RsAux2(StringPool.DecodeString(8138))
                Else
                    Linea_No(StringPool.DecodeString(4404)) = RsAux2(StringPool.DecodeString(8138))
                    Linea_No(StringPool.DecodeString(5894)) = RsAux2(StringPool.DecodeString(8151)) + RsAux2(StringPool.DecodeString(8168))
                    Linea_No(StringPool.DecodeString(5913)) = RsAux2(StringPool.DecodeString(8138)) + (RsAux2(StringPool.DecodeString(8151)) + RsAux2(StringPool.DecodeString(8168)))
                End If

                Sumas = Sumas + RsAux2(StringPool.DecodeString(8138))

                If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                    Base = Base + DbQueries.GetNumericValueFiltered(SalesDatabase, CLng(RsAux2(StringPool.DecodeString(15234))), IIf(IsDBNull(RsAux2(StringPool.DecodeString(15282))) = True, StringPool.DecodeString(15317), RsAux2(StringPool.DecodeString(15282)))) * RsAux2(StringPool.DecodeString(15158))
                Else
                    Base = Base + RsAux2(StringPool.DecodeString(98899)) * RsAux2(StringPool.DecodeString(15158))
                End If

                Linea_No(StringPool.DecodeString(1884)) = StringPool.DecodeString(29035)
                Linea_No(StringPool.DecodeString(1912)) = StringPool.DecodeString(7845)
                If RsAux1(StringPool.DecodeString(8083)) = 4 Then Linea_No(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & RsAux2(StringPool.DecodeString(11984))
                ' Rows from this block carry the same pair of tag constants as the first block.
                Td_Ped.Rows.Add(Linea_No)
            Loop
            RsAux2.Close()
        Loop
        RsAux1.Close()

        Dim LineaFac_No As DataRow
        Dim Devuelto_Fac As String

        ' The third block runs only with List_Completo. It counts its headers in Reg_Cajon and
        ' adds to Sumas and Base like the others, but it does not append any suffix or copy the
        ' extra four-marker column.
        If List_Completo = True Then
            sql = StringPool.DecodeString(131524) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)

            ' Here the store filter embeds tiendaSel three times.
            If tiendaSel <> "" Then sql = sql & StringPool.DecodeString(14844) & tiendaSel & StringPool.DecodeString(14941) & tiendaSel & StringPool.DecodeString(92826) & tiendaSel & StringPool.DecodeString(1098)
            sql = sql & StringPool.DecodeString(15000)

            RsAux1 = SalesDatabase.ConsultaBD_DataTableReader(sql)
            Do While RsAux1.Read
                Reg_Cajon = Reg_Cajon + 1

                sql = StringPool.DecodeString(132780)
                If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then sql = sql & StringPool.DecodeString(133610)
                sql = sql & StringPool.DecodeString(133719) & RsAux1(StringPool.DecodeString(8320)) & StringPool.DecodeString(128997)
                If tiendaSel <> "" Then sql = sql & StringPool.DecodeString(134123) & tiendaSel & StringPool.DecodeString(1098)

                RsAux2 = SalesDatabase.ConsultaBD_DataTableReader(sql)

                Do While RsAux2.Read
                    ' The type-based override on the header field, which the other blocks apply
                    ' when the header amount is positive, is not applied here; the field keeps the
                    ' header value.
                    LineaFac_No = Td_Ped.NewRow
                    LineaFac_No(StringPool.DecodeString(5774)) = RsAux1(StringPool.DecodeString(7878))
                    LineaFac_No(StringPool.DecodeString(4360)) = RsAux1(StringPool.DecodeString(7899))
                    LineaFac_No(StringPool.DecodeString(5787)) = RsAux1(StringPool.DecodeString(7899))
                    LineaFac_No(StringPool.DecodeString(37425)) = RsAux2(StringPool.DecodeString(85374))
                    LineaFac_No(StringPool.DecodeString(1835)) = RsAux2(StringPool.DecodeString(15234))
                    LineaFac_No(StringPool.DecodeString(84199)) = RsAux2(StringPool.DecodeString(15158))
                    LineaFac_No(StringPool.DecodeString(5830)) = RsAux2(StringPool.DecodeString(11984))
                    LineaFac_No(StringPool.DecodeString(5868)) = RsAux2(StringPool.DecodeString(15182))
                    LineaFac_No(StringPool.DecodeString(5881)) = RsAux1(StringPool.DecodeString(7967))
                    LineaFac_No(StringPool.DecodeString(4456)) = RsAux1(StringPool.DecodeString(8083))
                    LineaFac_No(StringPool.DecodeString(129171)) = RsAux2(StringPool.DecodeString(15158))
                    LineaFac_No(StringPool.DecodeString(89357)) = RsAux2(StringPool.DecodeString(84218))

                    ' The same tax split as above: with impuestoincluido the line amount is
                    ' treated as gross, otherwise as net.
                    If impuestoincluido = True Then
                        LineaFac_No(StringPool.DecodeString(4404)) = RsAux2(StringPool.DecodeString(8138)) - (RsAux2(StringPool.DecodeString(8151)) + RsAux2(StringPool.DecodeString(8168)))
                        LineaFac_No(StringPool.DecodeString(5894)) = RsAux2(StringPool.DecodeString(8151)) + RsAux2(StringPool.DecodeString(8168))
                        LineaFac_No(StringPool.DecodeString(5913)) = RsAux2(StringPool.DecodeString(8138))
                    Else
                        LineaFac_No(StringPool.DecodeString(4404)) = RsAux2(StringPool.DecodeString(8138))
                        LineaFac_No(StringPool.DecodeString(5894)) = RsAux2(StringPool.DecodeString(8151)) + RsAux2(StringPool.DecodeString(8168))
                        LineaFac_No(StringPool.DecodeString(5913)) = RsAux2(StringPool.DecodeString(8138)) + (RsAux2(StringPool.DecodeString(8151)) + RsAux2(StringPool.DecodeString(8168)))
                    End If

                    Devuelto_Fac = IIf(IsDBNull(RsAux2(StringPool.DecodeString(98809))) = True, "", RsAux2(StringPool.DecodeString(98809)))

                    If Devuelto_Fac.Length = 0 Then
                        Devuelto_Fac = DbQueries.GetFirstColumnById(bd, CLng(RsAux2(StringPool.DecodeString(15234))))
                        If Devuelto_Fac.Length > 0 Then
                            LineaFac_No(StringPool.DecodeString(129118)) = Devuelto_Fac
                        Else
                            Devuelto_Fac = IIf(IsDBNull(RsAux2(StringPool.DecodeString(98782))) = True, "", RsAux2(StringPool.DecodeString(98782)))
                            LineaFac_No(StringPool.DecodeString(129118)) = Devuelto_Fac
                        End If
                    Else
                        LineaFac_No(StringPool.DecodeString(5802)) = RsAux2(StringPool.DecodeString(129131))
                    End If

                    Sumas = Sumas + RsAux2(StringPool.DecodeString(8138))

                    If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Or tipo_Programa.Contains(StringPool.DecodeString(8301)) Or tipo_Programa.Contains(StringPool.DecodeString(128541)) Then
                        Base = Base + DbQueries.GetNumericValueFiltered(SalesDatabase, CLng(RsAux2(StringPool.DecodeString(15234))), IIf(IsDBNull(RsAux2(StringPool.DecodeString(15282))) = True, StringPool.DecodeString(15317), RsAux2(StringPool.DecodeString(15282)))) * RsAux2(StringPool.DecodeString(15158))
                    Else
                        Base = Base + RsAux2(StringPool.DecodeString(98899)) * RsAux2(StringPool.DecodeString(15158))
                    End If

                    If RsAux1(StringPool.DecodeString(8083)) = 4 Then LineaFac_No(StringPool.DecodeString(5830)) = StringPool.DecodeString(11953) & RsAux2(StringPool.DecodeString(11984))
                    ' This block's rows get their own pair of tag constants.
                    LineaFac_No(StringPool.DecodeString(1884)) = StringPool.DecodeString(15346)
                    LineaFac_No(StringPool.DecodeString(1912)) = StringPool.DecodeString(15349)
                    Td_Ped.Rows.Add(LineaFac_No)
                Loop
                RsAux2.Close()
            Loop
            RsAux1.Close()
        End If

        ' Movement query with no per-header lines. Its store filter is applied only when migracion
        ' is set and tiendaSel is not empty, and these rows do not add to Reg_Cajon, Sumas or
        ' Base.
        sql = StringPool.DecodeString(134216) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(20520)
        If migracion And tiendaSel <> "" Then sql = sql & StringPool.DecodeString(18554) & tiendaSel & StringPool.DecodeString(1098)
        sql = sql & StringPool.DecodeString(15000)

        RsAux1 = SalesDatabase.ConsultaBD_DataTableReader(sql)
        Dim LineaMov As DataRow
        Do While RsAux1.Read
            ' Each movement becomes one row with fixed pooled description fields and an empty
            ' value in the column that the line blocks fill from a line.
            LineaMov = Td_Ped.NewRow
            LineaMov(StringPool.DecodeString(5774)) = RsAux1(StringPool.DecodeString(7878))
            LineaMov(StringPool.DecodeString(4360)) = RsAux1(StringPool.DecodeString(7899))
            LineaMov(StringPool.DecodeString(5787)) = RsAux1(StringPool.DecodeString(7899))
            LineaMov(StringPool.DecodeString(5802)) = ""
            LineaMov(StringPool.DecodeString(5830)) = StringPool.DecodeString(20644)
            LineaMov(StringPool.DecodeString(5868)) = RsAux1(StringPool.DecodeString(7950))
            LineaMov(StringPool.DecodeString(5881)) = StringPool.DecodeString(20695)
            ' A type of -1 never meets the "> -1" test used by the line blocks.
            LineaMov(StringPool.DecodeString(4456)) = -1
            ' The amount is negated and the tax is 0, so base and total are equal: a movement of
            ' 30 gives base -30, tax 0, total -30.
            LineaMov(StringPool.DecodeString(4404)) = -RsAux1(StringPool.DecodeString(20724))
            LineaMov(StringPool.DecodeString(5894)) = 0
            LineaMov(StringPool.DecodeString(5913)) = -RsAux1(StringPool.DecodeString(20724))
            LineaMov(StringPool.DecodeString(1884)) = StringPool.DecodeString(20759)
            LineaMov(StringPool.DecodeString(1912)) = StringPool.DecodeString(20764)
            Td_Ped.Rows.Add(LineaMov)
        Loop

        ' Scalar total for Tvent. A missing row or a null value leaves or sets 0.
        sql = StringPool.DecodeString(94675) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(1036)

        If tiendaSel <> "" Then sql = sql & StringPool.DecodeString(94815) & tiendaSel & StringPool.DecodeString(1098)
        RsAux1 = SalesDatabase.ConsultaBD_DataTableReader(sql)
        If RsAux1.Read Then
            Tvent = IIf(IsDBNull(RsAux1(StringPool.DecodeString(62499))) = True, 0, RsAux1(StringPool.DecodeString(62499)))
        End If
        RsAux1.Close()

        ' Scalar total for T_portes, handled the same way for nulls.
        sql = StringPool.DecodeString(72104) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(7637)

        If tiendaSel <> "" Then sql = sql & StringPool.DecodeString(72229) & tiendaSel & StringPool.DecodeString(1098)

        RsAux1 = SalesDatabase.ConsultaBD_DataTableReader(sql)
        If RsAux1.Read Then
            T_portes = IIf(IsDBNull(RsAux1(StringPool.DecodeString(62499))) = True, 0, RsAux1(StringPool.DecodeString(62499)))
        End If

        ' The second single-day-only total. Over a multi-day range T_modi stays 0 and drops out of
        ' Saldo.
        If Desde = Hasta Then
            sql = StringPool.DecodeString(71985) & Format(Desde, _dateFormat) & StringPool.DecodeString(7637)

            If tiendaSel <> "" Then sql = sql & StringPool.DecodeString(69762) & tiendaSel & StringPool.DecodeString(1098)

            RsAux1 = SalesDatabase.ConsultaBD_DataTableReader(sql)
            If RsAux1.Read Then
                T_modi = IIf(IsDBNull(RsAux1(StringPool.DecodeString(62499))) = True, 0, RsAux1(StringPool.DecodeString(62499)))
            End If
        End If
        '-----------------------------------------------------------------------
        Adaptador.Update(Td_Ped)

        ' Runs after Adaptador.Update, so the detail rows are already inserted. Each numeric total
        ' is turned into text with CStr, which follows the current culture, and one pooled
        ' substring is swapped for another before it is joined into the statement.
        bdInformes.GrabacionBD(StringPool.DecodeString(21795) & Replace(CStr(Sumas), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))

        ' The return value of GrabacionBD is stored in Reg but not read between calls.
        Reg = bdInformes.GrabacionBD(StringPool.DecodeString(21988) & Replace(CStr(Num_Registros), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))

        ' Reg_Cajon is a Long, but it goes through the same CStr/Replace conversion as the Double
        ' totals.
        bdInformes.GrabacionBD(StringPool.DecodeString(22053) & Replace(CStr(Reg_Cajon), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))

        Reg = bdInformes.GrabacionBD(StringPool.DecodeString(22118) & Replace(CStr(T_portes), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))

        bdInformes.GrabacionBD(StringPool.DecodeString(21862) & Replace(CStr(Base), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))

        Reg = bdInformes.GrabacionBD(StringPool.DecodeString(22183) & Replace(CStr(Tvent), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))

        ' Writes the company name, espacio and both range ends. ToShortDateString uses the current
        ' culture's short date pattern.
        Reg = bdInformes.GrabacionBD(StringPool.DecodeString(1970) & Emp_Nombre & StringPool.DecodeString(2031) & espacio & StringPool.DecodeString(22248) & Desde.ToShortDateString() & StringPool.DecodeString(22313) & Hasta.ToShortDateString() & StringPool.DecodeString(7637))

        ' With migracion, tiendaSel is written to the reports database as well.
        If migracion = True Then
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(2282) & tiendaSel & StringPool.DecodeString(1098))
        End If

        ' The T_dto query runs after the other totals have been written, so T_dto is only known
        ' for Saldo and its own conditional write below.
        sql = StringPool.DecodeString(61315) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(61709)

        ' The store filter here embeds tiendaSel twice.
        If tiendaSel <> "" Then sql = sql & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(16924) & tiendaSel & StringPool.DecodeString(1098)

        RsAux1 = SalesDatabase.ConsultaBD_DataTableReader(sql)
        If RsAux1.Read Then
            T_dto = IIf(IsDBNull(RsAux1(StringPool.DecodeString(61776))) = True, 0, RsAux1(StringPool.DecodeString(61776)))
        End If

        ' A standalone pooled statement on the reports database, run before the balance lines are
        ' written.
        Reg = bdInformes.GrabacionBD(StringPool.DecodeString(96030))

        ' Saldo = -T_dto - T_portes + Num_Registros + Pronto_Pago - T_modi + Tvent. For example,
        ' Num_Registros 50, Tvent 200, T_dto 10, T_portes 5 and T_modi 0 give 235.
        Saldo = -T_dto - T_portes + Num_Registros + Pronto_Pago - T_modi + Tvent

        ' Each component is written only when it is positive. The terms that add to Saldo
        ' (Pronto_Pago, Tvent, Num_Registros) use one pooled prefix, and the terms that subtract
        ' (T_dto, T_portes, T_modi) use another. Each also has its own pooled trailing fragment.
        If Pronto_Pago > 0 Then bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(CStr(Pronto_Pago), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63661))
        If T_dto > 0 Then bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(CStr(T_dto), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63372))
        If T_portes > 0 Then
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(CStr(T_portes), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63419))
        End If
        If Tvent > 0 Then
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(CStr(Tvent), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63561))
        End If
        ' Because Num_Registros is only set on single-day ranges, this line is never written for
        ' multi-day ranges.
        If Num_Registros > 0 Then
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(63458) & Replace(CStr(Num_Registros), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63626))
        End If
        If T_modi > 0 Then
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(63149) & Replace(CStr(T_modi), StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63710))
        End If

        ' Saldo is written unconditionally, even when it is zero or negative.
        bdInformes.GrabacionBD(StringPool.DecodeString(63755) & Replace(CStr(Saldo), StringPool.DecodeString(21792), StringPool.DecodeString(4528)))

        ' When idiomaTrad differs from the pooled value, 27 statements write values obtained
        ' through DbQueries.GetOrCreateValue on SalesDatabase, one pooled key each, into the
        ' reports database.
        If idiomaTrad <> StringPool.DecodeString(31787) Then
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(126262) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31867)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(126321) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7899)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(32520) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(134374)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(126380) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32070)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(126439) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7950)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(32614) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32205)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(32702) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32279)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(32812) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32353)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(32916) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32429)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(32440) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32499)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(134401) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(74483)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(31878) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32579)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(31937) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32673)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(32011) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32761)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(32087) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32975)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(32146) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33077)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(32220) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33191)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(32294) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33397)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(32370) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(82141)) & StringPool.DecodeString(1098))
            ' These two label statements also append Desde and Hasta respectively, in short date
            ' format, after the value returned for their key.
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(33412) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & Desde.ToShortDateString() & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(33471) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & Hasta.ToShortDateString() & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(82168) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(134460)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(33541) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(119085)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(126634) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(126752)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(126693) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(134569)) & StringPool.DecodeString(1098))
            Reg = bdInformes.GrabacionBD(StringPool.DecodeString(126799) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(134596)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(126875) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(134613)) & StringPool.DecodeString(1098))
        End If

    End Sub

End Class
