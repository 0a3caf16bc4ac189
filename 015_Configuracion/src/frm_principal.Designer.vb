<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Principal
    Inherits System.Windows.Forms.Form

    Private _database As Utilidades.ConexionBD
    Private _utilities As Utilidades.Utilidades1
    Private _accessLevel As Integer
    Private _fiscalIdType As String
    Private _selectedOption As Integer
    Private _previousOption As Integer
    Private _fiscalEnabled As Boolean
    Private _connection As System.Data.OleDb.OleDbConnection
    Private _reportConnection As System.Data.OleDb.OleDbConnection
    Private _resizer As Utilidades.Redimensionar
    Private _colorizer As Utilidades.Colorear
    Private _diskPath As String
    Private _companyCode As String
    Private _originalWidth As Double
    Private _originalHeight As Double
    Private _applicationPath As String
    Private _combinedPath As String
    Private _databaseName As String
    Private _translator As Utilidades.Idiomas
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents fm_boton As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents fr_Generales As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents cmdConfRegional As System.Windows.Forms.Button
    Friend WithEvents chkAnimaciones As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents optNoIncluido As System.Windows.Forms.RadioButton
    Friend WithEvents optIncluido As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtNumCopias As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents optAlbaran As System.Windows.Forms.RadioButton
    Friend WithEvents optFacturas As System.Windows.Forms.RadioButton
    Friend WithEvents optTickets As System.Windows.Forms.RadioButton
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents txtUltimoNum As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtNumFacInicial As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents piclogo As System.Windows.Forms.PictureBox
    Friend WithEvents cmdImgDefecto As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtTelefono As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCIF As System.Windows.Forms.TextBox
    Friend WithEvents lblIdFiscal As System.Windows.Forms.Label
    Friend WithEvents txtCP As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtProvincia As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPoblacion As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDireccion As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtnombre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmd_Otros As System.Windows.Forms.Button
    Friend WithEvents cmd_Generales As System.Windows.Forms.Button
    Friend WithEvents cmdRetiradas As System.Windows.Forms.Button
    Friend WithEvents cmdFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdPrecios As System.Windows.Forms.Button
    Friend WithEvents cmdCopiaSeguridad As System.Windows.Forms.Button
    Friend WithEvents fr_Otros As System.Windows.Forms.Panel
    Friend WithEvents txtHelp As System.Windows.Forms.TextBox
    Friend WithEvents cmdHorario As System.Windows.Forms.Button
    Friend WithEvents cmdEliminarDatosPrueba As System.Windows.Forms.Button
    Friend WithEvents chkVariosPrecios As System.Windows.Forms.CheckBox
    Friend WithEvents chkCajaDiaria As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrivacidad As System.Windows.Forms.CheckBox
    Friend WithEvents DynamicDepositCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents chkContraseñas As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdConfigVisor As System.Windows.Forms.Button
    Friend WithEvents cmdIncidencias As System.Windows.Forms.Button
    Friend WithEvents cmdPWDireccion As System.Windows.Forms.Button
    Friend WithEvents cmdPermisos As System.Windows.Forms.Button
    Friend WithEvents cmdContratro As System.Windows.Forms.Button
    Friend WithEvents cmdIdiomas As System.Windows.Forms.Button
    Friend WithEvents cmdTicket As System.Windows.Forms.Button
    Friend WithEvents cmdConfCajetin As System.Windows.Forms.Button
    Friend WithEvents cmdImpresoras As System.Windows.Forms.Button
    Friend WithEvents chkConteoCierre As System.Windows.Forms.CheckBox
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents frHorario As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelarHorario As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarHorario As System.Windows.Forms.Button
    Friend WithEvents txtHasta As System.Windows.Forms.ComboBox
    Friend WithEvents txtDesde As System.Windows.Forms.ComboBox
    Friend WithEvents frEliminarDatosPrueba As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelarEliminarDatosPrueba As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarEliminarDatosPrueba As System.Windows.Forms.Button
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH2 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH3 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH4 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH5 As System.Windows.Forms.Panel
    Friend WithEvents TpvPicture As System.Windows.Forms.PictureBox
    Friend WithEvents cmdNoImagen As System.Windows.Forms.Button
    Friend WithEvents lblTapaFacturas As System.Windows.Forms.Label
    Friend WithEvents chkActivarFiltroTerminal As System.Windows.Forms.CheckBox
    Friend WithEvents chkBloqueoSinStock As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdAceptarSqlServer As System.Windows.Forms.Button
    Friend WithEvents lblServidorSqlServer As System.Windows.Forms.Label
    Friend WithEvents chkSqlServer As System.Windows.Forms.CheckBox
    Friend WithEvents txtServidorSqlServer As System.Windows.Forms.TextBox
    Friend WithEvents chkDobleNumeracion As System.Windows.Forms.CheckBox
    Friend WithEvents cmdEtiqueta As System.Windows.Forms.Button
    Friend WithEvents txtBoletaInicial As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtUltBoleta As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents PicGrati As System.Windows.Forms.PictureBox
    Friend WithEvents fr_balanza As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents bt_salir_balanza As System.Windows.Forms.Button
    Friend WithEvents chkBalanza As System.Windows.Forms.CheckBox
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents check_code128 As System.Windows.Forms.CheckBox
    Friend WithEvents check_ean13 As System.Windows.Forms.CheckBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cb_balanza As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents bt_cerrar As System.Windows.Forms.Button
    Friend WithEvents ChkPedirEmpleado As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txt_color1 As System.Windows.Forms.TextBox
    Friend WithEvents Lb_color1 As System.Windows.Forms.Label
    Friend WithEvents txt_color2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_color8 As System.Windows.Forms.TextBox
    Friend WithEvents txt_color6 As System.Windows.Forms.TextBox
    Friend WithEvents txt_color4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_color7 As System.Windows.Forms.TextBox
    Friend WithEvents txt_color5 As System.Windows.Forms.TextBox
    Friend WithEvents txt_color3 As System.Windows.Forms.TextBox
    Friend WithEvents Lb_color7 As System.Windows.Forms.Label
    Friend WithEvents Lb_color2 As System.Windows.Forms.Label
    Friend WithEvents Lb_color3 As System.Windows.Forms.Label
    Friend WithEvents Lb_color4 As System.Windows.Forms.Label
    Friend WithEvents Lb_color6 As System.Windows.Forms.Label
    Friend WithEvents Lb_color8 As System.Windows.Forms.Label
    Friend WithEvents Lb_color5 As System.Windows.Forms.Label
    Friend WithEvents lb_color_actual As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdProteccion As System.Windows.Forms.Button
    Friend WithEvents txtHastaMinutos As System.Windows.Forms.ComboBox
    Friend WithEvents txtDesdeMinutos As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cmdCodigoQR As System.Windows.Forms.Button
    Friend WithEvents Lb_color15 As System.Windows.Forms.Label
    Friend WithEvents txt_color15 As System.Windows.Forms.TextBox
    Friend WithEvents Lb_color14 As System.Windows.Forms.Label
    Friend WithEvents Lb_color13 As System.Windows.Forms.Label
    Friend WithEvents txt_color11 As System.Windows.Forms.TextBox
    Friend WithEvents txt_color13 As System.Windows.Forms.TextBox
    Friend WithEvents Lb_color10 As System.Windows.Forms.Label
    Friend WithEvents txt_color10 As System.Windows.Forms.TextBox
    Friend WithEvents Lb_color12 As System.Windows.Forms.Label
    Friend WithEvents txt_color12 As System.Windows.Forms.TextBox
    Friend WithEvents txt_color14 As System.Windows.Forms.TextBox
    Friend WithEvents Lb_color11 As System.Windows.Forms.Label
    Friend WithEvents Lb_color9 As System.Windows.Forms.Label
    Friend WithEvents txt_color9 As System.Windows.Forms.TextBox
    Friend WithEvents Lb_color16 As System.Windows.Forms.Label
    Friend WithEvents txt_color16 As System.Windows.Forms.TextBox
    Friend WithEvents chkTicketBai As System.Windows.Forms.CheckBox
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents BotonAyuda2 As BotonAyuda.BotonAyuda
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents chkFacturasRect As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCajonInteligente As System.Windows.Forms.Button
    Friend WithEvents chkCierreCiego As System.Windows.Forms.CheckBox
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
    Friend WithEvents LocucionVozMini2 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini1 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini3 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini6 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini5 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini4 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini12 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini11 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini10 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini9 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini8 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini7 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVoz2 As LocucionVoz.LocucionVoz
    Friend WithEvents LocucionVoz3 As LocucionVoz.LocucionVoz
    Friend WithEvents cmdObsFactura As System.Windows.Forms.Button
    Friend WithEvents cmdCierreAño As System.Windows.Forms.Button
    Friend WithEvents cmdAsistenteIA As Button
    Friend WithEvents chkVeriFactu As CheckBox
    Friend WithEvents lblDll As Label
    Friend WithEvents chkNoCambiarFechaVenta As CheckBox
    Friend WithEvents txtUltimoRect As TextBox
    Friend WithEvents Label35 As Label
    Friend WithEvents txtNumRectInicial As TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents chk_ean13_nuevo As CheckBox
    Friend WithEvents Label37 As Label
End Class
