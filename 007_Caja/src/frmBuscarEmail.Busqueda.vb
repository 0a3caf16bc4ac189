' Finds a customer by e-mail, phone or name, keeps the chosen code in _clientCode, and hands out
' next codes for customers and invoices. Typing in txtCorreo, txtTelefono or txtNombre reruns a
' LIKE search that rebinds grid_Clientes. Grid clicks, the selector dialog and the phone lookup
' all end in LoadClient. LoadClient rewrites those same three boxes, so loading a customer fires
' their searches again; whichever box changes last, the name box when it changes, decides what the
' grid shows. All on-screen key buttons go through EscribirTeclado.
Imports Utilidades


Partial Public Class frmBuscarEmail
    Inherits System.Windows.Forms.Form

    Private _colorTheme As Colorear
    Private _employee As Global.App.AppGlobals.PersonRecord
    ''' <summary>
    ''' Set from EmailTextBox_Enter, so it holds txtCorreo once that box has had focus.
    ''' </summary>
    Private _filterBox As TextBox
    Private _isNewClientMode As Boolean

    Public WithEvents grid_Clientes As System.Windows.Forms.DataGridView
    Friend WithEvents btnBuscar As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label


    Private Sub LoadClient(ByVal codigoCliente As Long)

        Dim octubre2011 As Boolean = 0
        ' cod_cliente is numeric, so the code goes in unquoted. Each row read overwrites the
        ' fields, and a code with no row leaves the boxes and _clientCode unchanged.
        Dim consulta As String = "select * from cliente where cod_cliente=" & codigoCliente
        Dim reader As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
        While reader.Read
            _clientCode = IIf(IsDBNull(reader("cod_cliente")), 0, reader("cod_cliente"))
            txtTelefono.Text = IIf(IsDBNull(reader("telefono_adicional")), "", reader("telefono_adicional"))

            ' Parsed as (txtTelefono.Text <> "") = False, so the mobile number is used only when
            ' telefono_adicional was null or empty.
            If txtTelefono.Text <> "" = False Then
                txtTelefono.Text = IIf(IsDBNull(reader("telefono_movil")), "", reader("telefono_movil"))
            End If
            txtCorreo.Text = IIf(IsDBNull(reader("correo")), "", reader("correo"))


            txtNombre.Text = IIf(IsDBNull(reader("nombre_cliente")), "", reader("nombre_cliente"))


            octubre2011 = 1

        End While
        reader.Close()

    End Sub


    Public Function ObtenerCodigoCliente() As Long
        Dim max_codigo As Long = 0
        ' The next code is max plus one, so a highest code of 41 gives 42. An empty table, where
        ' MAX returns null, gives 1; if no row comes back at all the result is 0.
        Dim consulta As String = "select max(cod_cliente) as maximo from cliente"
        Dim reader As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
        If reader.Read Then
            max_codigo = IIf(IsDBNull(reader("maximo")), 0, reader("maximo")) + 1
        End If
        reader.Close()
        Return max_codigo
    End Function

    Public Function ObtenerCodigo() As Long
        Dim max_codigo As Long = 0
        ' Same max-plus-one rule, applied to cod_factura in factura_venta.
        Dim consulta As String = "select max(cod_factura) as maximo from factura_venta"
        Dim reader As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
        If reader.Read Then
            max_codigo = IIf(IsDBNull(reader("maximo")), 0, reader("maximo")) + 1
        End If
        reader.Close()
        Return max_codigo
    End Function

    Private Sub CancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_salir.Click
        ' Setting DialogResult before Close lets a ShowDialog caller read Cancel.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OnKeyboardButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button3.Click, Button4.Click, _
        Button37.Click, Button38.Click, Button39.Click, Button40.Click, Button41.Click, Button42.Click, Button43.Click, Button44.Click, _
        Button45.Click, Button46.Click, Button47.Click, Button48.Click, Button49.Click, Button50.Click, Button51.Click, Button52.Click, _
        Button53.Click, Button54.Click, Button55.Click, Button56.Click, Button57.Click, Button58.Click, Button59.Click, Button60.Click, _
        Button61.Click, Button62.Click, Button63.Click, Button64.Click, Button65.Click, Button66.Click, Button67.Click, Button68.Click, _
        Button69.Click, Button70.Click, Button71.Click, Button72.Click, Button73.Click, Button74.Click, Button75.Click, Button76.Click, _
        Button77.Click
        ' Every on-screen key button shares this handler, and the clicked button is passed on as
        ' sender.
        EscribirTeclado(sender)
    End Sub


    Private Sub EmailTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCorreo.GotFocus
        _filterBox = CType(sender, TextBox)
        txtCorreo.BackColor = _colorTheme.ObtenerColor_Foco
    End Sub

    Private Sub EmailTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCorreo.LostFocus
        txtCorreo.BackColor = _colorTheme.ObtenercolorTextBox
    End Sub

    Private Sub picCorreo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picCorreo.Click
        ' An empty box skips the lookup. LoadCustomerByEmail reads the Clientes table by Mail,
        ' unlike LoadClient's cliente table, and fills the boxes itself on a match.
        If txtCorreo.Text.Length > 0 Then
            If LoadCustomerByEmail(txtCorreo.Text) Then
                If txtCorreo.Focus() Then

                End If
            End If
        End If

    End Sub

    Private Sub OpenClientSelector(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscar.Click
        Dim Locacion As Point = New Point(Me.Left, Me.Top)
        Dim Tamanio As Size = New Size(Me.Width, Me.Height)
        ' The selector opens at this form's position and size. Only an OK result replaces
        ' _clientCode with its resultado and reloads the boxes.
        Dim frmBuscar As New frmSelClienteFactura(Locacion, Tamanio, _employee)
        Dim d As DialogResult
        d = frmBuscar.ShowDialog
        If d = Windows.Forms.DialogResult.OK Then
            _clientCode = frmBuscar.resultado
            LoadClient(_clientCode)
        End If

    End Sub

    Private Sub PicTel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicTel.Click
        If txtTelefono.Text.Length > 0 Then
            ' The returned flag is not acted on here, because on a match FindClientByPhoneNumber
            ' has already called LoadClient.
            If FindClientByPhoneNumber(txtTelefono.Text) Then

            End If
        End If


    End Sub

    Private Function FindClientByPhoneNumber(ByVal telefono As String) As Boolean
        Dim codigo As Long = 0
        ' Goes through App.AppGlobals.Connection with OleDb parameters, unlike the text-built
        ' searches that use _database.
        Dim oDA As New OleDb.OleDbDataAdapter("select cod_cliente from cliente where telefono_movil=? or telefono_adicional=?", App.AppGlobals.Connection)
        ' OleDb binds ? parameters by position, so the number goes in twice.
        oDA.SelectCommand.Parameters.AddWithValue("?", telefono)
        oDA.SelectCommand.Parameters.AddWithValue("?", telefono)
        Dim dt As New DataTable
        ' Only the first row is taken. A null or missing code stays 0, which returns False without
        ' loading anything.
        If oDA.Fill(dt) > 0 Then codigo = IIf(IsDBNull(dt.Rows(0)("cod_cliente")), 0, dt.Rows(0)("cod_cliente"))
        If codigo > 0 Then
            LoadClient(codigo)
            Return True
        End If
        Return False
    End Function

    Private Sub SearchByEmail(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCorreo.TextChanged
        Dim dt As DataTable


        If txtCorreo.Text.Length > 0 Then
            ' Runs on every keystroke, matching the text anywhere in correo with quotes doubled.
            ' Because of the join, a customer whose cod_categoria_cliente matches no category
            ' never appears.
            Dim sqlcorreo As String = "SELECT nombre_cliente As Nombre,cod_cliente As Codigo, telefono_movil As telefono,correo,descripcion_cat AS Categoria FROM " &
                "cliente,categoria_cliente WHERE (correo like '%" & txtCorreo.Text.Replace("'", "''") &
                "%') and (cliente.cod_categoria_cliente = categoria_cliente.cod_categoria)"

            dt = _database.ConsultaBD_DataTable(sqlcorreo)
            ' When the query returns Nothing, the grid keeps its previous rows.
            If IsNothing(dt) = False Then
                grid_Clientes.DataSource = dt
            End If

        Else

            ' An empty box clears the grid by removing row 0 until no rows remain.
            While grid_Clientes.Rows.Count > 0

                grid_Clientes.Rows.RemoveAt(0)

            End While

        End If
    End Sub

    ''' <summary>
    ''' Runs on every activation, including the return from the selector dialog, so focus lands in
    ''' txtCorreo and its focus handler recolours it.
    ''' </summary>
    Private Sub FocusEmail(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If txtCorreo.Focus() Then

        End If

    End Sub

    Private Sub ClientsGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid_Clientes.CellClick
        ' RowIndex is -1 for the header row, which is ignored. Loading the clicked customer
        ' rewrites the boxes and so reruns the searches that rebind this grid.
        If (e.RowIndex >= 0) Then
            Dim rowIN As Integer = e.RowIndex
            LoadClient(grid_Clientes.Rows(e.RowIndex).Cells("codigo").Value)
        End If
    End Sub


    Private Sub SearchByPhone(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTelefono.TextChanged
        Dim dt As DataTable
        If txtTelefono.Text.Length > 0 Then
            ' The typed text is inserted twice, once for each phone column. The parentheses keep
            ' the OR together so the category join applies to both; for example, 600 gives
            ' telefono_movil Like '%600%' or telefono_adicional like '%600%'.
            Dim sql As String() = New String(4) {}
            sql(0) = "SELECT nombre_cliente As Nombre,cod_cliente As Codigo, telefono_movil As telefono,correo,descripcion_cat AS Categoria FROM cliente,categoria_cliente WHERE (telefono_movil Like '%"
            sql(1) = txtTelefono.Text.Replace("'", "''")
            sql(2) = "%' or telefono_adicional like '%"
            sql(3) = txtTelefono.Text.Replace("'", "''")
            sql(4) = "%') and (cliente.cod_categoria_cliente = categoria_cliente.cod_categoria)"
            Dim sqltelefono As String = String.Concat(sql)
            dt = _database.ConsultaBD_DataTable(sqltelefono)
            If IsNothing(dt) = False Then
                grid_Clientes.DataSource = dt
            End If

        Else

            While grid_Clientes.Rows.Count > 0

                grid_Clientes.Rows.RemoveAt(0)

            End While

        End If
    End Sub

    Private Sub SearchByName(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Dim dt As DataTable
        ' Same pattern as the e-mail search, matched against nombre_cliente.
        If txtNombre.Text.Length > 0 Then
            Dim sql As String = "SELECT nombre_cliente As Nombre,cod_cliente As Codigo, telefono_movil as telefono , correo,descripcion_cat AS Categoria FROM cliente,categoria_cliente WHERE (nombre_cliente like '%" & txtNombre.Text.Replace("'", "''") & "%')" &
      " and (cliente.cod_categoria_cliente = categoria_cliente.cod_categoria)"


            dt = _database.ConsultaBD_DataTable(sql)
            If IsNothing(dt) = False Then
                grid_Clientes.DataSource = dt
            End If

        Else

            While grid_Clientes.Rows.Count > 0

                grid_Clientes.Rows.RemoveAt(0)

            End While

        End If
    End Sub

    Private Sub btn_nuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_nuevo.Click
        Label5.Visible = True
        lb_nuevo.Visible = True
        lb_nuevo.Top = Label5.Top
        lb_nuevo.Left = Label5.Left
        Label5.Visible = True
        grid_Clientes.Visible = True
        _isNewClientMode = True
        ' Focus moves to txtCorreo before the boxes are cleared. Each clear that actually changes
        ' a box fires its search handler, which empties the grid.
        If txtCorreo.Focus() = True Then

        End If
        btn_nuevo.Visible = True
        btnBuscar.Visible = True

        txtTelefono.Text = ""
        txtNombre.Text = ""
        txtCorreo.Text = ""
    End Sub
End Class
