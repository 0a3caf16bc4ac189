' Fills a report table in the reports database from three queries run against the previous
' database over the desde..hasta range. An adapter on conexionInformes supplies the row layout and
' an insert command. Each pass reads rows through a DataTableReader and maps them into new rows of
' one shared DataTable. The third pass negates two amounts. Nothing is written until da.Update
' runs after all passes, and the statements that follow it use Emp_Nombre, espacio, tiendaSel and
' the dates.
Imports System.Data.OleDb
Imports Utilidades
Imports Resources


Partial Public Class Listados_Estadisticas
    '******************************************************************************************
    '* DATOS ESTADISTICAS
    ''' <summary>
    ''' Fills the report table with three passes over the previous database (sales groups, sales,
    ''' returns) for desde..hasta, then inserts the rows and runs follow-up statements on them.
    ''' </summary>
    Public Sub CrearListadoBeneficios()
        ' Runs on the reports database before the adapter fills, so whatever it changes is already
        ' in place when the table's schema and rows are read.
        bdInformes.GrabacionBD(StringPool.DecodeString(38531))
        Dim da As OleDb.OleDbDataAdapter
        Dim dr As DataTableReader
        Dim ds As New DataTable
        ' The columns this select returns define the row layout that all three passes write into.
        da = New OleDb.OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        Dim cb As OleDbCommandBuilder
        cb = New OleDbCommandBuilder(da)
        ' The command builder derives the insert from the adapter's select. That select must name
        ' a single table. Passing True names the parameters after the columns.
        da.InsertCommand = cb.GetInsertCommand(True)
        ' Rows already present load as Unchanged, so the later Update inserts only the rows added
        ' in the passes below.
        Dim NumReg = da.Fill(ds)
        Dim Sql As String = ""
        ' The query is built from pool fragments, with desde and hasta formatted by _dateFormat
        ' and joined by one fragment and closed by another.
        Sql = StringPool.DecodeString(96081) & Format(desde, _dateFormat) & StringPool.DecodeString(1021) & Format(hasta, _dateFormat) & StringPool.DecodeString(7637)
        ' When tipo_Programa contains either marker, a different base query replaces the whole
        ' string. The same test later decides whether each row gets the extra lookup, so both
        ' checks must stay in step.
        If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Then
            Sql = StringPool.DecodeString(97299) & Format(desde, _dateFormat) & StringPool.DecodeString(1021) & Format(hasta, _dateFormat) & StringPool.DecodeString(7637)
        End If
        ' Any value of -1 or lower skips the supplier filter. For example, 12 appends the fragment
        ' followed by "12".
        If codProveedor > -1 Then Sql += StringPool.DecodeString(98601) & codProveedor
        If tiendaSel <> "" Then
            ' Single quotes are doubled, so O'Neil is embedded as O''Neil. The escaped value is
            ' spliced in four times.
            Dim tienda As String = Replace(tiendaSel, "'", "''")
            Sql += StringPool.DecodeString(7640) & tienda & StringPool.DecodeString(66023) & tienda & StringPool.DecodeString(98656) & tienda & StringPool.DecodeString(98717) & tienda & StringPool.DecodeString(1098)
        End If

        ' The reader is taken from bd_anterior, not from the reports connection the adapter uses.
        dr = bd_anterior.ConsultaBD_DataTableReader(Sql)
        While dr.Read()
            Dim row As DataRow
            row = ds.NewRow
            ' This column first takes one source field and is overwritten by a second field only
            ' when that field is neither null nor empty text. An empty string keeps the first
            ' value.
            row(StringPool.DecodeString(1754)) = dr(StringPool.DecodeString(98782))
            If Not IsDBNull(dr(StringPool.DecodeString(98809))) Then
                If dr(StringPool.DecodeString(98809)).ToString.Length > 0 Then
                    row(StringPool.DecodeString(1754)) = dr(StringPool.DecodeString(98809))
                End If
            End If
            row(StringPool.DecodeString(5802)) = dr(StringPool.DecodeString(98834))
            row(StringPool.DecodeString(5830)) = dr(StringPool.DecodeString(98849))
            row(StringPool.DecodeString(4360)) = dr(StringPool.DecodeString(98874))
            row(StringPool.DecodeString(4404)) = dr(StringPool.DecodeString(15158))
            row(StringPool.DecodeString(5894)) = dr(StringPool.DecodeString(98899))
            row(StringPool.DecodeString(5913)) = dr(StringPool.DecodeString(98910))
            row(StringPool.DecodeString(84199)) = dr(StringPool.DecodeString(98933))

            row(StringPool.DecodeString(37484)) = dr(StringPool.DecodeString(98933))
            ' This extra lookup runs per row, so each row of this pass costs one more call to
            ' bd_anterior.
            If ((tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)))) Then
                Dim margen As Double = 0
                ' margen starts at 0 and is handed to GetDescriptionAndAmount together with the
                ' numeric code and the text field. The returned text is the description suffix.
                Dim mar As String = DbQueries.GetDescriptionAndAmount(bd_anterior, CLng(dr(StringPool.DecodeString(98933))), CStr(dr(StringPool.DecodeString(15282))), margen)
                ' The description is rebuilt as the source text, a pool separator, and the
                ' looked-up text.
                row(StringPool.DecodeString(5802)) = dr(StringPool.DecodeString(98834)) & StringPool.DecodeString(4295) & mar
                If Not IsDBNull(dr(StringPool.DecodeString(15282))) Then
                    ' The mapped amount is replaced by margen only when the text field is
                    ' non-empty and differs from one pool value. VB's And evaluates both sides.
                    If dr(StringPool.DecodeString(15282)).ToString.Length > 0 And dr(StringPool.DecodeString(15282)) <> StringPool.DecodeString(15317) Then
                        row(StringPool.DecodeString(5894)) = margen
                    End If
                End If
                ' The key becomes the code joined to the text field. For example, 1520 and "A"
                ' give "1520A", so rows sharing a code but differing in that field stay distinct.
                row(StringPool.DecodeString(37484)) = dr(StringPool.DecodeString(98933)) & dr(StringPool.DecodeString(15282))
            End If
            ds.Rows.Add(row)
        End While

        ' The second pass repeats the same column mapping over another query with the same date,
        ' supplier and store handling.
        Sql = StringPool.DecodeString(98948) & Format(desde, _dateFormat) & StringPool.DecodeString(1021) & Format(hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Then
            Sql = StringPool.DecodeString(100198) & Format(desde, _dateFormat) & StringPool.DecodeString(1021) & Format(hasta, _dateFormat) & StringPool.DecodeString(7637)
        End If
        If codProveedor > -1 Then Sql += StringPool.DecodeString(98601) & codProveedor
        If tiendaSel <> "" Then
            Dim tienda As String = Replace(tiendaSel, "'", "''")
            ' The store filter here uses different fragments from the first pass but the same four
            ' splices of the escaped name.
            Sql += StringPool.DecodeString(11626) & tienda & StringPool.DecodeString(76267) & tienda & StringPool.DecodeString(98656) & tienda & StringPool.DecodeString(98717) & tienda & StringPool.DecodeString(1098)
        End If
        ' The reader variable is reused, and the previous reader is simply replaced.
        dr = bd_anterior.ConsultaBD_DataTableReader(Sql)
        While dr.Read()
            Dim row As DataRow
            row = ds.NewRow
            row(StringPool.DecodeString(1754)) = dr(StringPool.DecodeString(98782))
            If Not IsDBNull(dr(StringPool.DecodeString(98809))) Then
                If dr(StringPool.DecodeString(98809)).ToString.Length > 0 Then
                    row(StringPool.DecodeString(1754)) = dr(StringPool.DecodeString(98809))
                End If
            End If
            row(StringPool.DecodeString(5802)) = dr(StringPool.DecodeString(98834))
            row(StringPool.DecodeString(5830)) = dr(StringPool.DecodeString(98849))
            row(StringPool.DecodeString(4360)) = dr(StringPool.DecodeString(98874))
            row(StringPool.DecodeString(4404)) = dr(StringPool.DecodeString(15158))
            row(StringPool.DecodeString(5894)) = dr(StringPool.DecodeString(98899))
            row(StringPool.DecodeString(5913)) = dr(StringPool.DecodeString(98910))
            row(StringPool.DecodeString(84199)) = dr(StringPool.DecodeString(98933))
            row(StringPool.DecodeString(37484)) = dr(StringPool.DecodeString(98933))

            If ((tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)))) Then
                Dim margen As Double = 0
                Dim mar As String = DbQueries.GetDescriptionAndAmount(bd_anterior, CLng(dr(StringPool.DecodeString(98933))), CStr(dr(StringPool.DecodeString(15282))), margen)
                row(StringPool.DecodeString(5802)) = dr(StringPool.DecodeString(98834)) & StringPool.DecodeString(4295) & mar
                If Not IsDBNull(dr(StringPool.DecodeString(15282))) Then
                    If dr(StringPool.DecodeString(15282)).ToString.Length > 0 And dr(StringPool.DecodeString(15282)) <> StringPool.DecodeString(15317) Then
                        row(StringPool.DecodeString(5894)) = margen
                    End If
                End If
                row(StringPool.DecodeString(37484)) = dr(StringPool.DecodeString(98933)) & dr(StringPool.DecodeString(15282))
            End If

            ds.Rows.Add(row)
        End While

        ' The third pass follows the same pattern, with its own pair of base queries and store
        ' fragments.
        Sql = StringPool.DecodeString(101536) & Format(desde, _dateFormat) & StringPool.DecodeString(1021) & Format(hasta, _dateFormat) & StringPool.DecodeString(7637)
        If tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)) Then
            Sql = StringPool.DecodeString(102722) & Format(desde, _dateFormat) & StringPool.DecodeString(1021) & Format(hasta, _dateFormat) & StringPool.DecodeString(7637)
        End If
        If codProveedor > -1 Then Sql += StringPool.DecodeString(98601) & codProveedor
        If tiendaSel <> "" Then
            Dim tienda As String = Replace(tiendaSel, "'", "''")
            Sql += StringPool.DecodeString(67732) & tienda & StringPool.DecodeString(67801) & tienda & StringPool.DecodeString(98656) & tienda & StringPool.DecodeString(98717) & tienda & StringPool.DecodeString(1098)
        End If
        dr = bd_anterior.ConsultaBD_DataTableReader(Sql)

        While dr.Read()
            Dim row As DataRow
            row = ds.NewRow
            row(StringPool.DecodeString(1754)) = dr(StringPool.DecodeString(98782))
            If Not IsDBNull(dr(StringPool.DecodeString(98809))) Then
                If dr(StringPool.DecodeString(98809)).ToString.Length > 0 Then
                    row(StringPool.DecodeString(1754)) = dr(StringPool.DecodeString(98809))
                End If
            End If
            row(StringPool.DecodeString(5802)) = dr(StringPool.DecodeString(98834))
            row(StringPool.DecodeString(5830)) = dr(StringPool.DecodeString(98849))
            row(StringPool.DecodeString(4360)) = dr(StringPool.DecodeString(98874))
            ' This amount and the one two lines below are stored negated, so a source value of 3
            ' becomes -3. Adding rows from all passes then offsets this pass against the others.
            row(StringPool.DecodeString(4404)) = -dr(StringPool.DecodeString(15158))
            row(StringPool.DecodeString(5894)) = dr(StringPool.DecodeString(98899))
            row(StringPool.DecodeString(5913)) = -dr(StringPool.DecodeString(98910))
            row(StringPool.DecodeString(84199)) = dr(StringPool.DecodeString(98933))
            row(StringPool.DecodeString(37484)) = dr(StringPool.DecodeString(98933))

            ' The lookup and key rules match the first two passes exactly, so any change to one
            ' pass must be repeated in all three.
            If ((tipo_Programa.Contains(StringPool.DecodeString(8261)) Or tipo_Programa.Contains(StringPool.DecodeString(8282)))) Then
                Dim margen As Double = 0
                Dim mar As String = DbQueries.GetDescriptionAndAmount(bd_anterior, CLng(dr(StringPool.DecodeString(98933))), CStr(dr(StringPool.DecodeString(15282))), margen)
                row(StringPool.DecodeString(5802)) = dr(StringPool.DecodeString(98834)) & StringPool.DecodeString(4295) & mar
                If Not IsDBNull(dr(StringPool.DecodeString(15282))) Then
                    If dr(StringPool.DecodeString(15282)).ToString.Length > 0 And dr(StringPool.DecodeString(15282)) <> StringPool.DecodeString(15317) Then
                        row(StringPool.DecodeString(5894)) = margen
                    End If
                End If
                row(StringPool.DecodeString(37484)) = dr(StringPool.DecodeString(98933)) & dr(StringPool.DecodeString(15282))
            End If
            ds.Rows.Add(row)
        End While
        '*********************
        Dim num As Integer = da.Update(ds)
        ' Runs only after the added rows have been inserted by Update. Emp_Nombre and espacio are
        ' quote-doubled the same way as the store name.
        bdInformes.GrabacionBD(StringPool.DecodeString(37763) & Replace(Emp_Nombre, "'", "''") & StringPool.DecodeString(103988) & Replace(espacio, "'", "''") & StringPool.DecodeString(1098))
        ' The store statement runs only when migracion is set, and it uses the same quote
        ' doubling.
        If migracion = True Then
            bdInformes.GrabacionBD(StringPool.DecodeString(70749) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(1098))
        End If
        ' Unlike the queries, these dates use ToShortDateString, which follows the current culture
        ' rather than _dateFormat. num is overwritten with this statement's result.
        num = bdInformes.GrabacionBD(StringPool.DecodeString(104013) & desde.ToShortDateString() & StringPool.DecodeString(22313) & hasta.ToShortDateString() & StringPool.DecodeString(7637))

    End Sub

End Class
