' Shows a notice with a title, a product name and two quantities, placed and sized by the caller,
' which then reads DialogResult and codempleado. On load the form sets its colours and layout,
' then fills panelEmpleados with the shared AppState.PendingItems, hooking each item's ClickBoton
' to Gestionar_Click. For types ConItem, SinProducto and InforProducto, accepting reveals the
' employee frame; picking an employee then stores its code and closes with OK. FormClosed unhooks
' and detaches those shared items.
Imports Core

Public Class frmAviso
    Private MiTipo As Integer
    ''' <summary>
    ''' Keeps its resource-read default unless an employee is picked, so callers see that default
    ''' after a plain OK or Cancel.
    ''' </summary>
    Public codempleado As Long = EmbeddedResourceReader.ReadInt32(712)

    Sub New(tipo As Integer, titulo As String, nomproducto As String, cantidad As Double, cantidadCI As Double, posicion As Point, tamaño As Size)

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        lblTitulo.Text = titulo
        lblNombre.Text = nomproducto
        text_Unidades.Text = cantidad
        txt_UdCI.Text = cantidadCI
        ' Replaces the shared Colorizer with one keyed by assembly name plus form type;
        ' frmAviso_Load later reads the bar colour from it, so this must come first.
        AppState.Colorizer = New Utilidades.Colorear(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, Reflection.Assembly.GetExecutingAssembly.GetName.Name & "_" & Me.GetType.ToString)
        AppState.Colorizer.ColorearFormulario(Me)
        ' Scales from the designer size to the caller's requested size before the position is
        ' applied.
        AppState.Resizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, EmbeddedResourceReader.ReadInt32(716) <> 0)
        Me.Top = posicion.Y
        Me.Left = posicion.X
        MiTipo = tipo

    End Sub

    ''' <summary>
    ''' Hooked in frmAviso_Load with KeyPreview on, so Enter and Escape act as accept and cancel
    ''' from any control; other keys pass through unsuppressed.
    ''' </summary>
    Private Sub cmdAceptar_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        e.SuppressKeyPress = True
        Select Case e.KeyValue
            Case Keys.Enter
                cmdAceptar_Click(cmdAceptar, CurrentEventArgs.Value)
            Case Keys.Escape
                cmdCancelar_Click(cmdCancelar, CurrentEventArgs.Value)
            Case Else
                e.SuppressKeyPress = False
        End Select
    End Sub

    Private Sub cmdAceptar_Click(sender As System.Object, e As System.EventArgs) Handles cmdAceptar.Click

        ' These types do not close here; closing happens when an employee is picked in
        ' Gestionar_Click.
        If MiTipo = TipoAvisos.ConItem Or MiTipo = TipoAvisos.SinProducto Or MiTipo = TipoAvisos.InforProducto Then
            frEmpleado.Top = 57
            frEmpleado.Left = 3
            frEmpleado.Visible = True

        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If


    End Sub

    Private Sub cmdCancelar_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancelar.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmAviso_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.KeyPreview = True
        AddHandler Me.KeyDown, AddressOf cmdAceptar_KeyDown
        Me.BackColor = AppState.Colorizer.ObtenerColor_Barras
        ' Leaves a 5-pixel margin at left and top; a 400x300 form gives a 390x260 panel.
        Panel1.Height = Me.Height - 40
        Panel1.Width = Me.Width - 10
        Panel1.Top = 5
        Panel1.Left = 5

        CargarEmpleado()

        If MiTipo = TipoAvisos.ConItem Or MiTipo = TipoAvisos.SinProducto Then
            Label1.Visible = True
            txt_UdCI.Visible = True
        End If

        ' The second quantity is also shown for these locales, whatever the notice type.
        If AppState.CurrentLocale = StringPool.GetString(735) Or AppState.CurrentLocale = StringPool.GetString(742) Or _
                AppState.CurrentLocale.Contains(StringPool.GetString(769)) Or AppState.CurrentLocale.Contains(StringPool.GetString(794)) Or _
                AppState.CurrentLocale.Contains(StringPool.GetString(815)) Or AppState.CurrentLocale.Contains(StringPool.GetString(834)) Or _
                AppState.CurrentLocale.Contains(StringPool.GetString(855)) Or AppState.CurrentLocale.Contains(StringPool.GetString(876)) Or _
                AppState.CurrentLocale.Contains(StringPool.GetString(891)) Or AppState.CurrentLocale.Contains(StringPool.GetString(910)) Or _
                AppState.CurrentLocale.Contains(StringPool.GetString(929)) Then
            Label1.Visible = True
            txt_UdCI.Visible = True
        End If
    End Sub

    Private Sub CargarEmpleado()
        'Cargar Empleados
        For Each PN As PanelTactil.ObjetoPanel In AppState.PendingItems
            AddHandler PN.ClickBoton, AddressOf Gestionar_Click
            ' Shows the image only when the feature flag, as 1 or 0, equals the resource value.
            PN.MostrarImagen = (If(AppState.FeatureEnabled, 1, 0) = EmbeddedResourceReader.ReadInt32(704))
        Next
        panelEmpleados.MostrarLista(AppState.PendingItems)
    End Sub

    Private Sub Gestionar_Click(sender As Object, objPanel As PanelTactil.ObjetoPanel)
        Dim PN As New PanelTactil.ObjetoPanel
        PN = objPanel
        ' Valor must hold a ProductRecord; anything else fails the conversion here.
        Dim itmEmpleado As AppState.ProductRecord = PN.Valor
        codempleado = CLng(itmEmpleado.Code)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' PendingItems outlive this form, so each item's handler must be removed or later clicks would
    ''' reach a closed form and handlers would pile up.
    ''' </summary>
    Private Sub frmAviso_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        For Each PN As PanelTactil.ObjetoPanel In AppState.PendingItems
            RemoveHandler PN.ClickBoton, AddressOf Gestionar_Click
            PN.Parent = Nothing
        Next
    End Sub

End Class
