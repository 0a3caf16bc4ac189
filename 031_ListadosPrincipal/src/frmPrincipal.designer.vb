Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdReImpresion As System.Windows.Forms.Button
    Friend WithEvents cmdCajaDiariaFormatoTicket As System.Windows.Forms.Button
    Friend WithEvents cmdCajaGeneralXEmpleados As System.Windows.Forms.Button
    Friend WithEvents cmdCajaDiariaGeneral As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdCajaTotalesDia As System.Windows.Forms.Button
    Friend WithEvents cmdProductosVendidos As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXHoras As System.Windows.Forms.Button
    Friend WithEvents cmdPendientesPago As System.Windows.Forms.Button
    Friend WithEvents cmdHistoricoXEmpleados As System.Windows.Forms.Button
    Friend WithEvents cmdHistXClientes As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXImpuestos As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXSecciones As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXFormasPago As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXPackServicios As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXProductos As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXServicios As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cmdEstadisticasGastos As System.Windows.Forms.Button
    Friend WithEvents cmdDescuentosRealizados As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdClientesPerdidos As System.Windows.Forms.Button
    Friend WithEvents cmdOcupacionXHoras As System.Windows.Forms.Button
    Friend WithEvents cmdVisitasXSeccion As System.Windows.Forms.Button
    Friend WithEvents cmdRankingVisitas As System.Windows.Forms.Button
    Friend WithEvents cmdRankingXFacturacion As System.Windows.Forms.Button
    Friend WithEvents frBonos As System.Windows.Forms.Panel
    Friend WithEvents cmdBonosCaducados As System.Windows.Forms.Button
    Friend WithEvents cmdBonosActivos As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents frAgenda As System.Windows.Forms.Panel
    Friend WithEvents cmdCitasAusentes As System.Windows.Forms.Button
    Friend WithEvents cmdCitasAnuladas As System.Windows.Forms.Button
    Friend WithEvents cmdCitasPendientes As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents cmdDevConsumo As System.Windows.Forms.Button
    Friend WithEvents cmdBajasConsumo As System.Windows.Forms.Button
    Friend WithEvents cmdTraspasos As System.Windows.Forms.Button
    Friend WithEvents cmdDevProveedor As System.Windows.Forms.Button
    Friend WithEvents cmdInventarios As System.Windows.Forms.Button
End Class
