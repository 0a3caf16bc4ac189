' Partial code for the configuration form. It reads the highest ID stored in each of three control
' tables, and it wires the form's controls to shared behaviour. Text, check box, option button and
' logo changes call ModoCambios only when both _isEditMode and _canEdit are True, which shows the
' accept and cancel panel. Cancel, or a save where guardar_datos returns True, hides the panel and
' reloads the values through MostrarConfiguracion. Other handlers swap focus colours taken from
' _colorizer, set hover hints in txtHelp, and open the help file, the regional settings form and
' the backup dialog.
Imports System.Data.OleDb

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form


#Region " Funciones principales "

    ''' <summary>
    ''' Returns MAX(ID_TPV_CONTROL_FACTURA), or 0 when the table has no rows. For example, IDs 5 and
    ''' 12 give 12, and an empty table makes MAX return NULL, which yields 0.
    ''' </summary>
    Public Function UltimoNumFactura() As Long
        Dim c As Long = 0
        Dim dtrUltimo As DataTableReader

        dtrUltimo = _database.ConsultaBD_DataTableReader("select max(ID_TPV_CONTROL_FACTURA) from BASE_CONTROL_FACTURA")
        If dtrUltimo.Read Then
            ' IIf evaluates both branches and returns an Object. The string "0" or the database
            ' value is converted implicitly to Long on assignment. If Read returns False, c keeps
            ' its initial 0.
            c = IIf(IsDBNull(dtrUltimo(0)), "0", dtrUltimo(0))
        End If
        ' The reader is closed before returning, so each call opens and releases its own reader.
        dtrUltimo.Close()

        Return c
    End Function

    ''' <summary>
    ''' Same pattern as UltimoNumFactura, applied to BASE_CONTROL_FACT_RECTI, with 0 for an empty
    ''' table.
    ''' </summary>
    Public Function UltimoNumRect() As Long
        Dim c As Long = 0
        Dim dtrUltimo As DataTableReader

        dtrUltimo = _database.ConsultaBD_DataTableReader("select max(ID_TPV_CONTROL_FACT_RECTI) from BASE_CONTROL_FACT_RECTI")
        If dtrUltimo.Read Then
            c = IIf(IsDBNull(dtrUltimo(0)), "0", dtrUltimo(0))
        End If
        dtrUltimo.Close()

        Return c
    End Function

    ''' <summary>
    ''' Same pattern again, applied to BASE_CONTROL_BOLETA, with 0 for an empty table.
    ''' </summary>
    Public Function UltimoNumBoleta() As Long
        Dim c As Long = 0
        Dim dtrUltimo As DataTableReader

        dtrUltimo = _database.ConsultaBD_DataTableReader("select max(ID_TPV_CONTROL_BOLETA) from BASE_CONTROL_BOLETA")
        If dtrUltimo.Read Then
            c = IIf(IsDBNull(dtrUltimo(0)), "0", dtrUltimo(0))
        End If
        dtrUltimo.Close()

        Return c
    End Function

#End Region

#Region " Botones Ayuda "

    Private Sub OpenHelp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Ayuda.Click
        Dim textoAyuda As String = ""
        ' ID_Pregunta is passed to the help viewer only while _databaseName is "cal_Opciones".
        ' Otherwise no question text is sent.
        If _databaseName = "cal_Opciones" Then textoAyuda = ID_Pregunta

        ' The help file path is the startup path plus ARCHIVO_AYUDA, then the form title in lower
        ' case with '&' removed, then EXTENSION_AYUDA. For example, a title of "&Opciones"
        ' contributes "opciones".
        _resizer.AbrirAyuda(textoAyuda, Application.StartupPath & ARCHIVO_AYUDA & LCase(Replace(lblTitulo.Text, "&", "")) & EXTENSION_AYUDA)
    End Sub
#End Region

#Region "BOTON editar color y imagen ayuda"

    Private Sub OpenRegionalConfig(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bandera.Click
        ' Opens the regional settings form through its Instance factory, passing this form's
        ' connection, paths, company code and resizer. cmdConfRegional does the same.
        Dim frm As ConfRegional.frm_Principal = ConfRegional.frm_Principal.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
        frm.Show()
    End Sub

#End Region

#Region "Eventos focus.."
    Private Sub ApplyFocusColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnombre.GotFocus, txtDireccion.GotFocus, txtPoblacion.GotFocus, txtProvincia.GotFocus, txtTelefono.GotFocus, txtEmail.GotFocus, txtCIF.GotFocus, txtCP.GotFocus, txtNumCopias.GotFocus, txtNumFacInicial.GotFocus, txtBoletaInicial.GotFocus
        ' sender is typed as Object, so BackColor is resolved late-bound at run time. Every
        ' control listed in Handles is a text box.
        sender.BackColor = _colorizer.ObtenerColor_Foco
    End Sub
    Private Sub ApplyTextBoxColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnombre.LostFocus, txtDireccion.LostFocus, txtPoblacion.LostFocus, txtProvincia.LostFocus, txtTelefono.LostFocus, txtEmail.LostFocus, txtCIF.LostFocus, txtCP.LostFocus, txtNumCopias.LostFocus, txtNumFacInicial.LostFocus, txtBoletaInicial.LostFocus
        ' Restores the normal text box colour when focus leaves, undoing ApplyFocusColor.
        sender.BackColor = _colorizer.ObtenercolorTextBox
    End Sub
#End Region

#Region "modos pantalla"
    Private Sub OnEditModeRefresh(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtnombre.TextChanged, txtDireccion.TextChanged, txtTelefono.TextChanged, txtPoblacion.TextChanged, txtProvincia.TextChanged, txtEmail.TextChanged, txtCIF.TextChanged, txtCP.TextChanged, txtNumFacInicial.TextChanged, txtBoletaInicial.TextChanged, txtUltimoNum.TextChanged, txtUltBoleta.TextChanged, txtUltimoRect.TextChanged, txtNumRectInicial.TextChanged
        ' Code that assigns text also raises TextChanged, so both flags must be True before a
        ' change counts as an edit. This list includes the last-number boxes, which have no
        ' focus-colour handlers.
        If _isEditMode = True Then
            If _canEdit = True Then ModoCambios()
        End If
    End Sub

    Sub ModoCambios()
        ' The panel is placed at a fixed top of 427 and aligned with the backup button. Repeated
        ' calls leave it in the same place.
        fm_boton.Top = 427
        fm_boton.Left = cmdCopiaSeguridad.Left
        fm_boton.Visible = True
    End Sub

    Private Sub OnResetRequested(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        ResetSettingsView()
    End Sub

    Private Sub ResetSettingsView()

        ' Hides the pending-changes panel, then reloads the displayed settings.
        fm_boton.Visible = False
        Call MostrarConfiguracion()

    End Sub

    Private Sub OnSaveRequested(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        ' When guardar_datos returns False, the panel and the edited values stay on screen so the
        ' user can correct them or cancel.
        If guardar_datos() = True Then ResetSettingsView()
    End Sub

#End Region

#Region "Botones menu de pantalla"


    Private Sub cmd_Otros_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Otros.Click
        ' The two frames are toggled together, so only one section is shown at a time.
        fr_Otros.Visible = True
        fr_Generales.Visible = False
    End Sub

    Private Sub cmd_Generales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Generales.Click
        fr_Otros.Visible = False
        fr_Generales.Visible = True
    End Sub
#End Region

#Region "Textos de ayudas pequeñas"

    Private Sub cmdImpresoras_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdImpresoras.MouseMove
        ' Runs on every mouse move over the button. Nothing here clears txtHelp, so the last hint
        ' remains after the pointer leaves.
        txtHelp.Text = "Añadir impresora"
    End Sub

    Private Sub cmdIncidencias_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdIncidencias.MouseMove
        txtHelp.Text = "Asignar incidencias"
    End Sub

    Private Sub cmdPermisos_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdPermisos.MouseMove
        txtHelp.Text = "Asignar niveles de usuario"
    End Sub

    Private Sub cmdPWDireccion_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdPWDireccion.MouseMove
        txtHelp.Text = "Configurar base de datos"
    End Sub

    Private Sub cmdTicket_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdTicket.MouseMove
        txtHelp.Text = "Administrar impresión de tickets"
    End Sub

    Private Sub cmdConfCajetin_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdConfCajetin.MouseMove
        txtHelp.Text = "Configurar permisos de acceso"
    End Sub

    Private Sub cmdIdiomas_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdIdiomas.MouseMove
        txtHelp.Text = "A-adir un nuevo idioma"
    End Sub

    Private Sub cmdContratro_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdContratro.MouseMove
        txtHelp.Text = "Ver contrato de servicio"
    End Sub

    Private Sub cmdConfigVisor_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdConfigVisor.MouseMove
        txtHelp.Text = "Configuar visor"
    End Sub
#End Region

#Region "Solo numeros"
    Private Sub OnNumericKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumCopias.KeyPress, txtNumRectInicial.KeyPress, txtNumFacInicial.KeyPress
        Dim comprobacion As New Utilidades.Comprobaciones
        ' Each typed character is replaced by whatever textoSoloNumeros returns. Only these three
        ' boxes are filtered.
        e.KeyChar = comprobacion.textoSoloNumeros(e.KeyChar)
    End Sub

#End Region

#Region "Selección de imagen"

    Private Sub OnBrowseLogoClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles piclogo.Click, cmdImgDefecto.Click
        BrowseLogo()
    End Sub

    Private Sub BrowseLogo()
        Dim open As New OpenFileDialog
        Dim ruta As String
        Dim ins_ruta As OpenFileDialog

        open.Title = "Buscar imagen"
        open.InitialDirectory = Application.StartupPath & BASE_IMAGENES
        open.Filter = FILTRO_IMAGENES
        open.FilterIndex = 1
        open.RestoreDirectory = True

        ' ins_ruta refers to the same dialog object as open, not a copy.
        ins_ruta = open
        If ins_ruta.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ruta = (ins_ruta.FileName)
            ' Paths no longer than LONGITUD_MINIMO are ignored, so the current logo and Tag stay
            ' as they are.
            If ruta.Length > LONGITUD_MINIMO Then
                ' The chosen path is kept in Tag alongside the image loaded from it.
                piclogo.Tag = ruta
                piclogo.Load(ruta)
                ' Choosing a logo counts as an edit under the same two-flag rule as the text
                ' boxes.
                If _isEditMode = True Then
                    If _canEdit = True Then ModoCambios()
                End If
            End If
        End If
        ' The dialog is disposed on every path, whether or not a file was chosen.
        open.Dispose()
        open = Nothing
        ins_ruta = Nothing
    End Sub

#End Region

#Region "Check box seleccionado"

    Private Sub chkAnimaciones_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAnimaciones.CheckedChanged
        ' Every check box and option handler below uses the same gate, so none of them shows the
        ' panel outside edit mode.
        If _isEditMode = True Then
            If _canEdit = True Then ModoCambios()
        End If
    End Sub

    Private Sub OnOptionCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVariosPrecios.CheckedChanged, chkPrivacidad.CheckedChanged, DynamicDepositCheckBox.CheckedChanged, chkContraseñas.CheckedChanged, chkBloqueoSinStock.CheckedChanged
        If _isEditMode = True Then
            If _canEdit = True Then ModoCambios()
        End If
    End Sub

    Private Sub optAlbaran_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAlbaran.CheckedChanged
        If _isEditMode = True Then
            If _canEdit = True Then ModoCambios()
        End If
    End Sub

    Private Sub optFacturas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFacturas.CheckedChanged
        If _isEditMode = True Then
            If _canEdit = True Then ModoCambios()
        End If
    End Sub

    Private Sub optTickets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTickets.CheckedChanged
        If _isEditMode = True Then
            If _canEdit = True Then ModoCambios()
        End If
    End Sub

    Private Sub optNoIncluido_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNoIncluido.CheckedChanged
        If _isEditMode = True Then
            If _canEdit = True Then ModoCambios()
        End If
    End Sub

    Private Sub optIncluido_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optIncluido.CheckedChanged
        If _isEditMode = True Then
            If _canEdit = True Then ModoCambios()
        End If
    End Sub

#End Region

#Region "Confifuracion Regional"

    Private Sub OnOpenRegionalClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfRegional.Click
        Dim open As ConfRegional.frm_Principal = ConfRegional.frm_Principal.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
        open.Show()
        ' Setting the local variable to Nothing only drops this reference; the shown form stays
        ' open.
        open = Nothing
    End Sub

#End Region

#Region "copia de seguridad"

    Private Sub OnBackupClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopiaSeguridad.Click
        'Cargar las opciones de la copia de seguridad
        Dim frm As New CopiaSeguridad.frm_copiaSeguridad(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
        Dim resp As DialogResult

        ' The result is captured before Dispose, so checking it afterwards is valid.
        resp = frm.ShowDialog()
        frm.Dispose()
        If resp = Windows.Forms.DialogResult.OK Then
            ' On OK from the backup dialog, this form also closes with OK, which passes the result
            ' to whatever opened it.
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

#End Region

End Class
