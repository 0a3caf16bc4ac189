' Runs the employee form's edit cycle: it proposes the next free employee code, blanks the fields
' for a new record, tints text boxes on focus, and switches into a pending-changes mode when an
' edit control changes. ModoCambios shows the fm_boton panel and stores the pending action in
' _pendingAction. cmdAceptar_Click reads that action to save an entry or change, or to take the
' delete path. Code clashes are counted by CodigoDisponible, which leaves out the record whose
' code is _currentId. Edit events act only when both _inEditMode and _canEdit are true, and
' FinModoCambios returns to navigation by hiding the panel and redisplaying the employee.
Imports Utilidades
Imports Utilidades.Utilidades1
Imports System.Data.OleDb
Imports Avisos
Partial Public Class frm_Principal
    Inherits Form

    ''' <summary>
    ''' Builds two values from the highest stored code. _currentId becomes that code plus one, or 1
    ''' when the table is empty. txtcodigo gets a proposed code, which is then raised until no other
    ''' record uses it. Setting txtcodigo.Text raises its TextChanged handler, which calls
    ''' ModoCambios only when edit mode and edit rights are both on.
    ''' </summary>
    Private Sub ObtenerCodigoAutomatico()
        Dim consulta, sql3 As String
        consulta = "SELECT tbl_empleados.codigoEmpleado FROM tbl_empleados ORDER BY tbl_empleados.codigoEmpleado DESC;"
        sql3 = consulta
        Dim tbl2 As DataTableReader
        tbl2 = _dbConnection.ConsultaBD_DataTableReader(sql3)
        Dim coincidencias As Long
        With tbl2
            If tbl2.Read = True Then
                ' A null top code counts as 0, so _currentId becomes 1; a top code of 41 gives 42.
                _currentId = Long.Parse(CStr(IIf(IsDBNull(tbl2.Item("codigoEmpleado")), 0, tbl2.Item("codigoEmpleado")))) + 1
            Else
                _currentId = 1
            End If

            'MODIFICACION PARA POSTRES ACCESS
            sql3 = "SELECT tbl_Empleados.codigoEmpleado FROM tbl_Empleados ORDER BY tbl_Empleados.codigoEmpleado DESC;"
            ' The connection string is lowercased before the match, so either slash direction and
            ' any letter case select the lower-case table name.
            If LCase(_connection.ConnectionString).Contains("sistemas\lanridex") Or LCase(_connection.ConnectionString).Contains("sistemas/lanridex") Then
                sql3 = "SELECT tbl_empleados.codigoEmpleado FROM tbl_empleados ORDER BY tbl_empleados.codigoEmpleado DESC;"
            End If

            tbl2 = _dbConnection.ConsultaBD_DataTableReader(sql3)
            If tbl2.Read = True Then
                ' A non-numeric top value leaves the box empty, and the check below turns that
                ' into "1"; a numeric 41 gives "42".
                If IsNumeric(tbl2.Item("codigoEmpleado")) = False Then
                    txtcodigo.Text = ""
                Else
                    txtcodigo.Text = tbl2.Item("codigoEmpleado") + 1
                End If
            Else
                txtcodigo.Text = "1"
            End If
            If txtcodigo.Text = "" Then
                txtcodigo.Text = "1"
            End If

            coincidencias = CodigoDisponible(txtcodigo.Text)

            ' Any count above 0 triggers the search, so a proposed code already used by another
            ' record is not kept.
            If coincidencias > 0 Then
                ' The search starts from the proposed code and tries the next codes, one by one,
                ' until no other record uses the code.
                If CodigoDisponible(txtcodigo.Text) > 0 Then
                    Dim nuevoCodigoProv As Long
                    ' Example: if other records already hold 42 and 43, the box goes 42, 43, 44
                    ' and stops at 44.
                    nuevoCodigoProv = CLng(txtcodigo.Text) + 1
                    txtcodigo.Text = nuevoCodigoProv
                    Do While CodigoDisponible(txtcodigo.Text) > 0
                        nuevoCodigoProv = nuevoCodigoProv + 1
                        txtcodigo.Text = nuevoCodigoProv
                    Loop
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Returns how many records, other than the one with code _currentId, already hold the given
    ''' code, so 0 means the code is free. Text that is not a valid Long is looked up as 0, because
    ''' TryParse leaves the result at 0 when it fails. The reader is closed before the count is
    ''' returned.
    ''' </summary>
    Private Function CodigoDisponible(codigoElegido As String) As Long
        Dim codigoNumerico As Long
        Long.TryParse(codigoElegido, codigoNumerico)
        With _dbConnection
            Dim tbl3 As DataTableReader
            tbl3 = .ConsultaBD_DataTableReader("SELECT COUNT ( * ) AS total_coincidencias FROM tbl_Empleados WHERE tbl_Empleados.codigoEmpleado = " & codigoNumerico & " and tbl_Empleados.codigoEmpleado <> " & _currentId & " ;")
            Dim existeCodigo As Long = 0
            If tbl3.Read = True Then
                existeCodigo = CLng(tbl3.Item("total_coincidencias"))
            End If
            tbl3.Close()
            Return existeCodigo
        End With
    End Function

    ''' <summary>
    ''' Resets every field to a blank new record: dates go to now, the photo and colour boxes get
    ''' the default profile image with empty tags, the permission checkboxes are cleared and the
    ''' position label reads "Nuevo". cbSexo must hold at least one item for index 0 to be valid.
    ''' The text resets raise the shared TextChanged handler, so they switch to pending-changes mode
    ''' only if _inEditMode and _canEdit are both true at that moment.
    ''' </summary>
    Private Sub LimpiarDatosEmpleados()
        txtcodigo.Text = ""
        txtnombre.Text = ""
        txtapellidos.Text = ""
        txtTlfMovil.Text = ""
        txtDireccion.Text = ""
        txtPoblacion.Text = ""
        txtProvincia.Text = ""
        txtCP.Text = ""
        txtTlfFijo.Text = ""
        txtNIF.Text = ""
        txtSS.Text = ""
        txtCategoria.Text = ""
        dpCumpleaños.Value = Date.Now
        dpFechaAlta.Value = Date.Now
        dpFechaBaja.Value = Date.Now
        cbSexo.SelectedIndex = 0

        'FOTO
        picFoto.Image = My.Resources.Empleadoperfil
        picFoto.Tag = ""
        lblEjemploColor.Visible = False
        lblEjemploColor.BackColor = picColor.BackColor
        picColor.Image = My.Resources.Empleadoperfil
        picColor.Tag = ""

        lblPos.Text = "Nuevo"
        txtObservaciones.Text = ""

        chkAgenda.Checked = False
        chkComercial.Checked = False
        chkCaja.Checked = False
        chkControlHorario.Checked = False
        chkNivelAcceso.Checked = False

        Me._lastCode = _savedCode

    End Sub


    Private Sub txtcodigo_NIF_Nombre_Apellidos_Dir_Pobla_Prov_Tlf_SS_Obser_Cat_GotFocus(sender As Object, e As EventArgs) Handles txtcodigo.GotFocus, txtNIF.GotFocus, txtCategoria.GotFocus, txtTlfFijo.GotFocus, txtCP.GotFocus, txtProvincia.GotFocus, txtPoblacion.GotFocus, txtDireccion.GotFocus, txtTlfMovil.GotFocus, txtapellidos.GotFocus, txtnombre.GotFocus, txtSS.GotFocus, txtObservaciones.GotFocus
        ' sender is late-bound, so this works for every control in the Handles list; the focus
        ' colour comes from _colorer.
        sender.BackColor = _colorer.ObtenerColor_Foco
    End Sub

    Private Sub txtcodigo_NIF_Nombre_Apellidos_Dir_Pobla_Prov_Tlf_SS_Obser_Cat_LostFocus(sender As Object, e As EventArgs) Handles txtcodigo.LostFocus, txtNIF.LostFocus, txtCategoria.LostFocus, txtTlfFijo.LostFocus, txtCP.LostFocus, txtProvincia.LostFocus, txtPoblacion.LostFocus, txtDireccion.LostFocus, txtTlfMovil.LostFocus, txtapellidos.LostFocus, txtnombre.LostFocus, txtSS.LostFocus, txtObservaciones.LostFocus
        ' Puts back the normal text box colour, undoing the focus tint.
        sender.BackColor = _colorer.ObtenercolorTextBox
    End Sub

    Private Sub txtcodigo_NIF_Nombre_Apellidos_Dir_Pobla_Prov_Tlf_SS_Obser_Cat_TxtChanged(sender As Object, e As EventArgs) Handles txtcodigo.TextChanged, txtNIF.TextChanged, txtCategoria.TextChanged, txtTlfFijo.TextChanged, txtCP.TextChanged, txtProvincia.TextChanged, txtPoblacion.TextChanged, txtDireccion.TextChanged, txtTlfMovil.TextChanged, txtapellidos.TextChanged, txtnombre.TextChanged, lblPos.TextChanged, txtSS.TextChanged, txtObservaciones.TextChanged
        ' lblPos is also in this list, so a change to the position label counts as an edit.
        ' Nothing happens outside edit mode, and a change made without edit rights is ignored.
        If _inEditMode = False Then Return

        If _canEdit = True Then
            ModoCambios()
        End If
    End Sub
    ''' <summary>
    ''' Enters pending-changes mode by showing fm_boton at a fixed top of 640, lined up with
    ''' cmdPrimero, together with lblMensajeEliminar.
    ''' </summary>
    Public Sub ModoCambios()
        Me.fm_boton.Top = 640
        Me.fm_boton.Left = cmdPrimero.Left
        Me.fm_boton.Visible = True
        Me.lblMensajeEliminar.Visible = True
        ' Only an empty action becomes "cambios", so an "entrada" or "borrar" that is already set
        ' is kept.
        If _pendingAction = "" Then _pendingAction = "cambios"
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        FinModoCambios()
        ' Edit rights are read again from _colorer for this form's name after change mode ends.
        _canEdit = _colorer.ObtenerRestriccionModificar(Me.Name)
    End Sub
    Private Sub FinModoCambios()

        fm_boton.Visible = False
        MostrarEmpleado()
    End Sub

    ''' <summary>
    ''' Date changes pass the same gate as text edits: both _canEdit and _inEditMode must be true.
    ''' </summary>
    Private Sub dpFechaAlta_ValueChanged_dpCumpleaños_ValueChanged(sender As Object, e As EventArgs) Handles dpFechaAlta.ValueChanged, dpCumpleaños.ValueChanged
        If _canEdit = True Then
            If _inEditMode = False Then Return
            ModoCambios()
        End If
    End Sub

    Private Sub cbSexo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSexo.SelectedIndexChanged
        If _canEdit = True Then
            If _inEditMode = False Then Return
            ModoCambios()
        End If
    End Sub

    Private Sub chkAgenda_CheckedChanged(sender As Object, e As EventArgs) Handles chkAgenda.CheckedChanged
        If _canEdit = True Then
            If _inEditMode = False Then Return
            ModoCambios()
        End If
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Dim codigo As Long
        ' codigo holds the number of other records with the typed code, not the code itself; only
        ' 0 lets a save go ahead.
        codigo = CodigoDisponible(txtcodigo.Text)
        ' Any other _pendingAction value, including an empty one, does nothing.
        Select Case _pendingAction
            Case "entrada"
                If codigo = 0 Then
                    'entrada
                    Dim ok As Boolean
                    ok = guardar_datos()
                    If ok = True Then
                        'MODO NAVEGACION
                        FinModoCambios()
                        'RESTRICCIONES
                        _canEdit = _colorer.ObtenerRestriccionModificar(Me.Name)
                    End If
                Else
                    ' Str puts a leading space before a positive count, so a single clash passes "
                    ' 1" to GetEmployeeValue.
                    MsgBox("El código " & GetEmployeeValue(Str(codigo)), vbOKOnly, "Clientes")
                End If
            ' Works like "entrada", except that edit rights are not read again after a successful
            ' save.
            Case "cambios"
                'Actualizamos hasta aceptar o Esc
                If codigo = 0 Then
                    'entrada
                    Dim ok As Boolean
                    ok = guardar_datos()
                    If ok = True Then
                        'MODO NAVEGACION
                        FinModoCambios()
                    End If
                Else
                    MsgBox("El código " & GetEmployeeValue(Str(codigo)), vbOKOnly, "Clientes")
                End If
            ' The delete path skips the code check and ends change mode after SaveEmployee.
            Case "borrar"
                'BORRAR
                SaveEmployee()
                'MODO NAVEGACION
                FinModoCambios()
        End Select
    End Sub

    Private Sub cmdEliminar_Click(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        ' A licence type of "14 AÑOS" opens frmModCaducado modally instead of starting a delete.
        Dim tipo As String = _licenseChecker.ObtenerTipoLic()
        If tipo = "14 AÑOS" Then
            Dim frm As New frmModCaducado(Me._connection, Me._diskPath, Me._licenseCompany, Me._resizer, Me._licenseSerial)
            frm.ShowDialog()
        Else
            ' ModoCambios runs first, so its empty-only default cannot replace the action;
            ' "borrar" is then set whatever was pending before.
            ModoCambios()
            'BORRAR
            _pendingAction = "borrar"
            lblMensajeEliminar.Visible = True
        End If
    End Sub

End Class
