' Builds the data behind a chart of sales by payment method and shows it in a report viewer.
' MostrarReportXFormasDePago copies the chosen year, comparison year, month, detail flag and title
' into a new instance of this class. It runs that instance's CalculaVentasFormasPago on a worker
' thread while the UI thread keeps a wait form alive, then opens a chart form with the single-year
' or two-year layout. CalculaVentasFormasPago clears the screen-73 rows of the report table, fills
' an in-memory table of the same shape from sales, invoice, cash-movement and ticket queries, and
' inserts it in one adapter update. The constructor must run first, because it loads the salon
' name written into the table and sets the flag that adds rows from a second local database.
Imports System.Data.OleDb
Imports System.Threading
Imports Utilidades
Imports System.Globalization
Imports Avisos
Imports Microsoft.Reporting.WinForms
Imports Reporting

''' <summary>
''' Each instance carries two sets of state: the UI settings (wait-form placement, language,
''' coloring and resizing helpers) and the query parameters. The launcher instance uses the UI
''' settings. The worker instance created for each request gets the query parameters through its
''' private fields.
''' </summary>
Public Class GraficosVentasXFormaPago
    ''' <summary>
    ''' Salon name from the first PELUQUERIA row, or empty when the column is null; at the end of a
    ''' run it is written, with apostrophes doubled, into the report table.
    ''' </summary>
    Private _nombrePeluqueria As String = ""
    Private _informePath As String = ""
    ''' <summary>
    ''' Every read goes through this wrapper over ReportQueries.PrimaryConnection.
    ''' _conexionGrabarSinDT and the data adapter in CalculaVentasFormasPago both use
    ''' ReportQueries.SecondaryConnection, so the report table is cleared and refilled on the
    ''' secondary connection while the source data comes from the primary one.
    ''' </summary>
    Private _conexionGrafico As ConexionBD
    Private _conexionGrabarSinDT As ConexionBD
    ''' <summary>
    ''' Stored only so that MostrarReportXFormasDePago can pass it on to the worker instance's
    ''' constructor.
    ''' </summary>
    Private _migracion As Boolean
    ''' <summary>
    ''' Same connection object as the one wrapped by _conexionGrafico; it is handed to the second
    ''' wait form.
    ''' </summary>
    Private _conexLogicaGraf As OleDbConnection
    ''' <summary>
    ''' Position and size of the wait form; both are passed to every frmEspera and to the worker
    ''' instance's constructor.
    ''' </summary>
    Private _posicionEsperaGraf As Point
    Private _tamañoEsperaGraf As Size
    ''' <summary>
    ''' Coloring, resizing and language settings taken over at construction and handed to each wait
    ''' form and to the worker instance.
    ''' </summary>
    Private _colorearGraf As Colorear
    Private _redimensionarGraf As Redimensionar
    Private _idiomaTradGraf As String
    ''' <summary>
    ''' Worker instance built anew by each call to MostrarReportXFormasDePago; its fields, not this
    ''' instance's, hold the parameters that CalculaVentasFormasPago reads.
    ''' </summary>
    Private _graficosPosiciones As GraficosVentasXFormaPago
    ''' <summary>
    ''' Thread that runs CalculaVentasFormasPago on the worker instance; the launcher polls IsAlive
    ''' to know when the data is written.
    ''' </summary>
    Private _hilo_Graficos As Thread
    ''' <summary>
    ''' _FECHA_INI and _FECHA_FIN are written as short date strings into the report table.
    ''' MostrarReportXFormasDePago does not assign them, so they go out with whatever value the
    ''' instance holds.
    ''' </summary>
    Private _FECHA_INI As Date
    Private _FECHA_FIN As Date
    ''' <summary>
    ''' Main year used in every query. Each query text embeds its digits so that a plain string
    ''' replace can later switch the text to _ANYO_COMP.
    ''' </summary>
    Private _ANYO1 As Integer
    ''' <summary>
    ''' Comparison year; zero or less means no second series, and in MostrarReportXFormasDePago it
    ''' also selects the single-year report layout.
    ''' </summary>
    Private _ANYO_COMP As Integer
    ''' <summary>
    ''' Month filter from 1 to 12; zero or less filters by year only and leaves the series label as
    ''' the bare year.
    ''' </summary>
    Private _MES_SEL As Integer
    Private _IDPANTALLA As Integer
    ''' <summary>
    ''' When True, individual sales lines are added after the grouped totals for each year
    ''' processed.
    ''' </summary>
    Private _List_completo As Boolean
    ''' <summary>
    ''' Report title, written only into the TITULO column of the screen-73 rows.
    ''' </summary>
    Private _titulo As String
    Private _GrabaDatosBD As Boolean = True
    Private _empleado As Empleado
    ''' <summary>
    ''' _fechaCancelacion and _nbdi are set together in the constructor from the newest BONOS
    ''' cancellation date; _nbdi decides whether CalculaVentasFormasPago also reads the
    ''' Conx_SQL.accdb database.
    ''' </summary>
    Private _fechaCancelacion As Date
    Private _nbdi As Boolean = False

    ''' <summary>
    ''' Every instance runs these two startup queries, including each worker instance, so the salon
    ''' name and the _nbdi flag are loaded again for every report request. Only the first row of
    ''' each result is used: PELUQUERIA is read with no ordering, and BONOS is sorted so that its
    ''' first row holds the latest FECHA_CANCEL.
    ''' </summary>
    Public Sub New(ByVal _posicionEspera As Point, ByVal _tamañoEspera As Size, ByVal _idiomaTrad As String, ByVal _migracion As Boolean)
        _conexionGrafico = New ConexionBD(ReportQueries.PrimaryConnection)
        _conexionGrabarSinDT = New ConexionBD(ReportQueries.SecondaryConnection)
        Me._migracion = _migracion
        ' The same primary connection object is kept here for the second wait form shown after the
        ' worker finishes.
        _conexLogicaGraf = ReportQueries.PrimaryConnection
        _posicionEsperaGraf = _posicionEspera
        _tamañoEsperaGraf = _tamañoEspera
        ' Shared coloring and resizing helpers from ReportQueries; they are only passed through to
        ' the wait forms.
        _colorearGraf = ReportQueries.Coloring
        _redimensionarGraf = ReportQueries.Resizer
        _idiomaTradGraf = _idiomaTrad

        Dim dr As DataTableReader = _conexionGrafico.ConsultaBD_DataTableReader("SELECT * FROM PELUQUERIA")
        If dr.Read Then
            ' IIf evaluates both branches, but a null column read through a DataTableReader yields
            ' DBNull rather than failing, so a null name or path simply becomes an empty string.
            _nombrePeluqueria = IIf(IsDBNull(dr("NOMBRE_PELUQUERIA")), "", dr("NOMBRE_PELUQUERIA"))
            _informePath = IIf(IsDBNull(dr("PATH_EXE")), "", dr("PATH_EXE"))
        End If

        ' Only bonuses with a null ID_BONO_TEMP are considered, and the descending sort puts the
        ' latest cancellation date in the first row read.
        dr = _conexionGrafico.ConsultaBD_DataTableReader("SELECT FECHA_CANCEL FROM BONOS WHERE ID_BONO_TEMP IS NULL ORDER BY FECHA_CANCEL DESC")
        If dr.Read Then
            If IsDBNull(dr("FECHA_CANCEL")) = False Then
                ' The value is parsed only when its text is longer than 18 characters. Shorter or
                ' null values leave _nbdi False, and the second-database block in
                ' CalculaVentasFormasPago is then skipped.
                If dr("FECHA_CANCEL").ToString.Length > 18 Then
                    ' The invariant format info keeps the parse independent of the machine's
                    ' regional settings.
                    _fechaCancelacion = DateTime.ParseExact(dr("FECHA_CANCEL"), "yyyyMMdd HH:mm:ss", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                    _nbdi = True
                End If
            End If
        End If

        ' dr was reassigned to the BONOS query above, so this closes that second reader.
        dr.Close()
    End Sub

    ''' <summary>
    ''' _anyo is the main year, _anyo2 the comparison year or 0, _mes the month or 0, List_Completo
    ''' adds detail rows, and _titulo is the report title. The call does not return until the data
    ''' is written and the second wait form is closed; it then shows the chart form non-modally.
    ''' </summary>
    Public Sub MostrarReportXFormasDePago(ByVal _titulo As String, ByVal _anyo As Integer, ByVal _anyo2 As Integer, ByVal _mes As Integer, ByVal List_Completo As Boolean, ByVal tiendaSel As String)
        ' A fresh instance gives the thread its own fields and reruns the constructor's startup
        ' queries, so the parameters the thread reads are separate from the launcher's.
        _graficosPosiciones = New GraficosVentasXFormaPago(_posicionEsperaGraf, _tamañoEsperaGraf, _idiomaTradGraf, _migracion)

        ' These assignments must happen before Start below, because the thread reads them as soon
        ' as it begins.
        _graficosPosiciones._ANYO1 = _anyo
        _graficosPosiciones._ANYO_COMP = _anyo2
        _graficosPosiciones._MES_SEL = _mes
        _graficosPosiciones._List_completo = List_Completo
        _graficosPosiciones._titulo = _titulo

        ' The delegate is bound to the worker instance, so CalculaVentasFormasPago runs against
        ' _graficosPosiciones and not against Me.
        _hilo_Graficos = New Thread(AddressOf _graficosPosiciones.CalculaVentasFormasPago)
        _hilo_Graficos.Start()

        ' Shown non-modally so the polling loop below can keep running on the UI thread.
        Dim registro_Espera As New frmEspera(ReportQueries.PrimaryConnection, _posicionEsperaGraf, _tamañoEsperaGraf, _colorearGraf, _redimensionarGraf, _idiomaTradGraf, True)
        registro_Espera.Show()

        Dim w As Boolean = True
        ' Busy-wait on the UI thread: Application.DoEvents keeps the wait form painting and
        ' responding while the worker fills the table, and the loop spins until the thread has
        ' ended.
        Do
            w = _hilo_Graficos.IsAlive
            Application.DoEvents()

            ' Comparing the Boolean with 0 is True once IsAlive has turned False; salir is then
            ' called on the wait form, and the loop ends on the same pass.
            If w = 0 Then
                registro_Espera.salir()
            End If
        Loop While w

        '''' Procedimiento que muestra la pantalla de espera hasta que la muestre el report

        registro_Espera = New frmEspera(_conexLogicaGraf, _posicionEsperaGraf, _tamañoEsperaGraf, _colorearGraf, _redimensionarGraf, _idiomaTradGraf, True)
        ' ShowDialog blocks until this second wait form closes, so the chart form below is created
        ' only after that.
        Dim dr As DialogResult = registro_Espera.ShowDialog

        ' The chart form is created only after the worker has inserted its rows into the report
        ' table.
        Dim VentasXFormaDePago As New frmGrafico

        ' A comparison year above zero picks the two-year layout; both names are embedded
        ' resources addressed by their full resource path.
        If _anyo2 > 0 Then
            VentasXFormaDePago.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.Rpt_ImporteVentasXFormaPagoxAnyos.rdlc"
        Else
            VentasXFormaDePago.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.Rpt_ImporteVentasXFormaPago.rdlc"
        End If

        ' Show is non-modal, so this method returns while the chart stays open.
        VentasXFormaDePago.Show()

    End Sub

    ' PROCEDIMIENTO PRINCIPAL DE CREACIÓN DEL GRÁFICO en función del criterio seleccionado por pantalla
    Private Sub CalculaVentasFormasPago()
        ' Each query text is rebuilt in this variable for every section, and for the comparison
        ' year it is edited in place.
        Dim sentencia As String = ""
        Dim IDENT As Integer

        ' Rows in this table are told apart by ID_PANTALLA; this method deletes and titles only
        ' those with '73'.
        Const nombre_Tabla As String = "MIDAS_RNGO_REPORTS"

        ' Clearing first means a rerun replaces the earlier data for screen 73 instead of adding
        ' to it; ID_PANTALLA is compared as text.
        Dim consulta As String = "DELETE FROM " & nombre_Tabla & " WHERE ID_PANTALLA = '73' "
        IDENT = _conexionGrabarSinDT.GrabacionBD(consulta)

        Dim dr As DataTableReader
        Dim cc As New DataTable
        ' WHERE 1=2 matches no row, so Fill loads only the column schema. cc ends with the report
        ' table's columns and zero rows, and every row added later has RowState Added.
        Dim DA As New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM " & nombre_Tabla & " WHERE 1=2", ReportQueries.SecondaryConnection)
        ' The command builder derives the INSERT statement from the adapter's SELECT; passing True
        ' to GetInsertCommand names the parameters after the columns. DA.Update at the end runs
        ' this insert once for each added row.
        Dim CB As New System.Data.OleDb.OleDbCommandBuilder(DA)
        DA.InsertCommand = CB.GetInsertCommand(True)
        ' ejecución del adaptador y relleno del datatable "cc"
        Dim dada1 As Integer = DA.Fill(cc)

        ' Rows from the second Access database are added only when the constructor set _nbdi.
        If _nbdi Then
            Dim fichSQL As String = "Conx_SQL.accdb"
            ' If the file is missing under StartupPath\Propietario, the whole block is skipped
            ' without any message and only primary data is used.
            If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Propietario\" & fichSQL) Then
                Dim conexSql As ConexionBD
                Dim conexMig As OleDbConnection
                ' ACE OLEDB 12.0 is the Access provider for .accdb files; the path is the same one
                ' checked above.
                Dim aux As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & System.Windows.Forms.Application.StartupPath & "\Propietario\" & fichSQL & ";"
                conexMig = New OleDbConnection(aux)
                ' conexMig is opened here and closed at the end of this block, after its last
                ' reader has been consumed.
                If conexMig.State = ConnectionState.Closed Then conexMig.Open()
                conexSql = New ConexionBD(conexMig)

                ' Sums the two amount columns of VENTAS_TEMP for each employee group joined to
                ' GRUPO_EMPLEADOS, counting only lines with ANULADO = 0 and ID_TIPO_LINEA = 8. The
                ' parenthesis opened before YEAR is closed by the GROUP BY append, so for 2023 and
                ' month 5 the filter reads (YEAR(VT.FECHA_VENTA) = 2023 AND MONTH(VT.FECHA_VENTA)
                ' = 5).
                sentencia = "SELECT GE.ID_GRUPO_EMPLEADOS, GE.DESCRIP_GRUPO_EMPLEADOS, " & _
                              "sum(VT.IMPORTE_TEORICO_MON_SIST) AS sumaIHTE, SUM(VT.IMPORTE_TEORICO) AS sumaTEORICO " & _
                              "FROM VENTAS_TEMP VT INNER JOIN GRUPO_EMPLEADOS GE ON VT.GRUPO_EMPLEADOS = GE.ID_GRUPO_EMPLEADOS " & _
                              "WHERE ANULADO = 0 " & _
                              "AND ID_TIPO_LINEA = 8 " & _
                              "AND (YEAR(VT.FECHA_VENTA) = " & Me._ANYO1
                If Me._MES_SEL > 0 Then
                    sentencia &= " AND MONTH(VT.FECHA_VENTA) = " & Me._MES_SEL
                End If
                ' Ordering by group id makes group 0, when present, the first rows added for this
                ' year.
                sentencia &= ") GROUP BY GE.ID_GRUPO_EMPLEADOS, GE.DESCRIP_GRUPO_EMPLEADOS ORDER BY GE.ID_GRUPO_EMPLEADOS ASC"
                dr = conexSql.ConsultaBD_DataTableReader(sentencia)

                ' Creación de los grupos de empleados
                Do While dr.Read
                    Dim row As DataRow = cc.NewRow
                    ' Group 0 yields two rows. The first holds sumaIHTE with record text 1 and is
                    ' added at once; the second holds sumaTEORICO with record text 2. Only the
                    ' second of the pair gets a GRUPO_EMPLEADOS label. Any other group gives one
                    ' row named after its DESCRIP_GRUPO_EMPLEADOS.
                    If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                        ' FormatNumber's second argument is the number of decimal digits, taken
                        ' from ReportQueries.StoredNumber. UseDefault leaves the leading-zero and
                        ' negative-parentheses choices to the regional settings.
                        row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                        row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                        cc.Rows.Add(row)
                        row = cc.NewRow
                        row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                        row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                        ' The series label is the bare year. When a month is chosen,
                        ' FormatMonthName(month) followed by a space and the year replaces it, so
                        ' with _MES_SEL = 5 the label is that month's text plus the year.
                        row("GRUPO_EMPLEADOS") = Me._ANYO1
                        If Me._MES_SEL > 0 Then
                            row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                        End If
                    Else
                        row("DOS_VALORES") = FormatNumber(dr("IMPORTE_TEORICO_MON_SIST"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                        row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                        row("GRUPO_EMPLEADOS") = Me._ANYO1
                        If Me._MES_SEL > 0 Then
                            row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                        End If
                    End If
                    cc.Rows.Add(row)
                Loop

                ' The comparison year reuses the finished text. Every occurrence of the main
                ' year's digits is replaced, so with _ANYO1 = 2023 and _ANYO_COMP = 2022 the
                ' filter becomes YEAR(VT.FECHA_VENTA) = 2022, while the month clause stays the
                ' same.
                If Me._ANYO_COMP > 0 Then
                    ' Parte SENTENCIA PARA EL AÑO 2
                    sentencia = sentencia.Replace(CStr(Me._ANYO1), CStr(Me._ANYO_COMP))
                    dr = conexSql.ConsultaBD_DataTableReader(sentencia)
                    Do While dr.Read
                        Dim row As DataRow = cc.NewRow
                        If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                            row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                            row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                            cc.Rows.Add(row)
                            row = cc.NewRow
                            row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                            row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                            ' Rows from this pass carry the comparison year in their label, so the
                            ' report can place them in a second series next to the _ANYO1 rows
                            ' added earlier.
                            row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                            If Me._MES_SEL > 0 Then
                                row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                            End If
                        Else
                            row("DOS_VALORES") = FormatNumber(dr("IMPORTE_TEORICO_MON_SIST"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                            row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                            row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                            If Me._MES_SEL > 0 Then
                                row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                            End If
                        End If
                        cc.Rows.Add(row)
                    Loop
                End If

                ' Detail pass: sales lines are read one by one instead of grouped, with the same
                ' ANULADO and ID_TIPO_LINEA filters written as an implicit join in the WHERE
                ' clause.
                If Me._List_completo Then
                    sentencia = "SELECT FECHA_VENTA, ID_GRUPO_EMPLEADOS, DESCRIP_GRUPO_EMPLEADOS, IMPORTE_TEORICO, IMPORTE_TEORICO_MON_SIST " & _
                                "FROM VENTAS_TEMP, GRUPO_EMPLEADOS " & _
                                "WHERE ANULADO = 0 " & _
                                "AND VENTAS_TEMP.GRUPO_EMPLEADOS = GRUPO_EMPLEADOS.ID_GRUPO_EMPLEADOS " & _
                                "AND ID_TIPO_LINEA = 8 " & _
                                "AND (YEAR(FECHA_VENTA) = " & Me._ANYO1
                    If Me._MES_SEL > 0 Then
                        sentencia &= " AND MONTH(FECHA_VENTA) = " & Me._MES_SEL
                    End If
                    ' Closes the single parenthesis opened before YEAR, so the optional month
                    ' condition stays inside it.
                    sentencia &= ")"
                    dr = conexSql.ConsultaBD_DataTableReader(sentencia)
                    Do While dr.Read
                        Dim row As DataRow = cc.NewRow
                        If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                            row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                            row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                            cc.Rows.Add(row)
                            row = cc.NewRow
                            row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                            row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                            row("GRUPO_EMPLEADOS") = Me._ANYO1
                            If Me._MES_SEL > 0 Then
                                row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                            End If
                        Else
                            row("DOS_VALORES") = FormatNumber(dr("IMPORTE_TEORICO_MON_SIST"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                            row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                            row("GRUPO_EMPLEADOS") = Me._ANYO1
                            If Me._MES_SEL > 0 Then
                                row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                            End If
                        End If
                        cc.Rows.Add(row)
                    Loop

                    If Me._ANYO_COMP > 0 Then
                        ' Same year swap as for the grouped totals; it runs only when detail rows
                        ' were requested.
                        sentencia = sentencia.Replace(CStr(Me._ANYO1), CStr(Me._ANYO_COMP))
                        dr = conexSql.ConsultaBD_DataTableReader(sentencia)
                        Do While dr.Read
                            Dim row As DataRow = cc.NewRow
                            If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                                row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                                row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                                cc.Rows.Add(row)
                                row = cc.NewRow
                                row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                                row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                                row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                                If Me._MES_SEL > 0 Then
                                    row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                                End If
                            Else
                                row("DOS_VALORES") = FormatNumber(dr("IMPORTE_TEORICO_MON_SIST"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                                row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                                row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                                If Me._MES_SEL > 0 Then
                                    row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                                End If
                            End If
                            cc.Rows.Add(row)
                        Loop
                    End If
                End If

                ' Salidas de caja (importes en negativo)
                sentencia = "SELECT FECHA_MOV_CAJA, IMPORTE, ENTRADA_CAJA , CONCEPTO, N_FACTURA_STR, ID_CAJA, DEVOLUCION, FECHA_MOVIMIENTO " & _
                            "FROM MOVIMIENTO_CAJA " & _
                            "WHERE ((YEAR(FECHA_MOVIMIENTO) = " & Me._ANYO1
                If Me._MES_SEL > 0 Then
                    sentencia &= " AND MONTH(FECHA_MOVIMIENTO) = " & Me._MES_SEL
                End If
                ' Two parentheses close the double one opened after WHERE. This second-database
                ' query has no CONCEPTO exclusion, unlike its primary-database counterpart.
                sentencia &= "))"
                dr = conexSql.ConsultaBD_DataTableReader(sentencia)
                Do While dr.Read
                    Dim row As DataRow = cc.NewRow
                    If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                        ' The minus is applied to the text returned by FormatNumber, which Visual
                        ' Basic converts back to a number before negating, so each row stores the
                        ' amount with its sign reversed.
                        row("DOS_VALORES") = -FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                        row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                        cc.Rows.Add(row)
                        row = cc.NewRow
                        row("DOS_VALORES") = -FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                        row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                        row("GRUPO_EMPLEADOS") = Me._ANYO1
                        If Me._MES_SEL > 0 Then
                            row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                        End If
                    Else
                        row("DOS_VALORES") = -FormatNumber(dr("IMPORTE_TEORICO_MON_SIST"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                        row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                        row("GRUPO_EMPLEADOS") = Me._ANYO1
                        If Me._MES_SEL > 0 Then
                            row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                        End If
                    End If
                    cc.Rows.Add(row)
                Loop

                If Me._ANYO_COMP > 0 Then
                    ' The year swap also applies to this cash query, so the comparison-year rows
                    ' are negated in the same way.
                    sentencia = sentencia.Replace(CStr(Me._ANYO1), CStr(Me._ANYO_COMP))
                    dr = conexSql.ConsultaBD_DataTableReader(sentencia)
                    Do While dr.Read
                        Dim row As DataRow = cc.NewRow
                        If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                            row("DOS_VALORES") = -FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                            row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                            cc.Rows.Add(row)
                            row = cc.NewRow
                            row("DOS_VALORES") = -FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                            row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                            row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                            If Me._MES_SEL > 0 Then
                                row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                            End If
                        Else
                            row("DOS_VALORES") = -FormatNumber(dr("IMPORTE_TEORICO_MON_SIST"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                            row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                            row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                            If Me._MES_SEL > 0 Then
                                row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                            End If
                        End If
                        cc.Rows.Add(row)
                    Loop
                End If

                ' Movimientos de tickets
                sentencia = "SELECT IMPORTE_DEVOL, ENTRADA_CAJA, CONCEPTO FROM MOVIMIENTOS_TICKET_TARJ " & _
                            "WHERE (YEAR(FECHA_MOV_CAJA) = " & Me._ANYO1
                If Me._MES_SEL > 0 Then
                    sentencia &= " AND MONTH(FECHA_MOV_CAJA) = " & Me._MES_SEL
                End If
                ' Closes the parenthesis opened before YEAR on FECHA_MOV_CAJA.
                sentencia &= ")"
                dr = conexSql.ConsultaBD_DataTableReader(sentencia)
                Do While dr.Read
                    Dim row As DataRow = cc.NewRow
                    If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                        row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                        row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                        cc.Rows.Add(row)
                        row = cc.NewRow
                        row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                        row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                        row("GRUPO_EMPLEADOS") = Me._ANYO1
                        If Me._MES_SEL > 0 Then
                            row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                        End If
                    Else
                        ' For non-zero groups this ticket query's row takes its amount from
                        ' IMPORTE_DEVOL, with no sign change.
                        row("DOS_VALORES") = FormatNumber(dr("IMPORTE_DEVOL"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                        row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                        row("GRUPO_EMPLEADOS") = Me._ANYO1
                        If Me._MES_SEL > 0 Then
                            row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                        End If
                    End If
                    cc.Rows.Add(row)
                Loop

                If Me._ANYO_COMP > 0 Then
                    ' Ticket rows for the comparison year come from the same text after the year
                    ' digits are swapped.
                    sentencia = sentencia.Replace(CStr(Me._ANYO1), CStr(Me._ANYO_COMP))
                    dr = conexSql.ConsultaBD_DataTableReader(sentencia)
                    Do While dr.Read
                        Dim row As DataRow = cc.NewRow
                        If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                            row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                            row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                            cc.Rows.Add(row)
                            row = cc.NewRow
                            row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                            row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                            row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                            If Me._MES_SEL > 0 Then
                                row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                            End If
                        Else
                            row("DOS_VALORES") = FormatNumber(dr("IMPORTE_DEVOL"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                            row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                            row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                            If Me._MES_SEL > 0 Then
                                row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                            End If
                        End If
                        cc.Rows.Add(row)
                    Loop
                End If
                ' Closes the second database's connection; none of its readers is used after this
                ' point.
                conexMig.Close()
            End If
        End If

        ' *******************************************************************
        '         OBTENCIÓN DE DATOS DE VENTAS SEGUN GRUPOS DE EMPLEADOS
        ' *******************************************************************
        sentencia = "SELECT GE.ID_GRUPO_EMPLEADOS, GE.DESCRIP_GRUPO_EMPLEADOS, " & _
                      "sum(VT.IMPORTE_TEORICO_MON_SIST) AS sumaIHTE, SUM(VT.IMPORTE_TEORICO) AS sumaTEORICO " & _
                      "FROM VENTAS_TEMP VT INNER JOIN GRUPO_EMPLEADOS GE ON VT.GRUPO_EMPLEADOS = GE.ID_GRUPO_EMPLEADOS " & _
                      "WHERE ANULADO = 0 " & _
                      "AND ID_TIPO_LINEA = 8 " & _
                      "AND (YEAR(VT.FECHA_VENTA) = " & Me._ANYO1
        ' From here the same kinds of rows come from the primary database through
        ' _conexionGrafico. They are appended after any second-database rows, so cc holds both
        ' sources in insertion order.
        If Me._MES_SEL > 0 Then
            sentencia &= " AND MONTH(VT.FECHA_VENTA) = " & Me._MES_SEL
        End If
        ' As in the second-database version, the GROUP BY append also closes the parenthesis
        ' opened before YEAR.
        sentencia &= ") GROUP BY GE.ID_GRUPO_EMPLEADOS, GE.DESCRIP_GRUPO_EMPLEADOS ORDER BY GE.ID_GRUPO_EMPLEADOS ASC"
        dr = _conexionGrafico.ConsultaBD_DataTableReader(sentencia)

        ' Creación de los grupos de empleados
        Do While dr.Read
            Dim row As DataRow = cc.NewRow
            If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                cc.Rows.Add(row)
                row = cc.NewRow
                row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                row("GRUPO_EMPLEADOS") = Me._ANYO1
                If Me._MES_SEL > 0 Then
                    row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                End If
            Else
                ' Here a non-zero group's row takes sumaIHTE, the sum of IMPORTE_TEORICO_MON_SIST
                ' produced by the grouped query.
                row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                row("GRUPO_EMPLEADOS") = Me._ANYO1
                If Me._MES_SEL > 0 Then
                    row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                End If
            End If
            cc.Rows.Add(row)
        Loop

        ' CÁLCULO DEL SEGUNDO AÑO (EN CASO DE QUE HAYA AÑO 2 ELEGIDO)
        If Me._ANYO_COMP > 0 Then
            ' With a month chosen, only the year digits change, so the comparison covers the same
            ' month of the other year; for example, May 2023 is compared with May 2022.
            sentencia = sentencia.Replace(CStr(Me._ANYO1), CStr(Me._ANYO_COMP))
            dr = _conexionGrafico.ConsultaBD_DataTableReader(sentencia)
            Do While dr.Read
                Dim row As DataRow = cc.NewRow
                If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                    row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                    cc.Rows.Add(row)
                    row = cc.NewRow
                    row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                    row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                    If Me._MES_SEL > 0 Then
                        row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                    End If
                Else
                    ' The comparison-year row for a non-zero group also uses sumaIHTE, keeping
                    ' both series on the same amount column.
                    row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                    row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                    If Me._MES_SEL > 0 Then
                        row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                    End If
                End If
                cc.Rows.Add(row)
            Loop
        End If

        ' Facturación por forma de pago
        sentencia = "SELECT SUM(IMPORTE_SIMBOLICA) AS SUM_IMPORTE_SIMBOLICA, FORMA_PAGO " & _
                    "FROM HISTORICO_FACTURAS_TEMP " & _
                    "WHERE ((YEAR(FECHA_FACTURACION) = " & Me._ANYO1
        If Me._MES_SEL > 0 Then
            sentencia &= " AND MONTH(FECHA_FACTURACION) = " & Me._MES_SEL
        End If
        ' Grouping by FORMA_PAGO gives one summed IMPORTE_SIMBOLICA per payment method for the
        ' chosen year, or for the chosen month when one is set.
        sentencia &= ")) GROUP BY FORMA_PAGO"
        dr = _conexionGrafico.ConsultaBD_DataTableReader(sentencia)
        Do While dr.Read
            Dim row As DataRow = cc.NewRow
            If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                cc.Rows.Add(row)
                row = cc.NewRow
                row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                row("GRUPO_EMPLEADOS") = Me._ANYO1
                If Me._MES_SEL > 0 Then
                    row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                End If
            Else
                row("DOS_VALORES") = FormatNumber(dr("IMPORTE_TEORICO_MON_SIST"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                row("GRUPO_EMPLEADOS") = Me._ANYO1
                If Me._MES_SEL > 0 Then
                    row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                End If
            End If
            cc.Rows.Add(row)
        Loop

        If Me._ANYO_COMP > 0 Then
            ' The invoice query is rerun for the comparison year by swapping the year digits in
            ' its text.
            sentencia = sentencia.Replace(CStr(Me._ANYO1), CStr(Me._ANYO_COMP))
            dr = _conexionGrafico.ConsultaBD_DataTableReader(sentencia)
            Do While dr.Read
                Dim row As DataRow = cc.NewRow
                If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                    row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                    cc.Rows.Add(row)
                    row = cc.NewRow
                    row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                    row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                    If Me._MES_SEL > 0 Then
                        row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                    End If
                Else
                    row("DOS_VALORES") = FormatNumber(dr("IMPORTE_TEORICO_MON_SIST"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                    row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                    If Me._MES_SEL > 0 Then
                        row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                    End If
                End If
                cc.Rows.Add(row)
            Loop
        End If

        ' Detail rows from the primary database are added only when List_completo is True, and
        ' they come after the invoice rows.
        If Me._List_completo Then
            sentencia = "SELECT FECHA_VENTA, ID_GRUPO_EMPLEADOS, DESCRIP_GRUPO_EMPLEADOS, IMPORTE_TEORICO, IMPORTE_TEORICO_MON_SIST " & _
                        "FROM VENTAS_TEMP, GRUPO_EMPLEADOS " & _
                        "WHERE ANULADO = 0 " & _
                        "AND VENTAS_TEMP.GRUPO_EMPLEADOS = GRUPO_EMPLEADOS.ID_GRUPO_EMPLEADOS " & _
                        "AND ID_TIPO_LINEA = 8 " & _
                        "AND (YEAR(FECHA_VENTA) = " & Me._ANYO1
            If Me._MES_SEL > 0 Then
                sentencia &= " AND MONTH(FECHA_VENTA) = " & Me._MES_SEL
            End If
            sentencia &= ")"
            ' Each sales line returned becomes at least one row of cc, so a long period with
            ' detail enabled can produce many inserted rows.
            dr = _conexionGrafico.ConsultaBD_DataTableReader(sentencia)
            Do While dr.Read
                Dim row As DataRow = cc.NewRow
                If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                    row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                    cc.Rows.Add(row)
                    row = cc.NewRow
                    row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                    row("GRUPO_EMPLEADOS") = Me._ANYO1
                    If Me._MES_SEL > 0 Then
                        row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                    End If
                Else
                    row("DOS_VALORES") = FormatNumber(dr("IMPORTE_TEORICO_MON_SIST"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                    row("GRUPO_EMPLEADOS") = Me._ANYO1
                    If Me._MES_SEL > 0 Then
                        row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                    End If
                End If
                cc.Rows.Add(row)
            Loop

            If Me._ANYO_COMP > 0 Then
                ' The detail query for the comparison year follows the same year-swap rule as the
                ' grouped queries.
                sentencia = sentencia.Replace(CStr(Me._ANYO1), CStr(Me._ANYO_COMP))
                dr = _conexionGrafico.ConsultaBD_DataTableReader(sentencia)
                Do While dr.Read
                    Dim row As DataRow = cc.NewRow
                    If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                        row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                        row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                        cc.Rows.Add(row)
                        row = cc.NewRow
                        row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                        row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                        row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                        If Me._MES_SEL > 0 Then
                            row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                        End If
                    Else
                        row("DOS_VALORES") = FormatNumber(dr("IMPORTE_TEORICO_MON_SIST"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                        row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                        row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                        If Me._MES_SEL > 0 Then
                            row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                        End If
                    End If
                    cc.Rows.Add(row)
                Loop
            End If
        End If

        ' Salidas de caja (importes en negativo)
        sentencia = "SELECT FECHA_MOV_CAJA, IMPORTE, ENTRADA_CAJA , CONCEPTO, N_FACTURA_STR, ID_CAJA, DEVOLUCION, FECHA_MOVIMIENTO " & _
                    "FROM MOVIMIENTO_CAJA " & _
                    "WHERE ((YEAR(FECHA_MOVIMIENTO) = " & Me._ANYO1 & " AND CONCEPTO <> 'Pago Descuento'"
        If Me._MES_SEL > 0 Then
            sentencia &= " AND MONTH(FECHA_MOVIMIENTO) = " & Me._MES_SEL
        End If
        ' Rows whose CONCEPTO is 'Pago Descuento' are excluded here; this is the only
        ' primary-database query in the method that filters on CONCEPTO.
        sentencia &= "))"
        dr = _conexionGrafico.ConsultaBD_DataTableReader(sentencia)
        Do While dr.Read
            Dim row As DataRow = cc.NewRow
            If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                ' These rows are stored with reversed sign, like the second-database cash rows
                ' above.
                row("DOS_VALORES") = -FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                cc.Rows.Add(row)
                row = cc.NewRow
                row("DOS_VALORES") = -FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                row("GRUPO_EMPLEADOS") = Me._ANYO1
                If Me._MES_SEL > 0 Then
                    row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                End If
            Else
                row("DOS_VALORES") = -FormatNumber(dr("IMPORTE_TEORICO_MON_SIST"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                row("GRUPO_EMPLEADOS") = Me._ANYO1
                If Me._MES_SEL > 0 Then
                    row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                End If
            End If
            cc.Rows.Add(row)
        Loop

        If Me._ANYO_COMP > 0 Then
            ' The year swap leaves the CONCEPTO exclusion and the month clause unchanged.
            sentencia = sentencia.Replace(CStr(Me._ANYO1), CStr(Me._ANYO_COMP))
            dr = _conexionGrafico.ConsultaBD_DataTableReader(sentencia)
            Do While dr.Read
                Dim row As DataRow = cc.NewRow
                If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                    row("DOS_VALORES") = -FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                    cc.Rows.Add(row)
                    row = cc.NewRow
                    row("DOS_VALORES") = -FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                    row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                    If Me._MES_SEL > 0 Then
                        row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                    End If
                Else
                    row("DOS_VALORES") = -FormatNumber(dr("IMPORTE_TEORICO_MON_SIST"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                    row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                    If Me._MES_SEL > 0 Then
                        row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                    End If
                End If
                cc.Rows.Add(row)
            Loop
        End If

        ' Entradas de caja
        sentencia = "SELECT FECHA_MOV_CAJA, IMPORTE, ENTRADA_CAJA , CONCEPTO, N_FACTURA_STR, ID_CAJA, DEVOLUCION, FECHA_MOVIMIENTO " & _
                    "FROM MOVIMIENTO_CAJA " & _
                    "WHERE ((YEAR(FECHA_MOVIMIENTO) = " & Me._ANYO1 & " AND ID_CAJA =1"
        If Me._MES_SEL > 0 Then
            sentencia &= " AND MONTH(FECHA_MOVIMIENTO) = " & Me._MES_SEL
        End If
        ' The year, the ID_CAJA = 1 condition and the optional month share the double parenthesis
        ' closed here; unlike the query above, these rows keep their sign.
        sentencia &= "))"
        dr = _conexionGrafico.ConsultaBD_DataTableReader(sentencia)
        Do While dr.Read
            Dim row As DataRow = cc.NewRow
            If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                cc.Rows.Add(row)
                row = cc.NewRow
                row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                row("GRUPO_EMPLEADOS") = Me._ANYO1
                If Me._MES_SEL > 0 Then
                    row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                End If
            Else
                row("DOS_VALORES") = FormatNumber(dr("IMPORTE_TEORICO_MON_SIST"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                row("GRUPO_EMPLEADOS") = Me._ANYO1
                If Me._MES_SEL > 0 Then
                    row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                End If
            End If
            cc.Rows.Add(row)
        Loop

        If Me._ANYO_COMP > 0 Then
            ' The comparison-year pass keeps the ID_CAJA = 1 restriction, because only the year
            ' digits are replaced.
            sentencia = sentencia.Replace(CStr(Me._ANYO1), CStr(Me._ANYO_COMP))
            dr = _conexionGrafico.ConsultaBD_DataTableReader(sentencia)
            Do While dr.Read
                Dim row As DataRow = cc.NewRow
                If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                    row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                    cc.Rows.Add(row)
                    row = cc.NewRow
                    row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                    row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                    If Me._MES_SEL > 0 Then
                        row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                    End If
                Else
                    row("DOS_VALORES") = FormatNumber(dr("IMPORTE_TEORICO_MON_SIST"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                    row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                    If Me._MES_SEL > 0 Then
                        row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                    End If
                End If
                cc.Rows.Add(row)
            Loop
        End If

        ' Movimientos de tickets
        sentencia = "SELECT IMPORTE_DEVOL, ENTRADA_CAJA, CONCEPTO FROM MOVIMIENTOS_TICKET_TARJ " & _
                    "WHERE (YEAR(FECHA_MOV_CAJA) = " & Me._ANYO1
        If Me._MES_SEL > 0 Then
            sentencia &= " AND MONTH(FECHA_MOV_CAJA) = " & Me._MES_SEL
        End If
        ' Closes the parenthesis opened before YEAR on FECHA_MOV_CAJA.
        sentencia &= ")"
        dr = _conexionGrafico.ConsultaBD_DataTableReader(sentencia)
        Do While dr.Read
            Dim row As DataRow = cc.NewRow
            If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                cc.Rows.Add(row)
                row = cc.NewRow
                row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                row("GRUPO_EMPLEADOS") = Me._ANYO1
                If Me._MES_SEL > 0 Then
                    row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                End If
            Else
                ' Non-zero groups in the ticket query take IMPORTE_DEVOL as their value, without a
                ' sign change.
                row("DOS_VALORES") = FormatNumber(dr("IMPORTE_DEVOL"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                row("GRUPO_EMPLEADOS") = Me._ANYO1
                If Me._MES_SEL > 0 Then
                    row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO1
                End If
            End If
            cc.Rows.Add(row)
        Loop

        If Me._ANYO_COMP > 0 Then
            sentencia = sentencia.Replace(CStr(Me._ANYO1), CStr(Me._ANYO_COMP))
            ' This is the last query. After it, cc holds every row collected from both databases
            ' and both years.
            dr = _conexionGrafico.ConsultaBD_DataTableReader(sentencia)
            Do While dr.Read
                Dim row As DataRow = cc.NewRow
                If dr("ID_GRUPO_EMPLEADOS") = 0 Then
                    row("DOS_VALORES") = FormatNumber(dr("sumaIHTE"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 1)
                    cc.Rows.Add(row)
                    row = cc.NewRow
                    row("DOS_VALORES") = FormatNumber(dr("sumaTEORICO"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = ReportQueries.GetRecordText(_conexionGrafico, 2)
                    row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                    If Me._MES_SEL > 0 Then
                        row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                    End If
                Else
                    row("DOS_VALORES") = FormatNumber(dr("IMPORTE_DEVOL"), ReportQueries.StoredNumber, , TriState.UseDefault, TriState.UseDefault)
                    row("DESCRIPCION") = dr("DESCRIP_GRUPO_EMPLEADOS")
                    row("GRUPO_EMPLEADOS") = Me._ANYO_COMP
                    If Me._MES_SEL > 0 Then
                        row("GRUPO_EMPLEADOS") = ReportQueries.FormatMonthName(Me._MES_SEL) & " " & Me._ANYO_COMP
                    End If
                End If
                cc.Rows.Add(row)
            Loop
        End If

        ' Runs the generated INSERT once for each row added to cc, on the secondary connection.
        ' Nothing reaches the report table before this point, so an exception in any earlier query
        ' leaves screen 73 with no rows after the DELETE at the start.
        DA.Update(cc)
        ' This UPDATE has no WHERE clause, so the salon name and the date range are written to
        ' every row of the table, not only to screen 73's. Apostrophes in the name are doubled to
        ' keep the SQL literal intact, and ToShortDateString makes the date text follow the
        ' current culture.
        IDENT = _conexionGrabarSinDT.GrabacionBD("UPDATE " & nombre_Tabla & " SET NOMBRE_PELUQUERIA = '" & Replace(Me._nombrePeluqueria, "'", "''") & "', FECHA_INI = '" & Me._FECHA_INI.ToShortDateString & "', FECHA_FIN = '" & Me._FECHA_FIN.ToShortDateString & "'")
        ' The title goes only to screen-73 rows, again with doubled apostrophes.
        IDENT = _conexionGrabarSinDT.GrabacionBD("UPDATE " & nombre_Tabla & " SET TITULO = '" & Replace(Me._titulo, "'", "''") & "' WHERE ID_PANTALLA = '73'")

    End Sub

End Class
