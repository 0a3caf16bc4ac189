' Item search and customer assignment for the cash register form. Focus handlers colour and select
' the search and customer text boxes. Typing a name filters `_bindingSource` into `gridItems` and
' swaps the touch and classic item panels. Pressing Enter on a code looks up the item, retrying
' once with a cleaned code, and passes it to `Venta`. Pressing Enter on a customer name, or
' creating a new customer, resolves a customer code and, when `TicketBaiActive` or
' `VeriFactuActive` is set, checks its fiscal data before `LoadCustomer`. The customer handlers
' depend on `lbl_Empleado.Tag` and shared `AppGlobals` state.
Imports App

Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the info grid and adds one row, so the new row is always index 0; that is why every
    ''' cell is written through `Rows(0)` rather than through the returned index.
    ''' </summary>
    Private Sub FillInfoGrid(ByVal record As AppGlobals.ItemRecord)
        gridInfoTactil.Rows.Clear()
        Dim indice As Integer = gridInfoTactil.Rows.Add
        gridInfoTactil.Rows(0).Cells("").Value = record.Source
        gridInfoTactil.Rows(0).Cells("").Value = record.Name
        gridInfoTactil.Rows(0).Cells("").Value = record.UpperLimit
        gridInfoTactil.Rows(0).Cells("").Value = record.Price
        gridInfoTactil.Rows(0).Cells("").Value = record.Mean
    End Sub

    ''' <summary>
    ''' Shared GotFocus handler for the three text boxes: it paints the focus colour and selects all
    ''' text, so the next keystroke or scan replaces the old value. `ResetTextBoxColorOnLeave`
    ''' undoes the colour.
    ''' </summary>
    Private Sub HighlightTextBoxOnEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnomCliente.GotFocus, ct_buscar_n.GotFocus, ct_buscar_c.GotFocus
        Dim txt As TextBox = CType(sender, TextBox)
        txt.BackColor = _colorizer.ObtenerColor_Foco

        txt.SelectAll()

    End Sub

    Private Sub OnSearchNameTextChanged(sender As Object, e As EventArgs) Handles ct_buscar_n.TextChanged
        ' Filtering and the panel switch run only while AppGlobals.TouchItemType is 0; otherwise text
        ' changes are ignored.
        If AppGlobals.TouchItemType = 0 Then
            ' Any text switches to the classic list and hides the touch panel and info grid. For
            ' example, typing "a" shows `fr_ItemsClasica`, and deleting back to no text restores
            ' the touch view.
            If ct_buscar_n.Text.Length > 0 Then
                fr_ItemsTactil.Visible = False
                fr_ItemsClasica.Visible = True
                gridInfoTactil.Visible = False
            Else
                fr_ItemsTactil.Visible = True
                fr_ItemsClasica.Visible = False
                gridInfoTactil.Visible = True
            End If
            Dim txt As TextBox = CType(sender, TextBox)

            ' Filters on the "Nombre" column. The match count returned by the function is not used
            ' here.
            Filtrar_DataGridView(ct_buscar_n.Text, "Nombre", gridItems)


        End If
    End Sub

    ''' <summary>
    ''' LostFocus counterpart of `HighlightTextBoxOnEnter`, restoring the normal text box colour.
    ''' </summary>
    Private Sub ResetTextBoxColorOnLeave(sender As Object, e As System.EventArgs) Handles txtnomCliente.LostFocus, ct_buscar_n.LostFocus, ct_buscar_c.LostFocus
        Dim txt As TextBox = CType(sender, TextBox)
        txt.BackColor = _colorizer.ObtenercolorTextBox
    End Sub

    ''' <summary>
    ''' Builds a LIKE filter on `campo` for `_bindingSource` and returns how many rows pass it. It
    ''' returns 0 when there is no data source, or after showing a message if anything throws.
    ''' </summary>
    Public Function Filtrar_DataGridView(ByVal texto As String, ByVal campo As String, ByVal dataGridView As DataGridView) As Integer
        Dim resultadoLineasEncontradas As Integer
        If _bindingSource.DataSource Is Nothing Then

            Return 0
        Else

            Try
                Dim s As String = String.Empty
                If texto.Length > 0 Then
                    ' Single quotes are doubled so they stay inside the filter's string literal.
                    ' For example, texto "O'Brien" with campo "Nombre" gives `Nombre like
                    ' '%O''Brien%'`.
                    s = String.Format("{0} like '%{1}%'", campo, texto.Replace("'", "''"))
                End If


                _bindingSource.Filter = s
                dataGridView.DataSource = _bindingSource.DataSource

                ' `Count` is read after the filter is set, so it reflects only the rows matching
                ' the filter.
                resultadoLineasEncontradas = _bindingSource.Count

                Return resultadoLineasEncontradas

            Catch ex As Exception
                ' A failure such as a malformed filter expression is reported to the user, and
                ' execution falls through to return 0.
                MsgBox(ex.Message.ToString, MsgBoxStyle.Critical)

            End Try

            Return 0
        End If
    End Function

    Private Sub OnItemCodeKeyPress(sender As Object, e As KeyPressEventArgs) Handles ct_buscar_c.KeyPress
        ' Acts only on Enter; any other key reaches the text box unchanged.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then


            If ct_buscar_c.Text.Length > 0 Then
                ' The lookup takes the raw typed code and the current `SaleMode`.
                Dim codigojerarquia As String = AppGlobals.GetNumeroCaja(AppGlobals.Connection, ct_buscar_c.Text, AppGlobals.SaleMode)
                ' GetNumeroCaja returns a code for ObtenerItemXCodigo; "" means no match and
                ' "Local" is refused, both ending in the alarm below.
                If codigojerarquia <> "" And codigojerarquia <> "Local" Then
                    ' On a match the item is sold, and the box is cleared and refocused, ready for
                    ' the next code.
                    Venta(AppGlobals.CurrentSale.ObtenerItemXCodigo(AppGlobals.Database, codigojerarquia, AppGlobals.SaleMode))
                    ct_buscar_c.Text = ""
                    ct_buscar_c.Focus()

                ElseIf codigojerarquia = "" Then
                    ' Retry only when the first lookup found nothing: the code is cleaned by
                    ' SkipLeadingChars and looked up again. A first result of "Local" is rejected
                    ' without a retry, and here too "Local" is refused with the alarm.
                    Dim codigobarras As String = AppGlobals.SkipLeadingChars(ct_buscar_c.Text)
                    ' Second lookup with the cleaned code, under the same connection and sale mode
                    ' as the first.
                    codigojerarquia = AppGlobals.GetNumeroCaja(AppGlobals.Connection, codigobarras, AppGlobals.SaleMode)
                    If codigojerarquia <> "" And codigojerarquia <> "Local" Then
                        Venta(AppGlobals.CurrentSale.ObtenerItemXCodigo(AppGlobals.Database, codigojerarquia, AppGlobals.SaleMode))
                        ct_buscar_c.Text = ""
                        ct_buscar_c.Focus()
                    Else
                        ct_buscar_c.SelectAll()
                        ' `WaitToComplete` blocks the UI thread until the alarm sound ends, then
                        ' the selected text can be overwritten.
                        My.Computer.Audio.Play(My.Resources.Alarm10, AudioPlayMode.WaitToComplete)
                    End If
                Else
                    ' Reached when the first lookup returned "Local".
                    ct_buscar_c.SelectAll()
                    My.Computer.Audio.Play(My.Resources.Alarm10, AudioPlayMode.WaitToComplete)
                End If


            End If


        End If
    End Sub

    ''' <summary>
    ''' Enter in the customer box resolves the typed text to a customer code. The TicketBai and
    ''' VeriFactu modes also validate the customer's fiscal data; the plain mode assigns directly.
    ''' </summary>
    Private Sub OnCustomerNameKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnomCliente.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then

            If txtnomCliente.Text.Length > 0 Then

                If AppGlobals.TicketBaiActive Then

                    Dim cn As New FacturacionElectronicaPV.ConexionNet(AppGlobals.Database._conexion)

                    Dim CodigoCliente As Long = 0
                    Dim NombreCliente As String = ""
                    ' `CodigoCliente` is read back after this call; 0 is treated as no customer
                    ' found.
                    NombreCliente = AppGlobals.GetNextDocumentNumber(AppGlobals.Database, txtnomCliente.Text, CodigoCliente)
                    If CodigoCliente = 0 Then
                        Dim b As MsgBoxResult = MsgBox("", MsgBoxStyle.Information, "")
                        ' Tag 0 and a hidden `cmdVerFichaCliente` mark the form as having no
                        ' assigned customer.
                        txtnomCliente.Tag = 0
                        cmdVerFichaCliente.Visible = False
                        If txtnomCliente.Focus Then

                        End If
                    Else

                        Dim Naturaleza As String = ""
                        Dim Pais As String = ""
                        Dim Region As String = ""
                        Dim Poblacion As String = ""
                        Dim Direccion As String = ""
                        Naturaleza = FacturacionElectronicaPV.FuncionesComunes.ObtenerDatosTicketBaiClienteXCodigo(cn, CodigoCliente, Pais, Region, Poblacion, Direccion)
                        Dim Datos_cliente_ok As Boolean = True

                        ' All five fiscal fields must be non-empty for the customer to be assigned
                        ' without the warning dialog.
                        If Naturaleza.Length > 0 And Pais.Length > 0 And Region.Length > 0 And Poblacion.Length > 0 And Direccion.Length > 0 Then
                            Datos_cliente_ok = True
                            LoadCustomer(CodigoCliente)
                        Else


                            Dim PosicionPantalla As Point
                            ' Places the dialog over the part of `ChildPanel` to the right of
                            ' `fr_SeparacionV` and below `fr_SeparacionH1`. For example,
                            ' `ChildPanel.Width` 1000 with the separator at Left 300 and Width 10
                            ' gives a dialog width of 690.
                            PosicionPantalla = New Point(ChildPanel.Left + fr_SeparacionV.Left + fr_SeparacionV.Width + gridInfoTactil.Left, ChildPanel.Top + fr_SeparacionH1.Top + fr_SeparacionH1.Height + gridInfoTactil.Top)
                            Dim tamaño As New Size(ChildPanel.Width - (fr_SeparacionV.Left + fr_SeparacionV.Width), ChildPanel.Height - (fr_SeparacionH1.Top + fr_SeparacionH1.Height))
                            Dim emp As AppGlobals.PersonRecord = lbl_Empleado.Tag
                            Dim f As New FacturacionElectronicaPV.frmAvisoClienteIncompleto(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.DocumentPrefix, PosicionPantalla, tamaño, CodigoCliente)

                            ' The dialog is disposed at once because only its result is needed.
                            ' Only OK assigns the customer; any other result leaves the customer
                            ' unassigned.
                            Dim dr As DialogResult = f.ShowDialog
                            f.Dispose()

                            If dr = Windows.Forms.DialogResult.OK Then

                                Datos_cliente_ok = True
                                LoadCustomer(CodigoCliente)

                            End If
                        End If
                    End If
                ElseIf AppGlobals.VeriFactuActive Then

                    ' Same flow as the TicketBai branch, but it fetches the VeriFactu data and
                    ' applies the shorter field check below.
                    Dim cn As New FacturacionElectronicaPV.ConexionNet(AppGlobals.Database._conexion)

                    Dim CodigoCliente As Long = 0
                    Dim NombreCliente As String = ""
                    NombreCliente = AppGlobals.GetNextDocumentNumber(AppGlobals.Database, txtnomCliente.Text, CodigoCliente)
                    If CodigoCliente = 0 Then
                        Dim b As MsgBoxResult = MsgBox("", MsgBoxStyle.Information, "")
                        txtnomCliente.Tag = 0
                        cmdVerFichaCliente.Visible = False
                        txtnomCliente.Focus()
                    Else

                        Dim Naturaleza As String = ""
                        Dim Pais As String = ""
                        Dim Region As String = ""
                        Dim Poblacion As String = ""
                        Dim Direccion As String = ""
                        Naturaleza = FacturacionElectronicaPV.FuncionesComunes.ObtenerDatosVeriFactuClienteXCodigo(cn, CodigoCliente, Pais, Region, Poblacion, Direccion)
                        Dim Datos_cliente_ok As Boolean = False

                        ' This branch only requires nature, country and region, while the
                        ' TicketBaiActive branch also needs town and address. Keep each rule in step
                        ' with its Obtener...ClienteXCodigo call.
                        If Naturaleza.Length > 0 And Pais.Length > 0 And Region.Length > 0 Then
                            Datos_cliente_ok = True
                            LoadCustomer(CodigoCliente)
                        Else


                            Dim PosicionPantalla As Point
                            PosicionPantalla = New Point(ChildPanel.Left + fr_SeparacionV.Left + fr_SeparacionV.Width + gridInfoTactil.Left, ChildPanel.Top + fr_SeparacionH1.Top + fr_SeparacionH1.Height + gridInfoTactil.Top)
                            Dim tamaño As New Size(ChildPanel.Width - (fr_SeparacionV.Left + fr_SeparacionV.Width), ChildPanel.Height - (fr_SeparacionH1.Top + fr_SeparacionH1.Height))
                            Dim emp As AppGlobals.PersonRecord = lbl_Empleado.Tag
                            Dim f As New FacturacionElectronicaPV.frmAvisoClienteIncompleto(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.DocumentPrefix, PosicionPantalla, tamaño, CodigoCliente)

                            Dim dr As DialogResult = f.ShowDialog
                            f.Dispose()
                            If dr = Windows.Forms.DialogResult.OK Then
                                Datos_cliente_ok = True
                                LoadCustomer(CodigoCliente)

                            End If
                        End If

                    End If

                Else

                    Dim CodigoCliente As Long = 0
                    ' In plain mode the text box is overwritten with the returned value, whereas
                    ' the fiscal branches keep it in `NombreCliente` and leave the box as typed.
                    txtnomCliente.Text = AppGlobals.GetNextDocumentNumber(AppGlobals.Database, txtnomCliente.Text, CodigoCliente)

                    ' Only a positive code loads a customer; any other value clears the assignment
                    ' marks.
                    If CodigoCliente > 0 Then


                        LoadCustomer(CodigoCliente)

                    Else

                        txtnomCliente.Tag = 0
                        cmdVerFichaCliente.Visible = False

                    End If

                End If

            End If
            ' Focus returns to the customer box after every Enter, including when the box was
            ' empty.
            txtnomCliente.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the new-customer form. `LocucionVoz1` is hidden for the whole operation and shown
    ''' again at the end on both paths.
    ''' </summary>
    Private Sub OnAddCustomerRequested(sender As Object, e As EventArgs) Handles cmdNuevoCliente.Click
        LocucionVoz1.Visible = False

        ' While `frModificandoCerrada` is visible, creating a customer is refused with only a
        ' message.
        If frModificandoCerrada.Visible Then

            Dim b As MsgBoxResult = MsgBox("", MsgBoxStyle.Information, "")


        Else


            ' Half the difference between outer and client width approximates the border
            ' thickness. For example, Width 1016 and ClientSize 1000 give 8, and an odd difference
            ' such as 17 gives 8.5, which rounds to 8 on Integer assignment. The vertical offset
            ' adds it twice.
            Dim GapH As Integer = (Me.Width - Me.ClientSize.Width) / 2
            Dim PosicionPantalla As New Point(GapH + ChildPanel.Left + fr_SeparacionV.Left + fr_SeparacionV.Width, GapH + GapH + ChildPanel.Top + fr_SeparacionH1.Top + fr_SeparacionH1.Height)
            Dim tamaño As New Size(ChildPanel.Width - (fr_SeparacionV.Left + fr_SeparacionV.Width), ChildPanel.Height - (fr_SeparacionH1.Top + fr_SeparacionH1.Height))
            ' lbl_Empleado.Tag must hold the current employee's PersonRecord; its code and
            ' name are passed to the new-customer form.
            Dim emp As AppGlobals.PersonRecord = lbl_Empleado.Tag
            ' After the dialog closes, `f.Valor` supplies the new customer's code for the checks
            ' and `LoadCustomer` calls below.
            Dim f As New Clientes.frmAltaClientesCaja(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.FormResizer, tamaño, AppGlobals.DocumentPrefix, CType(emp.Code, Long), emp.Name & " " & emp.Unit, PosicionPantalla)
            Dim dr As DialogResult = f.ShowDialog

            If dr = Windows.Forms.DialogResult.OK Then
                ' A newly created customer gets the same five-field check as a lookup under
                ' TicketBaiActive. Otherwise, VeriFactuActive included, it is assigned without a
                ' check.
                If AppGlobals.TicketBaiActive Then


                    Dim cn As New FacturacionElectronicaPV.ConexionNet(AppGlobals.Database._conexion)

                    Dim Naturaleza As String = ""
                    Dim Pais As String = ""
                    Dim Region As String = ""
                    Dim Poblacion As String = ""
                    Dim Direccion As String = ""
                    ' The data check uses the code of the customer just created, taken from
                    ' `f.Valor`.
                    Naturaleza = FacturacionElectronicaPV.FuncionesComunes.ObtenerDatosTicketBaiClienteXCodigo(cn, f.Valor, Pais, Region, Poblacion, Direccion)
                    Dim Datos_cliente_ok As Boolean = True

                    If Naturaleza.Length > 0 And Pais.Length > 0 And Region.Length > 0 And Poblacion.Length > 0 And Direccion.Length > 0 Then
                        Datos_cliente_ok = True
                        LoadCustomer(f.Valor)

                    Else


                        ' This warning dialog reuses the position and size computed for the
                        ' new-customer form, so both appear in the same area.
                        Dim fCliente As New FacturacionElectronicaPV.frmAvisoClienteIncompleto(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.DocumentPrefix, PosicionPantalla, tamaño, f.Valor)

                        Dim drCliente As DialogResult = fCliente.ShowDialog
                        fCliente.Dispose()

                        If drCliente = Windows.Forms.DialogResult.OK Then

                            Datos_cliente_ok = True
                            LoadCustomer(f.Valor)

                        End If
                    End If
                Else

                    ' Without TicketBai, the new customer is loaded straight away.
                    LoadCustomer(f.Valor)

                End If



            End If
            ' `f` is disposed only after every read of `f.Valor`, so this must stay after the
            ' `LoadCustomer` calls.
            f.Dispose()
        End If
        LocucionVoz1.Visible = True
    End Sub

End Class
