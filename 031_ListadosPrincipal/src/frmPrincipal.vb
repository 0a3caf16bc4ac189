' Declares the state of the main reports form: two database connections, a utilities object, a
' shared instance reference, one holder for each of five report-module types, a few working
' values, and the controls that make up its panels, header, zoom and language controls and report
' buttons. The DesignerGenerated attribute marks the class as designer-produced, and being
' Partial, every other declaration of frmPrincipal compiles into this same class and shares these
' fields. Nothing in these declarations sets an order of calls; fields of object type stay Nothing
' until assigned, so each one must be assigned before its members are used.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' _conexionPrincipal and _conexionAuxiliar share the ConexionBD type but are separate fields,
    ''' so the form can keep two connection references at once and assigning one leaves the other
    ''' unchanged.
    ''' </summary>
    Private _conexionPrincipal As Utilidades.ConexionBD
    Private _utilidades As Utilidades.Utilidades1
    Private _conexionAuxiliar As Utilidades.ConexionBD
    Private _isReady As Boolean
    ''' <summary>
    ''' Shared makes this one value for the whole class rather than one per form, so it holds at
    ''' most one frmPrincipal reference, seen by every instance.
    ''' </summary>
    Private Shared _instance As frmPrincipal
    ''' <summary>
    ''' At class level, Dim declares a Private field, the same access as the fields above. The five
    ''' holders cover Caja and Ventas from one library and Estadisticas, Stock and Agenda_Bonos from
    ''' another.
    ''' </summary>
    Dim _listadoCaja As Listados_Caja_Ventas.Listados_Caja
    Dim _listadoVentas As Listados_Caja_Ventas.Listados_Ventas
    Dim _listadoEstadisticas As Listados_Estadisticas_Stock_Agenda_Bonos.Listados_Estadisticas
    Dim _listadoStock As Listados_Estadisticas_Stock_Agenda_Bonos.Listados_Stock
    Dim _listadoAgendaBonos As Listados_Estadisticas_Stock_Agenda_Bonos.Listados_Agenda_Bonos

    ''' <summary>
    ''' As value-type fields, _isBusy starts False, _currentIndex starts 0 and _selectedDate starts
    ''' at Date.MinValue until assigned, while the String _currentText starts as Nothing rather than
    ''' an empty string.
    ''' </summary>
    Dim _isBusy As Boolean
    Dim _currentIndex As Integer
    Dim _currentText As String
    Dim _selectedDate As Date
    ''' <summary>
    ''' Declared as Double, a ratio such as 0.75 keeps its fraction here, where an Integer field
    ''' would round it to 1.
    ''' </summary>
    Dim _scaleWidth As Double
    Dim _scaleHeight As Double

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class handle these controls' events through Handles clauses,
    ''' and Friend makes the controls reachable from other code in the same assembly. Assigning a
    ''' new object to one of these fields moves its Handles-bound handlers to that object.
    ''' </summary>
    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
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
    ''' <summary>
    ''' Unlike its neighbours, this button's type is written unqualified, so it reaches a Button
    ''' type only through the namespaces imported for the file or project.
    ''' </summary>
    Friend WithEvents cmdClientesConDeposito As Button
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
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdRegularizaciones As System.Windows.Forms.Button
    Friend WithEvents cmdDevoluciones As System.Windows.Forms.Button
    Friend WithEvents cmdVentas As System.Windows.Forms.Button
    Friend WithEvents cmdEntradaStock As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdDiariaResumido As System.Windows.Forms.Button
    Friend WithEvents cmdAlbaranes As System.Windows.Forms.Button
    Friend WithEvents cmdCitasDia As System.Windows.Forms.Button
    Friend WithEvents lblInfoNoDatos As System.Windows.Forms.Label
    Friend WithEvents cmdReimpCierres As System.Windows.Forms.Button
    Friend WithEvents cmdBeneficios As System.Windows.Forms.Button
    Friend WithEvents cmdValesDescuento As System.Windows.Forms.Button
    Friend WithEvents cmdProductosNoVendidos As System.Windows.Forms.Button
    Friend WithEvents cmdBeneficiosXMarca As System.Windows.Forms.Button
    Friend WithEvents cmdEnviosATalleres As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXTemporadas As System.Windows.Forms.Button
    Friend WithEvents frmvarios As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdRetiradas As System.Windows.Forms.Button
    Friend WithEvents cmdcajainicial As System.Windows.Forms.Button
    Friend WithEvents cmdAbonos As System.Windows.Forms.Button
    Friend WithEvents cmdResumenContable As System.Windows.Forms.Button
    Friend WithEvents cmdventaseliminadas As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXEditoriales As System.Windows.Forms.Button
    Friend WithEvents cmdBeneficiosAutor As System.Windows.Forms.Button
    Friend WithEvents cmdcontrolhorario As System.Windows.Forms.Button
    Friend WithEvents cmdTarjetasRegalo As System.Windows.Forms.Button
    Friend WithEvents cmdVentasUnProducto As System.Windows.Forms.Button
    Friend WithEvents cmdVentasUnServicio As System.Windows.Forms.Button
    Friend WithEvents cmdObservacionesClientes As System.Windows.Forms.Button
    Friend WithEvents cmdBeneficiosXServicios As System.Windows.Forms.Button
    Friend WithEvents cmdStockXDia As System.Windows.Forms.Button
    Friend WithEvents cmdRepDominicana As System.Windows.Forms.Button
    Friend WithEvents cmdCarteles As System.Windows.Forms.Button
    Friend WithEvents cmdFPagoXDias As System.Windows.Forms.Button
    ''' <summary>
    ''' BotonAyuda1 is the one control here whose type comes from the BotonAyuda library rather than
    ''' from System.Windows.Forms.
    ''' </summary>
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents cmdModFacturas As System.Windows.Forms.Button
    Friend WithEvents cmdEtiquetas As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXMarcas As System.Windows.Forms.Button
    Friend WithEvents cmdBeneficiosXSeccion As System.Windows.Forms.Button
    Friend WithEvents cmdReImpresionPed As System.Windows.Forms.Button
    Friend WithEvents cmdConsumoBonos As System.Windows.Forms.Button
    Friend WithEvents cmdResumenContableRD As System.Windows.Forms.Button
    Friend WithEvents cmdProductosBajaRotacion As System.Windows.Forms.Button
    Friend WithEvents cmdAsistenteIA As System.Windows.Forms.Button
    Friend WithEvents cmdProductosXFechaAlta As System.Windows.Forms.Button
End Class
