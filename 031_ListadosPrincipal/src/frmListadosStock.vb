' Partial WinForms form that declares the buttons, panels, labels, list box, picture box and timer
' laid out on a stock listings screen. The exit button closes the application's main form and then
' this form. A closing handler copies StockReportHolder.Value into a shared field, so one saved
' value is kept across every instance of the form.
Imports ProgramSupport

Partial Class frmListadosStock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared, so a single slot serves all instances of the form; each run of StoreInstanceOnClose
    ''' overwrites it, and nothing here clears it.
    ''' </summary>
    Private Shared _savedInstance As frmListadosStock
    ''' <summary>
    ''' Declaring these controls WithEvents lets Handles clauses, such as the one on ExitClick, bind
    ''' directly to their events.
    ''' </summary>
    Friend WithEvents cmdBajoMinimo As System.Windows.Forms.Button
    Friend WithEvents cmdProductos As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents lblInfoNoDatos As System.Windows.Forms.Label
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents cmdProductosBajaRotacion As System.Windows.Forms.Button
    Friend WithEvents cmdReImpresionPed As System.Windows.Forms.Button
    Friend WithEvents cmdProductosNoVendidos As System.Windows.Forms.Button
    Friend WithEvents cmdDevConsumo As System.Windows.Forms.Button
    Friend WithEvents cmdBajasConsumo As System.Windows.Forms.Button
    Friend WithEvents cmdTraspasos As System.Windows.Forms.Button
    Friend WithEvents cmdDevProveedor As System.Windows.Forms.Button
    Friend WithEvents cmdInventarios As System.Windows.Forms.Button
    Friend WithEvents cmdRegularizaciones As System.Windows.Forms.Button
    Friend WithEvents cmdDevoluciones As System.Windows.Forms.Button
    Friend WithEvents cmdEntradaStock As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents cmdVentas As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' AppSettings.MainForm is closed first and this form closes itself afterward, so one click on
    ''' cmd_Salir shuts both forms.
    ''' </summary>
    Private Sub ExitClick(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        AppSettings.MainForm.Close()
        Close()
    End Sub

    ''' <summary>
    ''' Has the FormClosing signature but no Handles clause, so it runs only when attached with
    ''' AddHandler; it stores whatever StockReportHolder.Value holds at that moment.
    ''' </summary>
    Private Sub StoreInstanceOnClose(sender As Object, e As FormClosingEventArgs)
        _savedInstance = StockReportHolder.Value
    End Sub
End Class
