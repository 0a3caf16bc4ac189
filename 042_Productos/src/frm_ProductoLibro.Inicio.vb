' Sets up the book product form: loading builds the database and utility helpers, then
' `PantallaInicial` fills the data, combos, grid and current product and sets which controls show.
' `OnFormLoad` must run before `PantallaInicial`, since every data load there goes through
' `DatabaseHelper`, `Connection` or `MainForm` helpers. Many visibility flags come from
' `TypeAccess.IntConstants`, where any nonzero value counts as true. Closing the form resets
' `DefaultInstance` first.
Imports Utilidades.ConfRegionalUtil
Imports Utilidades
Partial Public Class frm_ProductoLibro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared `WithEvents` so handlers in this partial class can attach to these controls with
    ''' `Handles` clauses.
    ''' </summary>
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents lblMensajeEliminar As System.Windows.Forms.Label
    Friend WithEvents cmdNuevoCodigo As System.Windows.Forms.Button
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents cmdBuscar As System.Windows.Forms.Button
    Friend WithEvents cmdNuevo As System.Windows.Forms.Button
    Friend WithEvents cbEditorial As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cbGenero As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cbAutor As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtEncuadernacion As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtNroPag As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtUbicacion As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtIsbn As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbLengua As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtSinopsis As System.Windows.Forms.TextBox
    Friend WithEvents cmdQuitarImagen As System.Windows.Forms.Button
    Friend WithEvents objpanel_Prov As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Secc As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_ColorAsignado As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Color As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_TallaAsignada As PanelTactil.ObjetoPanel
    Friend WithEvents objpanel_Talla As PanelTactil.ObjetoPanel

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Before closing, `DefaultInstance` is pointed at the form held by
        ' `TypeAccess.BookProductFormHolder` rather than left on this instance.
        DefaultInstance = TypeAccess.BookProductFormHolder.BookProductForm
        Me.Close()
    End Sub

    Private Sub OnFormLoad(sender As Object, e As EventArgs)
        ' `DatabaseHelper` is built first because `Utilidades1` takes it in its constructor and
        ' the loads in `PantallaInicial` use it.
        DatabaseHelper = New ConexionBD(Connection)
        UtilityHelper = New Utilidades1(DatabaseHelper, PreviousCode, PreviousName, LanguageCode, Application.StartupPath)
        Call PantallaInicial()
    End Sub

    Public Sub PantallaInicial()
        ' Migration data loads before the initial data, and `FlagFour`, passed here, is read later
        ' to pick which constants control the second-tax fields.
        MainForm.CargarDatosMigracion(DatabaseHelper, PendingTextValue, FlagThree)
        MainForm.CargarDatosIniciales(DatabaseHelper, StringBuffer1, SelectedIndex, FlagFour, TextValue1, LongValue2)
        ' Suppliers and publishers load through this form's own methods before the `MainForm`
        ' combo loaders run.
        Call CargarProveedores()
        Call CargarEditoriales()

        ' The combos are filled from `Connection` directly, each with the same `FlagOne` argument.
        MainForm.CargarComboSecciones(Connection, cbSeccion, FlagOne)
        MainForm.CargarComboProveedores(Connection, cbProveedor, FlagOne)
        ' Five constants, each nonzero read as true, set the grid's options.
        MainForm.cargarGridProductos(Connection, grid_Productos, ProductBindings, TypeAccess.IntConstants.GetValue(17472) <> 0, TypeAccess.IntConstants.GetValue(17476) <> 0, TypeAccess.IntConstants.GetValue(17480) <> 0, TypeAccess.IntConstants.GetValue(17484) <> 0, TypeAccess.IntConstants.GetValue(17488) <> 0)
        ' The label and the combo read separate constants, so one can be visible without the
        ' other.
        lblTemporada.Visible = TypeAccess.IntConstants.GetValue(17492) <> 0
        cbTemporada.Visible = TypeAccess.IntConstants.GetValue(17496) <> 0
        MainForm.CargarComboTemporadas(Connection, cbTemporada, FlagOne)
        MainForm.CargarComboAutores(Connection, cbAutor, FlagOne)
        MainForm.CargarComboGeneros(Connection, cbGenero, FlagOne)
        MainForm.CargarComboLenguas(Connection, cbLengua, FlagOne)
        MainForm.CargarComboEditoriales(Connection, cbEditorial, FlagOne)
        ' Shows the product only after every combo and the grid have been filled.
        Call MostrarProducto()

        'verificar que segundo impuesto debe estar visible
        If FlagFour Then
            lblImpuesto2.Visible = TypeAccess.IntConstants.GetValue(17500) <> 0
            txtSegundoImpuesto.Visible = TypeAccess.IntConstants.GetValue(17504) <> 0
            lblPorcentajeImpuesto2.Visible = TypeAccess.IntConstants.GetValue(17508) <> 0
        Else
            lblImpuesto2.Visible = TypeAccess.IntConstants.GetValue(17512) <> 0
            txtSegundoImpuesto.Visible = TypeAccess.IntConstants.GetValue(17516) <> 0
            lblPorcentajeImpuesto2.Visible = TypeAccess.IntConstants.GetValue(17520) <> 0
        End If


        ' The modify restriction is looked up by this form's `Name`, so renaming the form changes
        ' which restriction applies.
        Me.FlagTwo = ColorHelper.ObtenerRestriccionModificar(Me.Name)
        ' Runs last, removing configuration buttons from `Frame4` using `LanguageCode`.
        MainForm.QuitarBotonesConfiguracion(LanguageCode, Frame4)
    End Sub
End Class
