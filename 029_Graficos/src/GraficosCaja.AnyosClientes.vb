' Both methods build a fresh GraficosCaja, copy their arguments onto it and run one of its fill
' methods on a background thread. The calling thread pumps the message loop until that worker
' ends, then shows a modal wait dialog and finally a frmGrafico loaded with an embedded chart
' resource. Both assign the same ReporteActual and HiloReporte members, so each call replaces the
' previous report object and thread.
Imports System.Data.OleDb
Partial Public Class GraficosCaja


    Public Sub MostrarVentasXAnyos(_titulo As String, ByVal tiendasel As String)
        ' The new instance inherits this one's wait-window position, size, language and migration
        ' flag.
        ReporteActual = New GraficosCaja(PosicionEspera, TamanoEspera, IdiomaTraduccion, EsMigracion)
        'Estas ordenes se ejecutan sobre cada uno de los objetos de la clase que contiene las funciones y subrutinas
        ReporteActual.Titulo = _titulo


        ' The thread is bound to ReporteActual's method, so Titulo must be set before Start.
        HiloReporte = New Threading.Thread(New Threading.ThreadStart(AddressOf ReporteActual.GenerateCashReport))

        HiloReporte.Start()

        Dim FrmEspera As New frmEspera(Reporting.ReportQueries.PrimaryConnection, PosicionEspera, TamanoEspera, Reporting.ReportQueries.Coloring, Reporting.ReportQueries.Resizer, _
                                             Reporting.ReportQueries.SettingText3, Reporting.NumberTable.GetValue(14620) <> 0)
        FrmEspera.Show()

        Dim Trabajando As Boolean = True
        ' IsAlive is polled while DoEvents keeps the UI responsive, and the wait form is closed
        ' once the worker ends.
        Do While Trabajando = True
            Trabajando = HiloReporte.IsAlive
            Application.DoEvents()
            If (Trabajando = False) Then
                FrmEspera.salir()
            End If

        Loop

        Dim Espera = New frmEspera(Conexion, PosicionEspera, TamanoEspera, ColorSettings, RedimensionadorEspera, IdiomaTraduccion, Reporting.NumberTable.GetValue(14632) <> 0)

        ' ShowDialog blocks, so the chart form opens only after this dialog closes.
        Dim resultgraf As DialogResult = Espera.ShowDialog


        Dim frmgraf = New frmGrafico
        frmgraf.ReportViewer1.LocalReport.ReportEmbeddedResource = My.Resources.GraficoVentasXAnyo
        frmgraf.Show()
    End Sub

    Public Sub MostrarReportClientesMasVentas(_titulo As String, _desde As Date, _hasta As Date, List_Completo As Boolean, ByVal tiendaSel As String)

        ReporteActual = New GraficosCaja(PosicionEspera, TamanoEspera, IdiomaTraduccion, EsMigracion)
        'Estas ordenes se ejecutan sobre cada uno de los objetos de la clase que contiene las funciones y subrutinas
        ReporteActual.StartDate = _desde
        ReporteActual.EndDate = _hasta
        ReporteActual.FullList = List_Completo
        ReporteActual.Titulo = _titulo


        HiloReporte = New Threading.Thread(New Threading.ThreadStart(AddressOf ReporteActual.FillTopCustomersData))

        HiloReporte.Start()

        Dim Trabajando As Boolean = True
        ' No wait form is shown while this loop runs; the dialog appears only after the worker
        ' finishes.
        Do While Trabajando = True
            Trabajando = HiloReporte.IsAlive
            Application.DoEvents()

        Loop

        Dim FrmEspera As New frmEspera(Conexion, PosicionEspera, TamanoEspera, ColorSettings, RedimensionadorEspera, _
                                             IdiomaTraduccion)

        FrmEspera.ShowDialog()
        Dim frmgraf = New frmGrafico
        frmgraf.ReportViewer1.LocalReport.ReportEmbeddedResource = My.Resources.GraficoMasVentas
        frmgraf.Show()
    End Sub


End Class
