Imports System.Data.OleDb
Imports Utilidades
Imports Microsoft.Reporting.WinForms

' 030's cash listings call the functions of this part's module Principal (Busquedas_Informes.vb).
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("ListadosCajaVentas")>
' 031's menus show their listings in this part's report window (frmGrafico).
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("ListadosPrincipal")>

''' <summary>Ventana de espera mientras el hilo prepara el listado (de estos listados y de los de caja, 030); Cerrar la quita
''' (la llaman al acabar el hilo; los gráficos de 029 la llaman salir).</summary>
Public Class frmEspera
    Inherits Form
    Private WithEvents tmrEspera As New Timer With {.Interval = 10, .Enabled = True}
    Private progreso As New ProgressBar With {.Dock = DockStyle.Fill}
    Private FinEspera As Boolean

    Sub New(con As OleDbConnection, posicion As Point, tamaño As Size, _col As Colorear, _tam As Redimensionar, _idioma As String)
        Me.New(con, posicion, tamaño, _col, _tam, _idioma, True)
    End Sub

    Sub New(con As OleDbConnection, posicion As Point, tamaño As Size, _col As Colorear, _tam As Redimensionar, _idioma As String, _fin As Boolean)
        FinEspera = _fin
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        Location = posicion
        Size = tamaño
        Controls.Add(progreso)
        If _col IsNot Nothing Then _col.ColorearFormulario(Me)
    End Sub

    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        If progreso.Value = 100 Then
            If FinEspera Then Cerrar() Else progreso.Value = 0
        Else
            progreso.Value += 1
        End If
    End Sub

    Public Sub Cerrar()
        tmrEspera.Enabled = False
        Close()
    End Sub

    Public Sub salir()
        Cerrar()
    End Sub
End Class

''' <summary>Visor de los listados: el informe lee la tabla informes (DataSet1) y su subinforme la tabla subinformes.</summary>
Public Class frmGrafico
    Inherits Form
    Friend WithEvents ReportViewer1 As New ReportViewer With {.Dock = DockStyle.Fill, .Name = "ReportViewer1"}
    Private conexionInformes As OleDbConnection

    Public Sub New(_conexionInformes As OleDbConnection)
        conexionInformes = _conexionInformes
        Controls.Add(ReportViewer1)
        AddHandler ReportViewer1.LocalReport.SubreportProcessing, AddressOf Subinforme
    End Sub

    Private Sub frmGrafico_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ReportViewer1.LocalReport.DataSources.Add(New ReportDataSource("DataSet1", New ConexionBD(conexionInformes).ConsultaBD_DataTable("Select * from informes")))
        ReportViewer1.RefreshReport()
    End Sub

    Private Sub Subinforme(sender As Object, e As SubreportProcessingEventArgs)
        e.DataSources.Add(New ReportDataSource("DataSet1", New ConexionBD(conexionInformes).ConsultaBD_DataTable("Select * from subinformes")))
    End Sub
End Class

''' <summary>Aviso de que el listado no tiene datos.</summary>
Public Class frmNoHayDatos
    Inherits Form

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        Size = New Size(300, 200)
    End Sub
End Class
