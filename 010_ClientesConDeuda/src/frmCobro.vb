' Drives the payment screen for a sale. On load it reads shop settings and printer prompt flags
' from the database, builds one touch button per active payment method, and shows or hides
' sections depending on hbtGestion and the cashier profile. Choosing a method stores its id in
' lblNomFPago.Tag, and that id decides whether the mixed-payment fields open, the amount is copied
' from the total, or focus moves to the amount box. A timer flashes whichever panel
' _highlightedPanel points to, and the selection and amount handlers move that highlight from step
' to step. The three amount text boxes share the focus colouring, the numeric key filter and the
' change recalculation.
Imports Holders
Imports PanelTactil
Imports Utilidades

Partial Public Class frmCobro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Customer id concatenated into the CLIENTES query in mostrarDatosCliente, so it must hold the
    ''' intended customer before the form loads.
    ''' </summary>
    Private _clientId As Long
    Dim _colorizer As Colorear

    ''' <summary>
    ''' Panel the blink timer recolours; every step that enables tmrResalto assigns this first so
    ''' the flash lands on the right section.
    ''' </summary>
    Private _highlightedPanel As Panel
    ''' <summary>
    ''' Last amount box that received focus, set in OnTextBoxEnter.
    ''' </summary>
    Private _focusedTextBox As TextBox
    ''' <summary>
    ''' Holds the CINIFAC value COMPROBAR_PRECIO_ARTICULO_VS_TICKET read in CargarDatosIniciales.
    ''' </summary>
    Private _branchCode As String

    Friend WithEvents cmdPagoDinDeposito As Button
    Friend WithEvents objFPago As PanelTactil.ObjetoPanel

    Private Sub CancelClicked(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        DialogResult = vbCancel
        Me.Close()
    End Sub

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Settings are loaded first so dh_decimales_articulo is set before any handler formats an
        ' amount.
        CargarDatosIniciales()
        EstablecerTextoColumna(ColNotasArticulo)
        lblNomFPago.Text = ""
        lblNomEmpleado.Text = ""

        ' The flash starts on the payment-method panel, and the timer only runs when hbtGestion is
        ' false.
        _highlightedPanel = frFormasPago

        tmrResalto.Enabled = Not hbtGestion

        LoadPaymentMethods()

        CargarEmpleados()
        frEntrega.Visible = Not hbtGestion
        frEmpleados.Visible = Not hbtGestion
        cmdTerminarVenta.Visible = Not hbtGestion
        ' For other profiles the gift-card button keeps the visibility it had before load.
        If Usuario_Perfil_Cajero.Contains(TipoEmpleado.Comercial) Or Usuario_Perfil_Cajero.Contains(TipoEmpleado.Vendedor) Or Usuario_Perfil_Cajero.Contains(TipoEmpleado.Administrador) Then
            cmdPagoTarjetaRegalo.Visible = Not hbtGestion
        End If

        Call mostrarDatosCliente()
    End Sub
    ''' <summary>
    ''' The deposit button is shown only when ComprasAlCredito equals hbtSi and the discount exceeds
    ''' hbtNoDescuento; a null discount counts as hbtNoDescuento and keeps it hidden, and a missing
    ''' customer row changes nothing.
    ''' </summary>
    Sub mostrarDatosCliente()
        Dim reader As DataTableReader = Database2.ConsultaBD_DataTableReader("SELECT * FROM CLIENTES WHERE ID=" & _clientId)
        If reader.Read Then
            Dim descuento As Double = IIf(IsDBNull(reader("DESCUENTO")), hbtNoDescuento, reader("DESCUENTO"))

            If reader("ComprasAlCredito") = hbtSi Then
                If descuento > hbtNoDescuento Then
                    cmdPagoDinDeposito.Visible = Not hbtGestion
                End If
            End If
        End If
        reader.Close()
    End Sub
    Sub CargarDatosIniciales()

        'Recupera el indice defecto de decimales para artículos y precios y el IdFormaPago por defecto:
        Dim reader As DataTableReader = Database2.ConsultaBD_DataTableReader("SELECT * FROM CCOMERCIO")
        If reader.Read Then

            ' Null columns fall back to the built-in decimal count and default payment method.
            dh_decimales_articulo = IIf(IsDBNull(reader("DEC_IMP_ART")), hbtDecImpArt, reader("DEC_IMP_ART"))
            _defaultPaymentMethodId = IIf(IsDBNull(reader("id_fpago_defecto")), hbtFormaPagoDefecto, reader("id_fpago_defecto"))
        End If
        'Si se activa el prompt es CCAJETIN, se imprime el ticket con el cajetín:
        reader = Database2.ConsultaBD_DataTableReader("SELECT 1 FROM pp_comercio.ccajetin WHERE ACTIVAR_PROMPT='S'" & " AND IMPRESORA='" & Impresora & "' AND PUERTO='" & Puerto & "'")

        ' Each checkbox is changed only when a ccajetin row matches the current Impresora and
        ' Puerto; otherwise it keeps its existing state.
        If reader.Read Then

            If IsDBNull(reader("1")) Then
                chkImprimir.Checked = hbtFalse
            Else
                chkImprimir.Checked = IIf(reader("1") = Es, hbtTrue, hbtFalse)
            End If

        End If
        'Si se activa el prompt es CCAJETIN, se imprime el ticket con el cajetín:
        reader = Database2.ConsultaBD_DataTableReader("SELECT 1 FROM pp_comercio.ccajetin WHERE ACTIVAR_PROMPT_CAJETIN='S'" & " AND CAJETIN_IMPRESORA='" & Impresora & "' AND CAJETIN_PUERTO='" & Puerto & "'")

        If reader.Read Then

            If IsDBNull(reader("1")) Then
                chkCajetin.Checked = hbtFalse
            Else
                chkCajetin.Checked = IIf(reader("1") = Es, hbtTrue, hbtFalse)
            End If

        End If

        'Recupera el COMPROBAR_PRECIO_ARTICULO_VS_TICKET
        reader = Database2.ConsultaBD_DataTableReader("SELECT * FROM CINIFAC")
        ' Only the first CINIFAC row is read.
        If reader.Read Then
            _branchCode = reader("COMPROBAR_PRECIO_ARTICULO_VS_TICKET")
        End If
    End Sub

    Private Sub LoadPaymentMethods()
        Dim colorBoton As Color
        Dim objListFP As New List(Of Object)
        ' posicionX starts at 20 and grows by Space10 per row; it is used only to pick a fallback
        ' colour index through Mod.
        Dim posicionX As Integer = 20
        Dim query As String = "SELECT * FROM FORMAS_PAGO Where activo='S' AND consulta='S' order by orden"
        Dim reader As DataTableReader = Database2.ConsultaBD_DataTableReader(query)
        Dim indice As Integer = hbtCero

        While reader.Read

            Dim formaPago As New PaymentMethod(reader("ID").ToString, reader("FORMA").ToString,
                                           reader("TIPO").ToString, reader("ACTIVO").ToString,
                                           reader("CONSULTA").ToString,
                                           IIf(reader("PASARELAEXT").ToString = "S", True, False))

            If reader("COLOR_FONDO").ToString.Length > NumeroCero Then
                ' COLOR_FONDO holds a packed ARGB integer; the alpha is forced to 255 so the
                ' button is always opaque.
                colorBoton = Drawing.Color.FromArgb(255, Color.FromArgb(reader("COLOR_FONDO")))
            Else
                indice = posicionX Mod hbtNumeroArticulosPanel
                colorBoton = cargarColorDefecto(indice)
            End If

            ' objFPago is overwritten on every row, but each button keeps its own ClickBoton
            ' handler; the last flag is true only for the EfectivoOnline id.
            objFPago = Nuevo_Botones(formaPago, formaPago.forma, IIf(IsDBNull(reader("TIPO")), "", reader("TIPO")), ColorFuenteBoton, ColorFondoBoton, colorBoton, "", IIf(formaPago.id = EfectivoOnline, hbtTrue, hbtFalse))

            AddHandler objFPago.ClickBoton, AddressOf PaymentMethodClicked
            objListFP.Add(objFPago)

            posicionX += Space10
        End While
        ' Buttons reach the panel in the query's orden sequence.
        panelFormasPago.MostrarLista(objListFP)
    End Sub
    ''' <summary>
    ''' Each selection first hides and clears the mixed-payment fields, so switching away from mixed
    ''' never leaves stale split amounts.
    ''' </summary>
    Private Sub PaymentMethodClicked(sender As Object, objFP As ObjetoPanel)
        frPagoMixto.Visible = hbtFalse
        txtMixtoTarjeta.Text = ""
        txtMixtoEfectivo.Text = ""
        Dim sqlFpago As New ObjetoPanel
        sqlFpago = objFP
        Dim tag As String
        If sqlFpago.Valor Is NingunoSeleccionado Then
            tag = Vacio
            lblNomFPago.Text = ""
        Else

            Dim fp As PaymentMethod = CType(sqlFpago.Valor, PaymentMethod)
            tag = fp.id
            lblNomFPago.Text = fp.forma

            _highlightedPanel = frEntrega
            frEntrega.Visible = Visible
            tmrResalto.Enabled = Visible
            frEmpleados.Visible = Visible
            cmdTerminarVenta.Visible = Visible

        End If

        lblNomFPago.Tag = tag
        ' Mixed payment zeroes the amount and sends focus to the card box; card payment copies the
        ' total into the amount and moves the highlight to employees; any other method moves to
        ' employees when an amount exists and Validar returns False, and otherwise focuses the
        ' amount box.
        If tag = FormaPagoMixto Then
            frPagoMixto.Top = Label2.Top
            frPagoMixto.Left = 0
            frPagoMixto.Visible = Visible
            txtEntrega.Text = FormatNumber(0, dh_decimales_articulo, hbtVisible, hbtNoVisible, hbtGroupDigitsTrue)
            txtMixtoTarjeta.Focus()
        ElseIf tag = FormaPagoTarjeta Then
            txtEntrega.Text = txtTotal.Text
            _highlightedPanel = frEmpleados
            frEmpleados.Visible = Visible
            tmrResalto.Enabled = Visible
            Exit Sub
        Else
            If txtEntrega.Text.Length > NumeroCero Then
                If Not Validar(txtEntrega, txtTotal, NumeroNuevo) Then
                    _highlightedPanel = frEmpleados
                    frEmpleados.Visible = Visible
                    tmrResalto.Enabled = Visible
                Else
                    txtEntrega.Focus()
                End If
            Else
                txtEntrega.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' All four cases return the same button colour; any other index returns the default Color
    ''' value.
    ''' </summary>
    Public Function cargarColorDefecto(indice As Integer) As Color
        Dim colorDefecto As Color
        Select Case indice
            Case 0
                colorDefecto = _colorizer.ObtenercolorFondoBoton
            Case 1
                colorDefecto = _colorizer.ObtenercolorFondoBoton
            Case 2
                colorDefecto = _colorizer.ObtenercolorFondoBoton
            Case 3
                colorDefecto = _colorizer.ObtenercolorFondoBoton
        End Select
        Return colorDefecto
    End Function
    Private Sub BlinkHighlight(sender As Object, e As EventArgs) Handles tmrResalto.Tick


        ' While the count is not above NumeroCero, each tick swaps between the two colours and
        ' adds Incremento. Once it is above, the panel is restored to ObtenercolorHijo, the timer
        ' stops, and the count resets so the next enabling starts a fresh flash.
        If _blinkCount > NumeroCero Then
            _highlightedPanel.BackColor = _colorizer.ObtenercolorHijo
            tmrResalto.Enabled = hbtFalse
            _blinkCount = hbtCero
        Else

            If _highlightedPanel.BackColor = _colorizer.ObtenercolorHijo Then
                _highlightedPanel.BackColor = _colorizer.ObtenerColor_Barras
            Else
                _highlightedPanel.BackColor = _colorizer.ObtenercolorHijo
            End If
            _blinkCount += Incremento

        End If
    End Sub
    Private Sub OnTextBoxEnter(sender As Object, e As EventArgs) Handles _
        txtEntrega.GotFocus,
     txtMixtoTarjeta.GotFocus,
     txtMixtoEfectivo.GotFocus

        ' Selecting all the text lets the first keystroke replace the previous amount.
        _focusedTextBox = sender
        _focusedTextBox.BackColor = _colorizer.ObtenerColor_Foco
        _focusedTextBox.SelectAll()
    End Sub
    Private Sub SelectOnClick(sender As Object, e As EventArgs) Handles _
          txtEntrega.Click,
         txtMixtoTarjeta.Click,
         txtMixtoEfectivo.Click

        sender.select()
    End Sub
    Private Sub FilterNumericKeyPress(sender As Object, e As KeyPressEventArgs) Handles _
         txtEntrega.KeyPress,
        txtMixtoTarjeta.KeyPress,
        txtMixtoEfectivo.KeyPress

        ' The validator returns the character to keep, given the box's current text and the
        ' allowed decimals.
        e.KeyChar = _validator.textoNumerico(e.KeyChar, sender, dh_decimales_articulo)
    End Sub
    Private Sub ApplyTextBoxColor(sender As Object, e As EventArgs) Handles _
          txtEntrega.LostFocus,
        txtMixtoTarjeta.LostFocus,
        txtMixtoEfectivo.LostFocus
        ' Restores the normal colour set aside by OnTextBoxEnter.
        sender.backColor = _colorizer.ObtenercolorTextBox

    End Sub

    Private Sub UpdateChange(sender As Object, e As EventArgs) Handles txtEntrega.TextChanged
        ' Change is recalculated only when both the amount and the total have text. Otherwise it
        ' shows a formatted zero, and the highlight returns to the amount panel so the cashier
        ' re-enters it.
        If txtEntrega.Text.Length > NumeroCero And txtTotal.Text.Length > NumeroCero Then
            UpdateChangeAmount()
        Else
            txtCambio.Text = FormatNumber(0, dh_decimales_articulo, hbtVisible, hbtNoVisible, hbtGroupDigitsTrue)
            _highlightedPanel = frEntrega
            frEntrega.Visible = Visible
            tmrResalto.Enabled = Visible
            frEmpleados.Visible = Visible
            cmdTerminarVenta.Visible = Visible
        End If
    End Sub


End Class
