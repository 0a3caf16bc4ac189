Partial Class frmListadosVentas
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdProductosVendidos As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXHoras As System.Windows.Forms.Button
    Friend WithEvents cmdResumenContableRD As System.Windows.Forms.Button
    Friend WithEvents cmdRepDominicana As System.Windows.Forms.Button
    Friend WithEvents cmdTarjetasRegalo As System.Windows.Forms.Button
    Friend WithEvents cmdAbonos As System.Windows.Forms.Button
    Friend WithEvents cmdValesDescuento As System.Windows.Forms.Button
    Friend WithEvents cmdReimpCierres As System.Windows.Forms.Button
    Friend WithEvents cmdDiariaResumido As System.Windows.Forms.Button
    Friend WithEvents cmdReImpresion As System.Windows.Forms.Button
    Friend WithEvents cmdCajaDiariaFormatoTicket As System.Windows.Forms.Button
    Friend WithEvents cmdCajaGeneralXEmpleados As System.Windows.Forms.Button
    Friend WithEvents cmdCajaDiariaGeneral As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCajaGeneralXEmpleados As System.Windows.Forms.Button
    Friend WithEvents lblDiariaResumido As System.Windows.Forms.Button
    Friend WithEvents lblCajaDiariaGeneral As System.Windows.Forms.Button
    Friend WithEvents lblModFacturas As System.Windows.Forms.Button
    Friend WithEvents lblventaseliminadas As System.Windows.Forms.Button
    Friend WithEvents lblHistoricoXEmpleados As System.Windows.Forms.Button
    Friend WithEvents lblHistXClientes As System.Windows.Forms.Button
    Friend WithEvents lblConsumoBonos As System.Windows.Forms.Button
    Friend WithEvents lblVentasUnProducto As System.Windows.Forms.Button
    Friend WithEvents lblVentasXProductos As System.Windows.Forms.Button
    Friend WithEvents lblVentasXSecciones As System.Windows.Forms.Button
    Friend WithEvents lblVentasXFormasPago As System.Windows.Forms.Button
    Friend WithEvents lblReimpCierres As System.Windows.Forms.Button
    Friend WithEvents lblTarjetasRegalo As System.Windows.Forms.Button
    Friend WithEvents lblValesDescuento As System.Windows.Forms.Button
    Friend WithEvents lblAbonos As System.Windows.Forms.Button
    Friend WithEvents lblReImpresion As System.Windows.Forms.Button
    Friend WithEvents lblCajaDiariaFormatoTicket As System.Windows.Forms.Button
    Friend WithEvents lblClientesConDeposito As System.Windows.Forms.Button
    Friend WithEvents lblResumenContable As System.Windows.Forms.Button
    Friend WithEvents lblVentasXImpuestos As System.Windows.Forms.Button
    Friend WithEvents lblPendientesPago As System.Windows.Forms.Button
    Friend WithEvents lblVentasXMarcas As System.Windows.Forms.Button
    Friend WithEvents lblVentasUnServicio As System.Windows.Forms.Button
    Friend WithEvents lblVentasXPackServicios As System.Windows.Forms.Button
End Class
