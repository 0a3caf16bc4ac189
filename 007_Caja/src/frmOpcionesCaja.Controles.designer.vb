Partial Class frmOpcionesCaja
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents cmdDevolucion As System.Windows.Forms.Button
    Friend WithEvents cmdModificacion As System.Windows.Forms.Button
    Friend WithEvents cmdConfigCaja As System.Windows.Forms.Button
    Friend WithEvents cmdCambioCliente As System.Windows.Forms.Button
    Friend WithEvents cmdCajaInicial As System.Windows.Forms.Button
    Friend WithEvents cmdBorrar As System.Windows.Forms.Button
    Friend WithEvents cmdObservaciones As System.Windows.Forms.Button
    Friend WithEvents cmdGastos As System.Windows.Forms.Button
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents frConfigCaja As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optPosicion As System.Windows.Forms.RadioButton
    Friend WithEvents optNombre As System.Windows.Forms.RadioButton
    Friend WithEvents txtAyuda As System.Windows.Forms.TextBox
    Friend WithEvents chkVariosEmp As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmplUnico As System.Windows.Forms.CheckBox
    Friend WithEvents chkTipoCaja As System.Windows.Forms.CheckBox
    Friend WithEvents chkEspDinDep As System.Windows.Forms.CheckBox
    Friend WithEvents chkCodBarras As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefecto As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPresupuesto As System.Windows.Forms.Button
    Friend WithEvents cmdAyudaHtml As System.Windows.Forms.Button
    Friend WithEvents lblDiasTarjetaRegalo As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents slCadTarjetaRegalo As System.Windows.Forms.TrackBar
    Friend WithEvents cmdConteo As System.Windows.Forms.Button
    Friend WithEvents chkPwdCambioEmpleado As System.Windows.Forms.CheckBox
    Friend WithEvents lbldiasCad As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents slDiasCad As System.Windows.Forms.TrackBar
    Friend WithEvents chkLineaXProducto As System.Windows.Forms.CheckBox
    Friend WithEvents lblDiasDevolucion As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents slDiasDevolucion As System.Windows.Forms.TrackBar

    Friend WithEvents LocucionVoz2 As LocucionVoz.LocucionVoz
    Friend WithEvents LocucionVozMini8 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini7 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini6 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini5 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini4 As LocucionVoz.LocucionVozMini
End Class
