<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Principal
    Inherits System.Windows.Forms.Form

    Private _licenseChecker As Utilidades.Utilidades1
    Private _dbConnection As Utilidades.ConexionBD
    Private _currentId As Long
    Private _pendingAction As String
    Private _isAuthorized As Boolean
    Private _tempText As String
    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel
    Private _connection As System.Data.OleDb.OleDbConnection
    Private _auxConnection As System.Data.OleDb.OleDbConnection
    Private _resizer As Utilidades.Redimensionar
    Private _colorer As Utilidades.Colorear
    Private _diskPath As String
    Private _licenseCompany As String
    Private _baseWidth As Double
    Private _baseHeight As Double
    Private _licenseSerial As String
    Private _helpText As String
    Private _caption As String
    Private _languages As Utilidades.Idiomas
    Private Shared _activeInstance As frm_Principal
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents fr_cabecera As Panel
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents lblTitulo As Label
    Friend WithEvents frHijo As Panel
    Friend WithEvents fr_SeparacionH1 As Panel
    Friend WithEvents txtcodigo As TextBox
    Friend WithEvents lblCodigo As Label
    Friend WithEvents fr_botones As Panel
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents LblInfo_Zoom1 As Label
    Friend WithEvents LblInfo_Zoom4 As Label
    Friend WithEvents LblInfo_Zoom3 As Label
    Friend WithEvents LblInfo_Zoom2 As Label
    Friend WithEvents lblInfo_bandera As Label
    Friend WithEvents cmd_Ayuda As Button
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents tmrIdiomas As Timer
    Friend WithEvents Frame4 As Panel
    Friend WithEvents lbIdiomas As ListBox
    Friend WithEvents fr_Zoom4 As Button
    Friend WithEvents fr_Zoom3 As Button
    Friend WithEvents fr_Zoom2 As Button
    Friend WithEvents fr_Zoom1 As Button
    Friend WithEvents picFoto As PictureBox
    Friend WithEvents chkAgenda As CheckBox
    Friend WithEvents dpFechaAlta As DateTimePicker
    Friend WithEvents cbSexo As ComboBox
    Friend WithEvents dpCumpleaños As DateTimePicker
    Friend WithEvents txtNIF As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents txtCategoria As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents txtTlfFijo As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtCP As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txtProvincia As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtPoblacion As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents txtDireccion As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtTlfMovil As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents txtapellidos As TextBox
    Friend WithEvents txtnombre As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents grid_Empleados As DataGridView
    Friend WithEvents cmdUltimo As Button
    Friend WithEvents cmdSiguiente As Button
    Friend WithEvents cmdAnterior As Button
    Friend WithEvents cmdPrimero As Button
    Friend WithEvents cmdContConfi As Button
    Friend WithEvents cmdEliminar As Button
    Friend WithEvents cmdBuscar As Button
    Friend WithEvents cmdNuevo As Button
    Friend WithEvents cmdRecuperar As Button
    Friend WithEvents fm_boton As Panel
    Friend WithEvents lblMensajeEliminar As Label
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents cmdAceptar As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblEjemploColor As Label
    Friend WithEvents picColor As PictureBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents lblPos As Label
    Friend WithEvents bt_botonSig As Button
    Friend WithEvents bt_botonAnt As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents chkCaja As CheckBox
    Friend WithEvents chkComercial As CheckBox
    Friend WithEvents dpFechaBaja As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents txtSS As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtObservaciones As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents CodigoCliente As DataGridViewTextBoxColumn
    Friend WithEvents Nombre As DataGridViewTextBoxColumn
    Friend WithEvents Apellidos As DataGridViewTextBoxColumn
    Friend WithEvents cmdQuitarColor As Button
    Friend WithEvents cmdQuitarFoto As Button
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents chkControlHorario As CheckBox
    Friend WithEvents AssemblyLabel As Label
    Friend WithEvents chkNivelAcceso As CheckBox
End Class
