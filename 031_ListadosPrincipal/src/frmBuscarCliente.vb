' Customer search dialog for touch screens. The user fills the criteria boxes, either directly or
' through the on-screen keypad, which writes into whichever box last took focus (held in
' cajaTexto). BuscaClientes turns the non-empty boxes into prefix LIKE filters and binds the
' result to grid_Clientes. Clicking the Telefono cell of a row shows that customer's address below
' the grid. Clicking any other cell returns the customer through Valor, Nombre and
' DialogResult.OK. The connection in bd is only created in the Load handler, so every query
' depends on the form having loaded first.
Imports UtilidadesNet


Public Class frmBuscarCliente

    Private anchoOrigen As Double
    Private altoOrigen As Double

    ''' <summary>
    ''' Llamada al formulario princiapal
    ''' </summary>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        lanzarPrincipal()

    End Sub
    Public Sub lanzarPrincipal()
        ' Llamada al constructor del formulario 
        InitializeComponent()
        ' InitializeComponent has to run first, because the coloring and resizing walk controls
        ' that only exist once it has built them.
        col = New ColorearNet(con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "-" & Me.GetType.ToString)
        col.ColorearFormulario(Me)
        tam.ObtenerDimensiones(anchoOrigen, altoOrigen)
        tam.CambiarTamaño(Me, Me.Width, Me.Height, anchoOrigen, altoOrigen, False)
        ' The size after scaling becomes the reference size for this instance.
        anchoOrigen = Me.Width
        altoOrigen = Me.Height
        CargarIdiomasNeteleccionado()

    End Sub


    ''' <summary>
    ''' The form is translated only when the global idioma differs from "Castellano". Otherwise the
    ''' designer texts are kept as they are.
    ''' </summary>
    Private Sub CargarIdiomasNeteleccionado()
        ' Este metodo cargara el idioma correspondiente
        If idioma <> "Castellano" Then
            ' Traducir formulario
            traductor = New IdiomasNet
            traductor.TraducirFormulario(con, Me)
        End If
    End Sub

    Private bd As UtilidadesNet.ConexionNet

    ''' <summary>
    ''' Target of the on-screen keypad. It is set by the GotFocus handler, so it points to the last
    ''' criteria box that received focus. It stays Nothing until one does.
    ''' </summary>
    Dim cajaTexto As TextBox
    Dim comp As ComprobacionesNet = New ComprobacionesNet
    Dim cliSelec As Long = -1
    ' contendra el código del cliente seleccionado al buscar los clientes

    Dim _valor As Long = -1
    Dim _nombre As String = ""

    Property Valor() As Long
        Get
            Return _valor
        End Get

        Set(ByVal value As Long)
            _valor = value
        End Set
    End Property
    Property Nombre() As String
        Get
            Return _nombre
        End Get

        Set(ByVal value As String)
            _nombre = value
        End Set
    End Property

    ''' <summary>
    ''' Receives the clicked keypad button. A button's Tag is either a single character to type, or
    ''' the word BORRAR (backspace) or ESPACIO (space). The OK button runs the search instead of
    ''' typing.
    ''' </summary>
    Sub EscribirTeclado(ByVal tecla As Object)
        ' Funcion que escribe en la cajatexto
        Dim numChar As Integer
        Dim caracter As Char
        Dim boton As Button

        boton = CType(tecla, Button)
        If boton.Text = "OK" Then
            ' Pulsado el boton OK: se lanza la busqueda
            BuscaClientes()
            Exit Sub
        End If

        ' Key presses are ignored until some criteria box has had focus.
        If cajaTexto Is Nothing = False Then
            ' Truco para sobrescribir caja de texto
            If cajaTexto.SelectionLength = cajaTexto.Text.Length Then
                cajaTexto.Text = ""
            End If
            cajaTexto.SelectionStart = cajaTexto.Text.Length

            ' --------------------------------------
            If boton.Tag.Length > 1 Then
                ' Botones especiales
                Select Case boton.Tag
                    ' ASCII 8 (backspace) removes the last character below. 32 appends a space.
                    Case "BORRAR"
                        numChar = 8
                    Case "ESPACIO"
                        numChar = 32
                End Select
            Else
                ' Son carcteres normales y corrientes 
                caracter = CType(boton.Tag, Char)
                ' -------- Comprobamos que acepte caracteres ------------
                Select Case cajaTexto.Name
                    ' Caracteres numericos
                    Case "txtNuevaPos"
                        ' Only the box named txtNuevaPos passes the character through
                        ' comp.textoNumerico before it is typed.
                        caracter = comp.textoNumerico(CType(boton.Tag, Char), cajaTexto, 2)
                End Select

                numChar = Asc(caracter)
            End If

            ' Errors while editing the text are swallowed, so a failed key press leaves the box
            ' unchanged.
            On Error Resume Next
            If cajaTexto.ReadOnly = False Then
                ' Backspace on an empty box falls through to the Else, where code 8 is excluded,
                ' so nothing happens. Code 13 (Enter) is never appended.
                If numChar = 8 And Len(cajaTexto.Text) > 0 Then
                    cajaTexto.Text = cajaTexto.Text.Substring(0, Len(cajaTexto.Text) - 1)
                Else
                    If numChar <> 8 And numChar <> 13 Then
                        ' Appending fires TextChanged. In txtNombre, typing the third character
                        ' from the keypad therefore also starts a search.
                        cajaTexto.Text = cajaTexto.Text & Chr(numChar)
                    End If
                End If
            End If
            ' ---------------------------------
            On Error GoTo 0
        End If
    End Sub
    Private Sub Button25_Click(sender As Object, e As EventArgs) _
        Handles bt_0.Click, bt_1.Click, bt_2.Click, bt_3.Click, bt_4.Click, bt_5.Click, bt_6.Click, bt_7.Click, bt_8.Click, bt_9.Click, bt_ce.Click,
                Button15.Click, Button14.Click, Button36.Click, Button35.Click,
                Button34.Click, Button33.Click, Button32.Click, Button31.Click, Button30.Click,
                Button29.Click, Button28.Click, Button27.Click, Button26.Click, Button25.Click,
                Button24.Click, Button23.Click, Button22.Click, Button21.Click, Button20.Click,
                Button19.Click, Button18.Click, Button17.Click, Button16.Click, Button13.Click,
                Button12.Click, Button11.Click, Button10.Click, Button9.Click, Button8.Click, Button7.Click,
                Button6.Click, Button5.Click, Button2.Click
        ' Funcion generica que ejecuta los botones del panel tactil
        EscribirTeclado(sender)
    End Sub

    Private Sub grid_Clientes_CellClick(sender As Object, e As DataGridViewCellEventArgs) _
            Handles grid_Clientes.CellClick
        ' RowIndex -1 is the header row, so header clicks are ignored.
        If e.RowIndex > -1 Then
            cliSelec = grid_Clientes.Rows(e.RowIndex).Cells("codigo").Value
            ' The Telefono column, highlighted by CellFormatting, only previews the customer's
            ' address. Any other column accepts the row and closes the dialog with OK.
            If e.ColumnIndex = grid_Clientes.Columns("Telefono").Index Then
                MostrarCliente(grid_Clientes.Rows(e.RowIndex).Cells("codigo").Value)
            Else
                Valor = CType(grid_Clientes.Rows(e.RowIndex).Cells("codigo").Value, Long)
                Nombre = CType(grid_Clientes.Rows(e.RowIndex).Cells("nomCli").Value, String)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Fills the lower detail boxes for one non-deleted customer, after clearing them so that an
    ''' unknown code leaves them empty. txtPoblacion and txtProvincia are also search criteria, so a
    ''' later search is filtered by the customer shown here.
    ''' </summary>
    Private Sub MostrarCliente(ByVal codCli As Integer)

        ' Consulta para saber si el cliente introducido ya existe en la BD
        limpiarCajasAbajo()
        Dim strSQL As String = "SELECT *
                              FROM clientes 
                              WHERE Borrar = false and codigo = " & CStr(codCli)

        Dim dr As DataTableReader
        dr = bd.ConsultaBD_DataTableReader(strSQL)
        If dr.Read Then
            txtDireccion.Text = IIf(IsDBNull(dr.Item("direccion")), "", dr.Item("direccion"))
            txtNumero.Text = IIf(IsDBNull(dr.Item("numero")), "", dr.Item("numero"))
            txtPiso.Text = IIf(IsDBNull(dr.Item("piso")), "", dr.Item("piso"))
            txtPuerta.Text = IIf(IsDBNull(dr.Item("puerta")), "", dr.Item("puerta"))
            txtPoblacion.Text = IIf(IsDBNull(dr.Item("poblacion")), "", dr.Item("poblacion"))
            txtProvincia.Text = IIf(IsDBNull(dr.Item("provincia")), "", dr.Item("provincia"))
            lblInfoTelefono.Text = IIf(IsDBNull(dr.Item("telefono")), "", dr.Item("telefono"))
            ' Cliente ya existe en la BD
        End If
        dr.Close()

    End Sub

    Private Sub btnNuevo_Click(sender As Object, e As EventArgs) Handles btnNuevo.Click
    End Sub
    Dim codcliente As Integer = -1
    Dim TelCliente As String
    Dim nomCliente As String

    ''' <summary>
    ''' Reads the single hand-off record stored under 'NuevoClientePTelefonico', then deletes every
    ''' row with that indice, so the values can be read only once. codcliente stays -1 when no row
    ''' with a daton is found.
    ''' </summary>
    Public Sub ObtenerDatosBusquedaClientes()
        Dim strSql As String
        Dim dr As DataTableReader

        codcliente = -1

        ' Primero buscamos el codigo del cliente 
        strSql = "Select * from relaciones_Fijas where indice = 'NuevoClientePTelefonico' and daton is not null"
        dr = bd.ConsultaBD_DataTableReader(strSql)
        If dr.Read Then
            codcliente = dr.Item("daton")
            TelCliente = IIf(IsDBNull(dr.Item("datoa")), "", dr.Item("datoa"))
            nomCliente = IIf(IsDBNull(dr.Item("otros")), "", dr.Item("otros"))
        End If
        dr.Close()

        bd.GrabacionBD("delete from relaciones_fijas where indice = 'NuevoClientePTelefonico'")

    End Sub

    ''' <summary>
    ''' Same one-shot read and delete as above, for the 'ModificarClientePTelefonico' record.
    ''' </summary>
    Public Sub ObtenerDatosBusquedaClientesModificacion()
        Dim strSql As String
        Dim dr As DataTableReader

        codcliente = -1

        ' Primero buscamos el codigo del cliente 
        strSql = "Select * from relaciones_Fijas where indice = 'ModificarClientePTelefonico' and daton is not null"
        dr = bd.ConsultaBD_DataTableReader(strSql)
        If dr.Read Then
            codcliente = IIf(IsDBNull(dr.Item("daton")), -1, dr.Item("daton"))
            TelCliente = IIf(IsDBNull(dr.Item("datoa")), "", dr.Item("datoa"))
            nomCliente = IIf(IsDBNull(dr.Item("otros")), "", dr.Item("otros"))
        End If
        dr.Close()

        bd.GrabacionBD("delete from relaciones_fijas where indice = 'ModificarClientePTelefonico'")

    End Sub

    ''' <summary>
    ''' Duplica las comillas simples para usar el texto dentro de un literal SQL
    ''' </summary>
    Private Function EscaparSQL(ByVal texto As String) As String
        ' For example, O'Neil becomes O''Neil, so the quote stays inside the literal.
        Return Replace(texto, "'", "''")
    End Function

    ''' <summary>
    ''' Busca los clientes selecionados
    ''' </summary>
    Private Sub BuscaClientes()
        Dim strSql As String
        strSql = "SELECT Codigo, Nombre & ' ' & Apellidos as NomCli,
                              Telefono, movil, cif, direccion, poblacion, provincia, E_Mail, codigo_postal 
                              FROM clientes 
                              WHERE Borrar = false"
        ' With every box empty, no filter is added and focus moves to txtNombre. The base query
        ' still runs at the end, so the grid lists all non-deleted customers, unsorted.
        If txtNombre.Text.Length = 0 And
            txtApellidos.Text.Length = 0 And
            txtTelefono.Text.Length = 0 And
            txtEmail.Text.Length = 0 And
            txtDni.Text.Length = 0 And
            txtPoblacion.Text.Length = 0 And
            txtProvincia.Text.Length = 0 Then


            txtNombre.Focus()

        Else

            ' "*" in txtNombre is a wildcard. It is cleared so that no Nombre filter is added, and
            ' the other boxes still apply. Clearing it fires TextChanged with length 0, which does
            ' not search again.
            If txtNombre.Text = "*" Then
                txtNombre.Text = ""
            End If


            If txtNombre.Text <> "" Then
                strSql = strSql & " and Nombre like '" & EscaparSQL(txtNombre.Text) & "%'"
            End If
            If txtApellidos.Text <> "" Then
                strSql = strSql & " and Apellidos like '" & EscaparSQL(txtApellidos.Text) & "%'"
            End If
            If txtTelefono.Text <> "" Then
                strSql = strSql & " and Telefono like '" & EscaparSQL(txtTelefono.Text) & "%'"
            End If
            If txtEmail.Text <> "" Then
                strSql = strSql & " and E_mail like '" & EscaparSQL(txtEmail.Text) & "%'"
            End If
            If txtDni.Text <> "" Then
                strSql = strSql & " and cif like '" & EscaparSQL(txtDni.Text) & "%'"
            End If
            If txtPoblacion.Text <> "" Then
                strSql = strSql & " and poblacion like '" & EscaparSQL(txtPoblacion.Text) & "%'"
            End If
            If txtProvincia.Text <> "" Then
                strSql = strSql & " and provincia like '" & EscaparSQL(txtProvincia.Text) & "%'"
            End If


            strSql = strSql & " order by nombre"
        End If

        ' Rebinding the grid replaces any earlier result.
        grid_Clientes.DataSource = bd.ConsultaBD_DataTable(strSql)

    End Sub
    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        ' Llamada a la funcion que buscara los clientes
        BuscaClientes()
    End Sub

    Private Sub btnSalir_Click(sender As Object, e As EventArgs) Handles btnSalir.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnLimpiar_Click(sender As Object, e As EventArgs) Handles btnLimpiar.Click
        ' Limpiamos todas las cajas de texto de este formulario 
        LimpiarCajasArriba()
        limpiarCajasAbajo()
    End Sub
    ''' <summary>
    ''' txtPoblacion and txtProvincia are not cleared here. limpiarCajasAbajo clears them.
    ''' </summary>
    Private Sub LimpiarCajasArriba()
        txtTelefono.Text = ""
        txtDni.Text = ""
        txtDir.Text = ""
        txtNombre.Text = ""
        txtApellidos.Text = ""
        txtCPostal.Text = ""
        txtEmail.Text = ""
        txtTelefono.Focus()

    End Sub
    Private Sub limpiarCajasAbajo()
        txtDireccion.Text = ""
        txtNumero.Text = ""
        txtPiso.Text = ""
        txtPuerta.Text = ""
        txtPoblacion.Text = ""
        txtProvincia.Text = ""
        lblInfoTelefono.Text = ""
    End Sub
    Private Sub grid_Clientes_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles grid_Clientes.CellFormatting
        If e.ColumnIndex = grid_Clientes.Columns("Telefono").Index Then
            e.CellStyle.BackColor = Color.LightYellow
        End If
    End Sub





    ''' <summary>
    ''' Only these boxes can become the keypad target. The detail boxes filled by MostrarCliente
    ''' never receive keypad input.
    ''' </summary>
    Private Sub txtTelefono_GotFocus(sender As Object, e As EventArgs) _
                Handles txtTelefono.GotFocus, txtDir.GotFocus, txtDni.GotFocus,
                txtNombre.GotFocus, txtApellidos.GotFocus, txtEmail.GotFocus, txtCPostal.GotFocus
        cajaTexto = CType(sender, TextBox)
        sender.BackColor = col.ObtenerColor_Foco
    End Sub


    Private Sub txtTelefono_LostFocus(sender As Object, e As EventArgs) _
                Handles txtTelefono.LostFocus, txtDir.LostFocus, txtDni.LostFocus,
                txtNombre.LostFocus, txtApellidos.LostFocus, txtEmail.LostFocus, txtCPostal.LostFocus
        sender.BackColor = col.ObtenercolorTextBox
    End Sub

    Private Sub frmBuscarCliente_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Creamos la conexion con la tabla
        bd = New UtilidadesNet.ConexionNet(con)
        LimpiarCajasArriba()
        limpiarCajasAbajo()
    End Sub

    Private Sub btnModificar_Click(sender As Object, e As EventArgs) Handles btnModificar.Click
    End Sub

    ''' <summary>
    ''' Searches as the user types, once the box holds more than two characters. For example, typing
    ''' 612 triggers the search on the 2.
    ''' </summary>
    Private Sub txtTelefono_TextChanged(sender As Object, e As EventArgs) Handles txtTelefono.TextChanged
        If txtTelefono.Text.Length > 2 Then
            BuscaClientes()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(sender As Object, e As EventArgs) Handles txtNombre.TextChanged
        If txtNombre.Text.Length > 2 Then
            BuscaClientes()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every activation, so focus returns to the phone box, and the keypad targets it, each
    ''' time the dialog comes back to the front.
    ''' </summary>
    Private Sub frmBuscarCliente_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        txtTelefono.Focus()
    End Sub

End Class
