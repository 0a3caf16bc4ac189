' Loads and shows "Secciones" rows on the main form. The Load handler builds the database and
' utility objects, then PantallaInicial reads option rows from the Opciones table and displays the
' row at _currentRowIndex. The first/previous/next/last buttons change that index and redisplay
' it. Editing of the position label is tracked through _canModify and _isEditable. The new-item
' button starts a blank entry only if the item limit check passes.
Option Explicit On
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    Public Sub CargarDatosMigracion()
        ' Defaults stay in effect when option 142 has no row, a null text, or text other than
        ' "Si"/"No".
        _storeName = ""
        _migration = False
        Dim rsMigracion As DataTableReader
        rsMigracion = _database.ConsultaBD_DataTableReader("Select Valor, ValorCadena from Opciones where CodOpcion = 142")
        If rsMigracion.Read Then
            If IsDBNull(rsMigracion("ValorCadena")) Then
                _migration = False
                _storeName = ""
            Else
                If rsMigracion("ValorCadena") = "" Then
                    _migration = False
                    _storeName = ""
                End If

                ' With "Si" the flag turns on and _storeName keeps the literal text "Si"; with
                ' "No" the flag is off but the text "No" is still kept.
                If rsMigracion("ValorCadena") = "Si" Then
                    _migration = True
                    _storeName = CStr(rsMigracion("ValorCadena"))
                End If
                If rsMigracion("ValorCadena") = "No" Then
                    _migration = False
                    _storeName = CStr(rsMigracion("ValorCadena"))
                End If

            End If
        End If
    End Sub

    Private Sub OnExitClick(sender As System.Object, e As System.EventArgs) Handles cmd_Salir.Click
        ' _instance is cleared before Close so the shared reference no longer points at this
        ' closing form.
        _instance = Nothing
        Me.Close()
    End Sub

    Private Sub InitializeForm(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Both objects must exist before PantallaInicial, because every loader it calls queries
        ' through _database.
        _database = New Utilidades.ConexionBD(_connection)
        _utilities = New Utilidades.Utilidades1(_database, _configFilePath, _licenseKey, _applicationMode, Application.StartupPath)
        PantallaInicial()

    End Sub

    Public Sub PantallaInicial()
        _accentColor = _colorizer.ObtenerColor_MarcoBoton

        ' Options are read before MostrarSeccion fills the controls from the current row.
        CargarDatosMigracion()
        CargarDatosIniciales()
        Posicionamiento()
        MostrarSeccion()
        'Si viene de la opcion de configuracion de la aplicacion
        If _applicationMode.Contains("Configuracion") Then
            Frame4.Visible = True
        End If
    End Sub

    Public Sub CargarDatosIniciales()
        Dim rsOpciones As DataTableReader
        rsOpciones = _database.ConsultaBD_DataTableReader("Select Valor, ValorCadena from Opciones where CodOpcion = 386")
        If rsOpciones.Read Then
            ' ValorCadena of option 386 drives both _settingC (true only when it equals 1) and
            ' _maxRecords (0 when null).
            _settingC = If(IsDBNull(rsOpciones("ValorCadena")), False, CBool(IIf(rsOpciones("ValorCadena") = 1, True, False)))
            _isEditAllowed = CBool(IIf(rsOpciones("Valor") = 1, True, False))
            _maxRecords = CInt(IIf(IsDBNull(rsOpciones("ValorCadena")), 0, rsOpciones("ValorCadena")))
        End If

        rsOpciones = _database.ConsultaBD_DataTableReader("Select Valor, ValorCadena, ValorMemo from Opciones where CodOpcion = 864")
        If rsOpciones.Read Then
            _hasAdditionalFlag = CBool(rsOpciones("Valor"))
            ' A null text gives an empty default description instead of failing the string
            ' conversion.
            _defaultDescription = CStr(IIf(IsDBNull(rsOpciones("ValorCadena")), "", rsOpciones("ValorCadena")))
        End If

        rsOpciones = _database.ConsultaBD_DataTableReader("SELECT * FROM Secciones where  idSeccion = " + _connectionKey + "")
        ' _logId changes only when a Secciones row with that id exists; otherwise it keeps its
        ' previous value.
        If rsOpciones.Read Then _logId = CLng(rsOpciones("idSeccion"))

    End Sub

    Public Sub MostrarSeccion()
        ' _isEditable stays False while controls are filled, so the TextChanged on lblPos does not
        ' call ModoCambios for values loaded from the data.
        _isEditable = False
        ' An empty table skips row access, which also covers index -1 set by GoToLastItem on an
        ' empty table.
        If _dataSet.Tables("Secciones").Rows.Count > 0 Then
            With _dataSet.Tables("Secciones").Rows.Item(CInt(_currentRowIndex))
                _currentRecordId = CLng(.Item("CODIGO"))
                txtcodigo.Text = CStr(IIf(IsDBNull(.Item("Codigo")), "", .Item("Codigo")))
                txtnombre.Text = CStr(IIf(IsDBNull(.Item("Nombre")), "", .Item("Nombre")))
                _currentPath = CStr(IIf(IsDBNull(.Item("NombreSeccion")), "", .Item("NombreSeccion")))
                lblPos.Text = CStr(IIf(IsDBNull(.Item("Posicion")), "0", .Item("Posicion")))
                cmdColor.Tag = ""
                cmdColor.BackColor = Color.Transparent
                If IsDBNull(.Item("Color")) = False Then
                    If .Item("Color").ToString.Length > 2 Then
                        ' Text starting with "&H8" is converted with FromArgb; any other text is
                        ' read as an OLE color. Both paths need the text to convert with CInt.
                        ' Values of two characters or fewer leave the button transparent with an
                        ' empty Tag.
                        If .Item("Color").ToString.Substring(0, 3) = "&H8" Then
                            cmdColor.BackColor = Color.FromArgb(CInt(.Item("Color").ToString))
                        Else
                            cmdColor.BackColor = ColorTranslator.FromOle(CInt(.Item("Color").ToString))
                        End If
                        ' Tag holds the stored value as read, not the converted color.
                        cmdColor.Tag = .Item("Color")
                    End If
                End If
            End With
        End If
        _isEditable = True
        _lastMessage = ""
    End Sub

    Private Sub CheckPendingChanges(sender As System.Object, e As System.EventArgs) Handles lblPos.TextChanged
        ' Changes count only after editing is enabled (for example by AddNewItem) and outside
        ' MostrarSeccion's refill.
        If _canModify Then
            If _isEditable Then
                ModoCambios()
            End If
        End If
    End Sub
    'BOTONES DE MOVIMIENTO
    Private Sub MoveNext(sender As System.Object, e As System.EventArgs) Handles bt_botonSig.Click
        ' Changing the label raises TextChanged, so CheckPendingChanges may call ModoCambios.
        lblPos.Text = CStr(Val(lblPos.Text) + 1)
        bt_botonAnt.Visible = True
    End Sub
    'BOTONES DE MOVIMIENTO
    Private Sub MovePrevious(sender As System.Object, e As System.EventArgs) Handles bt_botonAnt.Click
        lblPos.Text = CStr(Val(lblPos.Text) - 1)
        ' Going from 1 to 0 hides the previous button; MoveNext shows it again.
        If Val(lblPos.Text) < 1 Then bt_botonAnt.Visible = False
    End Sub

    Private Sub OpenHelp(sender As System.Object, e As System.EventArgs) Handles cmd_Ayuda.Click
        Dim tarea As String = ""
        ' Exact match here, while PantallaInicial only checks that the mode contains
        ' "Configuracion".
        If _applicationMode = "Configuracion" Then
            tarea = "Multiidioma"
        End If
        ' The help file name is the title lowercased with spaces removed, e.g. "Mis Secciones"
        ' becomes "missecciones.Chm" in the Ayuda folder.
        _resizer.AbrirAyuda(tarea, Application.StartupPath + "\Ayuda\" + LCase(Replace(lblTitulo.Text, " ", "")) + ".Chm")
    End Sub

    Private Sub OpenRegionalConfig(sender As Object, e As EventArgs) Handles Bandera.Click
        Dim frm As New ConfRegional.frm_Principal(_connection, _configFilePath, _licenseKey, _resizer, _translationLanguage)
        frm.Show()
    End Sub

    Private Sub GoToNextItem(sender As Object, e As EventArgs) Handles cmdSiguiente.Click
        _currentRowIndex = _currentRowIndex + 1
        ' With 5 rows and the index at 4, the step gives 5, which is pulled back to 4, so the last
        ' row stays shown.
        If _currentRowIndex >= _dataSet.Tables("Secciones").Rows.Count Then
            _currentRowIndex = _dataSet.Tables("Secciones").Rows.Count - 1
        End If
        MostrarSeccion()
    End Sub

    Private Sub GoToLastItem(sender As Object, e As EventArgs) Handles cmdUltimo.Click
        _currentRowIndex = _dataSet.Tables("Secciones").Rows.Count - 1
        MostrarSeccion()
    End Sub

    Private Sub GoToPreviousItem(sender As Object, e As EventArgs) Handles cmdAnterior.Click
        _currentRowIndex = _currentRowIndex - 1
        ' Stepping back from 0 gives -1, which is reset to 0.
        If _currentRowIndex <= 0 Then
            _currentRowIndex = 0
        End If
        MostrarSeccion()
    End Sub

    Private Sub GoToFirstItem(sender As Object, e As EventArgs) Handles cmdPrimero.Click
        _currentRowIndex = 0
        MostrarSeccion()
    End Sub

    Private Sub AddNewItem(sender As Object, e As EventArgs) Handles cmdNuevo.Click
        ' A failed limit check for "FRANJAS" leaves the form unchanged and shows the limit notice
        ' modally.
        If _utilities.ComprobarLimiteItems("FRANJAS") Then
            ' Enables change tracking before the form is cleared and given a new code.
            ' _lastMessage records that an addition is in progress.
            _canModify = True
            lblMensajeEliminar.Visible = False
            BorrarDatosFormulario()
            BuscarCodSec()
            txtnombre.Focus()
            _lastMessage = "Añadir"
        Else
            Dim frm As Avisos.frmAvisoLimite = New Avisos.frmAvisoLimite(_connection, _configFilePath, _licenseKey, _resizer, _translationLanguage, "FRANJAS")
            frm.ShowDialog()
        End If
    End Sub

End Class
