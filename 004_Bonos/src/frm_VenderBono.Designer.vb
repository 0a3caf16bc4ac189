<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_VenderBono
    Inherits System.Windows.Forms.Form

    Private _currentDate As Date
    Friend WithEvents objFPago As PanelTactil.ObjetoPanel
    Private _descripcionVenta As String
    Private _txtBusqueda As System.Windows.Forms.TextBox
    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel
    Private _sale As Caja.Venta
    Private _taxIncluded As Boolean
    Private _sesionesRestantes As Integer
    Private _bonoCanjeado As Boolean
    Private _indiceZoom As Integer
    Private _billingMode As String
    Private _anchoFormulario As Double
    Private _altoFormulario As Double
    Private _components As System.ComponentModel.IContainer
    Friend WithEvents tmrResalto As System.Windows.Forms.Timer
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtCambio As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtEntrega As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblNomFPago As System.Windows.Forms.Label
    Friend WithEvents panelFormasPago As PanelTactil.PanelTactil
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPrecio As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFecha As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNumSesiones As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCliente As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtServicio As System.Windows.Forms.TextBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents frPagoMixto As System.Windows.Forms.Panel
    Friend WithEvents txtMixtoCambio As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtMixtoEfectivo As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtMixtoTarjeta As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ch_Normativa As System.Windows.Forms.CheckBox
    Friend WithEvents chImpReport As System.Windows.Forms.CheckBox
    Friend WithEvents chkImprimir As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Factura As System.Windows.Forms.CheckBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents frEmpleados As System.Windows.Forms.Panel
    Friend WithEvents panelEmpleados As PanelTactil.PanelTactil
    Friend WithEvents cmdSalirEmpleados As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdDeuda As System.Windows.Forms.Button
    Friend WithEvents frInfoDeuda As System.Windows.Forms.Panel
    Friend WithEvents lblInfoDeuda As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents lblDeudaCliente As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelarDeuda As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarDeuda As System.Windows.Forms.Button
    Friend WithEvents frInfoMod1 As System.Windows.Forms.Panel
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents lblNomEmpleado As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtNumFactura As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo2 As System.Windows.Forms.Label
    Friend WithEvents cmdAceptarCambios As System.Windows.Forms.Button
    Friend WithEvents frBonoDeuda As System.Windows.Forms.Panel
    Friend WithEvents cmdClientesConDeuda As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents chkCajetin As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAyudaHtml As System.Windows.Forms.Button
    Friend WithEvents cmdPagoTarjetaRegalo As System.Windows.Forms.Button
    Friend WithEvents lblInfoTarjetaRegalo As System.Windows.Forms.Label
    Friend WithEvents frEnviandoTicketBai As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmdPagoValeDescuento As System.Windows.Forms.Button
    Friend WithEvents lblInfoValeDescuento As System.Windows.Forms.Label
End Class
