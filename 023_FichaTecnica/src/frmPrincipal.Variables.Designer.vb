Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region "variables"
    Friend WithEvents txtObservacionesColor As System.Windows.Forms.TextBox
    Friend WithEvents txtTipoCalorColor As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtTiempoCalorColor As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents frObservaciones As System.Windows.Forms.Panel
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblNomCliente As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtObservacionesMolde As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdEliminarColor As System.Windows.Forms.Button
    Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents cmdNuevaObservacion As System.Windows.Forms.Button
    Friend WithEvents cmdModificarObservacion As System.Windows.Forms.Button
    Friend WithEvents lb_Observaciones As DataGridView
    Friend WithEvents frModObsCaja As System.Windows.Forms.Panel
    Friend WithEvents frModObs As System.Windows.Forms.Panel
    Friend WithEvents txtobs As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancelarMod As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarMod As System.Windows.Forms.Button
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents fechaMolde As DataGridViewTextBoxColumn
    Friend WithEvents Zona As DataGridViewTextBoxColumn
    Friend WithEvents TipoMolde As DataGridViewTextBoxColumn
    Friend WithEvents TiempoExpo As DataGridViewTextBoxColumn
    Friend WithEvents Calor As DataGridViewTextBoxColumn
    Friend WithEvents TiempoCalor As DataGridViewTextBoxColumn
    Friend WithEvents TipoCalor As DataGridViewTextBoxColumn
    Friend WithEvents observacionesMolde As DataGridViewTextBoxColumn
    Friend WithEvents codigomolde As DataGridViewTextBoxColumn
    Friend WithEvents FechaColor As DataGridViewTextBoxColumn
    Friend WithEvents Producto As DataGridViewTextBoxColumn
    Friend WithEvents CantidadColor As DataGridViewTextBoxColumn
    Friend WithEvents Raiz As DataGridViewTextBoxColumn
    Friend WithEvents codigoCol As DataGridViewTextBoxColumn
    Friend WithEvents Medio As DataGridViewTextBoxColumn
    Friend WithEvents Puntas As DataGridViewTextBoxColumn
    Friend WithEvents TiempoCalorColor As DataGridViewTextBoxColumn
    Friend WithEvents TipoCalorColor As DataGridViewTextBoxColumn
    Friend WithEvents observacionescolor As DataGridViewTextBoxColumn
    Friend WithEvents fecha As DataGridViewTextBoxColumn
    Friend WithEvents textura As DataGridViewTextBoxColumn
    Friend WithEvents caracteristicas As DataGridViewTextBoxColumn
    Friend WithEvents Patologia As DataGridViewTextBoxColumn
    Friend WithEvents Color As DataGridViewTextBoxColumn
#End Region

End Class
