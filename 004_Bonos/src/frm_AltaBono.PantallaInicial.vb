Imports Utilidades
Imports App

Partial Public Class frm_AltaBono
    Inherits System.Windows.Forms.Form

    Public Sub PantallaInicial()
        '__________________________________________________________________________________
        'Propósito:     Procedimiento general de PantallaInicial.
        '__________________________________________________________________________________

        Me._buttonBorderColor = _buttonColors.ObtenerColor_MarcoBoton

        'Cargar datos iniciales
        Call CargarDatosIniciales()

        'Situar los paneles
        Call LayoutPanels()

        'Cargar datos de migración
        Call CargarDatosMigracion()

        'Cargar los paneles de secciones
        Call LoadSectionPanels()

        'Cargar los paneles de servicios
        Call LoadServicePanels(Color.White)

        'Cargar los bonos
        Call RefreshBonos()

        Call AppServices.AjustarBotonesOscuros(Frame4)

    End Sub


    'Funcion que estable el valor en el control de 
    'TBenviar con la configuracion existente en la bbdd
    Public Sub CargarDatosIniciales()
        Dim dt As DataTableReader = _database.ConsultaBD_DataTableReader(Comunes.sqlDatosDefecto(Comunes.DD_TBEnviar))
        If dt.Read Then
            ' IIf evaluates both branches, so the field is read even when it is DBNull; DBNull
            ' falls back to the default value. With no row, the current value is kept.
            Me._selectedIndex = IIf(IsDBNull(dt(Comunes.sqlDatosDefecto_campoValor)), Comunes.DD_TBEnviarValorDefecto, dt(Comunes.sqlDatosDefecto_campoValor))
        End If
    End Sub

    Private Sub ShowHelp(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click, cmdAyudaHtml.Click
        'Responde al evento clic del botón Ayuda'.
        Dim strArchivo As String = ""
        Dim formulario As String
        If AppServices._Idioma = IDIOMA_CASTELLANO Then
            strArchivo = NOMBRE_ARCHIVO_AYUDA_CASTELLANO
        End If
        ' The help page name is the lowercase title with the separator removed; strArchivo stays
        ' empty for any language other than Castilian.
        formulario = LCase(Replace(Me.lblTitulo.Text, SEPARADOR_TITULO_FORMULARIO, ""))
        Call AppServices.FormLayout.AbrirAyuda(strArchivo, Application.StartupPath & RUTA_AYUDA & formulario & RUTA_AYUDA_WEB)
    End Sub

    Private Sub Bandera_Click(sender As Object, e As EventArgs) Handles Bandera.Click
        Dim ConfReg As New ConfRegional.frm_Principal(AppServices.G_Key, AppServices.G_NombreEmpresaTpv, AppServices.user, AppServices.FormLayout, AppServices.nombreUsuario)
        ConfReg.Show()

    End Sub

    Private Sub ClearCustomerName()
        txtnombre.Text = ""
    End Sub

    Private Sub ApplyFocusColor(sender As Object, e As EventArgs) Handles txtnombre.GotFocus
        'Ataca al evento GotFocus del control'.
        sender.BackColor = _buttonColors.ObtenerColor_Foco
    End Sub

    Private Sub ApplyTextBoxColor(sender As Object, e As EventArgs) Handles txtnombre.LostFocus
        'Ataca al evento LostFocus del control'.
        sender.BackColor = _buttonColors.ObtenercolorTextBox
    End Sub

    'Funcion para borrar el bono
    Private Sub DeleteSelectedBono(sender As Object, e As EventArgs) Handles cmdEliminar.Click

        ' The bono to delete is the voucher number of the row holding the current cell; the list is reloaded
        ' when the dialog returns Yes, which it does once the cancellation ran.
        Dim frmElimBono As New frm_EliminacionBono(Me._bonoType, Me.gridBonos.Rows(Me.gridBonos.CurrentCell.RowIndex).Cells(BON_NUMERO_BONO).Value)
        Dim oResult As DialogResult

        oResult = frmElimBono.ShowDialog
        If oResult = Windows.Forms.DialogResult.Yes Then
            'Refrescar...
            Me.RefreshBonos()
        End If
    End Sub

    Private Sub ShowTouchView(sender As Object, e As EventArgs) Handles btnTactil.Click

        ' 1 and 0 convert to True and False. The highlight is moved to the button of the visible
        ' view.
        Me.frTactil.Visible = 1
        Me.frLista.Visible = 0

        btnTactil.BackColor = _buttonColors.ObtenerColor_Resalto
        btnLista.BackColor = cmd_Salir.BackColor
    End Sub

    Private Sub ShowListView(sender As Object, e As EventArgs) Handles btnLista.Click
        Me.frTactil.Visible = 0
        Me.frLista.Visible = 1

        btnTactil.BackColor = cmd_Salir.BackColor
        btnLista.BackColor = _buttonColors.ObtenerColor_Resalto
    End Sub


    'Buscardor de cliente
    Private Sub SearchCustomer(sender As Object, e As EventArgs) Handles cmdBuscarClientes.Click

        Dim oBuscar As New Buscar.Clientes
        Dim valor As String

        valor = oBuscar.Buscar(AppServices.G_Key)

        ' COD_NUEVOCLIENTE opens customer creation; COD_BUSQUEDAS_AVAZADAS makes the search do
        ' nothing.
        If valor = COD_NUEVOCLIENTE Then
            'Se selecciono crear un nuevo cliente
            NuevoCliente()
        ElseIf valor <> COD_BUSQUEDAS_AVAZADAS Then
            'Formatear la informacion seleccionada
            Dim valorSplit As String = Split(valor, CONCATENACION_TEXT, -1)(3)      'Variable para recoger el codigo del cliente
            Dim nombreSplit As String = Split(valor, CONCATENACION_TEXT, -1)(1)     'variable para recoger el nombre del cliente

            If AppServices._ACTIVAR_FACTURACION = True Then
                ' The dialog is placed 24 px below ChildFrame's top and leaves frServicios' width
                ' uncovered, e.g. a 1000 px ChildFrame with a 300 px frServicios gives a 700 px
                ' wide dialog.
                Dim p As New Point(Me.ChildFrame.Left, Me.ChildFrame.Top + 24)
                Dim s As New Size(Me.ChildFrame.Width - Me.frServicios.Width, Me.ChildFrame.Height)
                Dim c As New FacturacionElectronicaPV.ConexionNet(Me._database._conexion)
                Dim sql As String = ""

                Dim cif As String = ""
                Dim dp As String = ""
                Dim mun As String = ""
                Dim prov As String = ""
                sql = FacturacionElectronicaPV.FuncionesComunes.ObtenerDatosTicketBaiClienteXCodigo(c, valorSplit, cif, dp, mun, prov)

                Dim FIncompleta As Boolean = True

                If sql.Length > 0 _
                    And dp.Length > 0 _
                    And mun.Length > 0 _
                    And prov.Length > 0 Then

                    'El cliente que ha elegido existe ya que tiene datos fiscales en la bbdd'
                    _codigoSeleccionado = valorSplit
                    ' Tag keeps the code, while Text shows the name read back for that code rather
                    ' than the one in the search result.
                    txtnombre.Text = obtenernombreCliente(CLng(valorSplit))
                    txtnombre.Tag = valorSplit
                Else
                    'Si no tiene todos los datos obligatorios para facturar mostramos el formulario para completarlo'.
                    Dim frmAviso As New FacturacionElectronicaPV.frmAvisoClienteIncompleto(AppServices.G_Key, AppServices.G_NombreEmpresaTpv, AppServices.user, AppServices.nombreUsuario, p, s, valorSplit)
                    Dim resulFIncompleta As DialogResult = frmAviso.ShowDialog
                    ' On cancel the previous customer stays selected and nothing changes.
                    If resulFIncompleta = Windows.Forms.DialogResult.OK Then
                        _codigoSeleccionado = valorSplit
                        txtnombre.Text = obtenernombreCliente(CLng(valorSplit))
                        txtnombre.Tag = valorSplit
                    End If
                End If

            Else
                'Cargar los datos del cliente seleccionado
                txtnombre.Text = obtenernombreCliente(CLng(valorSplit))
                txtnombre.Tag = valorSplit

            End If

        End If

    End Sub

    'Buscador de servicios
    Private Sub SearchService(sender As Object, e As EventArgs) Handles cmdBuscarServicios.Click

        Dim oBuscar As New Buscar.Servicios
        Dim valor As String

        valor = oBuscar.Buscar(AppServices.G_Key)

        ' A new customer is created here instead of a service being chosen, and the sale opens
        ' only if NuevoCliente left a code in _codigoSeleccionado.
        If valor = COD_NUEVOCLIENTE Then
            'Se selecciono crear un nuevo cliente'
            NuevoCliente()
            If _codigoSeleccionado > 0 Then
                Dim frmVenderBono As New Bonos.frm_VenderBono(Me._bonoType, _codigoSeleccionado, txtnombre.Tag, txtnombre.Text)
                Dim result As DialogResult = frmVenderBono.ShowDialog()
                If result = Windows.Forms.DialogResult.OK Then
                    'Refrescar el formulario'
                    If AppServices._ACTIVAR_FACTURACION = True Then
                        ' Shown only after a successful sale with invoicing on; nothing on this
                        ' screen hides it again.
                        lblTBEnviado.Visible = True
                    End If

                    Me.RefreshBonos()
                End If
            End If

        ElseIf valor <> COD_BUSQUEDAS_AVAZADAS Then
            'Formatear la informacion seleccionada
            Dim valorSplit As String = Split(valor, CONCATENACION_TEXT, -1)(3)      'Variable para recoger el codigo del cliente
            Dim nombreSplit As String = Split(valor, CONCATENACION_TEXT, -1)(1)    'Variable para recoger el nombre del cliente
            ' With invoicing on, this is reset and becomes True only once the customer's fiscal
            ' data are complete or have been completed in the dialog.
            Dim continuar As Boolean = True

            If AppServices._ACTIVAR_FACTURACION = True Then
                continuar = False

                Dim p As New Point(Me.ChildFrame.Left, Me.ChildFrame.Top + 24)
                Dim s As New Size(Me.ChildFrame.Width - Me.frServicios.Width, Me.ChildFrame.Height)
                Dim c As New FacturacionElectronicaPV.ConexionNet(Me._database._conexion)
                Dim sql As String = ""

                Dim cif As String = ""
                Dim dp As String = ""
                Dim mun As String = ""
                Dim prov As String = ""
                sql = FacturacionElectronicaPV.FuncionesComunes.ObtenerDatosTicketBaiClienteXCodigo(c, valorSplit, cif, dp, mun, prov)

                If sql.Length > 0 _
                    And dp.Length > 0 _
                    And mun.Length > 0 _
                    And prov.Length > 0 Then

                    'El cliente que ha elegido existe ya que tiene datos fiscales en la bbdd'
                    _codigoSeleccionado = valorSplit
                    txtnombre.Text = obtenernombreCliente(CLng(valorSplit))
                    txtnombre.Tag = valorSplit
                    continuar = True
                Else
                    'Si no tiene todos los datos obligatorios para facturar mostramos el formulario para completarlo'.
                    Dim frmAviso As New FacturacionElectronicaPV.frmAvisoClienteIncompleto(AppServices.G_Key, AppServices.G_NombreEmpresaTpv, AppServices.user, AppServices.nombreUsuario, p, s, valorSplit)
                    Dim resulFIncompleta As DialogResult = frmAviso.ShowDialog
                    If resulFIncompleta = Windows.Forms.DialogResult.OK Then
                        'Cargar los datos del cliente seleccionado
                        _codigoSeleccionado = valorSplit
                        txtnombre.Text = obtenernombreCliente(CLng(valorSplit))
                        txtnombre.Tag = valorSplit
                        continuar = True
                    End If
                End If
            End If

            'Abrir el formulario para la venta del bono'.
            If continuar = True Then
                ' txtnombre.Tag and Text are passed as they are, so when invoicing is off they
                ' hold whatever customer was selected before.
                Dim frmVenderBono As New Bonos.frm_VenderBono(Me._bonoType, valorSplit, txtnombre.Tag, txtnombre.Text)
                Dim result As DialogResult = frmVenderBono.ShowDialog()
                If result = Windows.Forms.DialogResult.OK Then
                    'Refrescar el formulario'
                    If AppServices._ACTIVAR_FACTURACION = True Then
                        lblTBEnviado.Visible = True
                    End If

                    Me.RefreshBonos()
                End If
            End If

        End If
    End Sub


    ''' <summary>
    ''' Sets _codigoSeleccionado to 0 first, so SearchService opens no sale when adding is cancelled or the
    ''' fiscal data are left incomplete. Without invoicing, only _codigoSeleccionado is set and txtnombre
    ''' keeps its old text and Tag.
    ''' </summary>
    Sub NuevoCliente()
        '__________________________________________________________________________________
        'Propósito:     Procedimiento para dar de alta un nuevo cliente'.
        '__________________________________________________________________________________

        _codigoSeleccionado = 0

        'Posicionamos el frm Alta clientes
        Dim p As New Point(Me.ChildFrame.Left, Me.ChildFrame.Top + 24)
        Dim s As New Size(Me.ChildFrame.Width - Me.frServicios.Width, Me.ChildFrame.Height)

        Dim frmAddCliente As New Clientes.frmAltaClientesCaja(AppServices.G_Key, AppServices.G_NombreEmpresaTpv, AppServices.user, AppServices.FormLayout, s, AppServices.nombreUsuario,
                                                                ClientesCaja, Parametros.Parametros.Parametros.valor_defecto, p)
        Dim result As DialogResult = frmAddCliente.ShowDialog

        If result = Windows.Forms.DialogResult.OK Then
            'Si el alta ha sido buena refrescamos la pantalla'
            If AppServices._ACTIVAR_FACTURACION = True Then
                'Si el modulo de facturacion electronica esta activo comprobamos que se hayan guardado todos los datos necesarios
                'para facturar el servicio

                'Comprobar que el cliente tenga todos los datos necesarios
                Dim c As New FacturacionElectronicaPV.ConexionNet(Me._database._conexion)
                Dim sql As String = ""
                Dim cif As String = ""
                Dim dp As String = ""
                Dim mun As String = ""
                Dim prov As String = ""
                sql = FacturacionElectronicaPV.FuncionesComunes.ObtenerDatosTicketBaiClienteXCodigo(c, frmAddCliente.Valor, cif, dp, mun, prov)

                Dim FIncompleta As Boolean = True

                If sql.Length > 0 _
                    And dp.Length > 0 _
                    And mun.Length > 0 _
                    And prov.Length > 0 Then

                    'El cliente que ha elegido existe ya que tiene datos fiscales en la bbdd'
                    _codigoSeleccionado = CInt(frmAddCliente.Valor)
                    ' _codigoSeleccionado is an Integer, so frmAddCliente.Valor must convert with CInt.
                    txtnombre.Text = obtenernombreCliente(_codigoSeleccionado)
                    txtnombre.Tag = _codigoSeleccionado
                Else
                    'Si no tiene todos los datos obligatorios para facturar mostramos el formulario para completarlo'.
                    Dim frmAviso = New FacturacionElectronicaPV.frmAvisoClienteIncompleto(AppServices.G_Key, AppServices.G_NombreEmpresaTpv, AppServices.user, AppServices.nombreUsuario, p, s, frmAddCliente.Valor)

                    Dim resulFIncompleta As DialogResult = frmAviso.ShowDialog

                    If resulFIncompleta = Windows.Forms.DialogResult.OK Then
                        _codigoSeleccionado = CInt(frmAddCliente.Valor)
                        txtnombre.Text = obtenernombreCliente(_codigoSeleccionado)
                        txtnombre.Tag = _codigoSeleccionado
                    End If
                End If
            Else
                'No hay Facturaciones electroncias, por tanto no importan los datos del cliente.
                _codigoSeleccionado = CInt(frmAddCliente.Valor)
            End If

        End If

    End Sub

    Private Sub LayoutPanels()
        '__________________________________________________________________________________
        'Propósito:     Procedimiento para situar y mostrar los paneles táctil y de lista'.
        '__________________________________________________________________________________

        'Frames
        frLista.Top = Me.cmdBuscarServicios.Top + Me.cmdBuscarServicios.Height
        frLista.Left = Me.btnTactil.Left
        ' Both panels share one location, so switching views swaps them in place.
        frTactil.Location = frLista.Location

        ' Sets the same visibility and highlights as ShowTouchView or ShowListView, according to
        ' _selectedIndex.
        If _selectedIndex = 1 Then 'Enviar a TB
            frTactil.Visible = 1
            frLista.Visible = 0
            btnTactil.BackColor = _buttonColors.ObtenerColor_Resalto
            btnLista.BackColor = cmd_Salir.BackColor
        Else
            frTactil.Visible = 0
            frLista.Visible = 1
            btnTactil.BackColor = cmd_Salir.BackColor
            btnLista.BackColor = _buttonColors.ObtenerColor_Resalto
        End If

    End Sub

End Class
