' Fills the chart results table with amounts for EmpleadoSeleccionado, either per day of month Mes
' or per month of Anio, and then writes the chart header and title. LoadSingleEmployeeSalesData
' builds one DataTable from the adapter's SELECT and, in day mode, seeds it with one empty row per
' day. It then appends query rows from the fich database when EsFechaValida holds and that file
' exists, and always appends query rows from ConexionPrimaria. Each block runs its query for Anio
' and, when AnioComparado is above sinAnio, runs the same text again with the year swapped.
' Nothing reaches the results table until the single adapter Update near the end, and the header
' and title statements run after it, in that order.
Imports System.Data.OleDb
Imports System.IO
Imports Utilidades
Imports Reporting

Partial Public Class GraficosVentasEmpleados
    ''' <summary>
    ''' Reads the class state Mes, Anio, AnioComparado, EsFechaValida, ListaCompleta,
    ''' EmpleadoSeleccionado, TextoCabecera, FechaDesde and FechaHasta, and appends to Titulo. Mes
    ''' above DatosIniciales.sinMes selects day mode; otherwise rows are per month. Each data query
    ''' is joined from resource fragments, with the year, EmpleadoSeleccionado.codigo and the month
    ''' inserted as raw text, so the fragments must form valid SQL in both modes.
    ''' </summary>
    Private Sub LoadSingleEmployeeSalesData()
        ' sql is rebuilt at the start of each block. Each comparison pass depends on sql still
        ' holding the text of the Anio query that ran just before it.
        Dim sql As String = ""
        'Construcción del dataTable
        Dim infoTabla As Integer = ConexionSecundaria.GrabacionBD(My.Resources.Recursos.sqlTablaAsTemporal_Vol)
        Dim dReaderBBDD As DataTableReader
        ' df_Dias collects every row from both databases and both years, and it is written only
        ' once, by Update near the end.
        Dim df_Dias As New DataTable
        ' The insert command is derived from this SELECT, so the columns named by campoNumerico,
        ' campoLeyenda and campoFecha must belong to the single table that the SELECT reads.
        Dim dadp As OleDbDataAdapter = New OleDbDataAdapter(My.Resources.Recursos.sqlTablaAsTemporalLEEResultados, ReportQueries.SecondaryConnection)
        Dim cbDias As OleDbCommandBuilder = New OleDbCommandBuilder(dadp)
        ' Only an insert command is set, because every row this method writes is new. Parameters
        ' are named after the columns only when tipoBDD equals AccesoBD.tipoAccesoBDD.Windows;
        ' otherwise the builder keeps its default parameter naming.
        dadp.InsertCommand = cbDias.GetInsertCommand(tipoBDD = AccesoBD.tipoAccesoBDD.Windows)

        ' Fill gives df_Dias its columns so that NewRow can set them by name. Any rows Fill loads
        ' are in the Unchanged state, so Update does not write them again.
        dadp.Fill(df_Dias)

        ' In day mode the table is seeded before any query with one row per day of the month, each
        ' holding DatosIniciales.sinValor, so every day has a row even when no query returns it.
        ' Seed rows are built for Anio only, never for AnioComparado.
        If Mes > DatosIniciales.sinMes Then
            ' Mes must be a real month here: the DateTime constructor throws
            ' ArgumentOutOfRangeException for a month outside 1 to 12, or when primerDía is not a
            ' valid day of that month.
            Dim dt As DateTime = New DateTime(Anio, Mes, DatosIniciales.primerDía)
            ' The loop ends at the first date outside Mes. Each step adds DatosIniciales.santa
            ' days, so that value must be positive for the loop to finish.
            While (dt.Month = Mes)
                Dim dr As DataRow
                dr = df_Dias.NewRow()
                dr(DatosIniciales.campoNumerico) = DatosIniciales.sinValor
                ' The legend uses LenguajeVentas.FormatoSimpleNumericoDía, the same format the
                ' query rows use in day mode, so a seed row and a queried row for the same day
                ' share a legend.
                dr(DatosIniciales.campoLeyenda) = Format(dt, LenguajeVentas.FormatoSimpleNumericoDía)
                ' campoFecha is the series key: the month name, the date separator, then the year.
                ' Every day-mode row has this shape, with either Anio or AnioComparado as the
                ' year.
                dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(Anio))
                df_Dias.Rows.Add(dr)
                dt = dt.AddDays(DatosIniciales.santa)
            End While
        End If
        ' The fich database is read only when EsFechaValida is set and the file exists. Otherwise
        ' only ConexionPrimaria supplies rows, and no error is raised.
        If EsFechaValida Then
            ' fich is used both in the existence check and in the connection string, so both refer
            ' to the same file.
            Dim fich As String = My.Resources.Recursos.plantillaVentasEmpleados
            'comprobacionPlantilla
            If File.Exists(String.Concat(Application.StartupPath, My.Resources.Recursos.carpetaPlantillas, fich)) Then
                Dim ConeBDjornadas As ConexionBD
                Dim conjornadas As OleDbConnection
                ' The file path sits between two resource fragments as written, with no quoting
                ' added around it.
                Dim cadenaConnjornadas As String = My.Resources.Recursos.AccesoBD_Windows_1 &
                                                   Application.StartupPath &
                                                   My.Resources.Recursos.carpetaPlantillas &
                                                   fich &
                                                   My.Resources.Recursos.AccesoBD_Windows_2
                conjornadas = New OleDbConnection(cadenaConnjornadas)
                ' A newly created OleDbConnection is Closed, so this check always opens it. The
                ' one connection serves every query against fich until Close at the end of this
                ' block.
                If conjornadas.State = ConnectionState.Closed Then
                    conjornadas.Open()
                End If
                ' ConexionBD wraps the open connection, and its ConsultaBD_DataTableReader runs
                ' each query against fich below.
                ConeBDjornadas = New ConexionBD(conjornadas)

                'ventas
                sql = My.Resources.Recursos.sqlTotalVentasDía
                ' Day mode and month mode take different selection fragments. Every later read of
                ' cTfdocumentos relies on the mode chosen here.
                If Mes > DatosIniciales.sinMes Then
                    sql &= My.Resources.Recursos.sqlSeleccionDías
                Else
                    sql &= My.Resources.Recursos.sqlSeleccionMeses
                End If
                ' The year goes in as text after sqlAño, and EmpleadoSeleccionado.codigo follows
                ' sqlPedidos.
                sql = String.Concat(sql, My.Resources.Recursos.sqlAño, CStr(Anio))
                sql = String.Concat(sql, My.Resources.Recursos.sqlPedidos, EmpleadoSeleccionado.codigo)
                ' In day mode the month number sits between sqlExtorno and sqlParentesisCierre; in
                ' month mode sqlExtornoAno ends the query instead.
                If Mes > DatosIniciales.sinMes Then
                    sql = String.Concat(sql, My.Resources.Recursos.sqlExtorno, CStr(Mes), My.Resources.Recursos.sqlParentesisCierre)
                Else
                    sql &= My.Resources.Recursos.sqlExtornoAno
                End If
                ' Each query replaces dReaderBBDD, and the previous reader is dropped without
                ' being reused. An empty result adds no rows, and any seed rows stay as they are.
                dReaderBBDD = ConeBDjornadas.ConsultaBD_DataTableReader(sql)
                While dReaderBBDD.Read()
                    Dim dr As DataRow = df_Dias.NewRow
                    ' FormatNumber rounds the importe column to ReportQueries.StoredNumber
                    ' decimals, with a leading zero, parentheses for negative values and digit
                    ' grouping. It returns text, which the DataTable converts to the type of
                    ' campoNumerico. For example, 1234.5 with two decimals becomes 1,234.50 under
                    ' an en-US culture.
                    dr(DatosIniciales.campoNumerico) = FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                                    ReportQueries.StoredNumber,
                                                                    TriState.True,
                                                                    TriState.True,
                                                                    TriState.True)
                    ' In day mode cTfdocumentos must convert to a Date, which is formatted like
                    ' the seed legend. In month mode it must convert to an Integer month number,
                    ' which FormatMonthName turns into the legend.
                    If Mes > DatosIniciales.sinMes Then
                        Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                        dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                        dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(Anio))
                    Else
                        dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                        ' In month mode campoFecha holds only the year, so the series key is just
                        ' Anio or AnioComparado.
                        dr(DatosIniciales.campoFecha) = Anio
                    End If
                    ' Rows are appended after any seed rows, and no seed row is replaced. A day
                    ' with an amount therefore ends up with both its sinValor row and its amount
                    ' row.
                    df_Dias.Rows.Add(dr)
                End While
                ' The comparison pass runs only when AnioComparado is above
                ' DatosIniciales.sinAnio. It reuses the ventas text just run and replaces every
                ' occurrence of the Anio digits in it with AnioComparado.
                If AnioComparado > DatosIniciales.sinAnio Then
                    sql = sql.Replace(CStr(Anio), CStr(AnioComparado))
                    dReaderBBDD = ConeBDjornadas.ConsultaBD_DataTableReader(sql)
                    While dReaderBBDD.Read()
                        Dim dr As DataRow = df_Dias.NewRow
                        dr(DatosIniciales.campoNumerico) = FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                                        ReportQueries.StoredNumber,
                                                                        TriState.True,
                                                                        TriState.True,
                                                                        TriState.True)
                        If Mes > DatosIniciales.sinMes Then
                            Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                            dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                            ' Comparison rows differ from the first pass only in using
                            ' AnioComparado in campoFecha, which keeps the two periods in separate
                            ' series.
                            dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(AnioComparado))
                        Else
                            dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                            dr(DatosIniciales.campoFecha) = AnioComparado
                        End If
                        df_Dias.Rows.Add(dr)
                    End While
                End If
                ' The ListaCompleta block runs in both databases. Its query is built from its own
                ' resource fragments, so the ventas text no longer sits in sql.
                If ListaCompleta Then
                    sql = My.Resources.Recursos.sqlTotalVentasListaDía
                    If Mes > DatosIniciales.sinMes Then
                        sql &= My.Resources.Recursos.sqlSeleccionDíasLista
                    Else
                        sql &= My.Resources.Recursos.sqlSeleccionMesesLista
                    End If
                    ' These fragments mirror the ventas ones: the year follows sqlAñoLista and
                    ' EmpleadoSeleccionado.codigo follows sqlPedidosLista.
                    sql = String.Concat(sql, My.Resources.Recursos.sqlAñoLista, CStr(Anio))
                    sql = String.Concat(sql, My.Resources.Recursos.sqlPedidosLista, EmpleadoSeleccionado.codigo)
                    If Mes > DatosIniciales.sinMes Then
                        sql = String.Concat(sql, My.Resources.Recursos.sqlExtornoLista, CStr(Mes), My.Resources.Recursos.sqlParentesisCierreLista)
                    Else
                        sql &= My.Resources.Recursos.sqlExtornoAnoLista
                    End If
                    dReaderBBDD = ConeBDjornadas.ConsultaBD_DataTableReader(sql)
                    While dReaderBBDD.Read()
                        Dim dr As DataRow = df_Dias.NewRow
                        dr(DatosIniciales.campoNumerico) = FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                                        ReportQueries.StoredNumber,
                                                                        TriState.True,
                                                                        TriState.True,
                                                                        TriState.True)
                        If Mes > DatosIniciales.sinMes Then
                            Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                            dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                            dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(Anio))
                        Else
                            dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                            dr(DatosIniciales.campoFecha) = Anio
                        End If
                        df_Dias.Rows.Add(dr)
                    End While
                    ' This Replace acts on the ListaCompleta query just built, not on the ventas
                    ' query.
                    If AnioComparado > DatosIniciales.sinAnio Then
                        sql = sql.Replace(CStr(Anio), CStr(AnioComparado))
                        dReaderBBDD = ConeBDjornadas.ConsultaBD_DataTableReader(sql)
                        While dReaderBBDD.Read()
                            Dim dr As DataRow = df_Dias.NewRow
                            dr(DatosIniciales.campoNumerico) = FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                                            ReportQueries.StoredNumber,
                                                                            TriState.True,
                                                                            TriState.True,
                                                                            TriState.True)
                            If Mes > DatosIniciales.sinMes Then
                                Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                                dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                                dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(AnioComparado))
                            Else
                                dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                                dr(DatosIniciales.campoFecha) = AnioComparado
                            End If
                            df_Dias.Rows.Add(dr)
                        End While
                    End If
                End If
                'devoluciones
                sql = My.Resources.Recursos.sqlTotalDevolucionesDía
                ' The devoluciones block has its own fragment set, which ends with
                ' sqlParentesisCierreDevoluciones in day mode or with sqlExtornoAnoDevoluciones in
                ' month mode.
                If Mes > DatosIniciales.sinMes Then
                    sql &= My.Resources.Recursos.sqlSeleccionDíasDevoluciones
                Else
                    sql &= My.Resources.Recursos.sqlSeleccionMesesDevoluciones
                End If
                sql = String.Concat(sql, My.Resources.Recursos.sqlAñoDevoluciones, CStr(Anio))
                sql = String.Concat(sql, My.Resources.Recursos.sqlPedidosDevoluciones, EmpleadoSeleccionado.codigo)
                If Mes > DatosIniciales.sinMes Then
                    sql = String.Concat(sql, My.Resources.Recursos.sqlExtornoDevoluciones, CStr(Mes), My.Resources.Recursos.sqlParentesisCierreDevoluciones)
                Else
                    sql &= My.Resources.Recursos.sqlExtornoAnoDevoluciones
                End If
                dReaderBBDD = ConeBDjornadas.ConsultaBD_DataTableReader(sql)
                While dReaderBBDD.Read()
                    Dim dr As DataRow = df_Dias.NewRow
                    ' CDbl parses the formatted text back into a Double, and the unary minus flips
                    ' its sign. For example, an importe of 7.5 with two decimals formats as 7.50
                    ' and is stored as -7.5.
                    dr(DatosIniciales.campoNumerico) = -CDbl(FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                                          ReportQueries.StoredNumber,
                                                                          TriState.True,
                                                                          TriState.True,
                                                                          TriState.True))
                    If Mes > DatosIniciales.sinMes Then
                        Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                        dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                        dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(Anio))
                    Else
                        dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                        dr(DatosIniciales.campoFecha) = Anio
                    End If
                    df_Dias.Rows.Add(dr)
                End While
                ' The devoluciones comparison pass swaps the year in the devoluciones text built
                ' just above.
                If AnioComparado > DatosIniciales.sinAnio Then
                    sql = sql.Replace(CStr(Anio), CStr(AnioComparado))
                    dReaderBBDD = ConeBDjornadas.ConsultaBD_DataTableReader(sql)
                    While dReaderBBDD.Read()
                        Dim dr As DataRow = df_Dias.NewRow
                        dr(DatosIniciales.campoNumerico) = -CDbl(FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                                              ReportQueries.StoredNumber,
                                                                              TriState.True,
                                                                              TriState.True,
                                                                              TriState.True))
                        If Mes > DatosIniciales.sinMes Then
                            Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                            dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                            dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(AnioComparado))
                        Else
                            dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                            dr(DatosIniciales.campoFecha) = AnioComparado
                        End If
                        df_Dias.Rows.Add(dr)
                    End While
                End If
                'devoluciones por cantidades
                sql = My.Resources.Recursos.sqlTotalVentasDevolucionesCantidadesDía
                ' In day mode the devoluciones por cantidades block reuses the ventas fragments
                ' sqlSeleccionDías, sqlExtorno and sqlParentesisCierre, while its month and year
                ' fragments are its own. Its amounts keep the sign returned by the query, unlike
                ' the devoluciones block.
                If Mes > DatosIniciales.sinMes Then
                    sql &= My.Resources.Recursos.sqlSeleccionDías
                Else
                    sql &= My.Resources.Recursos.sqlSeleccionMesesCantidades
                End If
                ' The year follows sqlAñoCantidades, and EmpleadoSeleccionado.codigo follows
                ' sqlPedidosCantidades.
                sql = String.Concat(sql, My.Resources.Recursos.sqlAñoCantidades, CStr(Anio))
                sql = String.Concat(sql, My.Resources.Recursos.sqlPedidosCantidades, EmpleadoSeleccionado.codigo)
                If Mes > DatosIniciales.sinMes Then
                    ' Here the month and the closing fragment are appended in two steps, which
                    ' gives the same text as a single Concat.
                    sql = String.Concat(sql, My.Resources.Recursos.sqlExtorno, CStr(Mes))
                    sql &= My.Resources.Recursos.sqlParentesisCierre
                Else
                    sql &= My.Resources.Recursos.sqlExtornoAno
                End If
                dReaderBBDD = ConeBDjornadas.ConsultaBD_DataTableReader(sql)
                While dReaderBBDD.Read()
                    Dim dr As DataRow = df_Dias.NewRow
                    dr(DatosIniciales.campoNumerico) = FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                                    ReportQueries.StoredNumber,
                                                                    TriState.True,
                                                                    TriState.True,
                                                                    TriState.True)
                    If Mes > DatosIniciales.sinMes Then
                        Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                        dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                        dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(Anio))
                    Else
                        dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                        dr(DatosIniciales.campoFecha) = Anio
                    End If
                    df_Dias.Rows.Add(dr)
                End While
                If AnioComparado > DatosIniciales.sinAnio Then
                    sql = sql.Replace(CStr(Anio), CStr(AnioComparado))
                    dReaderBBDD = ConeBDjornadas.ConsultaBD_DataTableReader(sql)
                    While dReaderBBDD.Read()
                        Dim dr As DataRow = df_Dias.NewRow
                        dr(DatosIniciales.campoNumerico) = FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                                        ReportQueries.StoredNumber,
                                                                        TriState.True,
                                                                        TriState.True,
                                                                        TriState.True)
                        If Mes > DatosIniciales.sinMes Then
                            Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                            dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                            dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(AnioComparado))
                        Else
                            dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                            dr(DatosIniciales.campoFecha) = AnioComparado
                        End If
                        df_Dias.Rows.Add(dr)
                    End While
                End If
                ' The fich connection is closed only here, after all of its queries. The blocks
                ' below use ConexionPrimaria alone.
                conjornadas.Close()
            End If
        End If
        'ventas
        sql = My.Resources.Recursos.sqlTotalVentasDía
        ' ConexionPrimaria is read every time, whatever EsFechaValida is. Its rows sit beside any
        ' rows from fich and are never merged, so one day or month can end up with several rows
        ' that share campoLeyenda and campoFecha.
        If Mes > DatosIniciales.sinMes Then
            sql &= My.Resources.Recursos.sqlSeleccionDías
        Else
            sql &= My.Resources.Recursos.sqlSeleccionMeses
        End If
        sql = String.Concat(sql, My.Resources.Recursos.sqlAño, CStr(Anio))
        sql = String.Concat(sql, My.Resources.Recursos.sqlPedidos, EmpleadoSeleccionado.codigo)
        If Mes > DatosIniciales.sinMes Then
            sql = String.Concat(sql, My.Resources.Recursos.sqlExtorno, CStr(Mes), My.Resources.Recursos.sqlParentesisCierre)
        Else
            sql &= My.Resources.Recursos.sqlExtornoAno
        End If
        ' This runs the same ventas text that was built for fich, now against ConexionPrimaria.
        dReaderBBDD = ConexionPrimaria.ConsultaBD_DataTableReader(sql)
        While dReaderBBDD.Read()
            Dim dr As DataRow = df_Dias.NewRow
            dr(DatosIniciales.campoNumerico) = FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                            ReportQueries.StoredNumber,
                                                            TriState.True,
                                                            TriState.True,
                                                            TriState.True)
            If Mes > DatosIniciales.sinMes Then
                Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(Anio))
            Else
                dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                dr(DatosIniciales.campoFecha) = Anio
            End If
            df_Dias.Rows.Add(dr)
        End While
        ' The main-database ventas comparison again swaps the year in the text just run.
        If AnioComparado > DatosIniciales.sinAnio Then
            sql = sql.Replace(CStr(Anio), CStr(AnioComparado))
            dReaderBBDD = ConexionPrimaria.ConsultaBD_DataTableReader(sql)
            While dReaderBBDD.Read()
                Dim dr As DataRow = df_Dias.NewRow
                dr(DatosIniciales.campoNumerico) = FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                                ReportQueries.StoredNumber,
                                                                TriState.True,
                                                                TriState.True,
                                                                TriState.True)
                If Mes > DatosIniciales.sinMes Then
                    Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                    dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                    dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(AnioComparado))
                Else
                    dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                    dr(DatosIniciales.campoFecha) = AnioComparado
                End If
                df_Dias.Rows.Add(dr)
            End While
        End If
        'pedidos
        sql = My.Resources.Recursos.sqlTotalPedidosDía
        ' The pedidos block reads only from ConexionPrimaria, since the fich section has no such
        ' query. Here EmpleadoSeleccionado.codigo follows sqlEmpleadoPedidos.
        If Mes > DatosIniciales.sinMes Then
            sql &= My.Resources.Recursos.sqlSeleccionDíasPedidos
        Else
            sql &= My.Resources.Recursos.sqlSeleccionMesesPedidos
        End If
        sql = String.Concat(sql, My.Resources.Recursos.sqlAñoPedidos, CStr(Anio))
        sql = String.Concat(sql, My.Resources.Recursos.sqlEmpleadoPedidos, EmpleadoSeleccionado.codigo)
        If Mes > DatosIniciales.sinMes Then
            sql = String.Concat(sql, My.Resources.Recursos.sqlExtornoPedidos, CStr(Mes), My.Resources.Recursos.sqlParentesisCierrePedidos)
        Else
            sql &= My.Resources.Recursos.sqlExtornoAnoPedidos
        End If
        dReaderBBDD = ConexionPrimaria.ConsultaBD_DataTableReader(sql)
        While dReaderBBDD.Read()
            Dim dr As DataRow = df_Dias.NewRow
            dr(DatosIniciales.campoNumerico) = FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                            ReportQueries.StoredNumber,
                                                            TriState.True,
                                                            TriState.True,
                                                            TriState.True)
            If Mes > DatosIniciales.sinMes Then
                Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(Anio))
            Else
                dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                dr(DatosIniciales.campoFecha) = Anio
            End If
            df_Dias.Rows.Add(dr)
        End While
        ' The pedidos comparison swaps the year in the pedidos text.
        If AnioComparado > DatosIniciales.sinAnio Then
            sql = sql.Replace(CStr(Anio), CStr(AnioComparado))
            dReaderBBDD = ConexionPrimaria.ConsultaBD_DataTableReader(sql)
            While dReaderBBDD.Read()
                Dim dr As DataRow = df_Dias.NewRow
                dr(DatosIniciales.campoNumerico) = FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                                ReportQueries.StoredNumber,
                                                                TriState.True,
                                                                TriState.True,
                                                                TriState.True)
                If Mes > DatosIniciales.sinMes Then
                    Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                    dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                    dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(AnioComparado))
                Else
                    dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                    dr(DatosIniciales.campoFecha) = AnioComparado
                End If
                df_Dias.Rows.Add(dr)
            End While
        End If
        ' This is the same ListaCompleta query as in the fich section, under the same condition,
        ' now run against ConexionPrimaria.
        If ListaCompleta Then
            sql = My.Resources.Recursos.sqlTotalVentasListaDía
            If Mes > DatosIniciales.sinMes Then
                sql &= My.Resources.Recursos.sqlSeleccionDíasLista
            Else
                sql &= My.Resources.Recursos.sqlSeleccionMesesLista
            End If
            sql = String.Concat(sql, My.Resources.Recursos.sqlAñoLista, CStr(Anio))
            sql = String.Concat(sql, My.Resources.Recursos.sqlPedidosLista, EmpleadoSeleccionado.codigo)
            If Mes > DatosIniciales.sinMes Then
                sql = String.Concat(sql, My.Resources.Recursos.sqlExtornoLista, CStr(Mes), My.Resources.Recursos.sqlParentesisCierreLista)
            Else
                sql &= My.Resources.Recursos.sqlExtornoAnoLista
            End If
            dReaderBBDD = ConexionPrimaria.ConsultaBD_DataTableReader(sql)
            While dReaderBBDD.Read()
                Dim dr As DataRow = df_Dias.NewRow
                dr(DatosIniciales.campoNumerico) = FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                                ReportQueries.StoredNumber,
                                                                TriState.True,
                                                                TriState.True,
                                                                TriState.True)
                If Mes > DatosIniciales.sinMes Then
                    Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                    dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                    dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(Anio))
                Else
                    dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                    dr(DatosIniciales.campoFecha) = Anio
                End If
                df_Dias.Rows.Add(dr)
            End While
            If AnioComparado > DatosIniciales.sinAnio Then
                sql = sql.Replace(CStr(Anio), CStr(AnioComparado))
                dReaderBBDD = ConexionPrimaria.ConsultaBD_DataTableReader(sql)
                While dReaderBBDD.Read()
                    Dim dr As DataRow = df_Dias.NewRow
                    dr(DatosIniciales.campoNumerico) = FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                                    ReportQueries.StoredNumber,
                                                                    TriState.True,
                                                                    TriState.True,
                                                                    TriState.True)
                    If Mes > DatosIniciales.sinMes Then
                        Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                        dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                        dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(AnioComparado))
                    Else
                        dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                        dr(DatosIniciales.campoFecha) = AnioComparado
                    End If
                    df_Dias.Rows.Add(dr)
                End While
            End If
        End If
        'devoluciones
        sql = My.Resources.Recursos.sqlTotalDevolucionesDía
        If Mes > DatosIniciales.sinMes Then
            sql &= My.Resources.Recursos.sqlSeleccionDíasDevoluciones
        Else
            sql &= My.Resources.Recursos.sqlSeleccionMesesDevoluciones
        End If
        sql = String.Concat(sql, My.Resources.Recursos.sqlAñoDevoluciones, CStr(Anio))
        sql = String.Concat(sql, My.Resources.Recursos.sqlPedidosDevoluciones, EmpleadoSeleccionado.codigo)
        If Mes > DatosIniciales.sinMes Then
            sql = String.Concat(sql, My.Resources.Recursos.sqlExtornoDevoluciones, CStr(Mes), My.Resources.Recursos.sqlParentesisCierreDevoluciones)
        Else
            sql &= My.Resources.Recursos.sqlExtornoAnoDevoluciones
        End If
        dReaderBBDD = ConexionPrimaria.ConsultaBD_DataTableReader(sql)
        While dReaderBBDD.Read()
            Dim dr As DataRow = df_Dias.NewRow
            ' This is the same sign flip as in the fich devoluciones: the rounded text is parsed
            ' and then negated.
            dr(DatosIniciales.campoNumerico) = -CDbl(FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                                  ReportQueries.StoredNumber,
                                                                  TriState.True,
                                                                  TriState.True,
                                                                  TriState.True))
            If Mes > DatosIniciales.sinMes Then
                Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(Anio))
            Else
                dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                dr(DatosIniciales.campoFecha) = Anio
            End If
            df_Dias.Rows.Add(dr)
        End While
        If AnioComparado > DatosIniciales.sinAnio Then
            sql = sql.Replace(CStr(Anio), CStr(AnioComparado))
            dReaderBBDD = ConexionPrimaria.ConsultaBD_DataTableReader(sql)
            While dReaderBBDD.Read()
                Dim dr As DataRow = df_Dias.NewRow
                dr(DatosIniciales.campoNumerico) = -CDbl(FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                                      ReportQueries.StoredNumber,
                                                                      TriState.True,
                                                                      TriState.True,
                                                                      TriState.True))
                If Mes > DatosIniciales.sinMes Then
                    Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                    dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                    dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(AnioComparado))
                Else
                    dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                    dr(DatosIniciales.campoFecha) = AnioComparado
                End If
                df_Dias.Rows.Add(dr)
            End While
        End If
        'devoluciones por cantidades
        sql = My.Resources.Recursos.sqlTotalVentasDevolucionesCantidadesDía
        If Mes > DatosIniciales.sinMes Then
            sql &= My.Resources.Recursos.sqlSeleccionDías
        Else
            sql &= My.Resources.Recursos.sqlSeleccionMesesCantidades
        End If
        sql = String.Concat(sql, My.Resources.Recursos.sqlAñoCantidades, CStr(Anio))
        sql = String.Concat(sql, My.Resources.Recursos.sqlPedidosCantidades, EmpleadoSeleccionado.codigo)
        If Mes > DatosIniciales.sinMes Then
            sql = String.Concat(sql, My.Resources.Recursos.sqlExtorno, CStr(Mes))
            sql &= My.Resources.Recursos.sqlParentesisCierre
        Else
            sql &= My.Resources.Recursos.sqlExtornoAno
        End If
        dReaderBBDD = ConexionPrimaria.ConsultaBD_DataTableReader(sql)
        While dReaderBBDD.Read()
            Dim dr As DataRow = df_Dias.NewRow
            ' Devoluciones por cantidades from ConexionPrimaria also keep the query's sign.
            dr(DatosIniciales.campoNumerico) = FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                            ReportQueries.StoredNumber,
                                                            TriState.True,
                                                            TriState.True,
                                                            TriState.True)
            If Mes > DatosIniciales.sinMes Then
                Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(Anio))
            Else
                dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                dr(DatosIniciales.campoFecha) = Anio
            End If
            df_Dias.Rows.Add(dr)
        End While
        ' This is the last comparison pass. After it, df_Dias holds every row that Update will
        ' write.
        If AnioComparado > DatosIniciales.sinAnio Then
            sql = sql.Replace(CStr(Anio), CStr(AnioComparado))
            dReaderBBDD = ConexionPrimaria.ConsultaBD_DataTableReader(sql)
            While dReaderBBDD.Read()
                Dim dr As DataRow = df_Dias.NewRow
                dr(DatosIniciales.campoNumerico) = FormatNumber(dReaderBBDD(DatosIniciales.nombreCampoImportes),
                                                                ReportQueries.StoredNumber,
                                                                TriState.True,
                                                                TriState.True,
                                                                TriState.True)
                If Mes > DatosIniciales.sinMes Then
                    Dim cFecha As Date = CDate(dReaderBBDD(My.Resources.Recursos.cTfdocumentos))
                    dr(DatosIniciales.campoLeyenda) = Format(cFecha, LenguajeVentas.FormatoSimpleNumericoDía)
                    dr(DatosIniciales.campoFecha) = String.Concat(ReportQueries.FormatMonthName(Mes), DatosIniciales.formatoSeparadorDParaFechas, CStr(AnioComparado))
                Else
                    dr(DatosIniciales.campoLeyenda) = ReportQueries.FormatMonthName(CInt(dReaderBBDD(My.Resources.Recursos.cTfdocumentos)))
                    dr(DatosIniciales.campoFecha) = AnioComparado
                End If
                df_Dias.Rows.Add(dr)
            End While
        End If
        ' Update sends every row in the Added state through the insert command, both the seed day
        ' rows and all queried rows. nreg is the number of rows inserted.
        Dim nreg As Integer = dadp.Update(df_Dias)

        ' Single quotes in TextoCabecera are doubled so the text stays inside its quoted literal.
        ' FechaDesde and FechaHasta are written with ToShortDateString, which follows the short
        ' date pattern of the current culture.
        ConexionSecundaria.GrabacionBD(My.Resources.Recursos.sqlActualizaCabecera &
                                       Replace(TextoCabecera, "'", "''") &
                                       My.Resources.Recursos.sqlActualizaDesde &
                                       FechaDesde.ToShortDateString() &
                                       My.Resources.Recursos.sqlActualizaHasta &
                                       FechaHasta.ToShortDateString() &
                                       My.Resources.Recursos.sqlActualizaFin)
        'Titulo
        If AnioComparado > DatosIniciales.sinAnio Then
            ' Titulo is appended to, so whatever it held before the call stays at its front. With
            ' a comparison year, the suffix holds only the employee: separadorTitulo, nombre, a
            ' space and a slice of apellidos, then cierreTitulo. The slice is Mid of apellidos,
            ' starting at DatosIniciales.inicioCaracter with DatosIniciales.sinFiltro as its
            ' length argument.
            Titulo &= DatosIniciales.separadorTitulo &
                      EmpleadoSeleccionado.nombre &
                      DatosIniciales.espacio &
                      Mid(EmpleadoSeleccionado.apellidos, DatosIniciales.inicioCaracter, DatosIniciales.sinFiltro) &
                      DatosIniciales.cierreTitulo
        ElseIf Mes > DatosIniciales.sinMes Then
            ' Without a comparison year, day mode appends the name and the slice of apellidos,
            ' followed by separadorTitulo, the month name, the date separator and Anio.
            Titulo &= DatosIniciales.espacio &
                      EmpleadoSeleccionado.nombre &
                      DatosIniciales.espacio &
                      Mid(EmpleadoSeleccionado.apellidos, DatosIniciales.inicioCaracter, DatosIniciales.sinFiltro) &
                      DatosIniciales.separadorTitulo &
                      ReportQueries.FormatMonthName(Mes) &
                      DatosIniciales.formatoSeparadorDParaFechas &
                      CStr(Anio) &
                      DatosIniciales.cierreTitulo
        Else
            ' Month mode appends the name and the slice of apellidos, followed by separadorTitulo
            ' and Anio alone.
            Titulo &= DatosIniciales.espacio &
                      EmpleadoSeleccionado.nombre &
                      DatosIniciales.espacio &
                      Mid(EmpleadoSeleccionado.apellidos, DatosIniciales.inicioCaracter, DatosIniciales.sinFiltro) &
                      DatosIniciales.separadorTitulo &
                      CStr(Anio) &
                      DatosIniciales.cierreTitulo
        End If
        ' The quote doubling applies only to the copy passed into the statement, so Titulo itself
        ' keeps its single quotes. The title statement always runs after the header update above.
        Dim infoTitulo As Integer = ConexionSecundaria.GrabacionBD(String.Concat(My.Resources.Recursos.sqlActualizaTitulo, Titulo.Replace("'", "''"), My.Resources.Recursos.sqlActualizaTituloFin))
    End Sub
End Class
