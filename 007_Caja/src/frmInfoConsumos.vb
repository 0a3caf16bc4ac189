' Shows a client's bonus or pack/session consumption in a form that the caller sizes, positions
' and titles. The constructor lays out the form, applies translations and stores the client code.
' It then picks the frame to show from the type string. It also keeps the caller's grid and total
' box, and overrides two settings for certain databases.
Imports Utilidades
Imports PanelTactil
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmInfoConsumos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The constructor replaces this with "S/F" when the connection string matches either checked
    ''' name.
    ''' </summary>
    Private _dateFormat As String = App.TextLookup.GetString(13870)
    Private _isFlagged As Boolean = App.NumberLookup.ReadInt32(26192) <> 0
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' This initial value is always overwritten by codigoCliente in the constructor.
    ''' </summary>
    Private _clientId As Long = App.NumberLookup.ReadInt32(26196)
    Private _tipoConsumo As String
    Private _gridConsumos As DataGridView
    Private _cajaTotalTextBox As TextBox
    Private _bonusTypeValue As String
    Private _bonusAmount As Long = App.NumberLookup.ReadInt32(26200)
    ''' <summary>
    ''' Identified by the assembly name, a looked-up text and this form's full type name joined
    ''' together.
    ''' </summary>
    Private _colorizer As Colorear = New Colorear(App.AppGlobals.Connection, App.AppGlobals.BusinessName, App.AppGlobals.BusinessCode, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & App.TextLookup.GetString(7617) & Me.GetType().ToString())

    Friend WithEvents Empleado As DataGridViewTextBoxColumn
    Friend WithEvents ConsumidoPack As DataGridViewTextBoxColumn
    Friend WithEvents codServicioPack As DataGridViewTextBoxColumn
    Friend WithEvents codempleado As DataGridViewTextBoxColumn
    Friend WithEvents ServicioConsumido As DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As Panel

    Public Sub New(posicion As Point, tamaño As Size, titulo As String, codigoCliente As Long, nomcliente As String, tipo As String, grid As DataGridView, cajatotal As TextBox)
        InitializeComponent()
        lanzarPrincipal(tamaño, posicion)

        ApplyTranslation()

        _clientId = codigoCliente

        lblTitulo.Text = titulo
        lblSubTitulo.Text = titulo
        ' Places the subtitle right after Label9, e.g. Left 20 plus Width 80 gives 100.
        lblSubTitulo.Left = Label9.Left + Label9.Width
        lblnomCliente.Text = nomcliente
        _tipoConsumo = tipo
        ' The comparison is case-sensitive, so any other value, including "Bonos", shows neither
        ' frame.
        If (tipo = "bonos") = True Then
            frBonos.Visible = True
            LoadServiceBonuses()
        ElseIf (tipo = "sesiones") = True Or (tipo = "pack") = True Then
            ' The pack frame takes the bonus frame's position so both use the same spot.
            frPack.Location = frBonos.Location
            frPack.Visible = True
            iniciar_gridPack()
        End If

        _gridConsumos = grid ' para actualizar los valores cuando se consuma un pack al aceptar
        _cajaTotalTextBox = cajatotal
        ' LCase makes the match case-insensitive, and Or evaluates both Contains calls.
        If LCase(App.AppGlobals.Database._conexion.ConnectionString).Contains("franquiciamafe") = True Or LCase(App.AppGlobals.Database._conexion.ConnectionString).Contains("cydaren") Then
            _isFlagged = App.NumberLookup.ReadInt32(26236) <> 0
            _dateFormat = "S/F"
        End If

    End Sub

End Class
