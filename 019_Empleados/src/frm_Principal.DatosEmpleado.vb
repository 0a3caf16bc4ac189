Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Muestra en la ficha el empleado de la fila elegida del grid (la actual, o la primera si no hay ninguna) y deja
    ''' la ficha en modo de edición, de modo que los cambios del usuario abren los botones de confirmar.
    ''' </summary>
    Public Sub MostrarEmpleado()
        _inEditMode = False
        grid_Empleados.Enabled = True
        If grid_Empleados.RowCount = 0 Then
            LimpiarDatosEmpleados()
        Else
            Dim fila As DataGridViewRow = If(grid_Empleados.SelectedRows.Cast(Of DataGridViewRow).FirstOrDefault, If(grid_Empleados.CurrentRow, grid_Empleados.Rows(0)))
            Dim d As DataRow = CType(fila.DataBoundItem, DataRowView).Row
            _currentId = Val("" & d("IdEmpleado"))
            txtcodigo.Text = "" & d("IdEmpleado")
            txtnombre.Text = "" & d("Nombre")
            txtapellidos.Text = "" & d("Apellidos")
            txtTlfMovil.Text = "" & d("TlfMovil")
            txtDireccion.Text = "" & d("Direccion")
            txtPoblacion.Text = "" & d("Poblacion")
            txtProvincia.Text = "" & d("Provincia")
            txtCP.Text = "" & d("CP")
            txtTlfFijo.Text = "" & d("TlfFijo")
            txtNIF.Text = "" & d("NIF")
            txtSS.Text = "" & d("SS")
            txtCategoria.Text = "" & d("Categoria")
            txtObservaciones.Text = "" & d("Observaciones")
            dpCumpleaños.Value = If(IsDBNull(d("FechaNacimiento")), Date.Now, d("FechaNacimiento"))
            dpFechaAlta.Value = If(IsDBNull(d("FechaAlta")), Date.Now, d("FechaAlta"))
            dpFechaBaja.Value = If(IsDBNull(d("FechaBaja")), Date.Now, d("FechaBaja"))
            cbSexo.SelectedIndex = Val("" & d("Sexo"))
            chkAgenda.Checked = Not IsDBNull(d("Agenda")) AndAlso CBool(d("Agenda"))
            chkComercial.Checked = Not IsDBNull(d("Comercial")) AndAlso CBool(d("Comercial"))
            chkCaja.Checked = Not IsDBNull(d("Caja")) AndAlso CBool(d("Caja"))
            chkControlHorario.Checked = Not IsDBNull(d("ControlHorario")) AndAlso CBool(d("ControlHorario"))
            chkNivelAcceso.Checked = Not IsDBNull(d("NivelAcceso")) AndAlso CBool(d("NivelAcceso"))

            picFoto.Tag = "" & d("Foto")
            If IO.File.Exists(picFoto.Tag) Then picFoto.Load(picFoto.Tag) Else picFoto.Image = My.Resources.Empleadoperfil
            picColor.Tag = "" & d("Color")
            lblEjemploColor.Visible = picColor.Tag <> ""
            If picColor.Tag <> "" Then lblEjemploColor.BackColor = Color.FromArgb(CInt(picColor.Tag))
        End If
        _inEditMode = True
    End Sub

    ''' <summary>Deja la ficha vacía para un empleado nuevo, con el siguiente código libre.</summary>
    Private Sub LimpiarFormulario()
        LimpiarDatosEmpleados()
        ObtenerCodigoAutomatico()
    End Sub

    ''' <summary>Mientras se da de alta un empleado no se puede elegir otro en el grid (MostrarEmpleado lo vuelve a permitir).</summary>
    Private Sub DesHabilitarControlesDatos()
        grid_Empleados.Enabled = False
    End Sub

    ''' <summary>Graba la ficha (alta o cambios) si tiene los datos obligatorios y vuelve a cargar el grid.</summary>
    Private Function guardar_datos() As Boolean
        If Not ValidateRequiredFields() Then Return False
        If _pendingAction = cEstadoFormAltas Then
            _dbConnection.Insert_BD_Local("Empleados", obtenerCamposaGrabar(), _savedCode, _isDirty)
        Else
            _dbConnection.Update_BD_Local("Empleados", obtenerCamposaGrabar(), _savedCode, _isDirty, "IdEmpleado = " & _currentId)
        End If
        cargarGridEmpleados()
        Return True
    End Function

    ''' <summary>
    ''' Los campos a grabar como "campo = valor, ...". Al borrar solo se marca la fecha de baja, que es lo
    ''' que Recuperar lee para devolverlo.
    ''' </summary>
    Private Function obtenerCamposaGrabar() As String
        If _pendingAction = "borrar" Then Return "F_BAJA = Now() "
        Dim campos As String = "IdEmpleado = " & Val(txtcodigo.Text)
        For Each par In {({"Nombre", txtnombre.Text}), ({"Apellidos", txtapellidos.Text}), ({"TlfMovil", txtTlfMovil.Text}),
                         ({"Direccion", txtDireccion.Text}), ({"Poblacion", txtPoblacion.Text}), ({"Provincia", txtProvincia.Text}),
                         ({"CP", txtCP.Text}), ({"TlfFijo", txtTlfFijo.Text}), ({"NIF", txtNIF.Text}), ({"SS", txtSS.Text}),
                         ({"Categoria", txtCategoria.Text}), ({"Observaciones", txtObservaciones.Text}), ({"Foto", picFoto.Tag}), ({"Color", picColor.Tag}),
                         ({"FechaNacimiento", Format(dpCumpleaños.Value, "yyyy-MM-dd")}), ({"FechaAlta", Format(dpFechaAlta.Value, "yyyy-MM-dd")}),
                         ({"FechaBaja", Format(dpFechaBaja.Value, "yyyy-MM-dd")})}
            campos &= ", " & par(0) & " = '" & Replace("" & par(1), "'", "''") & "'"
        Next
        Return campos & ", Sexo = " & cbSexo.SelectedIndex & ", Agenda = " & CInt(chkAgenda.Checked) & ", Comercial = " & CInt(chkComercial.Checked) &
            ", Caja = " & CInt(chkCaja.Checked) & ", ControlHorario = " & CInt(chkControlHorario.Checked) & ", NivelAcceso = " & CInt(chkNivelAcceso.Checked) & " "
    End Function

End Class
