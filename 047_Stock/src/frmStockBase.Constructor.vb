' Builds a stock form whose layout depends on a numeric mode passed to the constructor. The
' constructor seeds its fields from indexed resource reads, opens a database connection and runs
' lanzarPrincipal, which creates, colors, resizes and optionally translates the controls. It then
' shows, hides or moves groups of controls for the chosen mode. Last, it puts the caller's title
' into the caption, a label and a placeholder inside Label9. The order matters: controls exist
' only after lanzarPrincipal, so every layout step must come after it.
Imports Core
Imports Utilidades
Partial Public Class frmStockBase
    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal Tipo As Integer, ByVal titulo As String)

        MyBase.New
        ' Field defaults come from numbered resource slots rather than literals, so changing one
        ' means changing the slot it reads.
        _articleId = EmbeddedResourceReader.ReadInt32(14232)
        _captionText = StringPool.GetString(3608)
        _employeeCode = EmbeddedResourceReader.ReadInt32(14236)
        _hasMigrationData = EmbeddedResourceReader.ReadInt32(14240) <> 0
        _migrationText = ""
        _decimalPlaces = EmbeddedResourceReader.ReadInt32(14244)
        _pendingName = ""
        _pendingCode = ""

        _database = New ConexionBD(AppState.MainConnection)
        ' AppState.ConnectionString is rebuilt from the shared lookup values before the controls
        ' are created. Anything that runs during lanzarPrincipal therefore sees the updated value.
        AppState.ConnectionString = AppState.LookupTable & AppState.LookupKey
        ' Must run before the Select below. InitializeComponent inside it creates every control
        ' the layout code touches.
        lanzarPrincipal()
        ' Stores the raw Tipo, not the offset value the Select switches on.
        _currentMode = Tipo

        ' The mode is shifted by a value read from a resource, so Case n matches Tipo equal to
        ' that value plus n. A Tipo outside 0 to 8 after the shift changes no controls.
        Select Case Tipo - EmbeddedResourceReader.ReadInt32(14248)
            Case 8
                UnitsLabel.Visible = EmbeddedResourceReader.ReadInt32(14252) <> 0
                text_Unidades.Visible = EmbeddedResourceReader.ReadInt32(14256) <> 0
                Label9.Visible = EmbeddedResourceReader.ReadInt32(14260) <> 0
                txtObs.Visible = EmbeddedResourceReader.ReadInt32(14264) <> 0
                txtCoste.Visible = EmbeddedResourceReader.ReadInt32(14268) <> 0
                Label8.Visible = EmbeddedResourceReader.ReadInt32(14272) <> 0
                ' Label17 takes over Label10's position before Label10's visibility is set, so the
                ' two can share a slot.
                Label17.Location = Label10.Location
                Label10.Visible = EmbeddedResourceReader.ReadInt32(14276) <> 0
                Label17.Visible = EmbeddedResourceReader.ReadInt32(14280) <> 0
                ' The internal consumption frame is moved onto the general store frame's spot,
                ' whose visibility is set next.
                frConsumoInterno.Location = frAlmacenGeneral.Location
                frAlmacenGeneral.Visible = EmbeddedResourceReader.ReadInt32(14284) <> 0
            Case 7
                UnitsLabel.Visible = EmbeddedResourceReader.ReadInt32(14288) <> 0
                text_Unidades.Visible = EmbeddedResourceReader.ReadInt32(14292) <> 0
                Label9.Visible = EmbeddedResourceReader.ReadInt32(14296) <> 0
                txtObs.Visible = EmbeddedResourceReader.ReadInt32(14300) <> 0
                txtCoste.Visible = EmbeddedResourceReader.ReadInt32(14304) <> 0
                Label8.Visible = EmbeddedResourceReader.ReadInt32(14308) <> 0
                lbldevCi.Location = Label10.Location
                Label10.Visible = EmbeddedResourceReader.ReadInt32(14312) <> 0
                lbldevCi.Visible = EmbeddedResourceReader.ReadInt32(14316) <> 0
                frConsumoInterno.Location = frAlmacenGeneral.Location
                frAlmacenGeneral.Visible = EmbeddedResourceReader.ReadInt32(14320) <> 0
            Case 4
                Label11.Visible = EmbeddedResourceReader.ReadInt32(14324) <> 0
                txtStockCInt.Visible = EmbeddedResourceReader.ReadInt32(14328) <> 0
                Label10.Visible = EmbeddedResourceReader.ReadInt32(14332) <> 0
                txt_udCI.Visible = EmbeddedResourceReader.ReadInt32(14336) <> 0
                UnitsLabel.Visible = EmbeddedResourceReader.ReadInt32(14340) <> 0
                Label14.Location = UnitsLabel.Location
                Label14.Visible = EmbeddedResourceReader.ReadInt32(14344) <> 0
                Label9.Visible = EmbeddedResourceReader.ReadInt32(14348) <> 0
                txtObs.Visible = EmbeddedResourceReader.ReadInt32(14352) <> 0
                frConsumoInterno.Visible = EmbeddedResourceReader.ReadInt32(14356) <> 0
            ' VB cases do not fall through, so mode 5 leaves the designer layout as it is.
            Case 5
            Case 0
                UnitsLabel.Visible = EmbeddedResourceReader.ReadInt32(14360) <> 0
                lblEntrada.Location = UnitsLabel.Location

                lblEntrada.Visible = EmbeddedResourceReader.ReadInt32(14364) <> 0

                Label9.Visible = EmbeddedResourceReader.ReadInt32(14368) <> 0
                txtObs.Visible = EmbeddedResourceReader.ReadInt32(14372) <> 0
                ' Label10 copies lblEntrada's text as it is at this point, after translation has
                ' already run.
                Label10.Text = lblEntrada.Text
            Case 3
                Label9.Visible = EmbeddedResourceReader.ReadInt32(14376) <> 0
                txtObs.Visible = EmbeddedResourceReader.ReadInt32(14380) <> 0
                cmdComenzarInventario.Visible = EmbeddedResourceReader.ReadInt32(14384) <> 0
            Case 2
                Label11.Visible = EmbeddedResourceReader.ReadInt32(14388) <> 0
                txtStockCInt.Visible = EmbeddedResourceReader.ReadInt32(14392) <> 0
                Label10.Visible = EmbeddedResourceReader.ReadInt32(14396) <> 0
                txt_udCI.Visible = EmbeddedResourceReader.ReadInt32(14400) <> 0
                Label12.Location = UnitsLabel.Location
                UnitsLabel.Visible = EmbeddedResourceReader.ReadInt32(14404) <> 0
                Label12.Visible = EmbeddedResourceReader.ReadInt32(14408) <> 0
                Label9.Visible = EmbeddedResourceReader.ReadInt32(14412) <> 0
                txtObs.Visible = EmbeddedResourceReader.ReadInt32(14416) <> 0
                frConsumoInterno.Visible = EmbeddedResourceReader.ReadInt32(14420) <> 0
            ' Like Case 5, mode 1 changes no controls.
            Case 1
            Case 6
                UnitsLabel.Visible = EmbeddedResourceReader.ReadInt32(14424) <> 0
                text_Unidades.Visible = EmbeddedResourceReader.ReadInt32(14428) <> 0
                Label9.Visible = EmbeddedResourceReader.ReadInt32(14432) <> 0
                txtObs.Visible = EmbeddedResourceReader.ReadInt32(14436) <> 0
                txtCoste.Visible = EmbeddedResourceReader.ReadInt32(14440) <> 0
                Label8.Visible = EmbeddedResourceReader.ReadInt32(14444) <> 0
                lblTraspaso.Location = Label10.Location

                Label10.Visible = EmbeddedResourceReader.ReadInt32(14448) <> 0
                lblTraspaso.Visible = EmbeddedResourceReader.ReadInt32(14452) <> 0
                ' Places the current stock box just right of Label7 plus a read offset. With Left
                ' 10, Width 50 and offset 5, it lands at 65.
                txtStocActual.Left = Label7.Left + Label7.Width + EmbeddedResourceReader.ReadInt32(14456)
                frConsumoInterno.Location = frAlmacenGeneral.Location
                frAlmacenGeneral.Visible = EmbeddedResourceReader.ReadInt32(14460) <> 0
        End Select
        ' Every occurrence of a pooled placeholder in Label9 becomes the title, after any
        ' translation of Label9.
        Label9.Text = Label9.Text.Replace(StringPool.GetString(38988), titulo)
        lblTitulo.Text = titulo
        Me.Text = titulo

    End Sub
    Public Sub lanzarPrincipal()
        InitializeComponent()
        'Colorear y redimensionar
        AppState.Colorizer = New Colorear(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & StringPool.GetString(946) & Me.GetType.ToString)
        AppState.Colorizer.ColorearFormulario(Me)
        ' The last-size fields go to ObtenerDimensiones and then serve as the reference size for
        ' CambiarTamaño. Afterwards they are overwritten with the form's size after the call.
        AppState.Resizer.ObtenerDimensiones(_lastWidth, _lastHeight)
        AppState.Resizer.CambiarTamaño(Me, Me.Width, Me.Height, _lastWidth, _lastHeight, EmbeddedResourceReader.ReadInt32(8992) <> 0)
        _lastWidth = Me.Width
        _lastHeight = Me.Height

        TranslateFormIfNeeded()

        ' Both colors are read after ColorearFormulario has run. They reflect the form's colors at
        ' that point and are shared through AppState.
        AppState.SecondaryColor = AppState.Colorizer.Obtenercolorletra
        AppState.PrimaryColor = cmd_Salir.FlatAppearance.BorderColor

    End Sub

    ''' <summary>
    ''' Translation runs only when ConfigPath differs from a pooled string. Each call replaces
    ''' AppState.Language with a new Idiomas instance.
    ''' </summary>
    Private Sub TranslateFormIfNeeded()

        If AppState.ConfigPath <> StringPool.GetString(949) Then
            AppState.Language = New Idiomas
            AppState.Language.TraducirFormulario(AppState.MainConnection, Me)
        End If

    End Sub
End Class
