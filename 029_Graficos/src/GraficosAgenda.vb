' Builds the data for an agenda chart and then opens the report that shows it. The constructor
' reads the company name and address from the store database. MostrarReportAgenda copies a year,
' month or day period into a second instance and runs that instance's grafAgenda on a worker
' thread, while a wait form stays responsive. grafAgenda rebuilds a history table on the remote
' connection from a period query, then writes the date range and the title. After that, the viewer
' opens "Agenda.rdlc".
Imports Utilidades
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms
Imports Reporting
Public Class GraficosAgenda

    Private nomempresa As String = ""
    Private direccion As String = ""
    Private basedatosTienda As Utilidades.ConexionBD
    Private basedatosRemota As Utilidades.ConexionBD
    Private migra As Boolean
    Private conectBase As OleDbConnection
    Private punto As Point
    Private tamaño As Size
    Private color As Utilidades.Colorear
    Private redisenar As Utilidades.Redimensionar
    Private idioma As String
    Private objGraf As GraficosAgenda
    Private MeHilo As Threading.Thread
    Private _fechaInicio As DateTime
    Private _fechaFin As DateTime
    'Opciones agenda
    Private _anyo As Integer
    Private _operacionAgenda As Integer
    Private _mes As Integer
    Private _opcionAgenda As Integer
    Private _dia As Integer
    Private _modoAgenda As Integer
    Private _List_Completo As Boolean
    Private _titulo As String
    Private Ver As Boolean = False

    Private _empleado As Empleado
    Private _acumuladoX As String
    Sub New(_posicionEspera As Point, _tamañoEspera As Size, _idiomaTrad As String, _migracion As Boolean)
        Dim CmborDr As DataTableReader
        basedatosTienda = New Utilidades.ConexionBD(ReportQueries.PrimaryConnection)
        basedatosRemota = New Utilidades.ConexionBD(ReportQueries.SecondaryConnection)

        migra = _migracion
        conectBase = ReportQueries.PrimaryConnection
        punto = _posicionEspera
        tamaño = _tamañoEspera
        color = ReportQueries.Coloring
        redisenar = ReportQueries.Resizer
        idioma = _idiomaTrad
        CmborDr = basedatosTienda.ConsultaBD_DataTableReader(CONSULTA_nombreEmpresaCabecera)
        ' Only the first row of the header query is used, and DBNull values become empty strings.
        If CmborDr.Read = True Then
            nomempresa = IIf(IsDBNull(CmborDr.GetValue(0)) = True, "", CmborDr.GetValue(0))
            direccion = IIf(IsDBNull(CmborDr.GetValue(1)) = True, "", CmborDr.GetValue(1))
        End If
    End Sub

#Region "Sub lineas report"
    Sub MostrarReportAgenda(_titulo As String, _anyo As Integer, _mes As Integer, _dia As Integer, List_Completo As Boolean,
                            tiendaSel As String, _acumuladoX As String)
        ' The worker runs on a fresh instance so its period fields are separate from this one's.
        ' The parameters _anyo, _titulo and _acumuladoX hide the fields of the same name, so each
        ' assignment copies a parameter into objGraf.
        objGraf = New GraficosAgenda(punto, tamaño, idioma, migra)
        objGraf._anyo = _anyo
        objGraf._mes = _mes
        objGraf._dia = _dia
        ' A zero month or day falls back to 1. For example, mes=2 and dia=0 give a start of 1
        ' February.
        objGraf._fechaInicio = New DateTime(_anyo, If(_mes > 0, _mes, 1), If(_dia > 0, _dia, 1))
        ' A day selects that single day. A month ends one month later minus a day, so February
        ' ends on its 28th or 29th. Year only (mes=0, dia=0) runs from 1 January to 31 December.
        objGraf._fechaFin = If(_dia > 0, objGraf._fechaInicio, If(_mes > 0, objGraf._fechaInicio.AddMonths(1).AddDays(-1), objGraf._fechaInicio.AddYears(1).AddDays(-1)))
        objGraf._List_Completo = List_Completo
        objGraf._titulo = _titulo
        objGraf._acumuladoX = _acumuladoX
        MeHilo = New Threading.Thread(AddressOf objGraf.grafAgenda)
        MeHilo.Start()
        Dim fes As New frmEspera(ReportQueries.PrimaryConnection, punto, tamaño, color, redisenar, idioma, True)
        fes.Show()
        Dim estadoHilo As Boolean = True
        ' Polls IsAlive and pumps messages until the worker ends. Only then does it call
        ' fes.salir, so the wait form closes after the table is written.
        Do While estadoHilo = True
            estadoHilo = MeHilo.IsAlive
            Application.DoEvents()
            If estadoHilo = False Then
                'DESBLOQUEO BOTON X
                fes.salir()
            End If
        Loop
        ' This modal wait form blocks until it is closed, and only then does the viewer open.
        fes = New frmEspera(conectBase, punto, tamaño, color, redisenar, idioma)
        Dim resu As DialogResult
        resu = fes.ShowDialog

        Dim frm As New frmGrafico
        frm.ReportViewer1.LocalReport.ReportEmbeddedResource = "Agenda.rdlc"
        frm.Show()
    End Sub

#End Region

    Private Sub grafAgenda()
        Dim cxs As String = ""
        Dim datagrabacion As ConexionBD = basedatosRemota
        Dim result As Integer
        ' Empties the history table first, so rows from an earlier run do not mix into this chart.
        result = datagrabacion.GrabacionBD(CONSULTA_borrartablaHisAgenda)
        Dim CMDdr As DataTableReader
        Dim FILA As DataRow
        Dim dtable As New DataTable
        Dim adapter As New OleDbDataAdapter(CONSULTA_seleccionHistoricoUsu, ReportQueries.SecondaryConnection)
        Dim cmbGraf As OleDbCommandBuilder
        cmbGraf = New OleDbCommandBuilder(adapter)
        ' The command builder derives the INSERT from the select query. Fill gives dtable its
        ' columns, which lets adapter.Update at the end insert the added rows.
        adapter.InsertCommand = cmbGraf.GetInsertCommand(True)
        adapter.Fill(dtable)

        '*****Construir Consultas***************
        If _dia > 0 Then
            cxs = CONSULTA_SeleccionFechaAgenda1 & _anyo & SEPARADOR & _mes & CONSULTA_SeleccionFechaAgenda4 & _dia _
             & CONSULTA_SeleccionFechaAgenda5
        Else
            If _mes > 0 Then
                ' When _acumuladoX equals SQL_UNO, the literal " True" is placed where a day
                ' number goes. Otherwise the text of _acumuladoX is placed there, and it is also
                ' read back as a column name below.
                If _acumuladoX = SQL_UNO Then
                    cxs = CONSULTA_SeleccionFechaAgenda1 & _anyo & SEPARADOR & _mes _
                       & CONSULTA_SeleccionFechaAgenda4 & " True" & CONSULTA_SeleccionFechaAgenda5

                Else
                    cxs = CONSULTA_SeleccionFechaAgenda1 & _anyo & SEPARADOR & _mes _
                       & CONSULTA_SeleccionFechaAgenda4 & _acumuladoX & CONSULTA_SeleccionFechaAgenda5

                End If
            Else
                cxs = CONSULTA_SeleccionFechaAgenda2 & _anyo & CONSULTA_SeleccionFechaAgenda3
            End If
        End If
        CMDdr = basedatosTienda.ConsultaBD_DataTableReader(cxs)

        While CMDdr.Read
            FILA = dtable.NewRow()
            FILA(CAMPO_LINEA_FACTURA_ID) = CMDdr(USUVIS_idAgenda)

            If _dia > 0 Then
                FILA(CAMPO_ENERO) = CMDdr(ENE)
            Else
                'Cargo todo el mes
                If _mes > 0 Then
                    If _acumuladoX = SQL_UNO Then
                        FILA(CAMPO_ENERO) = CMDdr(ENE)

                    Else
                        ' Non-numeric values of that column are stored as "0".
                        FILA(CAMPO_ENERO) = IIf(IsNumeric(CMDdr(_acumuladoX)) = False, "0", CMDdr(_acumuladoX))
                    End If

                Else
                    'Devuelve todo el Año
                    FILA(CAMPO_ENERO) = Format(CMDdr(AGENDA_devuelveNumDiasMes), FORMATO_NUMERO_DECIMALES)
                End If
            End If
            ' Every row carries the year of the end date as text.
            FILA(FEC_INICIO) = _fechaFin.Year.ToString

            dtable.Rows.Add(FILA)
        End While
        adapter.Update(dtable)

        datagrabacion = basedatosRemota
        ' The dates are written in the current culture's short date format.
        result = datagrabacion.GrabacionBD(CONSULTA_INSERCCION_ICONO_AÑO & QUOTE & _fechaInicio.ToShortDateString _
                                    & QUOTE & COMA & QUOTE & _fechaFin.ToShortDateString & QUOTE)

        'Establece el título para el grafico agenda
        Dim totcons As String = ""
        If _dia > 0 Then
            ' The title gains the day, or the month name, and stays unchanged for a whole year.
            _titulo = _titulo & CONSULTA_SeleccionFechaAgenda4 & _dia
        Else
            If _mes > 0 Then
                _titulo = _titulo & CONSULTA_SeleccionFechaAgenda4 & ReportQueries.FormatMonthName(_mes) & CAD_CONSULTA_OpciCOn_Agenda
            End If
        End If

        If _List_Completo = True Then
            totcons = CONSULTA_LISTADO_AGENDA
        Else
            totcons = CONSULTA_ultimomes_Agenda
        End If
        ' Single quotes are doubled so the title fits inside an SQL string literal. The closing
        ' part depends on List_Completo.
        result = datagrabacion.GrabacionBD(CONSULTA_AGENDAS_diario & Replace(_titulo, "'", "''") & CONSULTA_SeleccionFechaAgenda4 _
                    & _mes & SEPARADOR & _anyo & CONSULTA_SeleccionFechaAgenda5 _
                    & totcons)
    End Sub

End Class
