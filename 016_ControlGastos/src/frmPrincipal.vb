' Shows a twelve-month expense grid backed by a database opened through OleDb, and lets the user
' add items and set or delete their monthly amounts. The constructor picks the database name and
' key from whichever marker file exists, builds the connection string, opens the connection,
' ensures two tables exist and then styles and resizes the form. CargarGrid is the hub: it reads
' every item, places each stored amount under the month column whose Tag matches its month and
' year, and rebuilds the totals. Cell clicks store the selected item and month in IdGasto and
' fecha, and cmdGuardar_Click and the delete column later use them. Each write reloads the grid.
Imports System.Data.OleDb

Public Class frmPrincipal

    ''' <summary>
    ''' Database name chosen by ObtenerNombreBD and consumed by ConexionBDA; it must be set before
    ''' the connection string is built.
    ''' </summary>
    Private nombreBD As String = ""
    ''' <summary>
    ''' Key paired with nombreBD; it is set in the same ObtenerNombreBD branch and inserted into the
    ''' connection string.
    ''' </summary>
    Private claveBD As String = ""
    ''' <summary>
    ''' Single connection opened in the constructor, shared by objBD and by crearTablas, and closed
    ''' in FormClosing.
    ''' </summary>
    Public con As OleDbConnection
    ''' <summary>
    ''' Query and write helper around con; it stays Nothing when opening failed, and Load and the
    ''' constructor's error handler test for that.
    ''' </summary>
    Private objBD As ConexionBD
    Private cadenaConexion As String
    ''' <summary>
    ''' Identifier of the item in the last clicked row, or of the item just created by
    ''' btnGuardarDescrip_Click; cmdGuardar_Click uses it for its delete and insert.
    ''' </summary>
    Private IdGasto As Long = 0
    ''' <summary>
    ''' Full date taken from the Tag of the last clicked month column, so a saved amount keeps both
    ''' month and year.
    ''' </summary>
    Private fecha As Date
    ''' <summary>
    ''' Mode flag: cmdNuevoGasto_Click sets it to Cadenas.Obtener(11169), and only that value lets
    ''' btnGuardarDescrip_Click insert a new item. A month-cell click replaces it with
    ''' Cadenas.Obtener(11069).
    ''' </summary>
    Private funcion As String = ""
    Private Fi_Color As Colorear
    Private importe_Suma, importe_dia As Double
    Private nom_mes As String
    ''' <summary>
    ''' Passed to Redimensionar and Colorear in the constructor; the constructor itself never
    ''' assigns them.
    ''' </summary>
    Public disco_num, procesador As String

    Public tam As Redimensionar

    Public Sub New()

        ' El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        ObtenerNombreBD()
        ' Must follow ObtenerNombreBD, because the string is built from nombreBD and claveBD.
        cadenaConexion = ConexionBDA()
        con = New OleDbConnection(cadenaConexion)
        ' Anything from opening the connection to resizing the form can throw here. The catch
        ' shows the message only when objBD was never created, so failures in crearTablas,
        ' Colorear or Redimensionar after a good open are swallowed.
        Try
            con.Open()
            objBD = New ConexionBD(con)

            ' Runs before the grid is ever loaded, so the two tables CargarGrid queries exist on a
            ' fresh database.
            crearTablas()
            tam = New Redimensionar(con, disco_num, procesador)
            ' The last argument combines the assembly name and this form's type name, giving
            ' Colorear a per-form identifier.
            Fi_Color = New Colorear(con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType.ToString)
            Fi_Color.ColorearFormulario(Me)
            ' The final True and the primary screen's working area are passed to Redimensionar,
            ' which scales the form from its designed width and height.
            tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
        Catch exc As Exception
            If objBD Is Nothing Then MessageBox.Show(exc.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Contiene la cadena de conexion a la base de datos
    ''' </summary>
    Private Function ConexionBDA() As String

        ' Joins fixed fragments with the startup folder, the chosen name and the key. If no marker
        ' file matched, nombreBD and claveBD keep their initial values, and the open in the
        ' constructor is the step that fails.
        Return Cadenas.Obtener(5068) & Application.StartupPath & Cadenas.Obtener(5161) &
             nombreBD & Cadenas.Obtener(6655) & claveBD & Cadenas.Obtener(6726)


    End Function

    Private Sub frmPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The yellow total box is set before the objBD check, so it shows even when the database
        ' could not be opened.
        txtTotalGeneral.BackColor = Color.Yellow
        ' Skips loading when the constructor failed to open the database, since every query needs
        ' objBD.
        If objBD Is Nothing Then Return
        CargarGrid()

    End Sub
    ''' <summary>
    ''' Rebuilds both grids from the database for the twelve months that start one month before the
    ''' picker date. First it sets the month headers and Tags, then it loads one row per item, then
    ''' it fills amounts per item, and finally it sums each column into gridTotales and
    ''' txtTotalGeneral. It is called after every save, delete, new item and picker change.
    ''' </summary>
    Public Sub CargarGrid()
        Dim cadenaBusqueda As String
        Dim dr As DataTableReader
        ' Rows are cleared so a reload does not append duplicates of the items already shown.
        If gridGastos.Rows.Count > 0 Then
            gridGastos.Rows.Clear()
        End If

        ' The twelve columns hold offsets -1 through +10 from the picker month. With picker month
        ' 3, the headers run from month 2 up to month 1 of the next year, so the window can span
        ' two years.
        gridGastos.Columns.Item(Cadenas.Obtener(6729)).HeaderText = elmes(dtpFecha.Value.AddMonths(-1).Month)
        gridGastos.Columns.Item(Cadenas.Obtener(6744)).HeaderText = elmes(dtpFecha.Value.Month)
        gridGastos.Columns.Item(Cadenas.Obtener(6759)).HeaderText = elmes(dtpFecha.Value.AddMonths(1).Month)

        gridGastos.Columns.Item(Cadenas.Obtener(6774)).HeaderText = elmes(dtpFecha.Value.AddMonths(2).Month)
        gridGastos.Columns.Item(Cadenas.Obtener(6789)).HeaderText = elmes(dtpFecha.Value.AddMonths(3).Month)
        gridGastos.Columns.Item(Cadenas.Obtener(6804)).HeaderText = elmes(dtpFecha.Value.AddMonths(4).Month)
        gridGastos.Columns.Item(Cadenas.Obtener(6819)).HeaderText = elmes(dtpFecha.Value.AddMonths(5).Month)
        gridGastos.Columns.Item(Cadenas.Obtener(6834)).HeaderText = elmes(dtpFecha.Value.AddMonths(6).Month)
        gridGastos.Columns.Item(Cadenas.Obtener(6849)).HeaderText = elmes(dtpFecha.Value.AddMonths(7).Month)
        gridGastos.Columns.Item(Cadenas.Obtener(6864)).HeaderText = elmes(dtpFecha.Value.AddMonths(8).Month)
        gridGastos.Columns.Item(Cadenas.Obtener(6881)).HeaderText = elmes(dtpFecha.Value.AddMonths(9).Month)
        gridGastos.Columns.Item(Cadenas.Obtener(6898)).HeaderText = elmes(dtpFecha.Value.AddMonths(10).Month)
        '
        ' Poner el Tag en cada cabecera de mes, para luego comparar 
        '
        gridGastos.Columns.Item(Cadenas.Obtener(6729)).Tag = dtpFecha.Value.AddMonths(-1)
        gridGastos.Columns.Item(Cadenas.Obtener(6744)).Tag = dtpFecha.Value
        gridGastos.Columns.Item(Cadenas.Obtener(6759)).Tag = dtpFecha.Value.AddMonths(1)
        gridGastos.Columns.Item(Cadenas.Obtener(6774)).Tag = dtpFecha.Value.AddMonths(2)
        gridGastos.Columns.Item(Cadenas.Obtener(6789)).Tag = dtpFecha.Value.AddMonths(3)
        gridGastos.Columns.Item(Cadenas.Obtener(6804)).Tag = dtpFecha.Value.AddMonths(4)
        gridGastos.Columns.Item(Cadenas.Obtener(6819)).Tag = dtpFecha.Value.AddMonths(5)
        gridGastos.Columns.Item(Cadenas.Obtener(6834)).Tag = dtpFecha.Value.AddMonths(6)
        gridGastos.Columns.Item(Cadenas.Obtener(6849)).Tag = dtpFecha.Value.AddMonths(7)
        gridGastos.Columns.Item(Cadenas.Obtener(6864)).Tag = dtpFecha.Value.AddMonths(8)
        gridGastos.Columns.Item(Cadenas.Obtener(6881)).Tag = dtpFecha.Value.AddMonths(9)
        gridGastos.Columns.Item(Cadenas.Obtener(6898)).Tag = dtpFecha.Value.AddMonths(10)
        '
        ' Para Totales
        '
        gridTotales.Columns.Item(Cadenas.Obtener(6915)).HeaderText = elmes(dtpFecha.Value.AddMonths(-1).Month)
        gridTotales.Columns.Item(Cadenas.Obtener(6930)).HeaderText = elmes(dtpFecha.Value.Month)
        gridTotales.Columns.Item(Cadenas.Obtener(6945)).HeaderText = elmes(dtpFecha.Value.AddMonths(1).Month)
        gridTotales.Columns.Item(Cadenas.Obtener(6960)).HeaderText = elmes(dtpFecha.Value.AddMonths(2).Month)
        gridTotales.Columns.Item(Cadenas.Obtener(6975)).HeaderText = elmes(dtpFecha.Value.AddMonths(3).Month)
        gridTotales.Columns.Item(Cadenas.Obtener(6990)).HeaderText = elmes(dtpFecha.Value.AddMonths(4).Month)
        gridTotales.Columns.Item(Cadenas.Obtener(7005)).HeaderText = elmes(dtpFecha.Value.AddMonths(5).Month)
        gridTotales.Columns.Item(Cadenas.Obtener(7020)).HeaderText = elmes(dtpFecha.Value.AddMonths(6).Month)
        gridTotales.Columns.Item(Cadenas.Obtener(7035)).HeaderText = elmes(dtpFecha.Value.AddMonths(7).Month)
        gridTotales.Columns.Item(Cadenas.Obtener(7050)).HeaderText = elmes(dtpFecha.Value.AddMonths(8).Month)
        gridTotales.Columns.Item(Cadenas.Obtener(7067)).HeaderText = elmes(dtpFecha.Value.AddMonths(9).Month)
        gridTotales.Columns.Item(Cadenas.Obtener(7084)).HeaderText = elmes(dtpFecha.Value.AddMonths(10).Month)
        cadenaBusqueda = Cadenas.Obtener(7101)
        ' One grid row is added per record returned. Its description cell comes from field
        ' Cadenas.Obtener(7227), and its key cell keeps the same name in grid and record.
        dr = objBD.ConsultaBD_DataTableReader(cadenaBusqueda)
        Dim indice_fila As Integer
        While dr.Read
            indice_fila = gridGastos.Rows.Add
            gridGastos.Rows(indice_fila).Cells(Cadenas.Obtener(7210)).Value = dr.Item(Cadenas.Obtener(7227))
            gridGastos.Rows(indice_fila).Cells(Cadenas.Obtener(7250)).Value = dr.Item(Cadenas.Obtener(7250))

        End While
        ' The reader is closed before it is reused for the per-item queries.
        dr.Close()
        '
        ' Rellenar las cantidades de gastos 
        '
        Dim gasto As Double
        Dim fecha As Date
        Dim mes As Integer
        Dim ano As Integer
        Dim col As Integer

        ' For each item row, a second query is built by appending that row's key to the
        ' Cadenas.Obtener(7277) prefix; ObtenerImporte builds its query the same way.
        For Each row As DataGridViewRow In gridGastos.Rows
            mes = -1
            cadenaBusqueda = Cadenas.Obtener(7277) & row.Cells(Cadenas.Obtener(7250)).Value
            dr = objBD.ConsultaBD_DataTableReader(cadenaBusqueda)
            While dr.Read
                gasto = dr.Item(Cadenas.Obtener(7382))
                ' Only the month and year of the stored date are used below, so the day of the
                ' month never affects which column receives the amount.
                fecha = dr.Item(Cadenas.Obtener(7393))
                mes = fecha.Month
                ano = fecha.Year
                ' This scans all columns. At most one ElseIf branch matches a given column index,
                ' and a value is written only when that column's Tag shares the record's month and
                ' year. Records outside the twelve-month window are never shown, and when two
                ' records fall in the same month the later one read overwrites the earlier.
                For col = 0 To gridGastos.Columns.Count - 1
                    If gridGastos.Columns.Item(Cadenas.Obtener(6729)).Index = col Then
                        If Month(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6729)).Tag)) = mes And
                            Year(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6729)).Tag)) = ano Then
                            row.Cells(Cadenas.Obtener(6729)).Value = gasto
                        End If
                    ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6744)).Index = col Then
                        If Month(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6744)).Tag)) = mes And
                            Year(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6744)).Tag)) = ano Then
                            row.Cells(Cadenas.Obtener(6744)).Value = gasto
                        End If
                    ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6759)).Index = col Then
                        If Month(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6759)).Tag)) = mes And
                            Year(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6759)).Tag)) = ano Then
                            row.Cells(Cadenas.Obtener(6759)).Value = gasto
                        End If
                    ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6774)).Index = col Then
                        If Month(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6774)).Tag)) = mes And
                            Year(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6774)).Tag)) = ano Then
                            row.Cells(Cadenas.Obtener(6774)).Value = gasto
                        End If
                    ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6789)).Index = col Then
                        If Month(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6789)).Tag)) = mes And
                             Year(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6789)).Tag)) = ano Then
                            row.Cells(Cadenas.Obtener(6789)).Value = gasto
                        End If
                    ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6804)).Index = col Then
                        If Month(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6804)).Tag)) = mes And
                             Year(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6804)).Tag)) = ano Then
                            row.Cells(Cadenas.Obtener(6804)).Value = gasto
                        End If
                    ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6819)).Index = col Then
                        If Month(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6819)).Tag)) = mes And
                             Year(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6819)).Tag)) = ano Then
                            row.Cells(Cadenas.Obtener(6819)).Value = gasto
                        End If
                    ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6834)).Index = col Then
                        If Month(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6834)).Tag)) = mes And
                             Year(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6834)).Tag)) = ano Then
                            row.Cells(Cadenas.Obtener(6834)).Value = gasto
                        End If
                    ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6849)).Index = col Then
                        If Month(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6849)).Tag)) = mes And
                             Year(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6849)).Tag)) = ano Then
                            row.Cells(Cadenas.Obtener(6849)).Value = gasto
                        End If
                    ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6864)).Index = col Then
                        If Month(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6864)).Tag)) = mes And
                             Year(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6864)).Tag)) = ano Then
                            row.Cells(Cadenas.Obtener(6864)).Value = gasto
                        End If
                    ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6881)).Index = col Then
                        If Month(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6881)).Tag)) = mes And
                             Year(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6881)).Tag)) = ano Then
                            row.Cells(Cadenas.Obtener(6881)).Value = gasto
                        End If
                    ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6898)).Index = col Then
                        If Month(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6898)).Tag)) = mes And
                              Year(CDate(gridGastos.Columns.Item(Cadenas.Obtener(6898)).Tag)) = ano Then
                            row.Cells(Cadenas.Obtener(6898)).Value = gasto
                        End If
                    End If
                Next
            End While
            ' Closed per item, because a new reader is created for the next row.
            dr.Close()
        Next
        Dim tot1 As Double = 0
        Dim tot2 As Double = 0
        Dim tot3 As Double = 0
        Dim tot4 As Double = 0
        Dim tot5 As Double = 0
        Dim tot6 As Double = 0
        Dim tot7 As Double = 0
        Dim tot8 As Double = 0
        Dim tot9 As Double = 0
        Dim tot10 As Double = 0
        Dim tot11 As Double = 0
        Dim tot12 As Double = 0

        ' Each month's total is the sum of that column over every item row. The values are
        ' late-bound cell objects added into Doubles.
        For Each row As DataGridViewRow In gridGastos.Rows
            tot1 += row.Cells(Cadenas.Obtener(6729)).Value
            tot2 += row.Cells(Cadenas.Obtener(6744)).Value
            tot3 += row.Cells(Cadenas.Obtener(6759)).Value
            tot4 += row.Cells(Cadenas.Obtener(6774)).Value
            tot5 += row.Cells(Cadenas.Obtener(6789)).Value
            tot6 += row.Cells(Cadenas.Obtener(6804)).Value
            tot7 += row.Cells(Cadenas.Obtener(6819)).Value
            tot8 += row.Cells(Cadenas.Obtener(6834)).Value
            tot9 += row.Cells(Cadenas.Obtener(6849)).Value
            tot10 += row.Cells(Cadenas.Obtener(6864)).Value
            tot11 += row.Cells(Cadenas.Obtener(6881)).Value
            tot12 += row.Cells(Cadenas.Obtener(6898)).Value
        Next

        ' gridTotales always ends with exactly one row, index 0. The value returned by Add in
        ' indice is not used; the code addresses Rows(0) directly.
        If gridTotales.Rows.Count > 0 Then
            gridTotales.Rows.Clear()
        End If
        Dim indice As Integer
        indice = gridTotales.Rows.Add
        ' The first cell of the totals row gets the fixed label Cadenas.Obtener(7431).
        gridTotales.Rows(0).Cells(Cadenas.Obtener(7404)).Value = Cadenas.Obtener(7431)
        ' A month total is written only when it is above zero, so zero or negative totals leave
        ' the cell blank. They still count in the general total below.
        If tot1 > 0 Then gridTotales.Rows(0).Cells(Cadenas.Obtener(6915)).Value = tot1
        If tot2 > 0 Then gridTotales.Rows(0).Cells(Cadenas.Obtener(6930)).Value = tot2
        If tot3 > 0 Then gridTotales.Rows(0).Cells(Cadenas.Obtener(6945)).Value = tot3
        If tot4 > 0 Then gridTotales.Rows(0).Cells(Cadenas.Obtener(6960)).Value = tot4
        If tot5 > 0 Then gridTotales.Rows(0).Cells(Cadenas.Obtener(6975)).Value = tot5
        If tot6 > 0 Then gridTotales.Rows(0).Cells(Cadenas.Obtener(6990)).Value = tot6
        If tot7 > 0 Then gridTotales.Rows(0).Cells(Cadenas.Obtener(7005)).Value = tot7
        If tot8 > 0 Then gridTotales.Rows(0).Cells(Cadenas.Obtener(7020)).Value = tot8
        If tot9 > 0 Then gridTotales.Rows(0).Cells(Cadenas.Obtener(7035)).Value = tot9
        If tot10 > 0 Then gridTotales.Rows(0).Cells(Cadenas.Obtener(7050)).Value = tot10
        If tot11 > 0 Then gridTotales.Rows(0).Cells(Cadenas.Obtener(7067)).Value = tot11
        If tot12 > 0 Then gridTotales.Rows(0).Cells(Cadenas.Obtener(7084)).Value = tot12
        ' The general total is the sum of all twelve month totals, formatted with two decimals.
        ' For example, month totals of 100.5 and 20 with the rest zero show as 120.50.
        txtTotalGeneral.Text = FormatNumber(tot1 + tot2 + tot3 + tot4 + tot5 + tot6 + tot7 + tot8 + tot9 + tot10 + tot11 + tot12, 2)
    End Sub
    ''' <summary>
    ''' Maps a month number from 1 to 12 to its display name through Cadenas. Any other number
    ''' returns an empty string, but callers only pass Date.Month, which is always 1 to 12.
    ''' </summary>
    Private Function elmes(ByVal mes As Integer) As String
        Dim nombre_mes As String = ""
        Select Case mes

            Case 1 : nombre_mes = Cadenas.Obtener(7446)

            Case 2 : nombre_mes = Cadenas.Obtener(7457)
            Case 3 : nombre_mes = Cadenas.Obtener(7472)
            Case 4 : nombre_mes = Cadenas.Obtener(7483)
            Case 5 : nombre_mes = Cadenas.Obtener(7494)
            Case 6 : nombre_mes = Cadenas.Obtener(7503)
            Case 7 : nombre_mes = Cadenas.Obtener(7514)
            Case 8 : nombre_mes = Cadenas.Obtener(7525)
            Case 9 : nombre_mes = Cadenas.Obtener(7538)
            Case 10 : nombre_mes = Cadenas.Obtener(7553)
            Case 11 : nombre_mes = Cadenas.Obtener(7568)
            Case 12 : nombre_mes = Cadenas.Obtener(7581)
        End Select
        Return nombre_mes
    End Function

    ''' <summary>
    ''' Returns the description field of the first record matching item cod, or an empty string when
    ''' no record matches.
    ''' </summary>
    Public Function ObtenerDescripcion(ByVal cod As Integer) As String
        Dim desc As String = ""
        Dim cadenabusqueda As String = Cadenas.Obtener(7594) & cod
        Dim dr As DataTableReader = objBD.ConsultaBD_DataTableReader(cadenabusqueda)
        If dr.Read Then
            desc = dr.Item(Cadenas.Obtener(7227))
        End If
        dr.Close()
        Return desc
    End Function
    ''' <summary>
    ''' Reads only the first amount record for item cod. A DBNull amount becomes 0, and the ByRef
    ''' mes receives that record's month. When nothing matches, it returns 0 and leaves mes
    ''' unchanged.
    ''' </summary>
    Public Function ObtenerImporte(ByVal cod As Integer, ByRef mes As Integer) As Double
        Dim valorImporte As Double = 0
        Dim cadenabusqueda As String = Cadenas.Obtener(7277) & cod
        Dim dr As DataTableReader = objBD.ConsultaBD_DataTableReader(cadenabusqueda)
        If dr.Read Then
            valorImporte = IIf(IsDBNull(dr.Item(Cadenas.Obtener(7382))), 0, dr.Item(Cadenas.Obtener(7382)))
            Dim fech As Date = dr.Item(Cadenas.Obtener(7393))
            mes = fech.Month
        End If
        dr.Close()
        Return valorImporte
    End Function
    ''' <summary>
    ''' Tests a fixed sequence of file paths under the startup folder. The first file that exists
    ''' decides nombreBD and claveBD, so the order of the branches sets precedence. The branches
    ''' share three key values, 7755, 9867 and 10308, grouped by position. If no file exists,
    ''' neither field is changed.
    ''' </summary>
    Public Sub ObtenerNombreBD()
        If IO.File.Exists(Application.StartupPath & Cadenas.Obtener(7699)) Then
            nombreBD = Cadenas.Obtener(7734) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(7794)) Then
            nombreBD = Cadenas.Obtener(7825) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(7842)) Then
            nombreBD = Cadenas.Obtener(7881) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(7906)) Then
            nombreBD = Cadenas.Obtener(7937) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(7954)) Then
            nombreBD = Cadenas.Obtener(7985) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8002)) Then
            nombreBD = Cadenas.Obtener(8023) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8030)) Then
            nombreBD = Cadenas.Obtener(8065) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8086)) Then
            nombreBD = Cadenas.Obtener(8121) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8142)) Then
            nombreBD = Cadenas.Obtener(8175) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8194)) Then
            nombreBD = Cadenas.Obtener(8223) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8238)) Then
            nombreBD = Cadenas.Obtener(8271) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8290)) Then
            nombreBD = Cadenas.Obtener(4419) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8321)) Then
            nombreBD = Cadenas.Obtener(4400) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8354)) Then
            nombreBD = Cadenas.Obtener(8393) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8418)) Then
            nombreBD = Cadenas.Obtener(8439) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8446)) Then
            nombreBD = Cadenas.Obtener(8487) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8514)) Then
            nombreBD = Cadenas.Obtener(8553) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8578)) Then
            nombreBD = Cadenas.Obtener(243) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8613)) Then
            nombreBD = Cadenas.Obtener(8654) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8681)) Then
            nombreBD = Cadenas.Obtener(114) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8718)) Then
            nombreBD = Cadenas.Obtener(60) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8759)) Then
            nombreBD = Cadenas.Obtener(8804) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8835)) Then
            nombreBD = Cadenas.Obtener(8872) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8895)) Then
            nombreBD = Cadenas.Obtener(8934) : claveBD = Cadenas.Obtener(7755)


        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(8959)) Then
            nombreBD = Cadenas.Obtener(9000) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(9027)) Then
            nombreBD = Cadenas.Obtener(9072) : claveBD = Cadenas.Obtener(7755)


        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(9103)) Then
            nombreBD = Cadenas.Obtener(9134) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(9151)) Then
            nombreBD = Cadenas.Obtener(9192) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(9219)) Then
            nombreBD = Cadenas.Obtener(9264) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(9295)) Then
            nombreBD = Cadenas.Obtener(9344) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(9379)) Then
            nombreBD = Cadenas.Obtener(9422) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(9451)) Then
            nombreBD = Cadenas.Obtener(9496) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(9527)) Then
            nombreBD = Cadenas.Obtener(9570) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(9599)) Then
            nombreBD = Cadenas.Obtener(9638) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(9663)) Then
            nombreBD = Cadenas.Obtener(9704) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(9731)) Then
            nombreBD = Cadenas.Obtener(9774) : claveBD = Cadenas.Obtener(7755)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(9803)) Then
            nombreBD = Cadenas.Obtener(9842) : claveBD = Cadenas.Obtener(9867)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(9896)) Then
            nombreBD = Cadenas.Obtener(9939) : claveBD = Cadenas.Obtener(9867)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(9968)) Then
            nombreBD = Cadenas.Obtener(10017) : claveBD = Cadenas.Obtener(9867)
        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(10052)) Then
            nombreBD = Cadenas.Obtener(10085) : claveBD = Cadenas.Obtener(9867)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(10104)) Then
            nombreBD = Cadenas.Obtener(10141) : claveBD = Cadenas.Obtener(9867)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(10164)) Then
            nombreBD = Cadenas.Obtener(10205) : claveBD = Cadenas.Obtener(9867)

        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(10232)) Then
            nombreBD = Cadenas.Obtener(10277) : claveBD = Cadenas.Obtener(10308)
        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(10341)) Then
            nombreBD = Cadenas.Obtener(10382) : claveBD = Cadenas.Obtener(10308)
        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(10409)) Then
            nombreBD = Cadenas.Obtener(10444) : claveBD = Cadenas.Obtener(10308)
        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(10465)) Then
            nombreBD = Cadenas.Obtener(10502) : claveBD = Cadenas.Obtener(10308)
        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(10525)) Then
            nombreBD = Cadenas.Obtener(10558) : claveBD = Cadenas.Obtener(10308)
        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(10577)) Then
            nombreBD = Cadenas.Obtener(10604) : claveBD = Cadenas.Obtener(10308)
        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(10617)) Then
            nombreBD = Cadenas.Obtener(10658) : claveBD = Cadenas.Obtener(10308)
        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(10685)) Then
            nombreBD = Cadenas.Obtener(10722) : claveBD = Cadenas.Obtener(10308)
        ElseIf IO.File.Exists(Application.StartupPath & Cadenas.Obtener(10745)) Then
            nombreBD = Cadenas.Obtener(10776) : claveBD = Cadenas.Obtener(10308)
        End If

    End Sub

    ''' <summary>
    ''' Closing goes through FormClosing, which releases the connection.
    ''' </summary>
    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Errors from closing are ignored, so the form always finishes closing.
    ''' </summary>
    Private Sub frmPrincipal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            con.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves the amount typed for the item and month picked by the last month-cell click; an empty
    ''' box does nothing. The matching record for IdGasto and fecha is deleted first, then a fresh
    ''' one is inserted, so a save replaces the stored amount instead of adding a second one for
    ''' that month.
    ''' </summary>
    Private Sub cmdGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGuardar.Click
        If txtImporte.Text.Length > 0 Then
            Dim sql As String = ""
            ' The delete's condition formats fecha with the pattern Cadenas.Obtener(10882) to
            ' select the record for that item and month.
            objBD.Delete_BD_Local(Cadenas.Obtener(10793), "", False, Cadenas.Obtener(10816) & IdGasto & Cadenas.Obtener(10857) & Format(fecha, Cadenas.Obtener(10882)) & Cadenas.Obtener(5164))

            sql = Cadenas.Obtener(10816) & IdGasto & Cadenas.Obtener(5343) ' N
            sql &= Cadenas.Obtener(10903) & fecha & Cadenas.Obtener(5343) ' F
            sql &= Cadenas.Obtener(10916) & txtImporte.Text & Cadenas.Obtener(5343) ' I
            objBD.Insert_BD_Local(Cadenas.Obtener(10929), sql, "", False, "")
            limpiarCajas()
            Panel2.Visible = False
            ' The reload makes the new amount and the totals visible right away.
            CargarGrid()
        End If
    End Sub
    ''' <summary>
    ''' Resets the entry boxes. It also restores lblNumMeses to Cadenas.Obtener(4210), the starting
    ''' value that cmdSiguiente_Click increments.
    ''' </summary>
    Public Sub limpiarCajas()
        lblNumMeses.Text = Cadenas.Obtener(4210)
        txtConcepto.Text = ""
        txtImporte.Text = ""
    End Sub
    ''' <summary>
    ''' Returns the next item id as the queried value plus one. A DBNull value gives 0 + 1 = 1, and
    ''' no row at all keeps the default 1. If the query returns 7, the new id is 8.
    ''' </summary>
    Public Function Obtenerindice() As Integer
        Dim indi As Integer = 1
        Dim cadenabusqueda As String = Cadenas.Obtener(10952)
        Dim dr As DataTableReader = objBD.ConsultaBD_DataTableReader(cadenabusqueda)

        If dr.Read Then
            indi = IIf(IsDBNull(dr.Item(Cadenas.Obtener(2691))), 0, dr.Item(Cadenas.Obtener(2691))) + 1
        End If
        dr.Close()
        Return indi
    End Function

    Private Sub txtImporte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImporte.KeyPress
        ' Enter saves exactly as the Guardar button does. Every other key passes through
        ' Comprobaciones.textoNumerico with argument 2, which may replace the character before the
        ' box receives it.
        If e.KeyChar = ControlChars.Cr Then
            cmdGuardar_Click(cmdGuardar, Nothing)
        Else
            Dim cajat As New Comprobaciones
            e.KeyChar = cajat.textoNumerico(e.KeyChar, sender, 2)
        End If
    End Sub

    ''' <summary>
    ''' Header clicks (RowIndex -1) are ignored. Any cell click records the row's item id in IdGasto
    ''' and hides the new-item panel.
    ''' </summary>
    Private Sub gridGastos_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridGastos.CellClick

        If (e.RowIndex > -1) Then
            Dim gr As Integer = e.RowIndex
            IdGasto = gridGastos.Rows(gr).Cells(Cadenas.Obtener(7250)).Value
            Panel3.Visible = False
            ' A click on a month column opens the amount panel with that cell's current value. It
            ' copies the column's Tag date into fecha for cmdGuardar_Click and switches funcion
            ' away from new-item mode.
            If gridGastos.Columns.Item(Cadenas.Obtener(6729)).Index = e.ColumnIndex Then
                Panel2.Visible = True
                txtImporte.Text = gridGastos.Rows(gr).Cells(Cadenas.Obtener(6729)).Value
                fecha = gridGastos.Columns.Item(Cadenas.Obtener(6729)).Tag
                funcion = Cadenas.Obtener(11069)

            ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6744)).Index = e.ColumnIndex Then
                Panel2.Visible = True
                txtImporte.Text = gridGastos.Rows(gr).Cells(Cadenas.Obtener(6744)).Value
                fecha = gridGastos.Columns.Item(Cadenas.Obtener(6744)).Tag
                funcion = Cadenas.Obtener(11069)
            ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6759)).Index = e.ColumnIndex Then
                Panel2.Visible = True
                txtImporte.Text = gridGastos.Rows(gr).Cells(Cadenas.Obtener(6759)).Value
                fecha = gridGastos.Columns.Item(Cadenas.Obtener(6759)).Tag
                funcion = Cadenas.Obtener(11069)
            ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6774)).Index = e.ColumnIndex Then
                Panel2.Visible = True
                txtImporte.Text = gridGastos.Rows(gr).Cells(Cadenas.Obtener(6774)).Value
                fecha = gridGastos.Columns.Item(Cadenas.Obtener(6774)).Tag
                funcion = Cadenas.Obtener(11069)
            ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6789)).Index = e.ColumnIndex Then
                Panel2.Visible = True
                txtImporte.Text = gridGastos.Rows(gr).Cells(Cadenas.Obtener(6789)).Value
                fecha = gridGastos.Columns.Item(Cadenas.Obtener(6789)).Tag
                funcion = Cadenas.Obtener(11069)
            ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6804)).Index = e.ColumnIndex Then
                Panel2.Visible = True
                txtImporte.Text = gridGastos.Rows(gr).Cells(Cadenas.Obtener(6804)).Value
                fecha = gridGastos.Columns.Item(Cadenas.Obtener(6804)).Tag
                funcion = Cadenas.Obtener(11069)
            ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6819)).Index = e.ColumnIndex Then
                Panel2.Visible = True
                txtImporte.Text = gridGastos.Rows(gr).Cells(Cadenas.Obtener(6819)).Value
                fecha = gridGastos.Columns.Item(Cadenas.Obtener(6819)).Tag
                funcion = Cadenas.Obtener(11069)
            ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6834)).Index = e.ColumnIndex Then
                Panel2.Visible = True
                txtImporte.Text = gridGastos.Rows(gr).Cells(Cadenas.Obtener(6834)).Value
                fecha = gridGastos.Columns.Item(Cadenas.Obtener(6834)).Tag
                funcion = Cadenas.Obtener(11069)
            ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6849)).Index = e.ColumnIndex Then
                Panel2.Visible = True
                txtImporte.Text = gridGastos.Rows(gr).Cells(Cadenas.Obtener(6849)).Value
                fecha = gridGastos.Columns.Item(Cadenas.Obtener(6849)).Tag
                funcion = Cadenas.Obtener(11069)
            ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6864)).Index = e.ColumnIndex Then
                Panel2.Visible = True
                txtImporte.Text = gridGastos.Rows(gr).Cells(Cadenas.Obtener(6864)).Value
                fecha = gridGastos.Columns.Item(Cadenas.Obtener(6864)).Tag
                funcion = Cadenas.Obtener(11069)
            ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6881)).Index = e.ColumnIndex Then
                Panel2.Visible = True
                txtImporte.Text = gridGastos.Rows(gr).Cells(Cadenas.Obtener(6881)).Value
                fecha = gridGastos.Columns.Item(Cadenas.Obtener(6881)).Tag
                funcion = Cadenas.Obtener(11069)
            ElseIf gridGastos.Columns.Item(Cadenas.Obtener(6898)).Index = e.ColumnIndex Then
                Panel2.Visible = True
                txtImporte.Text = gridGastos.Rows(gr).Cells(Cadenas.Obtener(6898)).Value
                fecha = gridGastos.Columns.Item(Cadenas.Obtener(6898)).Tag
                funcion = Cadenas.Obtener(11069)

            ElseIf gridGastos.Columns.Item(Cadenas.Obtener(11088)).Index = e.ColumnIndex Then
                objBD.Delete_BD_Local(Cadenas.Obtener(11105), "", False, Cadenas.Obtener(11140) & IdGasto)

                objBD.Delete_BD_Local(Cadenas.Obtener(10793), "", False, Cadenas.Obtener(10816) & IdGasto)
                CargarGrid()
            End If
            ' Focus moves to the amount box even when the click hit a column without a branch.
            txtImporte.Focus()
        End If
    End Sub

    Private Sub cmdSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSiguiente.Click
        ' Adds one to the counter label. CInt throws if the label text is not numeric.
        Dim mes As Integer = CInt(lblNumMeses.Text) + 1
        lblNumMeses.Text = mes
    End Sub

    Private Sub cmdNuevoGasto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNuevoGasto.Click
        ' Enters new-item mode; btnGuardarDescrip_Click acts only while funcion holds this value.
        funcion = Cadenas.Obtener(11169)
        txtConcepto.Text = ""
        Panel3.Visible = True
        Panel2.Visible = False
        txtConcepto.Focus()

    End Sub

    ''' <summary>
    ''' Creates a new item only in new-item mode. Its id comes from Obtenerindice, which runs just
    ''' before the insert, and it is stored in IdGasto. The insert joins the id and concept text
    ''' with the Cadenas.Obtener(5343) separator, then the panel hides and the grid reloads so the
    ''' new row shows.
    ''' </summary>
    Private Sub btnGuardarDescrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardarDescrip.Click
        If funcion = Cadenas.Obtener(11169) Then
            IdGasto = Obtenerindice()
            Dim sql As String = Cadenas.Obtener(11140) & IdGasto & Cadenas.Obtener(5343)
            sql &= Cadenas.Obtener(11180) & txtConcepto.Text & Cadenas.Obtener(5343)
            objBD.Insert_BD_Local(Cadenas.Obtener(11105), sql, "", False, "")
            Panel3.Visible = False
            CargarGrid()
        End If

    End Sub

    ''' <summary>
    ''' Shared by both entry boxes through late binding on sender, highlighting whichever one has
    ''' focus; Cajas_LostFocus restores white.
    ''' </summary>
    Private Sub Cajas_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImporte.GotFocus, txtConcepto.GotFocus
        sender.BackColor = Color.Yellow
        sender.Focus()

    End Sub

    Private Sub Cajas_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImporte.LostFocus, txtConcepto.LostFocus
        sender.BackColor = Color.White

    End Sub

    ''' <summary>
    ''' Any date change shifts the twelve-month window, so the whole grid is rebuilt with new
    ''' headers, Tags and amounts.
    ''' </summary>
    Private Sub dtpFecha_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecha.ValueChanged
        CargarGrid()

    End Sub

    ''' <summary>
    ''' Ensures two tables exist. It reads the schema list once, filtered by type
    ''' Cadenas.Obtener(11243), scans it by the name column for each table, and runs a create
    ''' statement through GrabacionBD for any table it does not find. Both scans use the same
    ''' snapshot taken before either create runs.
    ''' </summary>
    Public Sub crearTablas()
        Dim sql As String = ""
        On Error GoTo 0
        ' With Resume Next active, a failing schema read or create statement does not stop the
        ' constructor, which calls this before Colorear and Redimensionar.
        On Error Resume Next
        Dim objtablas As DataTable = con.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, Cadenas.Obtener(11243)})
        Dim encontrado As Boolean = False
        Dim fila As Integer = 0
        ' The loop stops at the first row whose name matches, and encontrado records whether any
        ' row matched.
        While fila < objtablas.Rows.Count And Not encontrado
            If objtablas.Rows(fila)(Cadenas.Obtener(11254)).ToString = Cadenas.Obtener(11275) Then
                encontrado = True : End If
            fila += 1
        End While

        If Not encontrado Then
            sql = Cadenas.Obtener(11310)
            objBD.GrabacionBD(sql)
        End If
        ' The flag and index are reset so the second scan starts again at the top of the same
        ' snapshot.
        encontrado = False
        fila = 0
        While fila < objtablas.Rows.Count And Not encontrado
            If objtablas.Rows(fila)(Cadenas.Obtener(11254)).ToString = Cadenas.Obtener(11460) Then
                encontrado = True : End If
            fila += 1
        End While

        If Not encontrado Then
            sql = Cadenas.Obtener(11483)
            objBD.GrabacionBD(sql)
        End If
        On Error GoTo 0
        On Error Resume Next

    End Sub

    ''' <summary>
    ''' Fills the ByRef disco and procesador from the first record of a second database whose
    ''' connection string reuses the Cadenas.Obtener(5068) prefix with the startup folder. Both are
    ''' reset first, so they stay at that reset value when no record exists.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = "" : procesador = ""
        Dim ruta As String = Cadenas.Obtener(5068) & Application.StartupPath & Cadenas.Obtener(11641)
        Try
            ' This connection is separate from con and is closed after the read.
            Dim conas As New OleDbConnection(ruta)
            conas.Open()
            Dim objConfig As New ConexionBD(conas)
            Dim dr As DataTableReader = objConfig.ConsultaBD_DataTableReader(Cadenas.Obtener(11672))
            If dr.Read Then
                disco = dr.Item(Cadenas.Obtener(11733))
                procesador = dr.Item(Cadenas.Obtener(11744))
            End If
            conas.Close()

        Catch ex As Exception
            ' Any failure opening or reading the second database starts the executable at the
            ' startup folder plus Cadenas.Obtener(11755), without waiting for it.
            Dim s = Process.Start(Application.StartupPath & Cadenas.Obtener(11755))

        End Try
        Return

    End Sub


End Class
