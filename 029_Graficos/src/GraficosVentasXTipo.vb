' Builds and shows a chart of sales totals by type for one year or one month, with an optional
' second year for comparison. The constructor opens both database connections and reads the two
' signature texts. MostrarReportXTipoVenta creates a second instance, copies the period and
' options into its fields, and runs GenerarReportXTipoVentas on a worker thread while a wait
' window keeps the interface responsive. The worker builds a table of series header rows, sales
' rows, optional cash-list rows and negated return rows, inserts them through a data adapter, and
' logs the operation. The report viewer opens only after the thread has ended.
Imports Utilidades
Imports ConfRegional
Imports Reporting


Public Class GraficosVentasXTipo
    ''' <summary>
    ''' Filled by the constructor from the signature query and left empty when no row or a null
    ''' value comes back. Only firmaEmpresa1 goes into the operation log.
    ''' </summary>
    Private firmaEmpresa1 As String = ""
    Private firmaEmpresa2 As String = ""
    Private ConPrinBD As ConexionBD
    Private ConAlbaranBD As ConexionBD
    Private _migracion As Boolean
    Private conDWbisBD As OleDb.OleDbConnection
    Private _PosEspera As Point
    Private _TamEspera As Size
    Private _Colorear As Colorear
    Private _Redimens As Redimensionar
    Private _Idioma As String
    ''' <summary>
    ''' Worker instance created on each report call. The period and options are set on it before its
    ''' thread starts, so the thread reads only its own fields.
    ''' </summary>
    Private _Grafico As GraficosVentasXTipo
    Private _Thread As System.Threading.Thread
    ''' <summary>
    ''' These period fields are set only through MostrarReportXTipoVenta on the worker instance;
    ''' FechaDesde is always a copy of FechaInicio.
    ''' </summary>
    Private FechaInicio As Date
    Private FechaDesde As Date
    Private AñoInicio As Integer
    Private AñoInicio2 As Integer
    Private MesDesde As Integer
    Private MesHasta As Integer
    Private ListaCompleta As Boolean
    Private titulo As String
    Private _Pantallatactil As Boolean = False
    Private _empleado As Empleado
    ''' <summary>
    ''' Runs one signature query on every construction, including the worker instance made for each
    ''' report. If the query returns no row, both signatures stay empty; a DBNull column gives an
    ''' empty string.
    ''' </summary>
    Public Sub New(_posicionEspera As Point, _tamañoEspera As Size, _idiomaTrad As String, _migracion As Boolean)
        ConPrinBD = New ConexionBD(ReportQueries.PrimaryConnection)
        ConAlbaranBD = New ConexionBD(ReportQueries.SecondaryConnection)
        Me._migracion = _migracion
        conDWbisBD = ReportQueries.PrimaryConnection
        _PosEspera = _posicionEspera
        _TamEspera = _tamañoEspera
        _Colorear = ReportQueries.Coloring
        _Redimens = ReportQueries.Resizer
        _Idioma = _idiomaTrad
        Dim RD As DataTableReader = ConPrinBD.ConsultaBD_DataTableReader(_TbFirma)
        If RD.Read Then
            firmaEmpresa1 = IIf(IsDBNull(RD.Item(CmpFirmaEmpresa1)), "", RD.Item(CmpFirmaEmpresa1))
            firmaEmpresa2 = IIf(IsDBNull(RD.Item(CmpFirmaEmpresa2)), "", RD.Item(CmpFirmaEmpresa2))
        End If
    End Sub

    Public Sub MostrarReportXTipoVenta(_titulo As String, _anyo As Integer, _anyo2 As Integer, _mes As Integer, List_Completo As Boolean, tiendaSel As String)
        _Grafico = New GraficosVentasXTipo(_PosEspera, _TamEspera, _Idioma, _migracion)
        _Grafico.AñoInicio = _anyo
        _Grafico.AñoInicio2 = _anyo2
        _Grafico.MesDesde = _mes
        ' A month of 0 or less means the whole year, so the date falls back to January. For
        ' example, _anyo 2023 with _mes 0 gives 1 January 2023, and _mes 5 gives 1 May 2023. A
        ' month above 12 makes the Date constructor throw before any thread starts.
        _Grafico.FechaInicio = New Date(_anyo, If(_mes > 0, _mes, 1), 1)
        _Grafico.FechaDesde = _Grafico.FechaInicio
        _Grafico.ListaCompleta = List_Completo
        _Grafico.titulo = _titulo
        _Thread = New System.Threading.Thread(AddressOf _Grafico.GenerarReportXTipoVentas)
        _Thread.Start()
        'CON ESTE SUB SE HACE EL LLAMADO A LA VENTANA DE ESPERA
        Dim _esperar As New frmEspera(ReportQueries.PrimaryConnection, _PosEspera, _TamEspera, _Colorear, _Redimens, _Idioma, False)
        _esperar.Show()
        Dim _continua As Boolean = True
        ' Polls the worker thread and calls Application.DoEvents so the wait form keeps painting.
        ' On the first pass that finds the thread finished, the loop closes the wait form with
        ' salir and exits.
        While _continua
            _continua = _Thread.IsAlive
            Application.DoEvents()
            If _continua = False Then
                _esperar.salir()
            End If
        End While
        ' A second wait form, built on conDWbisBD without the final False argument, is shown
        ' modally. The viewer below opens only after this dialog closes.
        _esperar = New frmEspera(conDWbisBD, _PosEspera, _TamEspera, _Colorear, _Redimens, _Idioma)
        Dim _cerrar As DialogResult = _esperar.ShowDialog()

        Dim visorG As New frmGrafico
        ' A second year selects the XTipoVenta layout; a single year selects XTipoVentaBis.
        If _anyo2 > 0 Then
            visorG.ReportViewer1.LocalReport.ReportEmbeddedResource = Graficos_FC.Reporte.XTipoVenta
        Else
            visorG.ReportViewer1.LocalReport.ReportEmbeddedResource = Graficos_FC.Reporte.XTipoVentaBis
        End If
        visorG.Show()
    End Sub
    Private Sub GenerarReportXTipoVentas()
        Dim sSQL As String = ""
        ' Runs on the secondary connection before the adapter fills, so it acts on the target
        ' table before any new rows are written.
        Dim _contador As Integer = ConAlbaranBD.GrabacionBD(Consulta.Insert.TrancarTablaTotalesXMes)
        Dim RDesc As DataTableReader
        Dim _table As New DataTable
        ' The adapter's select supplies the target table's schema for Fill and for the command
        ' builder. GetInsertCommand(True) names its parameters after the columns. Every row added
        ' below is in the Added state, so the Update at the end inserts each one.
        Dim _Insertadapter As New OleDb.OleDbDataAdapter(Consulta.Vacio.TotalesXtipoMes, ReportQueries.SecondaryConnection)
        Dim _builder As New OleDb.OleDbCommandBuilder(_Insertadapter)
        _Insertadapter.InsertCommand = _builder.GetInsertCommand(True)
        _Insertadapter.Fill(_table)
        Dim _row As DataRow = _table.NewRow
        ' Series header rows put a type code in TiposDiferentes and a series name in
        ' EtiquetaSerie. The data rows further down instead put an amount in TiposDiferentes and a
        ' text in Etiqueta.
        _row.Item(TiposDiferentes) = Tipos.Senal
        _row.Item(EtiquetaSerie) = Report.AcumuladoVentas
        _row.Item(Año) = AñoInicio
        ' The label is the year alone, or with a month it is the FormatMonthName text, a hyphen
        ' and the year.
        If MesDesde > 0 Then
            _row.Item(Año) = ReportQueries.FormatMonthName(MesDesde) & "-" & AñoInicio
        End If
        _table.Rows.Add(_row)
        _row = _table.NewRow
        _row.Item(TiposDiferentes) = Tipos.Patron
        _row.Item(EtiquetaSerie) = Tienda.MobiliarioOficina
        _row.Item(Año) = AñoInicio
        If MesDesde > 0 Then
            _row.Item(Año) = ReportQueries.FormatMonthName(MesDesde) & "-" & AñoInicio
        End If
        _table.Rows.Add(_row)
        ' The series rows depend on the store setting. Ninguna or Todas adds Confeccion,
        ' TipoTienda.Confeccion adds Confeccion and Complementos, and any other value adds
        ' neither.
        Select Case ReportQueries.SettingText5
            Case _Ninguna, _Todas
                _row = _table.NewRow
                _row.Item(TiposDiferentes) = Tipos.Confeccion
                _row.Item(EtiquetaSerie) = Tienda.Confeccion
                _row.Item(Año) = AñoInicio
                If MesDesde > 0 Then
                    _row.Item(Año) = ReportQueries.FormatMonthName(MesDesde) & "-" & AñoInicio
                End If
                _table.Rows.Add(_row)
            Case TipoTienda.Confeccion
                _row = _table.NewRow
                _row.Item(TiposDiferentes) = Tipos.Confeccion
                _row.Item(EtiquetaSerie) = Tienda.Confeccion
                _row.Item(Año) = AñoInicio
                If MesDesde > 0 Then
                    _row.Item(Año) = ReportQueries.FormatMonthName(MesDesde) & "-" & AñoInicio
                End If
                _table.Rows.Add(_row)
                _row = _table.NewRow
                _row.Item(TiposDiferentes) = Tipos.Complementos
                _row.Item(EtiquetaSerie) = Tienda.Complementos
                _row.Item(Año) = AñoInicio
                If MesDesde > 0 Then
                    _row.Item(Año) = ReportQueries.FormatMonthName(MesDesde) & "-" & AñoInicio
                End If
                _table.Rows.Add(_row)
        End Select
        ' The year is appended to the base query; the month condition is added only when a month
        ' was chosen, and the order clause always comes last.
        sSQL = Consulta.Select.VentasMesXTipo & AñoInicio
        If MesDesde > 0 Then
            sSQL &= Consulta.Condicion.ConFecha & MesDesde
        End If
        sSQL &= Consulta.Order.SoloSalidasOrdenTipo
        RDesc = ConPrinBD.ConsultaBD_DataTableReader(sSQL)
        While RDesc.Read
            _row = _table.NewRow
            ' FormatNumber rounds the total to StoredNumber decimals with no leading zero, no
            ' parentheses and no grouping. For example, 0.456 with 2 decimals gives ".46", and
            ' 1234.5 gives "1234.50".
            _row.Item(TiposDiferentes) = FormatNumber(RDesc.Item(Tottal_), ReportQueries.StoredNumber, TriState.False, TriState.False, TriState.False)
            _row.Item(Etiqueta) = ReportQueries.TranslateCode(RDesc.Item(DescripcionTipo))
            _row.Item(Año) = AñoInicio
            If MesDesde > 0 Then
                _row.Item(Año) = ReportQueries.FormatMonthName(MesDesde) & "-" & AñoInicio
            End If
            _table.Rows.Add(_row)
        End While
        'Segundo año
        If AñoInicio2 > 0 Then
            ' Reuses the first-year query by replacing every occurrence of the year text. With
            ' 2023 and 2022, each "2023" in the string becomes "2022", while the month condition
            ' and ordering are kept.
            sSQL = sSQL.Replace(AñoInicio, AñoInicio2)
            RDesc = ConPrinBD.ConsultaBD_DataTableReader(sSQL)
            While RDesc.Read
                _row = _table.NewRow
                _row.Item(TiposDiferentes) = FormatNumber(RDesc.Item(Tottal_), ReportQueries.StoredNumber, TriState.False, TriState.False, TriState.False)
                _row.Item(Etiqueta) = ReportQueries.TranslateCode(RDesc.Item(DescripcionTipo))
                _row.Item(Año) = AñoInicio2
                If MesDesde > 0 Then
                    _row.Item(Año) = ReportQueries.FormatMonthName(MesDesde) & "-" & AñoInicio2
                End If
                _table.Rows.Add(_row)
            End While
        End If
        'AHORA PONEMOS LA LISTA RECOGIDA
        If ListaCompleta Then
            sSQL = Consulta.Select.VentasMesXTipoListaCaja & AñoInicio
            If MesDesde > 0 Then
                sSQL &= Consulta.Condicion.ConFechaListaCaja & MesDesde
            End If
            sSQL &= Consulta.Order.SoloSalidasListaCajaOrdenTipo
            RDesc = ConPrinBD.ConsultaBD_DataTableReader(sSQL)
            While RDesc.Read
                _row = _table.NewRow
                _row.Item(TiposDiferentes) = FormatNumber(RDesc.Item(Tottal_), ReportQueries.StoredNumber, TriState.False, TriState.False, TriState.False)
                _row.Item(Etiqueta) = ReportQueries.TranslateCode(RDesc.Item(DescripcionTipo))
                _row.Item(Año) = AñoInicio
                If MesDesde > 0 Then
                    _row.Item(Año) = ReportQueries.FormatMonthName(MesDesde) & "-" & AñoInicio
                End If
                _table.Rows.Add(_row)
            End While
            'Segundo año
            If AñoInicio2 > 0 Then
                sSQL = sSQL.Replace(AñoInicio, AñoInicio2)
                RDesc = ConPrinBD.ConsultaBD_DataTableReader(sSQL)
                While RDesc.Read
                    _row = _table.NewRow
                    _row.Item(TiposDiferentes) = FormatNumber(RDesc.Item(Tottal_), ReportQueries.StoredNumber, TriState.False, TriState.False, TriState.False)
                    _row.Item(Etiqueta) = ReportQueries.TranslateCode(RDesc.Item(DescripcionTipo))
                    _row.Item(Año) = AñoInicio2
                    If MesDesde > 0 Then
                        _row.Item(Año) = ReportQueries.FormatMonthName(MesDesde) & "-" & AñoInicio2
                    End If
                    _table.Rows.Add(_row)
                End While
            End If
        End If
        ' Invoice returns are always queried, whatever ListaCompleta says.
        sSQL = Consulta.Select.FactuTotaVentas2Form & AñoInicio
        If MesDesde > 0 Then
            sSQL &= Consulta.Condicion.ConFechaFactura & MesDesde
        End If
        sSQL &= Consulta.Order.SoloSalidasListaCajaOrdenTipoDevol
        RDesc = ConPrinBD.ConsultaBD_DataTableReader(sSQL)
        While RDesc.Read
            _row = _table.NewRow
            ' Return amounts are stored negated: the formatted text is converted back to Double
            ' and its sign flipped. For example, 80.5 with 2 decimals becomes "80.50" and then
            ' -80.5.
            _row.Item(TiposDiferentes) = -CDbl(FormatNumber(RDesc.Item(Tottal_), ReportQueries.StoredNumber, TriState.False, TriState.False, TriState.False))
            _row.Item(Etiqueta) = ReportQueries.TranslateCode(RDesc.Item(DescripcionTipo))
            _row.Item(Año) = AñoInicio
            If MesDesde > 0 Then
                _row.Item(Año) = ReportQueries.FormatMonthName(MesDesde) & "-" & AñoInicio
            End If
            _table.Rows.Add(_row)
        End While
        'año 2
        If AñoInicio2 > 0 Then
            sSQL = sSQL.Replace(AñoInicio, AñoInicio2)
            RDesc = ConPrinBD.ConsultaBD_DataTableReader(sSQL)
            While RDesc.Read
                _row = _table.NewRow
                _row.Item(TiposDiferentes) = -CDbl(FormatNumber(RDesc.Item(Tottal_), ReportQueries.StoredNumber, TriState.False, TriState.False, TriState.False))
                _row.Item(Etiqueta) = ReportQueries.TranslateCode(RDesc.Item(DescripcionTipo))
                _row.Item(Año) = AñoInicio2
                If MesDesde > 0 Then
                    _row.Item(Año) = ReportQueries.FormatMonthName(MesDesde) & "-" & AñoInicio2
                End If
                _table.Rows.Add(_row)
            End While
        End If
        ' All rows are inserted in this one call. An exception in any earlier query skips this
        ' insert and both log statements.
        _Insertadapter.Update(_table)
        ' Logs the print with single quotes in the first signature doubled, so the text stays
        ' inside its SQL literal. The start date appears twice because FechaDesde equals
        ' FechaInicio on the worker instance.
        Dim _Guardar As Integer = ConAlbaranBD.GrabacionBD(Consulta.Insert.LogOperacion_Cod _
                                                         & Tipos.ImpresionGraficoxTipoVentaMensual & COMA _
                                                         & CadenaSQL & Replace(firmaEmpresa1, "'", "''") & CadenaSQL & COMA _
                                                         & CadenaSQL & CadenaSQL & COMA _
                                                         & CadenaSQL & FechaInicio.ToShortDateString & CadenaSQL & COMA _
                                                         & CadenaSQL & "usuari@" & CadenaSQL & COMA _
                                                         & CadenaSQL & FechaDesde.ToShortDateString & CadenaSQL & COMA _
                                                         & CadenaSQL & "prueba" & CadenaSQL & FIN)
        ' Records the report title with its quotes doubled the same way, after the chart rows have
        ' been stored.
        Dim _GuardarMov As Integer = ConAlbaranBD.GrabacionBD(Consulta.Insert.inicioMovArticulos & CadenaSQL & Replace(titulo, "'", "''") & CadenaSQL & ")")
    End Sub
End Class
