' Los selectores de 029 (FrmSeleccion, FrmSelVentasXDias, frmSeleccionEmpleados) guardan la elección bajo otros
' nombres que los que lee el menú de estadísticas: aquí cada nombre que lee es el campo de 029 que la guarda, con
' los valores que compara (la vista "Meses" es "MES"; las barras "B" y los puntos "P", "BARRAS" y "PUNTOS").
' FrmSelVentasXDias no tiene vista mensual: da su periodo (fechaDesde, fechaHasta) y su formato de gráfico.
Imports System.Runtime.CompilerServices

Friend Module Selectores029
    <Extension> Friend Function tipoVista(s As FrmSeleccion) As String
        Return If(s.SelectedView = "Meses", "MES", s.SelectedView)
    End Function
    <Extension> Friend Function mes1(s As FrmSeleccion) As Integer
        Return s.MonthFrom
    End Function
    <Extension> Friend Function AÑO1(s As FrmSeleccion) As Integer
        Return s.YearFrom
    End Function
    <Extension> Friend Function formato(s As FrmSeleccion) As String
        Return If(s.ChoiceResult = "B", "BARRAS", If(s.ChoiceResult = "P", "PUNTOS", s.ChoiceResult))
    End Function

    <Extension> Friend Function tipoVista(s As FrmSelVentasXDias) As String
        Return ""
    End Function
    <Extension> Friend Function mes1(s As FrmSelVentasXDias) As Integer
        Return s._startDate.Month
    End Function
    <Extension> Friend Function AÑO1(s As FrmSelVentasXDias) As Integer
        Return s._startDate.Year
    End Function
    <Extension> Friend Function formato(s As FrmSelVentasXDias) As String
        Return s._resultKey
    End Function
    <Extension> Friend Function fechaDesde(s As FrmSelVentasXDias) As Date
        Return s._startDate
    End Function
    <Extension> Friend Function fechaHasta(s As FrmSelVentasXDias) As Date
        Return s._endDate
    End Function

    <Extension> Friend Function emp(s As frmSeleccionEmpleados) As Empleado
        Return s.SelectedEmployee
    End Function
End Module

''' <summary>Los selectores de 029 leen la conexión, el equipo, el idioma y el tamaño de su módulo ReportQueries, que
''' solo su propio menú llena: el menú de estadísticas les pasa los suyos al abrirse (y al diálogo de fechas de 010).</summary>
Partial Public Class frmVentasEstadisticas
    Private Sub PasarA029(sender As Object, e As EventArgs) Handles MyBase.Load
        Reporting.ReportQueries.PrimaryConnection = con
        Reporting.ReportQueries.SecondaryConnection = conexionInformes
        Reporting.ReportQueries.SettingText1 = disco_num
        Reporting.ReportQueries.SettingText2 = procesador
        Reporting.ReportQueries.SettingText3 = idioma
        Reporting.ReportQueries.Resizer = tam
        PasarA010(con, disco_num, procesador, tam, idioma)
    End Sub
End Class
