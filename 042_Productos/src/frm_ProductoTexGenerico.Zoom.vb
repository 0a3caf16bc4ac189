' Code for a product form that keeps its controls scaled to the window size, shows hover info
' labels over the zoom and flag controls, and loads its startup data. RememberFormSize stores a
' baseline width and height in _costValue and _marginValue. The two resize handlers put the form
' back at that baseline, pass the old and new sizes to _resizeHelper.CambiarTamaño, then save the
' resulting size as the next baseline. On startup, InitializeApplication builds _database and
' _licenseManager, then calls PantallaInicial, which fills the combos and grid through _mainForm
' and sets which controls are visible.
Imports System.Data.OleDb
Imports Utilidades
Partial Public Class frm_ProductoTexGenerico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the baseline that both resize handlers scale from, so it must run before either of
    ''' them.
    ''' </summary>
    Private Sub RememberFormSize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        _costValue = Me.Width
        _marginValue = Me.Height
    End Sub
    ''' <summary>
    ''' Example: the baseline is 800x600 and the user drags the form to 1000x700. The form is set
    ''' back to 800x600, CambiarTamaño receives 800, 600, 1000 and 700, and the size the form ends
    ''' at becomes the new baseline.
    ''' </summary>
    Private Sub ResizeFormProportionally(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim widthActual As Double
        Dim heightActual As Double

        widthActual = Me.Width
        heightActual = Me.Height

        ' The form is at the baseline size while the helper runs, and the helper is told both the
        ' old and the new dimensions.
        Me.Width = CInt(_costValue)
        Me.Height = CInt(_marginValue)
        _resizeHelper.CambiarTamaño(Me, _costValue, _marginValue, widthActual, heightActual)

        ' The size is read again after the helper so the next resize is measured from the size the
        ' form really has. Without this, the next resize would compare against a stale baseline.
        _costValue = Me.Width
        _marginValue = Me.Height

    End Sub

    ''' <summary>
    ''' Does the same work as ResizeFormProportionally, but only on maximizing. Any other window
    ''' state leaves the form and the baseline untouched.
    ''' </summary>
    Private Sub ResizeOnWindowStateChange(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim widthActual As Double
        Dim heightActual As Double

        If Me.WindowState = FormWindowState.Maximized Then
            widthActual = Me.Width
            heightActual = Me.Height

            Me.Width = CInt(_costValue)
            Me.Height = CInt(_marginValue)
            _resizeHelper.CambiarTamaño(Me, _costValue, _marginValue, widthActual, heightActual)

            _costValue = Me.Width
            _marginValue = Me.Height

        End If

    End Sub
    Private Sub ApplyReducedResolution(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fr_Zoom1.Click
        _resizeHelper.ReducirResolucion(Me)
    End Sub

    ''' <summary>
    ''' MouseMove fires repeatedly while the pointer is over the control, so the label stays shown
    ''' until MouseLeave hides it. The same pairing is used for the other zoom controls and the
    ''' flag.
    ''' </summary>
    Private Sub ShowZoom1InfoOnEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub HideZoom1InfoOnLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub ShowZoom2InfoOnEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub HideZoom2InfoOnLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub ShowZoom3InfoOnEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub HideZoom3InfoOnLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub ShowZoom4InfoOnEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub HideZoom4InfoOnLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub HandleUnusedEventA(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fr_Zoom4.Click

    End Sub

    Private Sub ShowFlagInfoOnEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub HideFlagInfoOnLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    ''' <summary>
    ''' The index is advanced before coloring, so each click applies the next color instead of
    ''' reapplying the current one.
    ''' </summary>
    Private Sub ColorizeFormWithNextColumn(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fr_Zoom2.Click
        _colorHelper.AumentarIndicecol()
        _colorHelper.ColorearFormulario(Me)
    End Sub

    Private Sub HandleUnusedEventB(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles fr_Zoom3.Click

    End Sub

    ''' <summary>
    ''' _activeInstance is cleared so it no longer refers to this form once the form is closed.
    ''' </summary>
    Private Sub ExitAndClose(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_Salir.Click
        _activeInstance = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' _database must exist before Utilidades1 and PantallaInicial are given it, so this order is
    ''' required.
    ''' </summary>
    Private Sub InitializeApplication(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        _database = New ConexionBD(_connection)
        _licenseManager = New Utilidades1(_database, _originalCode, _originalBarcode, _selectedCode, Application.StartupPath)
        PantallaInicial()


    End Sub
    Public Sub PantallaInicial()

        _mainForm.CargarDatosMigracion(_database, _activeMode, _confirmDelete)
        _mainForm.CargarDatosIniciales(_database, _selectedSupplier, _currentIndex, _isLoaded, _lastSearch, _selectedId)
        Me._selectedColor = _colorHelper.ObtenerColor_MarcoBoton

        Me.CargarProveedores()
        Me.CargarSecciones()
        _mainForm.CargarComboSecciones(_connection, cbSeccion, _editing)
        _mainForm.CargarComboProveedores(_connection, cbProveedor, _editing)
        _mainForm.CargarComboMarcas(_connection, cbMarca, _editing)

        ' The ToUpper call makes the match case-insensitive. For example, "FormaX" becomes
        ' "FORMAX" and takes the first grid setup.
        If _selectedCode.ToUpper.Contains("FORMA") Then

            _mainForm.cargarGridProductos(_connection, grid_Productos, _bindingSource, False, True, False, True, False)

        Else

            _mainForm.cargarGridProductos(_connection, grid_Productos, _bindingSource, True, False, False, True, True)
        End If

        ' Or evaluates all three Contains calls. The season controls are only made visible here
        ' and are never hidden by this code.
        If _selectedCode.ToUpper.Contains("ROSA") Or _selectedCode.ToUpper.Contains("MARIA") Or _selectedCode.ToUpper.Contains("FORMA") Then

            lblTemporada.Visible = True
            cbTemporada.Visible = True
            _mainForm.CargarComboTemporadas(_connection, cbTemporada, _editing)


        End If

        MostrarProducto()
        ' The three second-tax controls are always shown or hidden together, based on _isLoaded.
        If _isLoaded Then
            lblImpuesto2.Visible = True
            txtSegundoImpuesto.Visible = True
            lblPorcentajeImpuesto2.Visible = True
        Else
            lblImpuesto2.Visible = False
            txtSegundoImpuesto.Visible = False
            lblPorcentajeImpuesto2.Visible = False
        End If

        ' The value comes from a restriction lookup keyed by this form's Name.
        Me._formReady = _colorHelper.ObtenerRestriccionModificar(Me.Name)
        _mainForm.QuitarBotonesConfiguracion(_selectedCode, Me.Frame4)

    End Sub

End Class
