Partial Class frm_ProductoTexGenerico
    Inherits System.Windows.Forms.Form

    ' El diseño original no está en el repositorio: los controles se crean con su nombre y se colocan en orden.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.fr_cabecera = New Panel With {.Name = "fr_cabecera"}
        Me.fr_NuevoCodigo = New Panel With {.Name = "fr_NuevoCodigo"}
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
        Me.cmdBuscar = New Button With {.Name = "cmdBuscar"}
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
        Me.frHijo = New Panel With {.Name = "frHijo"}
        Me.chMostrarEnCaja = New CheckBox With {.Name = "chMostrarEnCaja"}
        Me.Panel3 = New Panel With {.Name = "Panel3"}
        Me.lblEjemploColor = New Label With {.Name = "lblEjemploColor"}
        Me.picColor = New PictureBox With {.Name = "picColor"}
        Me.txtCI = New TextBox With {.Name = "txtCI"}
        Me.lblStockCI = New Label With {.Name = "lblStockCI"}
        Me.txtStockMinimo = New TextBox With {.Name = "txtStockMinimo"}
        Me.txtSalida = New TextBox With {.Name = "txtSalida"}
        Me.lblPorcentajeImpuesto2 = New Label With {.Name = "lblPorcentajeImpuesto2"}
        Me.txtSegundoImpuesto = New TextBox With {.Name = "txtSegundoImpuesto"}
        Me.lblImpuesto2 = New Label With {.Name = "lblImpuesto2"}
        Me.lblPorcentajeImpuesto = New Label With {.Name = "lblPorcentajeImpuesto"}
        Me.cbProveedor = New ComboBox With {.Name = "cbProveedor"}
        Me.cbSeccion = New ComboBox With {.Name = "cbSeccion"}
        Me.txtCodigoBarras = New TextBox With {.Name = "txtCodigoBarras"}
        Me.Label5 = New Label With {.Name = "Label5"}
        Me.txtStock = New TextBox With {.Name = "txtStock"}
        Me.lblStock = New Label With {.Name = "lblStock"}
        Me.lblStockMinimo = New Label With {.Name = "lblStockMinimo"}
        Me.lblSalida = New Label With {.Name = "lblSalida"}
        Me.txtEntrada = New TextBox With {.Name = "txtEntrada"}
        Me.lblEntrada = New Label With {.Name = "lblEntrada"}
        Me.txtmargen = New TextBox With {.Name = "txtmargen"}
        Me.lblMargen = New Label With {.Name = "lblMargen"}
        Me.txtCoste = New TextBox With {.Name = "txtCoste"}
        Me.lblCoste = New Label With {.Name = "lblCoste"}
        Me.txtImpuesto = New TextBox With {.Name = "txtImpuesto"}
        Me.lblImpuesto = New Label With {.Name = "lblImpuesto"}
        Me.txtPrecio = New TextBox With {.Name = "txtPrecio"}
        Me.lblPrecio = New Label With {.Name = "lblPrecio"}
        Me.Label10 = New Label With {.Name = "Label10"}
        Me.Label6 = New Label With {.Name = "Label6"}
        Me.Panel1 = New Panel With {.Name = "Panel1"}
        Me.lblFiltro = New Label With {.Name = "lblFiltro"}
        Me.panelSecciones = New PanelTactil.PanelTactil With {.Name = "panelSecciones"}
        Me.panelProveedores = New PanelTactil.PanelTactil With {.Name = "panelProveedores"}
        Me.Label1 = New Label With {.Name = "Label1"}
        Me.grid_Productos = New DataGridView With {.Name = "grid_Productos", .AllowUserToAddRows = False}
        Me.CodigoCliente = New DataGridViewTextBoxColumn With {.Name = "CodigoCliente", .HeaderText = "CodigoCliente", .DataPropertyName = "CodigoCliente"}
        Me.Nombre = New DataGridViewTextBoxColumn With {.Name = "Nombre", .HeaderText = "Nombre", .DataPropertyName = "Nombre"}
        Me.Precio = New DataGridViewTextBoxColumn With {.Name = "Precio", .HeaderText = "Precio", .DataPropertyName = "Precio"}
        Me.Label24 = New Label With {.Name = "Label24"}
        Me.Label3 = New Label With {.Name = "Label3"}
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
        Me.cbMarca = New ComboBox With {.Name = "cbMarca"}
        Me.Label18 = New Label With {.Name = "Label18"}
        Me.txtCodProveedor = New TextBox With {.Name = "txtCodProveedor"}
        Me.Label9 = New Label With {.Name = "Label9"}
        Me.picImagen = New PictureBox With {.Name = "picImagen"}
        Me.lblTituloTextil = New Label With {.Name = "lblTituloTextil"}
        Me.lblInfoEliminando = New Label With {.Name = "lblInfoEliminando"}
        Me.lblInfoModificando = New Label With {.Name = "lblInfoModificando"}
        Me.lblInfoAlta = New Label With {.Name = "lblInfoAlta"}
        Me.Label4 = New Label With {.Name = "Label4"}
        Me.cbTemporada = New ComboBox With {.Name = "cbTemporada"}
        Me.lblTemporada = New Label With {.Name = "lblTemporada"}
        Me.cmdQuitarImagen = New Button With {.Name = "cmdQuitarImagen"}
        Me.cmdImprimirEtiqueta = New Button With {.Name = "cmdImprimirEtiqueta"}
        Me.SuspendLayout()
        Me.grid_Codigos.Columns.AddRange(New DataGridViewColumn() {codbarras, fechacodbarras})
        Me.grid_Productos.Columns.AddRange(New DataGridViewColumn() {CodigoCliente, Nombre, Precio})
        ' Sin el diseño original: cada control en su casilla de una cuadrícula, las rejillas más grandes.
        Dim x = 0, y = 0, alto = 0
        For Each c As Control In New Control() {fr_cabecera, fr_NuevoCodigo, fr_NuevoCodigo_2, lblProducto, cmdCancelarCod, grid_Codigos, Label26, Label25, txtNuevoCodigo, Label23, Label16, Frame4, lbIdiomas, fr_Zoom4, fr_Zoom3, fr_Zoom2, fr_Zoom1, ImagenTitulo, fr_botones, fm_boton, cmdCancelar, cmdAceptar, lblMensajeEliminar, cmdNuevoCodigo, cmdEliminar, cmdBuscar, cmdNuevo, cmdRecuperar, cmdUltimo, cmdSiguiente, cmdAnterior, cmdPrimero, cmd_Ayuda, cmd_Salir, Bandera, lblTitulo, frHijo, chMostrarEnCaja, Panel3, lblEjemploColor, picColor, txtCI, lblStockCI, txtStockMinimo, txtSalida, lblPorcentajeImpuesto2, txtSegundoImpuesto, lblImpuesto2, lblPorcentajeImpuesto, cbProveedor, cbSeccion, txtCodigoBarras, Label5, txtStock, lblStock, lblStockMinimo, lblSalida, txtEntrada, lblEntrada, txtmargen, lblMargen, txtCoste, lblCoste, txtImpuesto, lblImpuesto, txtPrecio, lblPrecio, Label10, Label6, Panel1, lblFiltro, panelSecciones, panelProveedores, Label1, grid_Productos, Label24, Label3, txtnombre, Label2, txtcodigo, fr_SeparacionH1, lblCodigo, LblInfo_Zoom2, lblInfo_bandera, LblInfo_Zoom1, LblInfo_Zoom4, LblInfo_Zoom3, cbMarca, Label18, txtCodProveedor, Label9, picImagen, lblTituloTextil, lblInfoEliminando, lblInfoModificando, lblInfoAlta, Label4, cbTemporada, lblTemporada, cmdQuitarImagen, cmdImprimirEtiqueta}
            If TypeOf c Is DataGridView Then c.Size = New Size(400, 150)
            If x + c.Width > 1000 Then x = 0 : y += alto + 4 : alto = 0
            c.Location = New Point(x, y) : x += c.Width + 4 : alto = Math.Max(alto, c.Height)
            Me.Controls.Add(c)
        Next
        Me.AutoScroll = True
        Me.ClientSize = New Size(1024, 700)
        Me.Name = "frm_ProductoTexGenerico"
        Me.ResumeLayout(False)
    End Sub

End Class
