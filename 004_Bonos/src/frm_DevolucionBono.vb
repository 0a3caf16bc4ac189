' Builds a form around one bono number and sale type, both taken by the constructor. The
' constructor creates a Utilidades.ConexionBD from the shared connection data, hands that same
' object to a Caja.Venta and builds a Utilidades.Colorear keyed to this form. It then calls
' lanzarPrincipal, and only after that stores the bono number and sale type. lanzarPrincipal
' initializes the objects, colors the form, resizes it and then records the resized size as the
' new base size. Several fields take their starting values from App.ResourceBlob when the instance
' is created, before the constructor body runs.
Imports System.Data.SqlClient
Imports PanelTactil

Imports FacturacionElectronicaPV
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_DevolucionBono
    Inherits System.Windows.Forms.Form

    Dim _colorTheme As Utilidades.Colorear
    Dim _numeroBono As Long
    Dim _tipoVenta As String
    ''' <summary>
    ''' _baseWidth and _baseHeight are passed to ObtenerDimensiones, then to CambiarTamaño as the
    ''' base size, and are finally overwritten with the form's size after resizing.
    ''' </summary>
    Dim _baseWidth As Double
    Dim _baseHeight As Double

    'Requerido por el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets handlers attach to their events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionV As System.Windows.Forms.Panel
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
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblPrecio As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblSesionesUtil As System.Windows.Forms.Label
    Friend WithEvents lblCliente As System.Windows.Forms.Label
    Friend WithEvents lblNumSesiones As System.Windows.Forms.Label
    Friend WithEvents lblServicio As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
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
    Friend WithEvents txtPrecio As System.Windows.Forms.TextBox
    Friend WithEvents frEmpleados As System.Windows.Forms.Panel
    Friend WithEvents panelEmpleados As PanelTactil.PanelTactil
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents frBonoDeuda As System.Windows.Forms.Panel
    Friend WithEvents cmdClientesConDeuda As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents tmrResalto As System.Windows.Forms.Timer
    Friend WithEvents cmdAyudaHtml As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblNomFPago As System.Windows.Forms.Label
    Friend WithEvents panelFormasPago As PanelTactil.PanelTactil
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkImprimir As System.Windows.Forms.CheckBox

    Private _inputText As System.Windows.Forms.TextBox

    Private _sale As Caja.Venta

    ''' <summary>
    ''' The starting value is read from App.ResourceBlob as a 32-bit integer when the form instance
    ''' is created.
    ''' </summary>
    Dim _decimales As Integer = App.ResourceBlob.ReadInt32(5760)

    Dim _database As Utilidades.ConexionBD

    ''' <summary>
    ''' Any nonzero value read from App.ResourceBlob makes this True and only zero makes it False;
    ''' _printEnabled follows the same rule.
    ''' </summary>
    Dim _migracion As Boolean = App.ResourceBlob.ReadInt32(5764) <> 0
    Private _tienda As String = ""
    ''' <summary>
    ''' The Int32 read from App.ResourceBlob is widened to Long, so no value can overflow this
    ''' field.
    ''' </summary>
    Dim _cantidad As Long = App.ResourceBlob.ReadInt32(5768)
    Dim _clientName As String = ""
    Dim _serviceName As String = ""

    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel

    'Articulo
    Dim _codigoEmpleado As Long = App.ResourceBlob.ReadInt32(5772)
    Dim _clientName2 As String = ""
    'Cliente
    Dim _invoiceNumber As Long = App.ResourceBlob.ReadInt32(5776)

    Friend WithEvents objFPago As PanelTactil.ObjetoPanel

    Dim _ticketHeader As String = ""
    'FormaPago
    Dim _pageIndex As Integer = App.ResourceBlob.ReadInt32(5780)
    Dim _customerTaxId As String = ""
    Dim _customerName As String = ""
    Dim _printEnabled As Boolean = App.ResourceBlob.ReadInt32(5784) <> 0


    ''' <summary>
    ''' The order of steps matters. _database must exist before Caja.Venta receives it.
    ''' lanzarPrincipal runs before pnumbono and ptipoVenta are stored, so anything reached from it
    ''' reads _numeroBono as 0 and _tipoVenta as Nothing.
    ''' </summary>
    Public Sub New(ByVal ptipoVenta As String, ByVal pnumbono As Long)
        InitializeComponent()


        _database = New Utilidades.ConexionBD(App.AppServices.gDatosConexion)
        _sale = New Caja.Venta(_database)

        ' The last argument joins the executing assembly's name, a string from App.StringTable and
        ' the form's full type name, including its namespace. The resulting key therefore differs
        ' for each form type.
        _colorTheme = New Utilidades.Colorear(App.AppServices.gDatosConexion, App.AppServices.gFicheroUsuario, App.AppServices.gFicheroIdioma, Reflection.Assembly.GetExecutingAssembly.GetName.Name & App.StringTable.GetString(273) & Me.GetType.ToString)


        lanzarPrincipal()


        _numeroBono = pnumbono
        _tipoVenta = ptipoVenta
    End Sub

    Public Sub lanzarPrincipal()
        InicializarObjetos()


        ' Coloring runs after InicializarObjetos and before resizing.
        _colorTheme.ColorearFormulario(Me)


        App.AppServices.FormLayout.ObtenerDimensiones(_baseWidth, _baseHeight)
        ' The current Width and Height are passed in with the base size left by
        ' ObtenerDimensiones. The last argument is True for any nonzero value read from
        ' App.ResourceBlob.
        App.AppServices.FormLayout.CambiarTamaño(Me, Me.Width, Me.Height, _baseWidth, _baseHeight, App.ResourceBlob.ReadInt32(4436) <> 0)
        ' After this step the base fields hold the form's size after CambiarTamaño, not whatever
        ' ObtenerDimensiones left in them.
        _baseWidth = Me.Width
        _baseHeight = Me.Height
    End Sub

End Class
