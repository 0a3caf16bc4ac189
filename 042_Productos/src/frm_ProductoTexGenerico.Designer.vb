Partial Class frm_ProductoTexGenerico
    Inherits System.Windows.Forms.Form

    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents fr_NuevoCodigo As System.Windows.Forms.Panel
    Friend WithEvents fr_NuevoCodigo_2 As System.Windows.Forms.Panel
    Friend WithEvents lblProducto As System.Windows.Forms.Label
    Friend WithEvents cmdCancelarCod As System.Windows.Forms.Button
    Friend WithEvents grid_Codigos As System.Windows.Forms.DataGridView
    Friend WithEvents codbarras As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fechacodbarras As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtNuevoCodigo As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Frame4 As Panel
    Friend WithEvents lbIdiomas As ListBox
    Friend WithEvents fr_Zoom4 As Button
    Friend WithEvents fr_Zoom3 As Button
    Friend WithEvents fr_Zoom2 As Button
    Friend WithEvents fr_Zoom1 As Button
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents fr_botones As Panel
    Friend WithEvents fm_boton As Panel
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents cmdAceptar As Button
    Friend WithEvents lblMensajeEliminar As Label
    Friend WithEvents cmdNuevoCodigo As Button
    Friend WithEvents cmdEliminar As Button
    Friend WithEvents cmdBuscar As Button
    Friend WithEvents cmdNuevo As Button
    Friend WithEvents cmdRecuperar As Button
    Friend WithEvents cmdUltimo As Button
    Friend WithEvents cmdSiguiente As Button
    Friend WithEvents cmdAnterior As Button
    Friend WithEvents cmdPrimero As Button
    Friend WithEvents cmd_Ayuda As Button
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents lblTitulo As Label
    Friend WithEvents frHijo As Panel
    Friend WithEvents chMostrarEnCaja As CheckBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents lblEjemploColor As Label
    Friend WithEvents picColor As PictureBox
    Friend WithEvents txtCI As TextBox
End Class
