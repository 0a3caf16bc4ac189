' Fills the consumption grid of the client history form with the selected client's records between
' the two date pickers, appending rows from several queries in a fixed order. When the database
' name matches one configured value and a local file exists, two queries are first run through an
' OleDb connection to that file. The form's main database then supplies the ordinary rows, rows
' tinted light blue, rows tinted yellow and, for some database names, rows tinted light green.
' Every query is built by joining string-table fragments with the client id and both dates
' formatted with the form's date format. The tint marks which query produced a row, and this stays
' true after the final sort.
Imports Utilidades
Imports App.Reports

Imports System.IO
Imports System.Data.OleDb

Partial Public Class frmHistorial
    Inherits System.Windows.Forms.Form

#Region "Parcela Atributos"



#Region "Rellenar grid (acompañamientos/consumo)"

    Private Sub LoadConsumoHistory()
        ' This is set again on every load from a flag constant, before any query runs.
        _isCajaView = IntConstants.GetValue(5760) <> 0

        Dim ssql As String = ""
        Dim substring As String = ""

        Dim sqlCliente As DataTableReader

        Dim i As Integer

        '---

        If gridConsumo.Rows.Count > IntConstants.GetValue(5764) Then
            ' The grid is only cleared when its row count is above a constant threshold. Otherwise
            ' the rows added below are appended to the rows already there.
            gridConsumo.Rows.Clear()
        End If

        ' The visibility of this column is decided once per load from a flag, whatever the queries
        ' return.
        gridConsumo.Columns(StringTable.GetString(25133)).Visible = IntConstants.GetValue(5768) <> 0

        ' The external source is read only when the database name equals this exact value. Other
        ' names skip straight to the main database queries.
        If _databaseName = StringTable.GetString(25154) Then

            Dim fichero As String = StringTable.GetString(25161)

            ' The file path is the startup folder, a separator fragment and the file name. If the
            ' file is missing, both external queries are silently skipped.
            If File.Exists(Application.StartupPath & StringTable.GetString(21443) & fichero) Then

                ' The connection string wraps the same full path between a provider prefix and a
                ' suffix from the string table.
                Dim cadenaConexion As String = StringTable.GetString(197) & Application.StartupPath & StringTable.GetString(21443) & fichero & StringTable.GetString(25176)
                Dim conexion As New OleDbConnection(cadenaConexion)
                ' Open is called only when the state equals the configured value, so a new
                ' connection in any other state is used as it is.
                If conexion.State = IntConstants.GetValue(5804) Then
                    conexion.Open()
                End If
                ' The wrapper exposes the same query method as the main database, so both external
                ' queries go through this connection.
                Dim conexionBD As New ConexionBD(conexion)

                ' The client id is joined as text and both dates are formatted with _dateFormat,
                ' so the query receives literal values rather than parameters.
                ssql = StringTable.GetString(25263) & CStr(_clientId) & StringTable.GetString(26201) & Format(cldDesde.Value, _dateFormat) & StringTable.GetString(26298) & Format(cldHasta.Value, _dateFormat) & StringTable.GetString(26313)

                Dim lectorExterno As DataTableReader = conexionBD.ConsultaBD_DataTableReader(ssql)

                ' Each external row becomes one grid row with the same columns the main query
                ' fills. The first cell is set to an empty string, and the date column is
                ' formatted with a fixed pattern.
                Do While lectorExterno.Read

                    i = gridConsumo.Rows.Add

                    gridConsumo.Rows(i).Cells(StringTable.GetString(26396)).Value = ""
                    gridConsumo.Rows(i).Cells(StringTable.GetString(22705)).Value = lectorExterno(StringTable.GetString(22705))
                    gridConsumo.Rows(i).Cells(StringTable.GetString(4834)).Value = Format(lectorExterno(StringTable.GetString(4808)), StringTable.GetString(24082))
                    gridConsumo.Rows(i).Cells(StringTable.GetString(22831)).Value = lectorExterno(StringTable.GetString(22822))
                    gridConsumo.Rows(i).Cells(StringTable.GetString(26413)).Value = lectorExterno(StringTable.GetString(22854))
                    gridConsumo.Rows(i).Cells(StringTable.GetString(26444)).Value = lectorExterno(StringTable.GetString(5832))
                    gridConsumo.Rows(i).Cells(StringTable.GetString(22946)).Value = lectorExterno(StringTable.GetString(22946))
                    gridConsumo.Rows(i).Cells(StringTable.GetString(22955)).Value = lectorExterno(StringTable.GetString(22955))
                    gridConsumo.Rows(i).Cells(StringTable.GetString(26471)).Value = lectorExterno(StringTable.GetString(26471))
                    gridConsumo.Rows(i).Cells(StringTable.GetString(26492)).Value = lectorExterno(StringTable.GetString(26492))

                Loop
                ' The reader is closed here because the variable is reused for the second query on
                ' the same connection.
                lectorExterno.Close()

                ' The second external query shares its opening fragment with the yellow
                ' main-database query further down, but its closing fragment differs.
                ssql = StringTable.GetString(26509) & CStr(_clientId) & StringTable.GetString(27623) & Format(cldDesde.Value, _dateFormat) & StringTable.GetString(26298) & Format(cldHasta.Value, _dateFormat) & StringTable.GetString(27744)

                lectorExterno = conexionBD.ConsultaBD_DataTableReader(ssql)

                Do While lectorExterno.Read

                    i = gridConsumo.Rows.Add

                    gridConsumo.Rows(i).Cells(StringTable.GetString(26396)).Value = ""
                    gridConsumo.Rows(i).Cells(StringTable.GetString(22705)).Value = lectorExterno(StringTable.GetString(22705))
                    gridConsumo.Rows(i).Cells(StringTable.GetString(4834)).Value = Format(lectorExterno(StringTable.GetString(4808)), StringTable.GetString(24082))
                    gridConsumo.Rows(i).Cells(StringTable.GetString(22831)).Value = lectorExterno(StringTable.GetString(22822))
                    gridConsumo.Rows(i).Cells(StringTable.GetString(26413)).Value = lectorExterno(StringTable.GetString(22854))
                    gridConsumo.Rows(i).Cells(StringTable.GetString(26444)).Value = lectorExterno(StringTable.GetString(5832))
                    gridConsumo.Rows(i).Cells(StringTable.GetString(22946)).Value = lectorExterno(StringTable.GetString(22946))
                    gridConsumo.Rows(i).Cells(StringTable.GetString(26471)).Value = lectorExterno(StringTable.GetString(26471))
                    gridConsumo.Rows(i).Cells(StringTable.GetString(26492)).Value = lectorExterno(StringTable.GetString(26492))
                    ' Yellow marks rows from this second external query. It sets no value in one
                    ' of the columns filled for the first query's rows.
                    gridConsumo.Rows(i).DefaultCellStyle.BackColor = Color.Yellow

                Loop
                lectorExterno.Close()
                ' The connection is closed only after both readers are closed.
                conexion.Close()

            End If
        End If

        '---------------

        ssql = StringTable.GetString(28140) & CStr(_clientId) & StringTable.GetString(26201) & Format(cldDesde.Value, _dateFormat) & StringTable.GetString(26298) & Format(cldHasta.Value, _dateFormat) & StringTable.GetString(26313)

        ' The ordinary rows come from the form's main database and carry no tint.
        sqlCliente = _database.ConsultaBD_DataTableReader(ssql)

        Do While sqlCliente.Read

            i = gridConsumo.Rows.Add

            gridConsumo.Rows(i).Cells(StringTable.GetString(26396)).Value = ""
            gridConsumo.Rows(i).Cells(StringTable.GetString(22705)).Value = sqlCliente(StringTable.GetString(22705))
            gridConsumo.Rows(i).Cells(StringTable.GetString(4834)).Value = Format(sqlCliente(StringTable.GetString(4808)), StringTable.GetString(24082))
            gridConsumo.Rows(i).Cells(StringTable.GetString(22831)).Value = sqlCliente(StringTable.GetString(22822))
            gridConsumo.Rows(i).Cells(StringTable.GetString(26413)).Value = sqlCliente(StringTable.GetString(22854))

            ' When the flag column equals the configured boolean, a second value is added to the
            ' amount. If that second value is DBNull, a constant is added in its place. For
            ' example, an amount of 10 with an extra value of 2.5 shows 12.5.
            If sqlCliente(StringTable.GetString(29228)) = (IntConstants.GetValue(5904) <> 0) Then
                gridConsumo.Rows(i).Cells(StringTable.GetString(26444)).Value = sqlCliente(StringTable.GetString(5832)) + IIf(IsDBNull(sqlCliente(StringTable.GetString(29261))), IntConstants.GetValue(5912), sqlCliente(StringTable.GetString(29261)))
            Else
                gridConsumo.Rows(i).Cells(StringTable.GetString(26444)).Value = sqlCliente(StringTable.GetString(5832))
            End If

            gridConsumo.Rows(i).Cells(StringTable.GetString(22946)).Value = sqlCliente(StringTable.GetString(22946))
            gridConsumo.Rows(i).Cells(StringTable.GetString(22955)).Value = sqlCliente(StringTable.GetString(22955))
            gridConsumo.Rows(i).Cells(StringTable.GetString(26471)).Value = sqlCliente(StringTable.GetString(26471))
            gridConsumo.Rows(i).Cells(StringTable.GetString(26492)).Value = sqlCliente(StringTable.GetString(26492))

            ' This test on the database name is repeated below to guard the light-green query, so
            ' both features are enabled by the same names.
            If _databaseName.Contains(StringTable.GetString(29278)) Or _databaseName.Contains(StringTable.GetString(29295)) Or _databaseName.Contains(StringTable.GetString(29316)) Or _databaseName.Contains(StringTable.GetString(29323)) Or _databaseName.Contains(StringTable.GetString(29340)) Then
                ' The row id is converted with CLng, so a null or non-numeric id would make this
                ' call throw for that row.
                Dim empleados As String = ObtenerEmpleadosVentasCompartidas(_database, CLng(sqlCliente(StringTable.GetString(22705))), IntConstants.GetValue(5916) <> 0)
                ' The employee list replaces the value already in that column only when its length
                ' is above the constant threshold. Shorter results leave the column as the query
                ' returned it.
                If empleados.Length > IntConstants.GetValue(5920) Then
                    gridConsumo.Rows(i).Cells(StringTable.GetString(26413)).Value = empleados
                End If
            End If

        Loop
        ' The reader must be closed before the variable is reused for the next query.
        sqlCliente.Close()

        ' This runs after the ordinary rows and before the light-blue query, taking a boolean
        ' derived from a flag constant.
        LoadConsumption(IntConstants.GetValue(5924) <> 0)

        '---------------

        ssql = StringTable.GetString(29357) & CStr(_clientId) & StringTable.GetString(30251) & Format(cldDesde.Value, _dateFormat) & StringTable.GetString(26298) & Format(cldHasta.Value, _dateFormat) & StringTable.GetString(30336)

        ' Rows from this query leave the id column blank and put the record's id in a separate
        ' column instead.
        sqlCliente = _database.ConsultaBD_DataTableReader(ssql)

        Do While sqlCliente.Read

            i = gridConsumo.Rows.Add

            gridConsumo.Rows(i).Cells(StringTable.GetString(26396)).Value = ""
            gridConsumo.Rows(i).Cells(StringTable.GetString(22705)).Value = ""
            gridConsumo.Rows(i).Cells(StringTable.GetString(30427)).Value = sqlCliente(StringTable.GetString(22705))
            gridConsumo.Rows(i).Cells(StringTable.GetString(4834)).Value = Format(sqlCliente(StringTable.GetString(4808)), StringTable.GetString(24082))
            ' The description and one other column get fixed texts rather than query values, and
            ' the last column gets a constant.
            gridConsumo.Rows(i).Cells(StringTable.GetString(22831)).Value = StringTable.GetString(30448)
            gridConsumo.Rows(i).Cells(StringTable.GetString(26413)).Value = sqlCliente(StringTable.GetString(22854))
            gridConsumo.Rows(i).Cells(StringTable.GetString(26444)).Value = sqlCliente(StringTable.GetString(5832))
            gridConsumo.Rows(i).Cells(StringTable.GetString(22946)).Value = sqlCliente(StringTable.GetString(22946))
            gridConsumo.Rows(i).Cells(StringTable.GetString(26471)).Value = StringTable.GetString(30477)
            gridConsumo.Rows(i).Cells(StringTable.GetString(26492)).Value = IntConstants.GetValue(5960)
            gridConsumo.Rows(i).DefaultCellStyle.BackColor = Color.LightBlue

        Loop
        sqlCliente.Close()

        '---------------

        ssql = StringTable.GetString(26509) & CStr(_clientId) & StringTable.GetString(27623) & Format(cldDesde.Value, _dateFormat) & StringTable.GetString(26298) & Format(cldHasta.Value, _dateFormat) & StringTable.GetString(30480)

        ' This query joins the same client and date range with its own closing fragment, and its
        ' rows are tinted yellow like the second external query's rows.
        sqlCliente = _database.ConsultaBD_DataTableReader(ssql)

        Do While sqlCliente.Read

            i = gridConsumo.Rows.Add

            gridConsumo.Rows(i).Cells(StringTable.GetString(26396)).Value = ""
            gridConsumo.Rows(i).Cells(StringTable.GetString(22705)).Value = sqlCliente(StringTable.GetString(22705))
            gridConsumo.Rows(i).Cells(StringTable.GetString(4834)).Value = Format(sqlCliente(StringTable.GetString(4808)), StringTable.GetString(24082))
            gridConsumo.Rows(i).Cells(StringTable.GetString(22831)).Value = sqlCliente(StringTable.GetString(22822))
            gridConsumo.Rows(i).Cells(StringTable.GetString(26413)).Value = sqlCliente(StringTable.GetString(22854))
            gridConsumo.Rows(i).Cells(StringTable.GetString(26444)).Value = sqlCliente(StringTable.GetString(5832))
            gridConsumo.Rows(i).Cells(StringTable.GetString(22946)).Value = sqlCliente(StringTable.GetString(22946))
            gridConsumo.Rows(i).Cells(StringTable.GetString(26471)).Value = sqlCliente(StringTable.GetString(26471))
            gridConsumo.Rows(i).Cells(StringTable.GetString(26492)).Value = sqlCliente(StringTable.GetString(26492))
            gridConsumo.Rows(i).DefaultCellStyle.BackColor = Color.Yellow

        Loop
        sqlCliente.Close()

        ' The light-green rows and the sort both run only for databases whose names contain one of
        ' these fragments. For all other databases, rows stay in the order they were appended.
        If _databaseName.Contains(StringTable.GetString(29278)) Or _databaseName.Contains(StringTable.GetString(29295)) Or _databaseName.Contains(StringTable.GetString(29316)) Or _databaseName.Contains(StringTable.GetString(29323)) Or _databaseName.Contains(StringTable.GetString(29340)) Then

            ' Two fragments are appended to finish the query. The second one is added on its own
            ' after the date range.
            ssql = StringTable.GetString(30760) & CStr(_clientId) & StringTable.GetString(32450) & Format(cldDesde.Value, _dateFormat) & StringTable.GetString(26298) & Format(cldHasta.Value, _dateFormat) & StringTable.GetString(32545)
            ssql = ssql & StringTable.GetString(32548)

            ' Each resulting row has its id cell blanked. A different field goes into its own
            ' column, and the description is built from two fields joined with fixed fragments.
            sqlCliente = _database.ConsultaBD_DataTableReader(ssql)

            Do While sqlCliente.Read

                i = gridConsumo.Rows.Add

                gridConsumo.Rows(i).Cells(StringTable.GetString(26396)).Value = ""
                gridConsumo.Rows(i).Cells(StringTable.GetString(22705)).Value = ""
                gridConsumo.Rows(i).Cells(StringTable.GetString(32625)).Value = sqlCliente(StringTable.GetString(5250))
                gridConsumo.Rows(i).Cells(StringTable.GetString(4834)).Value = Format(sqlCliente(StringTable.GetString(4808)), StringTable.GetString(24082))
                gridConsumo.Rows(i).Cells(StringTable.GetString(22831)).Value = StringTable.GetString(32646) & sqlCliente(StringTable.GetString(32669)) & StringTable.GetString(32686) & sqlCliente(StringTable.GetString(22822))
                gridConsumo.Rows(i).Cells(StringTable.GetString(26413)).Value = sqlCliente(StringTable.GetString(22854))
                gridConsumo.Rows(i).Cells(StringTable.GetString(26444)).Value = sqlCliente(StringTable.GetString(5832))
                gridConsumo.Rows(i).Cells(StringTable.GetString(22946)).Value = sqlCliente(StringTable.GetString(22946))
                gridConsumo.Rows(i).Cells(StringTable.GetString(22955)).Value = ""
                gridConsumo.Rows(i).Cells(StringTable.GetString(26471)).Value = sqlCliente(StringTable.GetString(26471))
                gridConsumo.Rows(i).Cells(StringTable.GetString(26492)).Value = sqlCliente(StringTable.GetString(26492))
                gridConsumo.Rows(i).DefaultCellStyle.BackColor = Color.LightGreen
                ' This visibility change sits inside the loop, so it only takes effect when the
                ' query returns at least one row.
                gridConsumo.Columns(StringTable.GetString(32693)).Visible = IntConstants.GetValue(6028) <> 0

            Loop
            sqlCliente.Close()
            ' The sort reorders every row in the grid, including those from earlier queries, using
            ' RowComparer and a sort order cast from a constant. It runs even when the light-green
            ' query returns no rows.
            gridConsumo.Sort(New RowComparer(CType(IntConstants.GetValue(6032), System.Windows.Forms.SortOrder)))

        End If

    End Sub


#End Region


#End Region


End Class
