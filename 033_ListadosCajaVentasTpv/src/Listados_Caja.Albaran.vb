Imports System.Data.OleDb
Imports Utilidades
Imports Resources

Partial Public Class Listados_Caja

    ''' <summary>
    ''' Runs in one fixed order: detail rows, then scalar figures, then the totals table, then the
    ''' text values. t1 is reused between the two adapters, so the Reset between phases must stay
    ''' before the second Fill.
    ''' </summary>
    Sub CrearListadoAlbaran()
        ' Counts header records read from tpv, not detail lines, so a header with no lines still
        ' adds one.
        Dim cont As Long = 0
        Dim suma_t As Double = 0
        ' tot_eltevel and suma_t only grow inside the matching-line branch below; they stay 0 when
        ' no line matches.
        Dim sql As String = "", tot_eltevel As Double = 0

        Dim reg_ga As Integer = 0, reg_c As Integer = 0, reg_l As Integer = 0

        Dim IdListado As Integer = BaseDatos.GrabacionBD(StringPool.DecodeString(121))

        Dim t1 As New DataTable
        Dim da1 As New OleDbDataAdapter(StringPool.DecodeString(166), ConexionOleDb)
        Dim cb1 As New OleDbCommandBuilder(da1)
        ' The insert command is built from the adapter's select, so Update can write back any row
        ' added to t1. True makes parameter names follow column names.
        da1.InsertCommand = cb1.GetInsertCommand(True)
        ' Rows loaded here are Unchanged, so Update inserts only the rows added in the loop below.
        reg_l = da1.Fill(t1)

        ' The dates are formatted with FormatoFecha and joined straight into the SQL text.
        sql = StringPool.DecodeString(80509) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(81319)
        Dim tpv As DataTableReader = Connection.ConsultaBD_DataTableReader(sql)
        Dim tpv_v As DataTableReader

        Dim f1 As DataRow
        While tpv.Read
            cont += 1
            ' The same ProgramType test picks between two detail queries here and between two cost
            ' lookups below. Or evaluates all three Contains calls every time.
            If ProgramType.Contains(StringPool.DecodeString(8261)) Or ProgramType.Contains(StringPool.DecodeString(8282)) Or ProgramType.Contains(StringPool.DecodeString(8301)) Then
                sql = StringPool.DecodeString(81354) & tpv.Item(StringPool.DecodeString(7899))
            Else
                sql = StringPool.DecodeString(81694) & tpv.Item(StringPool.DecodeString(7899))
            End If

            ' A new reader is opened for each header and replaces the previous one.
            tpv_v = Connection.ConsultaBD_DataTableReader(sql)
            While tpv_v.Read
                f1 = t1.NewRow
                f1.Item(StringPool.DecodeString(5774)) = tpv.Item(StringPool.DecodeString(1726))
                f1.Item(StringPool.DecodeString(4360)) = tpv.Item(StringPool.DecodeString(82048))
                f1.Item(StringPool.DecodeString(5787)) = tpv.Item(StringPool.DecodeString(82048))
                ' A header value that is empty or only spaces after Trim becomes a fixed pooled
                ' text. IIf evaluates both branches before choosing.
                f1.Item(StringPool.DecodeString(5802)) = IIf(tpv.Item(StringPool.DecodeString(1767)).ToString.Trim = "", StringPool.DecodeString(7912), tpv.Item(StringPool.DecodeString(1767)))
                ' Joins two detail values with a pooled separator into one text field.
                f1.Item(StringPool.DecodeString(5830)) = tpv_v(StringPool.DecodeString(15158)) & StringPool.DecodeString(15175) & tpv_v.Item(StringPool.DecodeString(11984))
                f1.Item(StringPool.DecodeString(5868)) = tpv_v(StringPool.DecodeString(15182))
                ' When this detail field is -1, the value just stored is overwritten with the
                ' result of DbQueries.JoinRowValues. That call uses one header field and two
                ' detail fields.
                If tpv_v(StringPool.DecodeString(15211)) = -1 Then f1.Item(StringPool.DecodeString(5868)) = DbQueries.JoinRowValues(Connection, tpv.Item(StringPool.DecodeString(8320)), tpv_v(StringPool.DecodeString(15234)), tpv_v(StringPool.DecodeString(15247)), False)
                f1.Item(StringPool.DecodeString(5881)) = tpv.Item(StringPool.DecodeString(7967))
                f1.Item(StringPool.DecodeString(4456)) = tpv.Item(StringPool.DecodeString(8083))
                ' This field and the next split one amount into two parts that add back to it. For
                ' example, 100 with parts 15 and 5 gives 80 here and 20 below.
                f1.Item(StringPool.DecodeString(4404)) = tpv_v(StringPool.DecodeString(8138)) - (tpv_v(StringPool.DecodeString(8151)) + tpv_v(StringPool.DecodeString(8168)))
                f1.Item(StringPool.DecodeString(5894)) = tpv_v(StringPool.DecodeString(8151)) + tpv_v(StringPool.DecodeString(8168))

                ' Only lines matching this value feed tot_eltevel and suma_t and get the two
                ' extra fields; other lines are stored without them.
                If tpv_v(StringPool.DecodeString(15247)) = StringPool.DecodeString(15279) Then
                    ' Adds the full amount, not the reduced one stored in the row.
                    tot_eltevel += tpv_v(StringPool.DecodeString(8138))
                    If ProgramType.Contains(StringPool.DecodeString(8261)) Or ProgramType.Contains(StringPool.DecodeString(8282)) Or ProgramType.Contains(StringPool.DecodeString(8301)) Then
                        ' A null filter value is replaced by a pooled default before the lookup.
                        ' The looked-up number is multiplied by the detail's quantity field, so
                        ' 2.5 times 4 adds 10.
                        suma_t += DbQueries.GetNumericValueFiltered(Connection, tpv_v(StringPool.DecodeString(15234)), IIf(IsDBNull(tpv_v(StringPool.DecodeString(15282))), StringPool.DecodeString(15317), tpv_v(StringPool.DecodeString(15282)))) * tpv_v(StringPool.DecodeString(15158))
                    Else
                        suma_t += DbQueries.GetDoubleById(Connection, tpv_v(StringPool.DecodeString(15234))) * tpv_v(StringPool.DecodeString(15158))
                    End If
                    f1.Item(StringPool.DecodeString(1884)) = StringPool.DecodeString(82071)
                    f1.Item(StringPool.DecodeString(1912)) = StringPool.DecodeString(82076)
                End If

                ' The row is only added locally; nothing reaches the database until Update.
                t1.Rows.Add(f1)
            End While
        End While

        ' Inserts every row added in the loop in one pass.
        reg_ga = da1.Update(t1)
        ' Replace turns the Double into text using the current culture and swaps one pooled
        ' substring for another before it is appended to the SQL.
        reg_ga = BaseDatos.GrabacionBD(StringPool.DecodeString(21795) & Replace(tot_eltevel, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        BaseDatos.GrabacionBD(StringPool.DecodeString(63755) & Replace(suma_t, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' The header count goes through the same text conversion as the totals.
        reg_ga = BaseDatos.GrabacionBD(StringPool.DecodeString(22053) & Replace(cont, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))
        ' Single quotes in Emp_Nombre are doubled so the SQL string literal stays intact.
        BaseDatos.GrabacionBD(StringPool.DecodeString(1970) & Replace(Emp_Nombre, "'", "''") & StringPool.DecodeString(2031) & espacio & StringPool.DecodeString(22248) & FromDate.ToShortDateString & StringPool.DecodeString(22313) & ToDate.ToShortDateString & StringPool.DecodeString(7637))
        ' The selected shop is stored only in migration mode, with single quotes doubled.
        If IsMigration Then reg_ga = BaseDatos.GrabacionBD(StringPool.DecodeString(2282) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(1098))

        'ahora las tb
        reg_ga = BaseDatos.GrabacionBD(StringPool.DecodeString(22378))
        ' Reset clears both rows and columns, so t1 can take the schema of the second adapter's
        ' table.
        t1.Reset()

        'total ventas
        da1 = New OleDbDataAdapter(StringPool.DecodeString(22429), ConexionOleDb)
        cb1 = New OleDbCommandBuilder(da1)
        da1.InsertCommand = cb1.GetInsertCommand(True)
        da1.Fill(t1)

        ' Reads totals for the same date range as the detail phase.
        sql = StringPool.DecodeString(22480) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637)
        ' An empty tiendaSel leaves out the shop filter, so totals for all shops are loaded.
        If tiendaSel <> "" Then sql = sql & StringPool.DecodeString(22991) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(1098)
        ' tpv is reused for the totals query, so the detail reader from the first phase is no
        ' longer reachable.
        tpv = Connection.ConsultaBD_DataTableReader(sql)
        While tpv.Read
            f1 = t1.NewRow
            f1.Item(StringPool.DecodeString(1944)) = tpv.Item(StringPool.DecodeString(1726))
            f1.Item(StringPool.DecodeString(1957)) = tpv.Item(StringPool.DecodeString(23030))
            f1.Item(StringPool.DecodeString(1754)) = tpv.Item(StringPool.DecodeString(23039))
            f1.Item(StringPool.DecodeString(5802)) = tpv.Item(StringPool.DecodeString(23052))
            t1.Rows.Add(f1)
        End While
        ' Inserts the totals rows loaded from the query.
        da1.Update(t1)

        ' The whole block of text values is skipped when Language equals this pooled value.
        If Language <> StringPool.DecodeString(31787) Then
            ' Each statement appends a value from DbQueries.GetOrCreateValue with single quotes
            ' doubled, so the value can sit inside a SQL string literal.
            BaseDatos.GrabacionBD(StringPool.DecodeString(31808) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(31867)), "'", "''") & StringPool.DecodeString(1098))
            BaseDatos.GrabacionBD(StringPool.DecodeString(31878) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(7899)), "'", "''") & StringPool.DecodeString(1098))
            reg_l = BaseDatos.GrabacionBD(StringPool.DecodeString(31937) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(31996)), "'", "''") & StringPool.DecodeString(1098))
            reg_l = BaseDatos.GrabacionBD(StringPool.DecodeString(32011) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32070)), "'", "''") & StringPool.DecodeString(1098))
            reg_c = BaseDatos.GrabacionBD(StringPool.DecodeString(32087) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(7950)), "'", "''") & StringPool.DecodeString(1098))
            BaseDatos.GrabacionBD(StringPool.DecodeString(32146) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32205)), "'", "''") & StringPool.DecodeString(1098))
            reg_c = BaseDatos.GrabacionBD(StringPool.DecodeString(32220) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32279)), "'", "''") & StringPool.DecodeString(1098))
            reg_l = BaseDatos.GrabacionBD(StringPool.DecodeString(32294) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32353)), "'", "''") & StringPool.DecodeString(1098))
            BaseDatos.GrabacionBD(StringPool.DecodeString(32370) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32429)), "'", "''") & StringPool.DecodeString(1098))
            reg_l = BaseDatos.GrabacionBD(StringPool.DecodeString(32440) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(82095)), "'", "''") & StringPool.DecodeString(1098))
            reg_c = BaseDatos.GrabacionBD(StringPool.DecodeString(32520) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(82110)), "'", "''") & StringPool.DecodeString(1098))
            reg_c = BaseDatos.GrabacionBD(StringPool.DecodeString(32614) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32673)), "'", "''") & StringPool.DecodeString(1098))
            BaseDatos.GrabacionBD(StringPool.DecodeString(32702) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32761)), "'", "''") & StringPool.DecodeString(1098))
            reg_l = BaseDatos.GrabacionBD(StringPool.DecodeString(32812) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(82141)), "'", "''") & StringPool.DecodeString(1098))
            reg_l = BaseDatos.GrabacionBD(StringPool.DecodeString(32916) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32975)), "'", "''") & StringPool.DecodeString(1098))
            reg_l = BaseDatos.GrabacionBD(StringPool.DecodeString(33134) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(33191)), "'", "''") & StringPool.DecodeString(1098))
            ' This statement and the next also append the start or end date in short date form
            ' after a pooled separator.
            reg_l = BaseDatos.GrabacionBD(StringPool.DecodeString(33412) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(24761)), "'", "''") & StringPool.DecodeString(4295) & FromDate.ToShortDateString & StringPool.DecodeString(1098))
            BaseDatos.GrabacionBD(StringPool.DecodeString(33471) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(33530)), "'", "''") & StringPool.DecodeString(4295) & ToDate.ToShortDateString & StringPool.DecodeString(1098))
            ' Uses the same pooled string as the key that is written into the second extra field
            ' of matching detail lines.
            BaseDatos.GrabacionBD(StringPool.DecodeString(82168) & Replace(DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(82076)), "'", "''") & StringPool.DecodeString(1098))
        End If

    End Sub

End Class
