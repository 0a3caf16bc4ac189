' Handles returning a multi-use voucher: LoadBonoData reads the voucher's service, client, price
' and used-session count and fills the labels, and it locks the price and hides the accept button
' when the invoice still has debt. Accept needs a chosen payment method before it shows the
' employee panel. Each panel built by LoadEmployeePanels carries a BonoDetails, and clicking one
' stores the employee in _codigoEmpleado and _clientName2 and then calls ProcessRefund. The
' methods share _numeroBono, _decimales, _database, _colorTheme and _invoiceNumber.
Imports System.IO
Imports App
Imports PanelTactil

Partial Class frm_DevolucionBono
    Inherits System.Windows.Forms.Form

    Private Sub ShowHelp(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click, cmdAyudaHtml.Click
        Dim cod As String = ""

        ' Only the "ArteSano" configuration gets a specific help code. For any other
        ' configuration, cod keeps its initial value and AbrirAyuda is still called with it.
        If AppServices.me_cod_configuracion = "ArteSano" Then
            cod = gestor_Ayuda._CODIGO_BONOS_ArteSano
        End If

        AppServices.FormLayout.AbrirAyuda(cod, Application.StartupPath & gestor_Ayuda._RUTA_DEFINICION_AYUDA)
    End Sub

    Private Sub Bandera_Click(sender As Object, e As EventArgs) Handles Bandera.Click
        Dim frConf As New ConfRegional.frm_Principal(AppServices.gc_usuario_login, AppServices.gc_cajon_tactil, AppServices.compruebas, AppServices.FormLayout, AppServices.gc_configuracion)
        frConf.Show()
    End Sub

    ''' <summary>
    ''' sender is typed as Object, so Color_foco is resolved late, at run time. A sender without
    ''' that property fails only when the handler runs.
    ''' </summary>
    Private Sub ApplyFocusColor(sender As Object, e As EventArgs)
        sender.Color_foco = _colorTheme.ObtenerColor_Foco
    End Sub

    Private Sub ApplyTextBoxColor(sender As Object, e As EventArgs)
        sender.Color_foco = _colorTheme.ObtenercolorTextBox
    End Sub

    Private Sub ShowEmployeesPanel(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' The Tag on lblNomFPago holds the chosen payment method. While it is Nothing, the
        ' employee panel is never shown.
        If IsNothing(lblNomFPago.Tag) Then
            MsgBox("Debe seleccionar una forma de pago")
        Else
            frEmpleados.Location = frHijo.Location
            ' The panel is placed over frHijo and becomes visible only when CargarEmpleadosActivos
            ' returns True.
            frEmpleados.Visible = CargarEmpleadosActivos()
        End If
    End Sub

    Private Sub LoadBonoData()
        Dim tabla As String = "FAC_TiketsComerciales"
        ' Any sale type other than commercial tickets reads from the invoice table.
        If _tipoVenta <> "FAC_TiketsComerciales" Then
            tabla = "FAC_Facturas"
        End If

        ' Joins the voucher group through its blocks to services, to the sale row by
        ' IdServicioAbonado, and to the client. Nombre becomes the group name, a carriage return,
        ' then "(name surname # reservation)", and each optional part is dropped when it is null.
        ' Invoices also require Facturado = 'True'.
        Dim sql As String = " Select pl.IdServicio, sg.PrecioBono, sg.Nombre + char(13) + '(' + pr.Nombre + coalesce(' ' + pr.Apellidos,'') + coalesce(' # '+sg.NumReserva,'') + ')' as Nombre, pr.idpersona, " & tabla &
            ".NumFactura From Pla_ServiciosGrupo sg Inner Join Pla_ServiciosBloque sb on sb.IdServicioGrupo = sg.Id Inner join Pla_Servicios pl on pl.Id=sb.IdServicio Inner Join " & tabla &
            " on sg.Id = " & tabla &
            ".IdServicioAbonado Inner join Fac_Personas pr on pr.IdPersona= " & tabla &
            ".idCliente Where sg.Abonado = 'True'" &
            IIf(_tipoVenta = "FAC_TiketsComerciales", " and sg.Tipo_Bono = 'Multiple'", " and sg.Tipo_Bono = 'Multiple' and sg.Facturado = 'True'") &
            " and " & tabla & ".IdServicioAbonado" & " = " & _numeroBono

        Dim dtrFormaPago As DataTableReader = _database.ConsultaBD_DataTableReader(sql)

        ' Only the first row is used. A group with several blocks returns one row per service.
        ' With no row, every label keeps its previous text.
        If dtrFormaPago.Read Then
            lblServicio.Tag = dtrFormaPago("IdServicio")
            lblServicio.Text = (dtrFormaPago("Nombre"))
            lblNumSesiones.Text = (dtrFormaPago("Nombre"))
            lblCliente.Tag = dtrFormaPago("IdPersona")
            lblCliente.Text = dtrFormaPago("Nombre")
            ' Shows -1 when the voucher has never been used (see CountUsedSessions).
            lblSesionesUtil.Text = CountUsedSessions(_numeroBono)
            ' _decimales is the number of decimal places. There is no leading zero, no parentheses
            ' and no grouping, so 1234.5 with 2 shows "1234.50".
            lblPrecio.Text = FormatNumber(dtrFormaPago("PrecioBono"), _decimales, TriState.False, TriState.False, TriState.False)
            txtPrecio.Text = FormatNumber(dtrFormaPago("PrecioBono"), _decimales, TriState.False, TriState.False, TriState.False)
            _invoiceNumber = CLng(dtrFormaPago("NumFactura"))
            ' An invoice with outstanding debt shows the debt frame, freezes the price and hides
            ' accept, so the refund cannot start.
            If _sale.FacturaTieneDeuda(_database, CLng(dtrFormaPago("NumFactura"))) Then
                frBonoDeuda.BackColor = _colorTheme.ObtenercolorNieto
                frBonoDeuda.Visible = True
                txtPrecio.ReadOnly = True
                cmdAceptar.Visible = False
            End If
            ' The suffix is appended to the current title rather than replacing it.
            lblTitulo.Text = lblTitulo.Text & " Bono Nº " & _numeroBono
            lblTitulo.Tag = _numeroBono
        End If

    End Sub

    Private Function CountUsedSessions(numeroBono As Long) As Integer

        Dim sesionesUtilizadas As Integer = -1
        ' Because of GROUP BY, a voucher with no usage rows returns no row at all. The result then
        ' stays -1 instead of 0.
        Dim sql As String = "select count(*) as vecesUtilizado from fac_usoBonos ub where ub.Idbono=" & numeroBono & " group by ub.Idbono"

        Dim dbConsultaStock As DataTableReader = _database.ConsultaBD_DataTableReader(sql)
        If dbConsultaStock.Read Then
            sesionesUtilizadas = dbConsultaStock("vecesUtilizado")
        End If
        Return sesionesUtilizadas

    End Function

    Private Sub HandleFieldEnter(sender As Object, e As EventArgs) Handles txtPrecio.GotFocus

        ' The focused box is kept in _inputText as the current input target.
        _inputText = CType(sender, TextBox)
        _inputText.BackColor = _colorTheme.ObtenerColor_Foco
        _inputText.SelectAll()
        'Comprobación para marcar el cajon en el frame
        If _inputText.Name = "txtPrecio" Or _inputText.Name = "cmdAceptar" Then
            ' A read-only price means the voucher has debt, so focusing it flashes the debt frame
            ' and starts tmrResalto.
            If txtPrecio.ReadOnly = True Then
                frBonoDeuda.BackColor = _colorTheme.ObtenerColor_Resalto
                tmrResalto.Enabled = True
            End If

        End If
    End Sub

    Private Sub FilterNumericKey(sender As Object, e As KeyPressEventArgs) Handles txtPrecio.KeyPress
        Dim comprobaciones As New Utilidades.Comprobaciones
        ' The typed key is replaced by whatever textoNumerico returns for it. It gets the same
        ' _decimales used to format the price.
        e.KeyChar = comprobaciones.textoNumerico(e.KeyChar, sender, _decimales)
    End Sub

    Private Sub ResetTextBoxColor(sender As Object, e As EventArgs) Handles txtPrecio.LostFocus

        Dim caja As TextBox = CType(sender, TextBox)
        ' Restores the normal text box colour that was set on focus.
        caja.BackColor = _colorTheme.ObtenercolorTextBox

    End Sub

    Private Sub OnKeyboardRequest(sender As Object, e As EventArgs) Handles Button12.Click, Button9.Click, Button10.Click, Button11.Click, Button6.Click, Button7.Click, Button8.Click, Button5.Click, Button4.Click, Button3.Click, Button1.Click, Button2.Click
        ' All twelve on-screen buttons pass the clicked button itself to EscribirTeclado.
        EscribirTeclado(sender)
    End Sub

    Private Sub LoadEmployeePanels()

        Dim i = 0
        Dim listPanel As New List(Of Object)
        ' Active employees are those with Empleado true, Autonomo false and no fecha_baja. A null
        ' Num_Empleado becomes 0, and a null surname leaves a trailing space in the display name.
        Dim dbConsultaEmpleados As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT *, Nombre + ' ' + isnull(Apellidos, '') as Nombre_y_Apellidos,
                        isnull(Num_Empleado,0) as Num_Empleado From Fac_Personas WHERE Empleado='True' and Autonomo='False' and fecha_baja is null")

        While dbConsultaEmpleados.Read
            objPanel_Empleado = New ObjetoPanel

            ' A photo is loaded only when the column is non-null, non-empty and the file exists
            ' under the Fotos folder next to the executable.
            If IsDBNull(dbConsultaEmpleados.Item("Ruta_Foto_P")) = False Then
                If dbConsultaEmpleados.Item("Ruta_Foto_P").ToString.Length > 0 Then
                    If File.Exists(Application.StartupPath & "\Fotos\" & dbConsultaEmpleados.Item("Ruta_Foto_P")) Then
                        objPanel_Empleado.ImagenPictureBox = Image.FromFile(Application.StartupPath & "\Fotos\" & dbConsultaEmpleados.Item("Ruta_Foto_P"))
                    End If
                End If
            End If

            Dim oBono As BonoDetails

            ' A stored colour longer than three characters is read as an ARGB integer with alpha
            ' forced to 255. For example, "16711680" gives opaque red. Null or short values fall
            ' back to the theme button colour.
            If dbConsultaEmpleados.Item("Color_Menu_T").ToString.Length > 3 Then
                objPanel_Empleado.ColorBoton = Color.FromArgb(255, Color.FromArgb(CInt(dbConsultaEmpleados.Item("Color_Menu_T"))))
            Else
                objPanel_Empleado.ColorBoton = _colorTheme.ObtenercolorFondoBoton
            End If

            objPanel_Empleado.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objPanel_Empleado.ColorLetraLabel = lblTitulo.ForeColor
            objPanel_Empleado.ModoTamañoImagenPictureBox = PictureBoxSizeMode.StretchImage
            objPanel_Empleado.FuenteTextoBoton = New Font("Microsoft Sans Serif", 16, FontStyle.Bold)
            objPanel_Empleado.TextoLabel = dbConsultaEmpleados.Item("Num_Empleado") & " - " & dbConsultaEmpleados.Item("Nombre_y_Apellidos")
            objPanel_Empleado.Anchor = AnchorStyles.Top

            ' Every column is passed as a string, so null database values arrive as empty strings.
            oBono = New BonoDetails(dbConsultaEmpleados.Item("IdPersona").ToString, dbConsultaEmpleados.Item("Num_Empleado").ToString,
                                    dbConsultaEmpleados.Item("Nombre_y_Apellidos").ToString, dbConsultaEmpleados.Item("Ruta_Foto_P").ToString,
                                    dbConsultaEmpleados.Item("Color_Menu_T").ToString, dbConsultaEmpleados.Item("Ruta_Foto_m").ToString,
                                    dbConsultaEmpleados.Item("Categoria").ToString)
            objPanel_Empleado.Valor = oBono

            ' Every panel routes its click to OnEmployeePanelClick, which reads the BonoDetails
            ' back from Valor.
            AddHandler objPanel_Empleado.ClickBoton, AddressOf OnEmployeePanelClick
            listPanel.Add(objPanel_Empleado)
            i = i + 1
        End While

        ' The whole list is handed to the panel in one call after the reader is exhausted.
        panelEmpleados.MostrarLista(listPanel)

    End Sub

    Private Function GetZoomButtonColor(contador As Object) As System.Drawing.Color
        ' Counters 0 to 3 map to the zoom frames in reverse order. Any other value returns the
        ' default Color, Color.Empty.
        Select Case contador

            Case 0
                GetZoomButtonColor = fr_Zoom4.BackColor

            Case 1
                GetZoomButtonColor = fr_Zoom3.BackColor

            Case 2
                GetZoomButtonColor = fr_Zoom2.BackColor

            Case 3
                GetZoomButtonColor = fr_Zoom1.BackColor

        End Select
    End Function

    Private Sub OnEmployeePanelClick(s As Object, obPanel As ObjetoPanel)
        Dim objPanel = New ObjetoPanel
        objPanel = obPanel
        Dim obBono As BonoDetails
        obBono = objPanel.Valor
        ' The selected employee's Code goes into _codigoEmpleado before ProcessRefund runs. The panel is
        ' hidden only afterwards.
        _codigoEmpleado = CLng(obBono.Code)
        ' _clientName2 is built as "name - category" from the selected employee.
        _clientName2 = obBono.DisplayName & " - " & obBono.Category
        ProcessRefund()
        frEmpleados.Visible = False

    End Sub

    Public Function ExisteNumfacturaElectronica(ByVal num As String, ByVal esBoleta As Boolean) As Boolean

        ExisteNumfacturaElectronica = False
        ' The table name ends in 1 for a boleta and 0 otherwise. Single quotes in num are doubled
        ' before it is placed in the literal.
        Dim sqlConsulta As String = "select estado from dbo.factura_electronica_TPV" & IIf(esBoleta, 1, 0) & " where numeroFactura='" & Replace(num, "'", "''") & "'"
        Dim DbConsulta As DataTableReader = _database.ConsultaBD_DataTableReader(sqlConsulta)

        ' Any matching row counts as existing, whatever its estado value.
        If DbConsulta.Read Then
            ExisteNumfacturaElectronica = True
        End If
        DbConsulta.Close()

    End Function
End Class
