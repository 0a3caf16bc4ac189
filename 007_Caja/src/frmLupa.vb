' Shows an edit dialog for one sale line read from a grid row: the line's name, unit price, units,
' employee and discount are copied into text boxes. Price, units or discount are changed through a
' sliding panel with an on-screen keypad, and employees are picked in a separate dialog. Each edit
' goes through txtNuevoValor; accepting it writes the value back into the field being edited
' (txtCampo), and CalcularImporte then recomputes the total and the discount amount. OK writes
' everything back into the row and has AppGlobals.DebtService update the sale and the totals box;
' Delete has it remove the row. The dialog result (OK, Yes or Cancel) tells the caller which of
' these happened, and GuardarModificacion separately records changes to an already closed sale as
' a credit-note line.
Imports System.Reflection
Imports App

Public Class frmLupa
    ''' <summary>
    ''' Totals box owned by the caller; it is passed on untouched to ModificarFilaVenta and
    ''' EliminarFilaVenta so they can refresh it.
    ''' </summary>
    Dim AnterioresTotales As TextBox
    ''' <summary>
    ''' Built by a field initializer, so it exists before the constructor body calls
    ''' lanzarPrincipal; its key joins the assembly name and this form's type name.
    ''' </summary>
    Dim myColor As Utilidades.Colorear = New Utilidades.Colorear(AppGlobals.Connection,
                                           AppGlobals.BusinessName,
                                           AppGlobals.BusinessCode,
                                           Assembly.GetExecutingAssembly.GetName.Name + Me.GetType.ToString)
    ''' <summary>
    ''' Box the on-screen keypad types into; only txtNuevoValor's GotFocus sets it, and accepting an
    ''' edit clears it.
    ''' </summary>
    Private txtFoco As TextBox
    ''' <summary>
    ''' Line field (price, units or discount) whose value is being edited in txtNuevoValor; Nothing
    ''' while no edit is open.
    ''' </summary>
    Private txtCampo As TextBox
    ''' <summary>
    ''' Panel that tmrMovimiento moves and that cmdAceptarDeuda hides.
    ''' </summary>
    Private myPanelAnterior As Panel
    Private FilaGridSelecionada As DataGridViewRow
    ''' <summary>
    ''' Employee records chosen in the employee dialog, passed to ModificarFilaVenta on OK; stays
    ''' empty if no employee is picked.
    ''' </summary>
    Private ListaMovimientoItem As List(Of Object) = New List(Of Object)
    ''' <summary>
    ''' Row's cod_o_serie value; "Editar Abono" turns off field editing.
    ''' </summary>
    Dim cod_o_serie As String
    ''' <summary>
    ''' Order matters: the controls must exist and be sized before the row values and translations
    ''' are applied to them.
    ''' </summary>
    Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal filaGrid As DataGridViewRow, ByVal cajatotales As TextBox)

        lanzarPrincipal(tamaño, posicion)

        AdaptarFormularioIdioma()

        AsignarValoresIniciales(filaGrid)
        AnterioresTotales = cajatotales
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub
    ''' <summary>
    ''' InitializeComponent has to run first, because coloring, resizing and the label colors all
    ''' touch the designer controls.
    ''' </summary>
    Sub lanzarPrincipal(ByVal tamaño As Size, posicion As Point)
        InitializeComponent()
        myColor.ColorearFormulario(Me)


        ' Scales the form from its designer size to the size requested by the caller.
        AppGlobals.FormLayout.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)


        Me.Top = posicion.Y
        Me.Left = posicion.X
        Dim _ColorFondo = myColor.ObtenercolorHijo
        Label1.BackColor = _ColorFondo
        Label2.BackColor = _ColorFondo
        Label3.BackColor = _ColorFondo
        Label4.BackColor = _ColorFondo
        Label5.BackColor = _ColorFondo
        Label6.BackColor = _ColorFondo

    End Sub


    Private Sub AdaptarFormularioIdioma()
        ' Translation happens only when the current prefix differs from the default language, and
        ' each such form replaces the shared AppGlobals.Languages instance.
        If AppGlobals.DocumentPrefix <> Utilidades.Idiomas.idiomaDefecto Then
            AppGlobals.Languages = New Utilidades.Idiomas
            AppGlobals.Languages.TraducirFormulario(AppGlobals.Connection, Me)

        End If
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Cancel tells the caller that nothing was changed.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub AsignarValoresIniciales(filaGrid As DataGridViewRow)
        ' The cell values are assigned with implicit conversion, so each named column must exist
        ' in the row.
        cod_o_serie = filaGrid.Cells("cod_o_serie").Value

        txtnombre_item.Text = filaGrid.Cells("nombre_item").Value
        txtprecio_unit_item.Text = filaGrid.Cells("precio_unit_item").Value
        txtnomempleado_item.Text = filaGrid.Cells("nomempleado_item").Value
        txtnomempleado_item.Tag = filaGrid.Cells("cod_empleado").Value

        txtunidades_item.Text = filaGrid.Cells("unidades_item").Value
        txtPrecio.Text = filaGrid.Cells("PVP_item").Value
        ' PVP_item is the net line amount and IntroducidoPorHost_item the discount amount, so the
        ' percentage is discount over gross. Example: PVP 80 and discount 20 give 20*100/(80+20) =
        ' 20.
        Dim PVP_item As Double = filaGrid.Cells("PVP_item").Value
        Dim IntroducidoPorHost As Double = filaGrid.Cells("IntroducidoPorHost_item").Value
        Dim Descuento As Double = 0
        If IntroducidoPorHost > 0 Then
            Descuento = IntroducidoPorHost * 100 / (PVP_item + IntroducidoPorHost)
        End If
        ' FormatNumber takes the decimal count from AppGlobals.DecimalPlaces, and the same count
        ' is used throughout this form.
        txtdescuento_item.Text = FormatNumber(Descuento, AppGlobals.DecimalPlaces)
        ' Tag carries the discount amount, not the percentage; CalcularImporte rewrites it and
        ' cmdOk saves it.
        txtdescuento_item.Tag = IntroducidoPorHost
        FilaGridSelecionada = filaGrid
    End Sub

    ''' <summary>
    ''' Opens the sliding edit panel for the clicked field, unless a permission flag blocks it.
    ''' </summary>
    Private Sub txtCambios_GotFocus(sender As Object, e As EventArgs) Handles txtprecio_unit_item.GotFocus, txtunidades_item.GotFocus, txtdescuento_item.GotFocus
        Me.lblPermiso.Visible = False
        Dim permitido As Boolean = True
        ' The price-change check applies to the price and discount fields only while the shown
        ' discount text is "0,00". Denial shows the reason in lblPermiso and moves focus to the
        ' exit button so the field cannot keep it.
        If (CType(sender, TextBox).Name = "txtprecio_unit_item" Or CType(sender, TextBox).Name = "txtdescuento_item") And txtdescuento_item.Text = "0,00" Then
            If AppGlobals.PriceChangeRestricted Then
                permitido = False
                Me.lblPermiso.Visible = True
                Me.lblPermiso.Text = AppGlobals.IdiomaSeleccionado.GetString("TicketFront.lblAuthDescripcionCambioPrecio.Text")
                Me.cmd_Salir.Focus()
                Exit Sub
            End If
        End If
        If permitido Then
            ' The discount field also checks its own restriction.
            If (CType(sender, TextBox).Name = "txtdescuento_item") Then
                If AppGlobals.DiscountChangeRestricted Then
                    permitido = False
                    Me.lblPermiso.Visible = True
                    Me.lblPermiso.Text = AppGlobals.IdiomaSeleccionado.GetString("TicketFront.PermisoCambioDescuento")
                    Me.cmd_Salir.Focus()
                    Exit Sub
                End If
            End If
        End If
        If permitido Then
            ' Rows marked "Editar Abono" can still get focus here, but no edit panel opens for
            ' them.
            If cod_o_serie <> "Editar Abono" Then

                txtCampo = CType(sender, TextBox)
                lblNuevaCantidad.Visible = False
                lblNuevoDescuento.Visible = False
                lblNuevoPrecio.Visible = False
                ' The three caption labels share one position, and only the one matching the
                ' edited field is shown.
                Me.lblNuevaCantidad.Location = Me.lblNuevoPrecio.Location
                Me.lblNuevoDescuento.Location = Me.lblNuevoPrecio.Location
                If txtCampo.Name = txtprecio_unit_item.Name Then
                    Me.lblNuevoPrecio.Visible = True
                End If
                If txtCampo.Name = txtdescuento_item.Name Then
                    Me.lblNuevoDescuento.Visible = True
                End If
                If txtCampo.Name = txtunidades_item.Name Then
                    Me.lblNuevaCantidad.Visible = True
                End If
                ' Starts the panel at the bottom edge of panelCambios; the timer then moves it
                ' down from there.
                Me.frCambioPrecio.Top = Me.panelCambios.Height - Me.frCambioPrecio.Height
                Me.frCambioPrecio.Left = 0
                Me.myPanelAnterior = Me.frCambioPrecio
                txtNuevoValor.Text = txtCampo.Text
                Me.frCambioPrecio.Visible = True
                Me.tmrMovimiento.Enabled = True
                Me.txtNuevoValor.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Moves the panel 40 pixels per tick until its Top reaches panelCambios.Height, then snaps it
    ''' there and stops. Example: height 300 and panel height 100 give Tops 200, 240, 280, 320, then
    ''' 300 and the timer stops.
    ''' </summary>
    Private Sub tmrMovimiento_Tick(sender As Object, e As EventArgs) Handles tmrMovimiento.Tick
        Dim DondePanel = Me.myPanelAnterior.Top
        Dim Bajar As Boolean = CBool(DondePanel < Me.panelCambios.Height)
        If Bajar = False Then
            Me.myPanelAnterior.Top = Me.panelCambios.Height
            Me.tmrMovimiento.Enabled = False
        Else
            Me.myPanelAnterior.Top = Me.myPanelAnterior.Top + 40
        End If
    End Sub
    Private Sub txtNuevoValor_GotFocus(sender As Object, e As EventArgs) Handles txtNuevoValor.GotFocus
        txtFoco = CType(sender, TextBox)
        txtFoco.BackColor = myColor.ObtenerColor_Foco
        ' Selecting everything makes the first keypad key replace the old value instead of
        ' appending to it (see EscribirTeclado).
        txtFoco.SelectAll()

    End Sub
    Private Sub txtNuevoValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNuevoValor.KeyPress
        Dim myComprobaciones As New Utilidades.Comprobaciones
        ' Lets the shared checker replace or suppress the typed character, using the same decimal
        ' count as the rest of the form.
        e.KeyChar = myComprobaciones.textoNumerico(e.KeyChar, sender, AppGlobals.DecimalPlaces)
    End Sub
    ''' <summary>Una tecla del teclado en pantalla: su Tag se escribe en la caja con el foco; "←" borra el último carácter.</summary>
    Private Sub EscribirTeclado(tecla As Object)
        If txtFoco Is Nothing Then Exit Sub
        Dim texto As String = CType(tecla, Button).Tag.ToString
        ' With the whole text selected, as right after focus, the first key starts fresh.
        If txtFoco.SelectionLength = txtFoco.Text.Length Then txtFoco.Text = ""
        If texto = "←" Then
            If txtFoco.Text.Length > 0 Then txtFoco.Text = txtFoco.Text.Substring(0, txtFoco.Text.Length - 1)
        Else
            txtFoco.Text &= texto
        End If
        ' Keeps the caret at the end so the next key appends.
        txtFoco.SelectionStart = txtFoco.Text.Length
    End Sub
    Private Sub Teclado_Click(sender As Object, e As EventArgs) Handles Button12.Click, Button9.Click, Button10.Click, Button11.Click, Button6.Click, Button7.Click, Button8.Click, Button5.Click, Button4.Click, Button3.Click, Button13.Click, Button14.Click
        EscribirTeclado(sender)
    End Sub
    ''' <summary>
    ''' Commits txtNuevoValor into the edited field, recalculates the total and closes the panel.
    ''' </summary>
    Private Sub cmdAceptarDeuda_Click(sender As Object, e As EventArgs) Handles cmdAceptarDeuda.Click
        If txtFoco.Text.Length > 0 Then
            If txtCampo.Name = Me.txtprecio_unit_item.Name Then
                ' A lower unit price is not stored as a price. The unit price stays, and the drop
                ' becomes a discount percentage. Example: price 10, new value 8 gives 1 - 8/10 =
                ' 0.2, so a discount of 20. A price that is equal or higher replaces the unit
                ' price.
                If CDbl(txtCampo.Text) > CDbl(txtFoco.Text) Then
                    Dim porcenDesc As Double = 1 - CDbl(txtFoco.Text) / CDbl(txtCampo.Text)
                    porcenDesc = porcenDesc * 100
                    Me.txtdescuento_item.Text = porcenDesc
                Else
                    txtCampo.Text = txtFoco.Text
                End If
            Else
                txtCampo.Text = txtFoco.Text
            End If
            CalcularImporte()

            ' Reformats raw results such as 33.3333 from the price branch; values up to two
            ' characters, such as "20", are left as they are.
            If Me.txtdescuento_item.Text.Length > 2 Then
                Me.txtdescuento_item.Text = FormatNumber(CDbl(Me.txtdescuento_item.Text), AppGlobals.DecimalPlaces)
            End If
        End If
        ' Clearing both boxes makes the keypad and the over-100 discount check ignore input until
        ' the next field gets focus.
        Me.myPanelAnterior.Visible = False
        Me.txtCampo = Nothing
        Me.txtFoco = Nothing
    End Sub

    ''' <summary>
    ''' Total = price × units × (1 − discount/100), and the discount amount goes into
    ''' txtdescuento_item.Tag. Example: price 10, units 2, discount 20 give amount 4 and total 16.
    ''' </summary>
    Private Sub CalcularImporte()
        Dim precio_unit_item As Double = CDbl(Me.txtprecio_unit_item.Text)
        Dim unidades_item As Double = CDbl(Me.txtunidades_item.Text)
        Dim Descuento As Double = CDbl(Me.txtdescuento_item.Text)
        Dim importe_item As Double
        If Descuento = 0 Then
            importe_item = precio_unit_item * unidades_item
            ' A zero discount stores a zero amount, so a stale amount from an earlier edit is not
            ' saved.
            Me.txtdescuento_item.Tag = 0

        Else
            Dim Descu As Double = precio_unit_item * unidades_item * (Descuento / 100)
            Me.txtdescuento_item.Tag = Descu
            importe_item = precio_unit_item * unidades_item * (1 - (Descuento / 100))
        End If
        Me.txtPrecio.Text = FormatNumber(importe_item, AppGlobals.DecimalPlaces)
    End Sub

    Private Sub txtnomempleado_item_Click(sender As Object, e As EventArgs) Handles txtnomempleado_item.Click
        ' Places the employee dialog over frCambios, in screen coordinates.
        Dim posicion As New Point(Me.Left + Me.frCambios.Left, Me.Top + Me.frCambios.Top)
        Dim tamaño As Size = New Size(Me.frCambios.Size)
        Dim listaOperario As New List(Of Object)
        Dim UnaSolo As Boolean = AppGlobals.AllowDiscount
        ' "Cliente" rows always pass True as the third argument; other rows use
        ' AppGlobals.AllowDiscount.
        If FilaGridSelecionada.Cells("cod_o_serie").Value = "Cliente" Then
            UnaSolo = True
        End If

        Dim frmFlotante As New frmEmpleados(posicion, tamaño, UnaSolo, False)

        Dim resultado As DialogResult = frmFlotante.ShowDialog()
        Dim nombre As String
        Dim codigo As Long
        If resultado = DialogResult.OK Then

            listaOperario = frmFlotante.Valor
            frmFlotante.Dispose()
            If listaOperario.Count > 0 Then
                nombre = ""
                codigo = 1
                For Each Item As AppGlobals.PersonRecord In listaOperario
                    ' Builds the quoted pair 'Unit','Name', for each record, and the trailing
                    ' comma is cut afterwards. Example: two records give 'U1','N1','U2','N2'.
                    nombre = String.Concat(nombre, "'", Item.Unit, "','", Item.Name, "',")
                Next
                nombre = Mid(nombre, 1, nombre.Length - 1)
                ' The code is the chosen person's Code only when exactly one is selected;
                ' otherwise it stays 1.
                If listaOperario.Count = 1 Then
                    codigo = CType(listaOperario(0), AppGlobals.PersonRecord).Code
                End If

                txtnomempleado_item.Tag = codigo
                txtnomempleado_item.Text = nombre
                ListaMovimientoItem = listaOperario
            End If

        Else
            frmFlotante.Dispose()
        End If
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        ' Writes the edited values back into the grid row before the service reads it, and
        ' PVP_item takes the formatted total text.
        FilaGridSelecionada.Cells("nomempleado_item").Value = txtnomempleado_item.Text
        FilaGridSelecionada.Cells("cod_empleado").Value = txtnomempleado_item.Tag
        FilaGridSelecionada.Cells("precio_unit_item").Value = CDbl(txtprecio_unit_item.Text)
        FilaGridSelecionada.Cells("unidades_item").Value = CDbl(txtunidades_item.Text)
        FilaGridSelecionada.Cells("IntroducidoPorHost_item").Value = txtdescuento_item.Tag
        FilaGridSelecionada.Cells("PVP_item").Value = txtPrecio.Text

        ' Two tax-inclusive figures come from the new PVP: one using the IVA factor and one using
        ' the surcharge factor.
        Dim conImpuestos As Double = AppGlobals.DebtService.ObtenerValorImpuesto(AppGlobals.PricesIncludeTax, FilaGridSelecionada.Cells("PVP_item").Value, FilaGridSelecionada.Cells("factor_iva_item").Value)
        Dim conImpuestosEquiv As Double = AppGlobals.DebtService.ObtenerValorImpuesto(AppGlobals.PricesIncludeTax, FilaGridSelecionada.Cells("PVP_item").Value, FilaGridSelecionada.Cells("factor_recargo_item").Value)
        FilaGridSelecionada.Cells("PVPConImpuestos_item_plano").Value = conImpuestos
        FilaGridSelecionada.Cells("PVPConImpuestos_item").Value = conImpuestosEquiv

        ' The row, the chosen employees and the caller's totals box all go to the service, which
        ' updates the stored sale.
        AppGlobals.DebtService.ModificarFilaVenta(AppGlobals.Database, AppGlobals.CurrentSaleNumber, FilaGridSelecionada, ListaMovimientoItem, AnterioresTotales)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdBorrar_Click(sender As Object, e As EventArgs) Handles cmdBorrar.Click
        AppGlobals.DebtService.EliminarFilaVenta(AppGlobals.Database, AppGlobals.CurrentSaleNumber, FilaGridSelecionada, AnterioresTotales)
        ' Yes, rather than OK, tells the caller that the line was deleted.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub
    ''' <summary>
    ''' Only sales that are already closed are recorded here. A CreditNoteNumber of zero means no
    ''' credit note header exists yet, so one is numbered and written once with type 2 or 3, and
    ''' later lines reuse that number.
    ''' </summary>
    Public Sub GuardarModificacion(borrando As Boolean)
        Dim ContNumFactura As Long = 1
        ' A boleta sale writes a type-2 header and filters the update by num_factura_ventas. Any
        ' other sale writes a type-3 header and filters by serie_factura_ventas. Both paths act
        ' only when VentaYaCerrada returns True.
        If AppGlobals.DebtService.VentaYaCerradaEsBoleta(AppGlobals.Database, AppGlobals.CurrentSaleNumber) Then
            If AppGlobals.DebtService.VentaYaCerrada(AppGlobals.Database, AppGlobals.CurrentSaleNumber, ContNumFactura, True) Then
                If AppGlobals.CreditNoteNumber = 0 Then
                    AppGlobals.CreditNoteNumber = AppGlobals.DebtService.ObtenerNumAbono(AppGlobals.Database)
                    AppGlobals.DebtService.Guardar_modificacion_cabecera_abono(AppGlobals.Database, AppGlobals.CreditNoteNumber, ContNumFactura, 2, txtnomempleado_item.Text, txtnomempleado_item.Tag)
                End If
                AppGlobals.DebtService.Guardar_Detalle_Modificacion(AppGlobals.Database, AppGlobals.CurrentSaleNumber, FilaGridSelecionada, AppGlobals.CreditNoteNumber, ContNumFactura, borrando)
                Dim sql As String = "" ' Cantidad unidades, precio, descuento.
                ' Assembles the SET list from the row's current PVP, units and discount amount.
                sql = sql & " PVP_item=" & FilaGridSelecionada.Cells("PVP_item").Value & " " & vbCrLf
                sql = sql & " ,unidades_item=" & FilaGridSelecionada.Cells("unidades_item").Value & " " & vbCrLf
                sql = sql & " ,introducidoPorHost_item=" & FilaGridSelecionada.Cells("introducidoPorHost_item").Value & " " & vbCrLf
                AppGlobals.DatabaseAccess.Update_BD_Local("tbventas", sql, "", False,
                                         "id_TASacceso='" & AppGlobals.DeviceId & "' AND num_factura_ventas=" & CStr(AppGlobals.CreditNoteNumber), True,
                                         "", "", "", 0)
            End If
        Else
            If AppGlobals.DebtService.VentaYaCerrada(AppGlobals.Database, AppGlobals.CurrentSaleNumber, ContNumFactura, False) Then
                If AppGlobals.CreditNoteNumber = 0 Then
                    AppGlobals.CreditNoteNumber = AppGlobals.DebtService.ObtenerNumAbono(AppGlobals.Database)
                    AppGlobals.DebtService.Guardar_modificacion_cabecera_abono(AppGlobals.Database, AppGlobals.CreditNoteNumber, ContNumFactura, 3, txtnomempleado_item.Text, txtnomempleado_item.Tag)
                End If
                AppGlobals.DebtService.Guardar_Detalle_Modificacion(AppGlobals.Database, AppGlobals.CurrentSaleNumber, FilaGridSelecionada, AppGlobals.CreditNoteNumber, ContNumFactura, borrando)
                Dim sql As String = ""
                sql = sql & " PVP_item=" & FilaGridSelecionada.Cells("PVP_item").Value & " " & vbCrLf
                sql = sql & " ,unidades_item=" & FilaGridSelecionada.Cells("unidades_item").Value & " " & vbCrLf
                sql = sql & " ,introducidoPorHost_item=" & FilaGridSelecionada.Cells("introducidoPorHost_item").Value & " " & vbCrLf
                AppGlobals.DatabaseAccess.Update_BD_Local("tbventas", sql, "", False,
                                         "id_TASacceso='" & AppGlobals.DeviceId & "' AND serie_factura_ventas=" & CStr(AppGlobals.CreditNoteNumber), True,
                                         "", "", "", 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears a discount entry above 100 while it is being typed; price and units are not limited
    ''' here.
    ''' </summary>
    Private Sub txtNuevoValor_TextChanged(sender As Object, e As EventArgs) Handles txtNuevoValor.TextChanged
        If txtCampo IsNot Nothing Then
            If txtCampo.Name = Me.txtdescuento_item.Name Then
                If txtNuevoValor.Text.Length > 0 Then
                    If CDbl(txtNuevoValor.Text) > 100 Then
                        txtNuevoValor.Text = ""
                    End If
                End If
            End If

        End If
    End Sub

    Private Sub txtprecio_unit_item_QueryAccessibilityHelp(sender As Object, e As QueryAccessibilityHelpEventArgs) Handles txtprecio_unit_item.QueryAccessibilityHelp

    End Sub

    Private Sub txtprecio_unit_item_TextChanged(sender As Object, e As EventArgs) Handles txtprecio_unit_item.TextChanged

    End Sub
End Class
