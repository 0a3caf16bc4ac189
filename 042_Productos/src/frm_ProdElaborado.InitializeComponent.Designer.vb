Partial Class frm_ProdElaborado
    Inherits System.Windows.Forms.Form

    ' El diseño original no está en el repositorio: los controles se crean con su nombre y se colocan en orden.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.fr_cabecera = New Panel With {.Name = "fr_cabecera"}
        Me.fr_NuevoCodigo_2 = New Panel With {.Name = "fr_NuevoCodigo_2"}
        Me.lblProducto = New Label With {.Name = "lblProducto"}
        Me.cmdCancelarCod = New Button With {.Name = "cmdCancelarCod"}
        Me.grid_Codigos = New DataGridView With {.Name = "grid_Codigos", .AllowUserToAddRows = False}
        Me.codbarras = New DataGridViewTextBoxColumn With {.Name = "codbarras", .HeaderText = "codbarras", .DataPropertyName = "codbarras"}
        Me.fechacodbarras = New DataGridViewTextBoxColumn With {.Name = "fechacodbarras", .HeaderText = "fechacodbarras", .DataPropertyName = "fechacodbarras"}
        Me.Label26 = New Label With {.Name = "Label26"}
        Me.Label25 = New Label With {.Name = "Label25"}
        Me.txtNuevoCodigo = New TextBox With {.Name = "txtNuevoCodigo"}
        Me.Label23 = New Label With {.Name = "Label23"}
        Me.Label16 = New Label With {.Name = "Label16"}
        Me.Frame4 = New Panel With {.Name = "Frame4"}
        Me.lbIdiomas = New ListBox With {.Name = "lbIdiomas"}
        Me.fr_Zoom4 = New Button With {.Name = "fr_Zoom4"}
        Me.fr_Zoom3 = New Button With {.Name = "fr_Zoom3"}
        Me.fr_Zoom2 = New Button With {.Name = "fr_Zoom2"}
        Me.fr_Zoom1 = New Button With {.Name = "fr_Zoom1"}
        Me.ImagenTitulo = New Button With {.Name = "ImagenTitulo"}
        Me.fr_botones = New Panel With {.Name = "fr_botones"}
        Me.fm_boton = New Panel With {.Name = "fm_boton"}
        Me.cmdCancelar = New Button With {.Name = "cmdCancelar"}
        Me.cmdAceptar = New Button With {.Name = "cmdAceptar"}
        Me.lblMensajeEliminar = New Label With {.Name = "lblMensajeEliminar"}
        Me.cmdNuevoCodigo = New Button With {.Name = "cmdNuevoCodigo"}
        Me.cmdEliminar = New Button With {.Name = "cmdEliminar"}
        Me.cmdNuevo = New Button With {.Name = "cmdNuevo"}
        Me.cmdRecuperar = New Button With {.Name = "cmdRecuperar"}
        Me.cmdUltimo = New Button With {.Name = "cmdUltimo"}
        Me.cmdSiguiente = New Button With {.Name = "cmdSiguiente"}
        Me.cmdAnterior = New Button With {.Name = "cmdAnterior"}
        Me.cmdPrimero = New Button With {.Name = "cmdPrimero"}
        Me.cmd_Ayuda = New Button With {.Name = "cmd_Ayuda"}
        Me.cmd_Salir = New Button With {.Name = "cmd_Salir"}
        Me.Bandera = New PictureBox With {.Name = "Bandera"}
        Me.lblTitulo = New Label With {.Name = "lblTitulo"}
        Me.ChildPanel = New Panel With {.Name = "ChildPanel"}
        Me.cmbUnidad = New ComboBox With {.Name = "cmbUnidad"}
        Me.cmbUnidad.Items.Add("pieza")
        Me.Label29 = New Label With {.Name = "Label29"}
        Me.frCaracteristicas = New Panel With {.Name = "frCaracteristicas"}
        Me.Label17 = New Label With {.Name = "Label17"}
        Me.Label19 = New Label With {.Name = "Label19"}
        Me.Label21 = New Label With {.Name = "Label21"}
        Me.Label20 = New Label With {.Name = "Label20"}
        Me.txtStockMinimo = New TextBox With {.Name = "txtStockMinimo"}
        Me.txtCI = New TextBox With {.Name = "txtCI"}
        Me.Label15 = New Label With {.Name = "Label15"}
        Me.frPrecio = New Panel With {.Name = "frPrecio"}
        Me.Label7 = New Label With {.Name = "Label7"}
        Me.txtSegundoImpuesto = New TextBox With {.Name = "txtSegundoImpuesto"}
        Me.Label8 = New Label With {.Name = "Label8"}
        Me.Label4 = New Label With {.Name = "Label4"}
        Me.txtImpuesto = New TextBox With {.Name = "txtImpuesto"}
        Me.Label11 = New Label With {.Name = "Label11"}
        Me.txtPrecio = New TextBox With {.Name = "txtPrecio"}
        Me.Label12 = New Label With {.Name = "Label12"}
        Me.txtCoste = New TextBox With {.Name = "txtCoste"}
        Me.Label14 = New Label With {.Name = "Label14"}
        Me.txtmargen = New TextBox With {.Name = "txtmargen"}
        Me.Label13 = New Label With {.Name = "Label13"}
        Me.chMostrarEnCaja = New CheckBox With {.Name = "chMostrarEnCaja"}
        Me.Panel5 = New Panel With {.Name = "Panel5"}
        Me.optPeso = New RadioButton With {.Name = "optPeso"}
        Me.optUnidades = New RadioButton With {.Name = "optUnidades"}
        Me.Label22 = New Label With {.Name = "Label22"}
        Me.Panel4 = New Panel With {.Name = "Panel4"}
        Me.lblPos = New Label With {.Name = "lblPos"}
        Me.bt_botonSig = New Button With {.Name = "bt_botonSig"}
        Me.bt_botonAnt = New Button With {.Name = "bt_botonAnt"}
        Me.Label18 = New Label With {.Name = "Label18"}
        Me.Panel3 = New Panel With {.Name = "Panel3"}
        Me.lblEjemploColor = New Label With {.Name = "lblEjemploColor"}
        Me.picImagen = New PictureBox With {.Name = "picImagen"}
        Me.cbSeccion = New ComboBox With {.Name = "cbSeccion"}
        Me.txtCodigoBarras = New TextBox With {.Name = "txtCodigoBarras"}
        Me.Label5 = New Label With {.Name = "Label5"}
        Me.Label6 = New Label With {.Name = "Label6"}
        Me.frGrids = New Panel With {.Name = "frGrids"}
        Me.frCantidad = New Panel With {.Name = "frCantidad"}
        Me.cmdAceptarCantidad = New Button With {.Name = "cmdAceptarCantidad"}
        Me.txtCantidad = New TextBox With {.Name = "txtCantidad"}
        Me.Label10 = New Label With {.Name = "Label10"}
        Me.lblUnidades = New Label With {.Name = "lblUnidades"}
        Me.Label9 = New Label With {.Name = "Label9"}
        Me.Label3 = New Label With {.Name = "Label3"}
        Me.Label1 = New Label With {.Name = "Label1"}
        Me.Button1 = New Button With {.Name = "Button1"}
        Me.gridIngredientes = New DataGridView With {.Name = "gridIngredientes", .AllowUserToAddRows = False}
        Me.grid_Productos = New DataGridView With {.Name = "grid_Productos", .AllowUserToAddRows = False}
        Me.CodigoCliente = New DataGridViewTextBoxColumn With {.Name = "CodigoCliente", .HeaderText = "CodigoCliente", .DataPropertyName = "CodigoCliente"}
        Me.Nombre = New DataGridViewTextBoxColumn With {.Name = "Nombre", .HeaderText = "Nombre", .DataPropertyName = "Nombre"}
        Me.Precio = New DataGridViewTextBoxColumn With {.Name = "Precio", .HeaderText = "Precio", .DataPropertyName = "Precio"}
        Me.Label24 = New Label With {.Name = "Label24"}
        Me.txtnombre = New TextBox With {.Name = "txtnombre"}
        Me.Label2 = New Label With {.Name = "Label2"}
        Me.txtcodigo = New TextBox With {.Name = "txtcodigo"}
        Me.fr_SeparacionH1 = New Panel With {.Name = "fr_SeparacionH1"}
        Me.lblCodigo = New Label With {.Name = "lblCodigo"}
        Me.LblInfo_Zoom2 = New Label With {.Name = "LblInfo_Zoom2"}
        Me.lblInfo_bandera = New Label With {.Name = "lblInfo_bandera"}
        Me.LblInfo_Zoom1 = New Label With {.Name = "LblInfo_Zoom1"}
        Me.LblInfo_Zoom4 = New Label With {.Name = "LblInfo_Zoom4"}
        Me.LblInfo_Zoom3 = New Label With {.Name = "LblInfo_Zoom3"}
        Me.Panel8 = New Panel With {.Name = "Panel8"}
        Me.Label30 = New Label With {.Name = "Label30"}
        Me.gridIngDisponibles = New DataGridView With {.Name = "gridIngDisponibles", .AllowUserToAddRows = False}
        Me.lblTitIngDisponibles = New Label With {.Name = "lblTitIngDisponibles"}
        Me.codclienteIngrediente = New DataGridViewTextBoxColumn With {.Name = "codclienteIngrediente", .HeaderText = "codclienteIngrediente", .DataPropertyName = "codclienteIngrediente"}
        Me.nombreIngrediente = New DataGridViewTextBoxColumn With {.Name = "nombreIngrediente", .HeaderText = "nombreIngrediente", .DataPropertyName = "nombreIngrediente"}
        Me.codingrediente = New DataGridViewTextBoxColumn With {.Name = "codingrediente", .HeaderText = "codingrediente", .DataPropertyName = "codingrediente"}
        Me.unidadmedida = New DataGridViewTextBoxColumn With {.Name = "unidadmedida", .HeaderText = "unidadmedida", .DataPropertyName = "unidadmedida"}
        Me.frIngredientes = New Panel With {.Name = "frIngredientes"}
        Me.Label31 = New Label With {.Name = "Label31"}
        Me.codclienteIng = New DataGridViewTextBoxColumn With {.Name = "codclienteIng", .HeaderText = "codclienteIng", .DataPropertyName = "codclienteIng"}
        Me.NombreIng = New DataGridViewTextBoxColumn With {.Name = "NombreIng", .HeaderText = "NombreIng", .DataPropertyName = "NombreIng"}
        Me.CantidadIng = New DataGridViewTextBoxColumn With {.Name = "CantidadIng", .HeaderText = "CantidadIng", .DataPropertyName = "CantidadIng"}
        Me.codigoIngrediente = New DataGridViewTextBoxColumn With {.Name = "codigoIngrediente", .HeaderText = "codigoIngrediente", .DataPropertyName = "codigoIngrediente"}
        Me.Label27 = New Label With {.Name = "Label27"}
        Me.txtStock = New Label With {.Name = "txtStock"}
        Me.txtSalida = New Label With {.Name = "txtSalida"}
        Me.txtEntrada = New Label With {.Name = "txtEntrada"}
        Me.Label32 = New Label With {.Name = "Label32"}
        Me.Label33 = New Label With {.Name = "Label33"}
        Me.Label35 = New Label With {.Name = "Label35"}
        Me.Label34 = New Label With {.Name = "Label34"}
        Me.Label28 = New Label With {.Name = "Label28"}
        Me.txtBuscaNombre = New TextBox With {.Name = "txtBuscaNombre"}
        Me.Label36 = New Label With {.Name = "Label36"}
        Me.txtBuscaCod = New TextBox With {.Name = "txtBuscaCod"}
        Me.Label37 = New Label With {.Name = "Label37"}
        Me.SuspendLayout()
        Me.grid_Codigos.Columns.AddRange(New DataGridViewColumn() {codbarras, fechacodbarras})
        Me.grid_Productos.Columns.AddRange(New DataGridViewColumn() {CodigoCliente, Nombre, Precio})
        Me.gridIngDisponibles.Columns.AddRange(New DataGridViewColumn() {codclienteIngrediente, nombreIngrediente, codingrediente, unidadmedida, codclienteIng, NombreIng, CantidadIng, codigoIngrediente})
        ' Sin el diseño original: cada control en su casilla de una cuadrícula, las rejillas más grandes.
        Dim x = 0, y = 0, alto = 0
        For Each c As Control In New Control() {fr_cabecera, fr_NuevoCodigo_2, lblProducto, cmdCancelarCod, grid_Codigos, Label26, Label25, txtNuevoCodigo, Label23, Label16, Frame4, lbIdiomas, fr_Zoom4, fr_Zoom3, fr_Zoom2, fr_Zoom1, ImagenTitulo, fr_botones, fm_boton, cmdCancelar, cmdAceptar, lblMensajeEliminar, cmdNuevoCodigo, cmdEliminar, cmdNuevo, cmdRecuperar, cmdUltimo, cmdSiguiente, cmdAnterior, cmdPrimero, cmd_Ayuda, cmd_Salir, Bandera, lblTitulo, ChildPanel, cmbUnidad, Label29, frCaracteristicas, Label17, Label19, Label21, Label20, txtStockMinimo, txtCI, Label15, frPrecio, Label7, txtSegundoImpuesto, Label8, Label4, txtImpuesto, Label11, txtPrecio, Label12, txtCoste, Label14, txtmargen, Label13, chMostrarEnCaja, Panel5, optPeso, optUnidades, Label22, Panel4, lblPos, bt_botonSig, bt_botonAnt, Label18, Panel3, lblEjemploColor, picImagen, cbSeccion, txtCodigoBarras, Label5, Label6, frGrids, frCantidad, cmdAceptarCantidad, txtCantidad, Label10, lblUnidades, Label9, Label3, Label1, Button1, gridIngredientes, grid_Productos, Label24, txtnombre, Label2, txtcodigo, fr_SeparacionH1, lblCodigo, LblInfo_Zoom2, lblInfo_bandera, LblInfo_Zoom1, LblInfo_Zoom4, LblInfo_Zoom3, Panel8, Label30, gridIngDisponibles, lblTitIngDisponibles, frIngredientes, Label31, Label27, txtStock, txtSalida, txtEntrada, Label32, Label33, Label35, Label34, Label28, txtBuscaNombre, Label36, txtBuscaCod, Label37}
            If TypeOf c Is DataGridView Then c.Size = New Size(400, 150)
            If x + c.Width > 1000 Then x = 0 : y += alto + 4 : alto = 0
            c.Location = New Point(x, y) : x += c.Width + 4 : alto = Math.Max(alto, c.Height)
            Me.Controls.Add(c)
        Next
        Me.AutoScroll = True
        Me.ClientSize = New Size(1024, 700)
        Me.Name = "frm_ProdElaborado"
        Me.ResumeLayout(False)
    End Sub

End Class
