Partial Class frmListadosGenerales
    Inherits System.Windows.Forms.Form

    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents lblInfoNoDatos As System.Windows.Forms.Label
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents cmdProductosXFechaAlta As System.Windows.Forms.Button
    Friend WithEvents cmdEtiquetas As System.Windows.Forms.Button
    Friend WithEvents cmdCarteles As System.Windows.Forms.Button
    Friend WithEvents cmdObservacionesClientes As System.Windows.Forms.Button
    Friend WithEvents cmdcontrolhorario As System.Windows.Forms.Button
    Friend WithEvents cmdBajoMinimo As System.Windows.Forms.Button
    Friend WithEvents cmdPackServicios As System.Windows.Forms.Button
    Friend WithEvents cmdCumpleaños As System.Windows.Forms.Button
    Friend WithEvents cmdProveedores As System.Windows.Forms.Button
    Friend WithEvents cmdSecciones As System.Windows.Forms.Button
    Friend WithEvents cmdFormasPago As System.Windows.Forms.Button
    Friend WithEvents cmdServicios As System.Windows.Forms.Button
    Friend WithEvents cmdEmpleados As System.Windows.Forms.Button
    Friend WithEvents cmdProductos As System.Windows.Forms.Button
    Friend WithEvents cmdGenClientes As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblProductosXFechaAlta As System.Windows.Forms.Button
    Friend WithEvents lblObservacionesClientes As System.Windows.Forms.Button
    Friend WithEvents lblBajoMinimo As System.Windows.Forms.Button
    Friend WithEvents lblProveedores As System.Windows.Forms.Button
    Friend WithEvents lblSecciones As System.Windows.Forms.Button
    Friend WithEvents lblServicios As System.Windows.Forms.Button
    Friend WithEvents lblProductos As System.Windows.Forms.Button
    Friend WithEvents lblEtiquetas As System.Windows.Forms.Button

End Class
