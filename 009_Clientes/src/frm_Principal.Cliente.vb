Imports App.Reports

Partial Public Class frm_Principal
    Inherits Form

    ' Escalar también las letras al abrir (lanzarPrincipal): la ficha no lo pide.
    Private tactil As Boolean

    ''' <summary>
    ''' Muestra en la ficha el cliente de la fila actual de grid_Clientes (cada caja toma la columna de su
    ''' nombre sin "txt") y vuelve al modo consulta. Mientras rellena, los cambios no cuentan como edición.
    ''' </summary>
    Public Sub MostrarCliente()
        _hasPendingChanges = False
        Dim fila As DataGridViewRow = grid_Clientes.CurrentRow
        _clientId = 0
        If fila IsNot Nothing Then _clientId = Val(Celda(fila, "Codigo"))
        txtcodigo.Text = Celda(fila, "Codigo")
        For Each caja As Control In {txtnombre, txtapellidos, txtTlfMovil, txtEmail, txtDireccion, txtPoblacion, txtProvincia, txtCP,
                                     txtTlfFijo, txtNIF, txtRecomendadoPor, txtDescuento, txtAtendidoPor, txtTarjeta, txtNumero, txtPuerta, txtPiso, txtUltimaVisita}
            caja.Text = Celda(fila, Mid(caja.Name, 4))
        Next
        lblMensajeEliminar.Visible = False
        _filterText = ""
        _hasPendingChanges = True
    End Sub

    Private Function Celda(fila As DataGridViewRow, columna As String) As String
        If fila Is Nothing OrElse Not grid_Clientes.Columns.Contains(columna) OrElse IsDBNull(fila.Cells(columna).Value) Then Return ""
        Return CStr(fila.Cells(columna).Value)
    End Function

    ''' <summary>
    ''' Graba la ficha: alta en modo "Nuevo", cambios del cliente actual en "Editar"; después recarga la
    ''' rejilla en el cliente grabado. False, sin grabar, si falta un dato obligatorio.
    ''' </summary>
    Private Function guardar_datos() As Boolean
        If Not ValidateClientFields() Then Return False
        Dim datos As String = ""
        For Each caja As Control In {txtcodigo, txtnombre, txtapellidos, txtTlfMovil, txtEmail, txtDireccion, txtPoblacion, txtProvincia, txtCP,
                                     txtTlfFijo, txtNIF, txtRecomendadoPor, txtDescuento, txtAtendidoPor, txtTarjeta, txtNumero, txtPuerta, txtPiso}
            datos &= "" & Replace(caja.Text, "'", "''") & "_"
        Next
        If _filterText = "Nuevo" Then
            _database.Insert_BD_Local("Clientes", datos, _nomTiendaCliente, _migracionCliente, "")
        Else
            _database.Update_BD_Local("Clientes", datos, _nomTiendaCliente, _migracionCliente, " codcli = " & _clientId, True, "", "", "", _currentClientCode)
        End If
        Dim codigo As String = txtcodigo.Text
        cargarGridClientes()
        BuscarEnGrid(codigo, "", "Codigo", "", grid_Clientes)
        Return True
    End Function

    ''' <summary>Graba el texto corregido de la observación elegida (su número va el primero en txtobs.Tag) y recarga la lista.</summary>
    Private Sub ModificarObservacion()
        Dim numero As String = Split(txtobs.Tag, "_")(0)
        _database.Update_BD_Local("Observaciones", "" & Replace(txtobs.Text, "'", "''") & "_", _nomTiendaCliente, _migracionCliente, " numero = " & numero, True, "", "", "", _currentClientCode)
        frModObsCaja.Visible = False
        DataHelpers.LoadReportIntoGrid(_accessConnection, _clientId, lb_Observaciones, _currentRecordKey, _migracionCliente)
    End Sub

End Class
