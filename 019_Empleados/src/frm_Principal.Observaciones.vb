' Handlers and helpers for the employee form: grid searching, photo and color picking, saving,
' search and recovery dialogs, field validation, numeric-only key filtering and paging buttons.
' Search and recovery dialogs return a "code-text" string that is split and handed to BuscarEnGrid
' before MostrarEmpleado shows the current record. Photo, color and checkbox changes call
' ModoCambios only while both _canEdit and _inEditMode are set. Saving builds an UPDATE statement,
' then reloads the grid and the shown employee.
Imports Utilidades
Imports Avisos

Partial Public Class frm_Principal
    Inherits Form


#Region "Declaraciones_Generales"

    ''' <summary>
    ''' Returns True when a matching row is found and selected; an empty TextoABuscar falls through
    ''' to the Boolean default False, as does an empty grid.
    ''' </summary>
    Public Function BuscarEnGrid(ByVal TextoABuscar As String, ByVal TextoABuscar2 As String, ByVal Columna As String, ByVal Columna2 As String, ByRef grid As DataGridView) As Boolean
        Dim Resultado As Boolean = False

        If TextoABuscar = String.Empty = False Then
            If grid.RowCount = 0 Then
                Return False
            Else
                ' Only the found row should end up selected.
                grid.ClearSelection()
                If Columna = String.Empty = False Then
                    ' Substring match restricted to the cell whose column header equals Columna:
                    ' searching "12" in column "Código" matches a cell "123", and the first such
                    ' row wins.
                    Dim query = From r As DataGridViewRow In grid.Rows.Cast(Of DataGridViewRow)(),
                                     c As DataGridViewCell In r.Cells.Cast(Of DataGridViewCell)()
                                Where InStr(c.Value.ToString, TextoABuscar) > 0 And
                                    c.OwningColumn.HeaderText.ToString = Columna
                                Select r
                    If query.Any Then
                        ' This branch only selects the row; it does not move CurrentCell as the
                        ' other branch does.
                        grid.Rows(query.FirstOrDefault.Index).Selected = True
                        Resultado = True
                    End If
                Else
                    Dim result As IEnumerable(Of DataGridViewRow)
                    ' Without a header name, matching is by column position: cell 1 must contain
                    ' TextoABuscar and either cell 4 must equal Columna2 exactly or cell 0 must
                    ' contain TextoABuscar2.
                    If Columna2 = String.Empty = False Then
                        result = From fila In grid.Rows.Cast(Of DataGridViewRow)() Where InStr(fila.Cells(1).Value.ToString(), TextoABuscar) > 0 And fila.Cells(4).Value.ToString() = Columna2 Select fila
                    Else
                        result = From fila In grid.Rows.Cast(Of DataGridViewRow)() Where InStr(fila.Cells(1).Value.ToString(), TextoABuscar) > 0 And InStr(fila.Cells(0).Value.ToString(), TextoABuscar2) > 0 Select fila
                    End If

                    If result.Any Then
                        grid.ClearSelection()
                        ' Setting CurrentCell moves the grid's focus and selection to that row.
                        grid.CurrentCell = grid_Empleados.Rows(result.FirstOrDefault.Index).Cells("colCodigomostrar")
                        grid.Refresh()
                        Resultado = True
                    End If
                End If
                Return Resultado
            End If
        End If
    End Function

#End Region

#Region "BtFotoClick"
    Private Sub OnSelectPhotoClicked(sender As Object, e As EventArgs) Handles picFoto.Click
        SelectPhoto()
    End Sub


    '*************************************************************************************************************************
    ' Procedimiento: SelectPhoto
    ' Descripción  : Seleccionar foto
    '*************************************************************************************************************************
    Private Sub SelectPhoto()
        ' Only .bmp and .jpg files are offered; the chosen path is kept in picFoto.Tag so it stays
        ' available after the image is loaded.
        Dim openFrmdial As New OpenFileDialog()

        openFrmdial.Title = "Seleccionar imagen"
        openFrmdial.InitialDirectory = Application.StartupPath
        openFrmdial.Filter = "Archivos de Imagen (*.bmp, *.jpg)|*.BMP;*.JPG"
        openFrmdial.FilterIndex = 1
        openFrmdial.RestoreDirectory = True

        If openFrmdial.ShowDialog() = DialogResult.OK Then
            Dim files As String = openFrmdial.FileName

            If files.Length > 0 Then
                picFoto.Tag = files
                picFoto.Load(files)
                If _canEdit Then
                    If _inEditMode Then
                        ModoCambios()
                    End If
                End If
            End If
        Else

        End If
    End Sub

#End Region

#Region "Grabar"

    '*************************************************************************************************************************
    ' Procedimiento: SaveEmployee
    ' Descripción  : Grabar registro
    '*************************************************************************************************************************


    Private Sub SaveEmployee()

        Dim sentencia As String

        ' obtenerCamposaGrabar's text is followed directly by "WHERE", so it must end with a
        ' space. Single quotes in the code are doubled, so O'Neil becomes 'O''Neil' inside the SQL
        ' literal.
        sentencia = "Update TBL_Empleados SET " & obtenerCamposaGrabar() & "WHERE ID_Empleado='" & Replace(Me.txtcodigo.Text, "'", "''") & "'"

        _dbConnection.Update_BD_Local("Empleados", sentencia, _savedCode, _isDirty, "" & _currentId, False, 0, "", "", _currentId2)

        ' Reloading the grid and then showing the employee makes the saved values visible.
        cargarGridEmpleados()
        MostrarEmpleado()

    End Sub
#End Region

#Region "BtFotoClick"
    Private Sub OnSearchClicked(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        Dim frmBusc As New Buscar.Empleados
        Dim resultado As String
        Dim cod As String
        Dim texto As String
        ' The result must contain "-" for the split to have a second part; "123-Juan" gives cod
        ' "123" and texto "Juan".
        resultado = frmBusc.Buscar(_connection)

        If resultado <> frmBusc.BusquedaCancelada Then
            cod = Split(resultado, "-")(0)
            texto = Split(resultado, "-")(1)
            ' With "Código" as the column, only cod is matched; texto is not used on that path.
            ' The Boolean result is ignored and MostrarEmpleado runs either way.
            Dim Buscar As Boolean = BuscarEnGrid(cod, texto, "Código", "", grid_Empleados)
            MostrarEmpleado()
        End If
    End Sub

#End Region

#Region "Zoom"
    ''' <summary>
    ''' zoom is compared as a number from 1 to 4; any other value leaves colorZoom at the Color
    ''' default, Color.Empty.
    ''' </summary>
    Private Function GetZoomColor(ByVal zoom As Object) As Color
        Dim colorZoom As Color
        Select Case zoom
            Case 4
                colorZoom = fr_Zoom4.BackColor
            Case 3
                colorZoom = fr_Zoom3.BackColor
            Case 2
                colorZoom = fr_Zoom2.BackColor
            Case 1
                colorZoom = fr_Zoom1.BackColor
        End Select
        Return colorZoom
    End Function
#End Region

#Region "Observaciones"
    Public Function ObtenerNumObservacion(ByVal cod As String) As Long
        Dim num As Long = 0
        ' The query text is cod itself.
        Dim tabla As DataTableReader = _dbConnection.ConsultaBD_DataTableReader("" & cod)
        If tabla.Read Then
            If IsDBNull(tabla("")) = False Then
                ' A stored 7 yields 8. No row, or a null value, yields 0.
                num = tabla("") + 1
            End If
        End If
        Return num
    End Function
#End Region

#Region "Recuperar"
    ''' <summary>
    ''' Handles the cmdRecuperar click. With a Licencia.Tiempo license it only shows frmModCaducado
    ''' modally and returns.
    ''' </summary>
    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles cmdRecuperar.Click

        Dim respuesta As String
        Dim Cod As String
        Dim Texto_Num As String
        If _licenseChecker.ObtenerTipoLic() = Licencia.Tiempo Then
            Dim frm As New frmModCaducado(_connection, _diskPath, _licenseCompany, _resizer, _licenseSerial)
            frm.ShowDialog()
            Exit Sub
        End If

        Dim frmRecu As New Recuperar.Empleados
        respuesta = frmRecu.Recuperar(_connection)
        If respuesta <> frmRecu.RecuperacionCancelada Then
            ' The grid is reloaded before the search so that the recovered employee is present
            ' among its rows.
            cargarGridEmpleados()
            Cod = Split(respuesta, "-")(0)
            Texto_Num = Split(respuesta, "-")(1)
            Dim Buscar As Boolean = BuscarEnGrid(Cod, Texto_Num, "Código", "", grid_Empleados)
            MostrarEmpleado()
        End If
    End Sub

#End Region

#Region "ValidarTexto"

    Private Sub OnKeyPressNumbersOnly(sender As Object, e As KeyPressEventArgs) Handles txtTlfMovil.KeyPress
        Dim comprobar As New Comprobaciones
        ' The typed character is replaced by whatever textoSoloNumeros returns; the same filter is
        ' repeated for the landline and postal-code boxes below.
        e.KeyChar = comprobar.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub OnKeyPressNumbersOnly2(sender As Object, e As KeyPressEventArgs) Handles txtTlfFijo.KeyPress
        Dim comprobar As New Comprobaciones
        e.KeyChar = comprobar.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub OnKeyPressNumbersOnly3(sender As Object, e As KeyPressEventArgs) Handles txtCP.KeyPress
        Dim comprobar As New Comprobaciones
        e.KeyChar = comprobar.textoSoloNumeros(e.KeyChar)
    End Sub


#End Region

#Region "ComprobacionesDeDatos"
    ''' <summary>
    ''' Checks code, then name, then surnames. The first one that is empty or only spaces gets a
    ''' message and the focus, and the method returns False.
    ''' </summary>
    Private Function ValidateRequiredFields() As Boolean

        'comprobamos que los datos obligatorios se han rellenado, si no damos error
        If Trim(txtcodigo.Text).Length > 0 Then
            If Trim(txtnombre.Text).Length > 0 Then
                If Trim(txtapellidos.Text).Length > 0 Then
                    Return True
                Else
                    MsgBox("Campo de apellidos obligatorio", MsgBoxStyle.OkOnly, TituloMensaje)
                    txtapellidos.Focus()
                    Return False
                End If
            Else
                MsgBox("Campo de nombre obligatorio", MsgBoxStyle.OkOnly, TituloMensaje)
                txtnombre.Focus()
                Return False
            End If
        Else
            MsgBox("Campo de código obligatorio", MsgBoxStyle.OkOnly, TituloMensaje)
            txtcodigo.Focus()
            Return False
        End If
    End Function


    Private Function GetEmployeeValue(ByVal codigo As String) As String

        Dim id As String = ""
        ' Returns the stored ID_Empleado for the code, or "" when no row matches; quotes are
        ' doubled as in SaveEmployee.
        Dim tabla As DataTableReader = _dbConnection.ConsultaBD_DataTableReader("Select * From TBL_Empleados where ID_Empleado='" & Replace(codigo, "'", "''") & "'")
        If tabla.Read Then
            id = tabla("ID_Empleado")
        End If
        Return id
    End Function

#End Region

#Region "Color"


    Private Sub OnChooseColorClicked(sender As Object, e As EventArgs) Handles lblEjemploColor.Click, picColor.Click
        ChooseColor()
        ' Set after the dialog whether the user confirmed or cancelled it.
        _isAuthorized = True
    End Sub

    Private Sub ChooseColor()
        Dim openFrmdial As New ColorDialog()

        If openFrmdial.ShowDialog() = DialogResult.OK Then
            ' The ARGB integer is converted to text for the Tag, so opaque red is stored as
            ' "-65536".
            Dim color As String = openFrmdial.Color.ToArgb

            If color.Length > 0 Then
                picColor.Tag = color
                picColor.BackColor = openFrmdial.Color
                lblEjemploColor.BackColor = openFrmdial.Color
                If _canEdit Then
                    If _inEditMode Then
                        ModoCambios()
                    End If
                End If
            End If
        Else

        End If

    End Sub

#End Region

#Region "Botones_De_Siguiente_Anterior_Navegación"
    Private Sub OnNextClicked(sender As Object, e As EventArgs) Handles bt_botonSig.Click
        ' lblPos holds a numeric position and Val treats non-numeric text as 0. Moving forward
        ' always re-enables the Previous button.
        lblPos.Text = Val(lblPos.Text) + Aumento
        bt_botonAnt.Visible = True
    End Sub

    Private Sub OnPreviousClicked(sender As Object, e As EventArgs) Handles bt_botonAnt.Click
        lblPos.Text = Val(lblPos.Text) - Aumento
        ' If Aumento were 10, going back from 15 leaves 5, which is below 10, so Previous is
        ' hidden.
        If Val(lblPos.Text) < Aumento Then
            bt_botonAnt.Visible = False
        End If
    End Sub

#End Region

#Region "Modo_Cambios"
    ''' <summary>
    ''' A change to the commercial checkbox marks the record as changed under the same edit
    ''' conditions as photo and color changes.
    ''' </summary>
    Private Sub OnFieldChanged(sender As Object, e As EventArgs) Handles chkComercial.CheckedChanged
        If _canEdit Then
            If _inEditMode Then
                ModoCambios()
            End If
        End If
    End Sub


#End Region

End Class
