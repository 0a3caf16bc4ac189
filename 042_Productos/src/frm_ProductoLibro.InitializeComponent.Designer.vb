Partial Class frm_ProductoLibro
    Inherits System.Windows.Forms.Form

    ' El diseño original no está en el repositorio: los controles se crean con su nombre y se colocan en orden.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.cmdUltimo = New Button With {.Name = "cmdUltimo"}
        Me.cmdAnterior = New Button With {.Name = "cmdAnterior"}
        Me.cmdPrimero = New Button With {.Name = "cmdPrimero"}
        Me.cmd_Ayuda = New Button With {.Name = "cmd_Ayuda"}
        Me.cmd_Salir = New Button With {.Name = "cmd_Salir"}
        Me.Bandera = New PictureBox With {.Name = "Bandera"}
        Me.lblTitulo = New Label With {.Name = "lblTitulo"}
        Me.frHijo = New Panel With {.Name = "frHijo"}
        Me.cbTemporada = New ComboBox With {.Name = "cbTemporada"}
        Me.lblTemporada = New Label With {.Name = "lblTemporada"}
        Me.txtPrecio = New TextBox With {.Name = "txtPrecio"}
        Me.lblPrecio = New Label With {.Name = "lblPrecio"}
        Me.lblImpuesto = New Label With {.Name = "lblImpuesto"}
        Me.txtImpuesto = New TextBox With {.Name = "txtImpuesto"}
        Me.lblCoste = New Label With {.Name = "lblCoste"}
        Me.txtCoste = New TextBox With {.Name = "txtCoste"}
        Me.lblMargen = New Label With {.Name = "lblMargen"}
        Me.txtmargen = New TextBox With {.Name = "txtmargen"}
        Me.lblEntrada = New Label With {.Name = "lblEntrada"}
        Me.txtEntrada = New TextBox With {.Name = "txtEntrada"}
        Me.lblSalida = New Label With {.Name = "lblSalida"}
        Me.txtCodProveedor = New TextBox With {.Name = "txtCodProveedor"}
        Me.lblStockMinimo = New Label With {.Name = "lblStockMinimo"}
        Me.Label9 = New Label With {.Name = "Label9"}
        Me.lblStock = New Label With {.Name = "lblStock"}
        Me.chMostrarEnCaja = New CheckBox With {.Name = "chMostrarEnCaja"}
        Me.txtCI = New TextBox With {.Name = "txtCI"}
        Me.Panel3 = New Panel With {.Name = "Panel3"}
        Me.picImagen = New PictureBox With {.Name = "picImagen"}
        Me.lblEjemploColor = New Label With {.Name = "lblEjemploColor"}
        Me.picColor = New PictureBox With {.Name = "picColor"}
        Me.txtStock = New TextBox With {.Name = "txtStock"}
        Me.cbProveedor = New ComboBox With {.Name = "cbProveedor"}
        Me.lblStockCI = New Label With {.Name = "lblStockCI"}
        Me.cbSeccion = New ComboBox With {.Name = "cbSeccion"}
        Me.lblPorcentajeImpuesto = New Label With {.Name = "lblPorcentajeImpuesto"}
        Me.txtCodigoBarras = New TextBox With {.Name = "txtCodigoBarras"}
        Me.txtStockMinimo = New TextBox With {.Name = "txtStockMinimo"}
        Me.Label5 = New Label With {.Name = "Label5"}
        Me.lblImpuesto2 = New Label With {.Name = "lblImpuesto2"}
        Me.Label10 = New Label With {.Name = "Label10"}
        Me.txtSalida = New TextBox With {.Name = "txtSalida"}
        Me.Label6 = New Label With {.Name = "Label6"}
        Me.txtSegundoImpuesto = New TextBox With {.Name = "txtSegundoImpuesto"}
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
        Me.lblPorcentajeImpuesto2 = New Label With {.Name = "lblPorcentajeImpuesto2"}
        Me.txtnombre = New TextBox With {.Name = "txtnombre"}
        Me.Label2 = New Label With {.Name = "Label2"}
        Me.txtcodigo = New TextBox With {.Name = "txtcodigo"}
        Me.fr_SeparacionH1 = New Panel With {.Name = "fr_SeparacionH1"}
        Me.lblCodigo = New Label With {.Name = "lblCodigo"}
        Me.LblInfo_Zoom4 = New Label With {.Name = "LblInfo_Zoom4"}
        Me.LblInfo_Zoom2 = New Label With {.Name = "LblInfo_Zoom2"}
        Me.lblInfo_bandera = New Label With {.Name = "lblInfo_bandera"}
        Me.LblInfo_Zoom1 = New Label With {.Name = "LblInfo_Zoom1"}
        Me.LblInfo_Zoom3 = New Label With {.Name = "LblInfo_Zoom3"}
        Me.cmdSiguiente = New Button With {.Name = "cmdSiguiente"}
        Me.Label26 = New Label With {.Name = "Label26"}
        Me.Label25 = New Label With {.Name = "Label25"}
        Me.txtNuevoCodigo = New TextBox With {.Name = "txtNuevoCodigo"}
        Me.Label23 = New Label With {.Name = "Label23"}
        Me.Label4 = New Label With {.Name = "Label4"}
        Me.lblProducto = New Label With {.Name = "lblProducto"}
        Me.cmdCancelarCod = New Button With {.Name = "cmdCancelarCod"}
        Me.grid_Codigos = New DataGridView With {.Name = "grid_Codigos", .AllowUserToAddRows = False}
        Me.codbarras = New DataGridViewTextBoxColumn With {.Name = "codbarras", .HeaderText = "codbarras", .DataPropertyName = "codbarras"}
        Me.fechacodbarras = New DataGridViewTextBoxColumn With {.Name = "fechacodbarras", .HeaderText = "fechacodbarras", .DataPropertyName = "fechacodbarras"}
        Me.Label16 = New Label With {.Name = "Label16"}
        Me.Frame4 = New Panel With {.Name = "Frame4"}
        Me.lbIdiomas = New ListBox With {.Name = "lbIdiomas"}
        Me.fr_Zoom4 = New Button With {.Name = "fr_Zoom4"}
        Me.fr_Zoom3 = New Button With {.Name = "fr_Zoom3"}
        Me.fr_Zoom2 = New Button With {.Name = "fr_Zoom2"}
        Me.fr_Zoom1 = New Button With {.Name = "fr_Zoom1"}
        Me.cmdRecuperar = New Button With {.Name = "cmdRecuperar"}
        Me.fr_NuevoCodigo_2 = New Panel With {.Name = "fr_NuevoCodigo_2"}
        Me.lblTituloTextil = New Label With {.Name = "lblTituloTextil"}
        Me.fr_NuevoCodigo = New Panel With {.Name = "fr_NuevoCodigo"}
        Me.fr_cabecera = New Panel With {.Name = "fr_cabecera"}
        Me.ImagenTitulo = New Button With {.Name = "ImagenTitulo"}
        Me.fr_botones = New Panel With {.Name = "fr_botones"}
        Me.fm_boton = New Panel With {.Name = "fm_boton"}
        Me.lblInfoEliminando = New Label With {.Name = "lblInfoEliminando"}
        Me.lblInfoModificando = New Label With {.Name = "lblInfoModificando"}
        Me.lblInfoAlta = New Label With {.Name = "lblInfoAlta"}
        Me.cmdCancelar = New Button With {.Name = "cmdCancelar"}
        Me.cmdAceptar = New Button With {.Name = "cmdAceptar"}
        Me.lblMensajeEliminar = New Label With {.Name = "lblMensajeEliminar"}
        Me.cmdNuevoCodigo = New Button With {.Name = "cmdNuevoCodigo"}
        Me.cmdEliminar = New Button With {.Name = "cmdEliminar"}
        Me.cmdBuscar = New Button With {.Name = "cmdBuscar"}
        Me.cmdNuevo = New Button With {.Name = "cmdNuevo"}
        Me.cbEditorial = New ComboBox With {.Name = "cbEditorial"}
        Me.Label15 = New Label With {.Name = "Label15"}
        Me.cbGenero = New ComboBox With {.Name = "cbGenero"}
        Me.Label14 = New Label With {.Name = "Label14"}
        Me.cbAutor = New ComboBox With {.Name = "cbAutor"}
        Me.Label13 = New Label With {.Name = "Label13"}
        Me.txtEncuadernacion = New TextBox With {.Name = "txtEncuadernacion"}
        Me.Label12 = New Label With {.Name = "Label12"}
        Me.txtNroPag = New TextBox With {.Name = "txtNroPag"}
        Me.Label11 = New Label With {.Name = "Label11"}
        Me.txtUbicacion = New TextBox With {.Name = "txtUbicacion"}
        Me.Label8 = New Label With {.Name = "Label8"}
        Me.txtIsbn = New TextBox With {.Name = "txtIsbn"}
        Me.Label7 = New Label With {.Name = "Label7"}
        Me.cbLengua = New ComboBox With {.Name = "cbLengua"}
        Me.Label17 = New Label With {.Name = "Label17"}
        Me.Label18 = New Label With {.Name = "Label18"}
        Me.txtSinopsis = New TextBox With {.Name = "txtSinopsis"}
        Me.cmdQuitarImagen = New Button With {.Name = "cmdQuitarImagen"}
        Me.SuspendLayout()
        Me.grid_Productos.Columns.AddRange(New DataGridViewColumn() {CodigoCliente, Nombre, Precio})
        Me.grid_Codigos.Columns.AddRange(New DataGridViewColumn() {codbarras, fechacodbarras})
        ' Sin el diseño original: cada control en su casilla de una cuadrícula, las rejillas más grandes.
        Dim x = 0, y = 0, alto = 0
        For Each c As Control In New Control() {cmdUltimo, cmdAnterior, cmdPrimero, cmd_Ayuda, cmd_Salir, Bandera, lblTitulo, frHijo, cbTemporada, lblTemporada, txtPrecio, lblPrecio, lblImpuesto, txtImpuesto, lblCoste, txtCoste, lblMargen, txtmargen, lblEntrada, txtEntrada, lblSalida, txtCodProveedor, lblStockMinimo, Label9, lblStock, chMostrarEnCaja, txtCI, Panel3, picImagen, lblEjemploColor, picColor, txtStock, cbProveedor, lblStockCI, cbSeccion, lblPorcentajeImpuesto, txtCodigoBarras, txtStockMinimo, Label5, lblImpuesto2, Label10, txtSalida, Label6, txtSegundoImpuesto, Panel1, lblFiltro, panelSecciones, panelProveedores, Label1, grid_Productos, Label24, Label3, lblPorcentajeImpuesto2, txtnombre, Label2, txtcodigo, fr_SeparacionH1, lblCodigo, LblInfo_Zoom4, LblInfo_Zoom2, lblInfo_bandera, LblInfo_Zoom1, LblInfo_Zoom3, cmdSiguiente, Label26, Label25, txtNuevoCodigo, Label23, Label4, lblProducto, cmdCancelarCod, grid_Codigos, Label16, Frame4, lbIdiomas, fr_Zoom4, fr_Zoom3, fr_Zoom2, fr_Zoom1, cmdRecuperar, fr_NuevoCodigo_2, lblTituloTextil, fr_NuevoCodigo, fr_cabecera, ImagenTitulo, fr_botones, fm_boton, lblInfoEliminando, lblInfoModificando, lblInfoAlta, cmdCancelar, cmdAceptar, lblMensajeEliminar, cmdNuevoCodigo, cmdEliminar, cmdBuscar, cmdNuevo, cbEditorial, Label15, cbGenero, Label14, cbAutor, Label13, txtEncuadernacion, Label12, txtNroPag, Label11, txtUbicacion, Label8, txtIsbn, Label7, cbLengua, Label17, Label18, txtSinopsis, cmdQuitarImagen}
            If TypeOf c Is DataGridView Then c.Size = New Size(400, 150)
            If x + c.Width > 1000 Then x = 0 : y += alto + 4 : alto = 0
            c.Location = New Point(x, y) : x += c.Width + 4 : alto = Math.Max(alto, c.Height)
            Me.Controls.Add(c)
        Next
        Me.AutoScroll = True
        Me.ClientSize = New Size(1024, 700)
        Me.Name = "frm_ProductoLibro"
        Me.ResumeLayout(False)
    End Sub

End Class
