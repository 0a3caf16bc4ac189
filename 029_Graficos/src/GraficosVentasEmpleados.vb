' Builds and shows employee sales charts. Each construction opens the primary and secondary
' connections, loads the company name and tax id as header and footer text, and reads the latest
' daily-summary date. Each display method creates a second instance of this class and fills its
' year, month, date range, list flag, title and employee. It then runs one of that instance's
' loading methods on a worker thread while a wait window is shown. After that it opens a modal
' frmEspera, then frmGrafico with the report chosen by the format argument.
Imports Utilidades
Imports System.Data.OleDb
Imports System.Globalization
Imports Reporting

Partial Public Class GraficosVentasEmpleados
    Private TextoCabecera As String = ""
    Private TextoPie As String = ""
    Private ConexionPrimaria As ConexionBD
    Private ConexionSecundaria As ConexionBD
    Private EsMigracion As Boolean
    Private ConexionOleDb As OleDbConnection
    Private PosicionEspera As Point
    Private TamanioEspera As Size
    Private ColoresGrafico As Utilidades.Colorear
    Private ReglaRedimension As Utilidades.Redimensionar
    Private IdiomaTraduccion As String
    ''' <summary>
    ''' Worker instance created on each display call; the loading thread runs against its fields,
    ''' not this object's.
    ''' </summary>
    Dim InstanciaVentas As GraficosVentasEmpleados
    Dim HiloCarga As Threading.Thread
    Dim FechaDesde As DateTime
    Dim FechaHasta As DateTime
    Dim Anio As Integer
    Dim AnioComparado As Integer
    Dim Mes As Integer
    Dim Contador As Integer
    Dim ListaCompleta As Boolean
    Dim Titulo As String
    ''' <summary>
    ''' Read from the establishment configuration whenever an instance is created, including each
    ''' worker instance.
    ''' </summary>
    Dim UsarFormatoNuevo As Boolean = DB_SERID.Leer_ConfigEstablecimiento(TConfGeneralEst.UsarFechasAlternativasVentas)
    Dim EmpleadoSeleccionado As Empleado
    Dim FechaParseada As DateTime
    ''' <summary>
    ''' Starts from the NuevasVisitas configuration value; the constructor can only set it to True,
    ''' after a latest date is parsed, and never sets it back to False.
    ''' </summary>
    Dim EsFechaValida As Boolean = DB_SERID.Leer_ConfigEstablecimiento(TConfGeneralEst.NuevasVisitas)

    Public Sub New(ByVal _posicionEspera As Point, ByVal _tamañoEspera As Size, ByVal _idiomaTrad As String, ByVal _migracion As Boolean)
        Dim dr As DataTableReader
        'Conexión
        ConexionPrimaria = New ConexionBD(ReportQueries.PrimaryConnection)
        ConexionSecundaria = New ConexionBD(ReportQueries.SecondaryConnection)
        EsMigracion = _migracion

        ConexionOleDb = ReportQueries.PrimaryConnection
        PosicionEspera = _posicionEspera
        TamanioEspera = _tamañoEspera
        ColoresGrafico = ReportQueries.Coloring
        ReglaRedimension = ReportQueries.Resizer
        IdiomaTraduccion = _idiomaTrad

        'Pasamos por código el nombre y el cif de la empresa
        dr = ConexionPrimaria.ConsultaBD_DataTableReader(SQL.grafico_datosEmpresa)
        If dr.Read Then
            ' A DBNull company name or tax id leaves an empty header or footer string.
            TextoCabecera = IIf(IsDBNull(dr.Item(ConstantesBasesDeDatos.TablaTiendas.Columna_Empresa)) = True, "", dr.Item(ConstantesBasesDeDatos.TablaTiendas.Columna_Empresa))
            TextoPie = IIf(IsDBNull(dr.Item(ConstantesBasesDeDatos.TablaTiendas.Columna_Cif)) = True, "", dr.Item(ConstantesBasesDeDatos.TablaTiendas.Columna_Cif))
        End If
        dr = ConexionPrimaria.ConsultaBD_DataTableReader(SQL.consultarMaxFechas)
        If dr.Read Then
            ' IsDBNull returns a Boolean, so comparing it with 0 is true only when the value is
            ' not DBNull.
            If IsDBNull(dr.Item(ConstantesBasesDeDatos.TablaResumenDiarioEmpleado.Columna_Fecha)) = 0 Then
                If dr.Item(ConstantesBasesDeDatos.TablaResumenDiarioEmpleado.Columna_Fecha).ToString.Length > 0 Then
                    ' The stored value must be text in yyyyMMdd form, so "20240315" becomes 15
                    ' March 2024; any other shape makes ParseExact throw out of the constructor.
                    FechaParseada = DateTime.ParseExact(dr.Item(ConstantesBasesDeDatos.TablaResumenDiarioEmpleado.Columna_Fecha), "yyyyMMdd", DateTimeFormatInfo.InvariantInfo)
                    EsFechaValida = True
                End If
            End If
        End If
        dr.Close()
    End Sub

    Public Sub MostrarVentasXEmpleados(ByVal _titulo As String, ByVal _empleado As Empleado, ByVal _anyo As Integer, ByVal _mes As Integer, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal formato As String)
        ' A fresh instance repeats the constructor queries, so the header, footer and latest date
        ' are reloaded for every chart.
        InstanciaVentas = New GraficosVentasEmpleados(PosicionEspera, TamanioEspera, IdiomaTraduccion, EsMigracion)
        InstanciaVentas.Anio = _anyo
        InstanciaVentas.Mes = _mes
        ' Month 0 means the whole year, so the range starts on 1 January; a month above 12 makes
        ' the DateTime constructor throw.
        InstanciaVentas.FechaDesde = New DateTime(_anyo, If(_mes > 0, _mes, 1), 1)
        ' The end is the day before the next period starts: year 2024 with month 2 gives 1 Feb to
        ' 29 Feb 2024, and month 0 gives 1 Jan to 31 Dec 2024.
        InstanciaVentas.FechaHasta = If(_mes > 0, InstanciaVentas.FechaDesde.AddMonths(1).AddDays(-1), InstanciaVentas.FechaDesde.AddYears(1).AddDays(-1))
        InstanciaVentas.ListaCompleta = List_Completo
        InstanciaVentas.Titulo = _titulo
        InstanciaVentas.EmpleadoSeleccionado = _empleado

        ' This is a reference comparison, so only the exact shared holder instance takes the
        ' full-load path. Any other employee object loads only that employee's sales.
        If (_empleado Is EmpleadoHolder.Instance) Then
            HiloCarga = New Threading.Thread(AddressOf InstanciaVentas.LoadEmployeeSalesData)
        Else
            HiloCarga = New Threading.Thread(AddressOf InstanciaVentas.LoadSingleEmployeeSalesData)
        End If


        HiloCarga.Start()

        Dim VentanaEspera As frmEspera = New frmEspera(ReportQueries.PrimaryConnection, PosicionEspera, TamanioEspera, ReportQueries.Coloring, ReportQueries.Resizer, ReportQueries.SettingText3, False)
        VentanaEspera.Show()

        Dim estadoHilo As Boolean = True
        ' Polls the thread from the UI thread, and DoEvents keeps the wait window painting
        ' meanwhile. Once IsAlive reads false, the wait window is closed and the loop ends after
        ' that pass.
        Do
            estadoHilo = HiloCarga.IsAlive
            Application.DoEvents()
            If estadoHilo = False Then
                VentanaEspera.salir()
            End If
        Loop While estadoHilo

        'si el hilo terminó mostramos el gráfico;

        Dim VentanaGrafico As frmEspera = New frmEspera(ConexionOleDb, PosicionEspera, TamanioEspera, ColoresGrafico, ReglaRedimension, IdiomaTraduccion, True)
        ' Modal, so the chart form below is built only after this window closes.
        Dim res As DialogResult = VentanaGrafico.ShowDialog()
        Dim frmGrafico_ As frmGrafico = New frmGrafico
        ' A format that matches neither constant leaves no embedded report set on the viewer.
        Select Case formato
            Case SQL.tipo_grafico
                frmGrafico_.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.rpt_GraficoBarras.rdlc"
            Case SQL.tipo_Grafico_CVMES
                frmGrafico_.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.rpt_Grafico_CVMES.rdlc"
        End Select
        frmGrafico_.Show()
    End Sub
    Public Sub MostrarVentasXEmpleadosComparacion(ByVal _titulo As String, ByVal _emp As Empleado, ByVal _anyo1 As Integer, ByVal _anyo2 As Integer, ByVal _mes As Integer, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal formato As String)
        InstanciaVentas = New GraficosVentasEmpleados(PosicionEspera, TamanioEspera, IdiomaTraduccion, EsMigracion)
        InstanciaVentas.Anio = _anyo1
        InstanciaVentas.AnioComparado = _anyo2
        InstanciaVentas.Mes = _mes
        ' The date range is built only from the first year; the second year is carried separately
        ' in AnioComparado.
        InstanciaVentas.FechaDesde = New DateTime(_anyo1, If(_mes > 0, _mes, 1), 1)
        InstanciaVentas.FechaHasta = If(_mes > 0, InstanciaVentas.FechaDesde.AddMonths(1).AddDays(-1), InstanciaVentas.FechaDesde.AddYears(1).AddDays(-1))
        InstanciaVentas.ListaCompleta = List_Completo
        InstanciaVentas.Titulo = _titulo
        InstanciaVentas.EmpleadoSeleccionado = _emp

        ' Same dispatch as the single-year view, except that the shared holder instance takes
        ' FillSalesByEmployee.
        If (_emp Is EmpleadoHolder.Instance) Then
            HiloCarga = New Threading.Thread(AddressOf InstanciaVentas.FillSalesByEmployee)
        Else
            HiloCarga = New Threading.Thread(AddressOf InstanciaVentas.LoadSingleEmployeeSalesData)
        End If


        HiloCarga.Start()

        Dim VentanaEspera As frmEspera = New frmEspera(ReportQueries.PrimaryConnection, PosicionEspera, TamanioEspera, ReportQueries.Coloring, ReportQueries.Resizer, ReportQueries.SettingText3, False)
        VentanaEspera.Show()

        Dim estadoHilo As Boolean = True
        ' Same polling as in the single-year view: the wait window closes once the worker
        ' finishes.
        Do
            estadoHilo = HiloCarga.IsAlive
            Application.DoEvents()
            If estadoHilo = False Then
                VentanaEspera.salir()
            End If
        Loop While estadoHilo

        'si el hilo terminó mostramos el gráfico;

        Dim VentanaGrafico As frmEspera = New frmEspera(ConexionOleDb, PosicionEspera, TamanioEspera, ColoresGrafico, ReglaRedimension, IdiomaTraduccion, True)
        VentanaGrafico.ShowDialog()

        Dim frmGrafico_ As frmGrafico = New frmGrafico
        Select Case formato
            Case SQL.tipo_grafico
                ' The bar format uses the comparison layout here, while the CVMES format reuses
                ' the same report as the single-year view.
                frmGrafico_.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.rpt_GraficoBarrasComp.rdlc"
            Case SQL.tipo_Grafico_CVMES
                frmGrafico_.ReportViewer1.LocalReport.ReportEmbeddedResource = "Graficos.rpt_Grafico_CVMES.rdlc"
        End Select

        frmGrafico_.Show()
    End Sub
End Class
