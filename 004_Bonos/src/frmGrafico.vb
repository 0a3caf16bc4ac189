' On load, fills the Informes table into the form's dataset and hands it to ReportViewer1's local
' report, which then renders it.
Imports Utilidades
Imports Microsoft.Reporting.WinForms

Public Class frmGrafico
    Dim miColor As Colorear
    Dim contFi, contCo As Double

    Public Sub New()

        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
    End Sub

    Private Sub frmGrafico_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.InformesTableAdapter.Fill(Me.InformesDataSet.Informes)
        Dim rpDataSource As New ReportDataSource
        ' The local report finds its data by this name, so it must match the dataset name in the
        ' report definition.
        rpDataSource.Name = "InformesDataSet"
        rpDataSource.Value = Me.InformesDataSet.Informes
        Me.ReportViewer1.LocalReport.DataSources.Add(rpDataSource)

        ' Runs after the data source is added so the report renders with the filled rows.
        ReportViewer1.RefreshReport()
    End Sub
End Class
