' Handles the editing side of the sections form: proposing a new code, entering and leaving a
' change mode, saving, soft-deleting and jumping to a searched row. Typing in either text box, or
' pressing delete, calls ModoCambios, which shows the confirm panel and keeps the pending action
' in _lastMessage. cmdAceptar_Click then dispatches on that text to guardar_datos or Eliminar.
' Both writes key the row by _currentRecordId, then reload through CargarSecciones and redisplay
' through MostrarSeccion. obtenercodigoSeccion is the shared lookup by name within context
' _currentRecordId.
Imports System.Data.OleDb

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Proposes a code for a new group: the highest code plus one, stepped past any value
    ''' already used as a group name in context _currentRecordId.
    ''' </summary>
    Private Sub BuscarCodSec()

        Dim instruccion As String = "Select max(codigo) as maximo from Secciones"
        Dim tablaTmp As DataTableReader = _database.ConsultaBD_DataTableReader(instruccion)

        If tablaTmp.Read Then
            ' A null maximum counts as 0, so an empty table gives _currentRecordId = 1, as does no
            ' row at all.
            _currentRecordId = Long.Parse(IIf(IsDBNull(tablaTmp("maximo")), 0, tablaTmp("maximo"))) + 1
        Else
            _currentRecordId = 1
        End If

        instruccion = "Select max(codigo) as maximo From Secciones"
        If LCase(_connection.ConnectionString).Contains("microsoft.jet.oledb") Or LCase(_connection.ConnectionString).Contains("=http://") Then
            instruccion = "Select Id_Secciones From Secciones"
        End If

        tablaTmp = _database.ConsultaBD_DataTableReader(instruccion)
        If tablaTmp.Read Then
            ' A null or non-numeric maximum leaves the code box empty.
            If IsNumeric(tablaTmp("maximo")) = False Then
                txtcodigo.Text = ""
            Else
                ' The highest code plus one, as for _currentRecordId: 7 becomes "8".
                Me.txtcodigo.Text = tablaTmp("maximo") + 1
            End If
        Else
            txtcodigo.Text = ""
        End If

        If txtcodigo.Text = "" Then
            txtcodigo.Text = ""
        End If

        Dim tempCodigo As Long = obtenercodigoSeccion(txtcodigo.Text)

        ' Example: if the box holds "8" and a row named "8" has codigo 5, the box becomes "5"; if
        ' "5" is also a used name it steps to "6", and stops at the first unused value.
        If tempCodigo > 0 Then
            txtcodigo.Text = tempCodigo
            If obtenercodigoSeccion(txtcodigo.Text) > 0 Then

                Dim siguienteCodigo As Long = tempCodigo + 1
                txtcodigo.Text = siguienteCodigo

                While (obtenercodigoSeccion(txtcodigo.Text) > 0)

                    siguienteCodigo = siguienteCodigo + 1
                    txtcodigo.Text = siguienteCodigo

                End While

            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the codigo of the first row whose nombre equals elnombre and whose codContexto
    ''' equals _currentRecordId, or 0 when none matches; quotes are doubled so a name like O'Neil
    ''' stays inside the SQL literal.
    ''' </summary>
    Private Function obtenercodigoSeccion(elnombre As String) As Long

        Dim comando As String
        Dim tabla As DataTableReader

        With _database

            comando = "select * from Secciones"
            comando = comando & " where nombre = '" & Replace(elnombre, "'", "''") & "'"
            comando = comando & " and codContexto = " & _currentRecordId
            tabla = .ConsultaBD_DataTableReader(comando)

        End With

        obtenercodigoSeccion = 0

        If tabla.Read Then
            obtenercodigoSeccion = tabla.Item("codigo")
        End If

        tabla.Close()

    End Function

    ''' <summary>
    ''' The empty Tag here is what guardar_datos would write as the_color if saved unchanged.
    ''' </summary>
    Private Sub BorrarDatosFormulario()

        txtnombre.Text = ""
        txtcodigo.Text = ""

        lblPos.Text = ""
        cmdColor.Tag = ""
        cmdColor.BackColor = Color.Transparent

    End Sub

    ''' <summary>
    ''' Shared by both text boxes: sender is whichever one gained focus, and BackColor is set
    ''' late-bound.
    ''' </summary>
    Private Sub txtcodigo_Enter(ByVal sender As Object, e As EventArgs) Handles txtnombre.GotFocus, txtcodigo.GotFocus

        sender.BackColor = _colorizer.ObtenerColor_Foco

    End Sub

    Private Sub txtcodigo_Leave(ByVal sender As Object, e As EventArgs) Handles txtnombre.LostFocus, txtcodigo.LostFocus

        sender.BackColor = _colorizer.ObtenercolorTextBox

    End Sub

    Private Sub txtcodigo_TextChanged(ByVal sender As Object, e As EventArgs) Handles txtnombre.TextChanged, txtcodigo.TextChanged

        ' With either flag off, typing changes only the text and the confirm panel stays hidden.
        If Me._canModify = True Then

            If Me._isEditable = True Then
                ModoCambios()

            End If

        End If

    End Sub

    Sub ModoCambios()

        fm_boton.Top = 3
        fm_boton.Left = 3
        fm_boton.Size = fr_botones.Size
        fm_boton.Visible = True

        ' Only an empty action becomes "Modificar", so a pending "Añadir" or "Eliminar" is kept;
        ' cmdEliminar_Click sets "Eliminar" after calling this, overriding the default.
        If _lastMessage = "" Then
            _lastMessage = "Modificar"
        End If

    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As Object, e As EventArgs) Handles cmdCancelar.Click

        SalirModoCambios()
        ' _canModify is restored from the per-form restriction, as after a successful add.
        _canModify = _colorizer.ObtenerRestriccionModificar(Me.Name)

    End Sub

    Private Sub SalirModoCambios()

        fm_boton.Visible = False

        MostrarSeccion()

    End Sub

    Private Sub cmdAceptar_Click(ByVal sender As Object, e As EventArgs) Handles cmdAceptar.Click

        Dim codigo As Long
        ' The code box text is looked up as a name in context _currentRecordId; any non-zero match
        ' blocks the save and shows that section's name, leaving change mode open.
        codigo = obtenercodigoSeccion(Me.txtcodigo.Text)

        Select Case _lastMessage
            Case "Añadir"
                If codigo = 0 Then
                    If guardar_datos() = True Then
                        SalirModoCambios()
                        _canModify = _colorizer.ObtenerRestriccionModificar(Me.Name)
                    End If
                Else
                    Dim nombre As String

                    nombre = obtenernomSeccionXCodigo(Str(codigo))
                    Dim respuesta As MsgBoxResult = MsgBox("No se puede eliminar la Sección " + nombre, MsgBoxStyle.YesNoCancel, "Error de eliminación")
                End If

            Case "Modificar"
                If codigo = 0 Then
                    If guardar_datos() = True Then
                        SalirModoCambios()
                    End If
                Else
                    Dim nombre As String

                    nombre = obtenernomSeccionXCodigo(Str(codigo))
                    Dim respuesta As MsgBoxResult = MsgBox("No se puede eliminar la Sección " + nombre, MsgBoxStyle.OkOnly, "Error de eliminación")
                End If
            Case "Eliminar"
                ' Acts on _currentRecordId directly, without the name lookup used by the other
                ' cases.
                Eliminar()
                SalirModoCambios()
        End Select

    End Sub

    Private Sub cmdEliminar_Click(ByVal sender As Object, e As EventArgs) Handles cmdEliminar.Click

        ' An expired demo licence only shows the frmModCaducado notice; delete mode is not
        ' entered.
        Select Case CStr(_utilities.ObtenerTipoLic())
            Case Is = "DemoCaduc"

                Dim Formulario2 As New Avisos.frmModCaducado(_connection, _configFilePath, _licenseKey, _resizer, _translationLanguage)
                Dim respuesta As DialogResult = Formulario2.ShowDialog()

            Case Else
                ModoCambios()
                _lastMessage = "Eliminar"
                lblMensajeEliminar.Visible = True

        End Select

    End Sub

    ''' <summary>
    ''' Returns False and writes nothing unless ComprobarNombreSeccion passes; otherwise builds one
    ''' column list shared by the insert and the update.
    ''' </summary>
    Function guardar_datos() As Boolean

        Dim instruccion As String = ""
        guardar_datos = False

        If ComprobarNombreSeccion() = True Then

            ' With _currentRecordId 8, code box "3" and name "Bebidas", the list starts "codigo =
            ' '8', codContexto = '3', nombre ='Bebidas'".
            instruccion = instruccion & "codigo = '" & _currentRecordId & "'"
            instruccion = instruccion & ", codContexto = '" & Replace(txtcodigo.Text, "'", "''") & "'"
            instruccion = instruccion & ", nombre ='" & Replace(txtnombre.Text, "'", "''") & "'"
            instruccion = instruccion & ", the_color = '" & cmdColor.Tag & "'"
            instruccion = instruccion & ", fila ='" & lblPos.Text & "'"

            ' Any other _lastMessage skips the write but still reloads, redisplays and returns
            ' True.
            If _lastMessage = "Añadir" Then
                instruccion = instruccion + ", descargada = 0"
                _database.Insert_BD_Local("Secciones", instruccion, _storeName, _migration, "")
            ElseIf _lastMessage = "Modificar" Then
                ' For _migration the update is also limited to rows whose CI equals _currentPath.
                _database.Update_BD_Local("Secciones", instruccion, _storeName, _migration, "codigo = " & _currentRecordId _
                                            & IIf(_migration = True, " and CI = '" & _currentPath & "'", ""),
                                            False, 0, "", "", _logId)
            End If

            ' Reloading first lets BuscarEnTabla find a freshly inserted row by _currentRecordId.
            CargarSecciones()

            Dim x As Boolean
            x = BuscarEnTabla(_currentRecordId)
            MostrarSeccion()

            guardar_datos = True

        End If

    End Function

    ''' <summary>
    ''' Always resets _currentRowIndex to -1 first, so an empty code or an empty table returns False
    ''' with no row selected.
    ''' </summary>
    Public Function BuscarEnTabla(codigo As String) As Boolean

        Dim encontrado As Boolean = True
        _currentRowIndex = -1

        If codigo = String.Empty Then
            Return False
        ElseIf _dataSet.Tables("Secciones").Rows.Count = 0 Then
            Return False
        Else
            ' codigo goes unquoted into the DataTable filter, so it must be numeric text; the
            ' index of the first matching row becomes _currentRowIndex.
            _currentRowIndex = _dataSet.Tables("Secciones").Rows.IndexOf(_dataSet.Tables("Secciones").Select("codigo = " & codigo)(0))
            Return encontrado
        End If

    End Function

    ''' <summary>
    ''' Deletion is a mark, not a removal: descargada becomes 2 on the row with codigo =
    ''' _currentRecordId, and unlike the Modificar update no CI condition is added.
    ''' </summary>
    Private Sub Eliminar()

        Dim tmp As String = "descargada = '" & 2 & "'"

        _database.Update_BD_Local("Secciones", tmp, _storeName, _migration, "codigo = " & _currentRecordId, False, 0, "", "", _logId)

        CargarSecciones()
        MostrarSeccion()

    End Sub

    Private Sub cmdBuscar_Click(ByVal sender As Object, e As EventArgs) Handles cmdBuscar.Click

        Dim resultadoBusqueda As String
        Dim formBuscar As New Buscar.Secciones
        Dim CodigoBusqueda As String
        Dim nombreBusqueda As String

        resultadoBusqueda = formBuscar.Buscar(_connection)

        ' Nothing and an empty string both compare equal to Nothing here, so either leaves the
        ' selected row and display unchanged.
        If resultadoBusqueda <> Nothing Then
            ' The result is "code_name", so "12_Bebidas" gives code "12".
            CodigoBusqueda = Split(resultadoBusqueda, "_")(0)
            nombreBusqueda = Split(resultadoBusqueda, "_")(1)

            Dim x As Boolean
            x = BuscarEnTabla(CodigoBusqueda)

            MostrarSeccion()
        End If

    End Sub

End Class
