Partial Class frm_ProductoTexTallaColor
    Inherits System.Windows.Forms.Form

    ' El diseño original no está en el repositorio: los controles se crean con su nombre y se colocan en orden.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.fr_cabecera = New Panel With {.Name = "fr_cabecera"}
        Me.lblTitulo = New Label With {.Name = "lblTitulo"}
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
        Me.frHijo = New Panel With {.Name = "frHijo"}
        Me.frPrecios = New Panel With {.Name = "frPrecios"}
        Me.btCerrarPrecios = New Button With {.Name = "btCerrarPrecios"}
        Me.frProductoTC = New Panel With {.Name = "frProductoTC"}
        Me.Label12 = New Label With {.Name = "Label12"}
        Me.Label13 = New Label With {.Name = "Label13"}
        Me.cmdCancelarPrecio = New Button With {.Name = "cmdCancelarPrecio"}
        Me.cmdAceptarPrecio = New Button With {.Name = "cmdAceptarPrecio"}
        Me.Label17 = New Label With {.Name = "Label17"}
        Me.txtStockTC = New TextBox With {.Name = "txtStockTC"}
        Me.Label15 = New Label With {.Name = "Label15"}
        Me.Label14 = New Label With {.Name = "Label14"}
        Me.txtCodBarrasTC = New TextBox With {.Name = "txtCodBarrasTC"}
        Me.lblColorInfo = New Label With {.Name = "lblColorInfo"}
        Me.lblTallaInfo = New Label With {.Name = "lblTallaInfo"}
        Me.lblNomProd = New Label With {.Name = "lblNomProd"}
        Me.Label11 = New Label With {.Name = "Label11"}
        Me.txtPrecioTC = New TextBox With {.Name = "txtPrecioTC"}
        Me.Label4 = New Label With {.Name = "Label4"}
        Me.Label7 = New Label With {.Name = "Label7"}
        Me.txtCosteTC = New TextBox With {.Name = "txtCosteTC"}
        Me.Label8 = New Label With {.Name = "Label8"}
        Me.txtImpTC = New TextBox With {.Name = "txtImpTC"}
        Me.btMuestraPrecios = New Button With {.Name = "btMuestraPrecios"}
        Me.btMuestraStock = New Button With {.Name = "btMuestraStock"}
        Me.gridPrecios = New DataGridView With {.Name = "gridPrecios", .AllowUserToAddRows = False}
        Me.DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn With {.Name = "DataGridViewTextBoxColumn1", .HeaderText = "DataGridViewTextBoxColumn1", .DataPropertyName = "DataGridViewTextBoxColumn1"}
        Me.DataGridViewTextBoxColumn2 = New DataGridViewTextBoxColumn With {.Name = "DataGridViewTextBoxColumn2", .HeaderText = "DataGridViewTextBoxColumn2", .DataPropertyName = "DataGridViewTextBoxColumn2"}
        Me.Label29 = New Label With {.Name = "Label29"}
        Me.frTallas = New Panel With {.Name = "frTallas"}
        Me.lblNomProdTallaInfo = New Label With {.Name = "lblNomProdTallaInfo"}
        Me.btCerrarTallas = New Button With {.Name = "btCerrarTallas"}
        Me.panelTallas = New PanelTactil.PanelTactil With {.Name = "panelTallas"}
        Me.panelTallasAsignadas = New PanelTactil.PanelTactil With {.Name = "panelTallasAsignadas"}
        Me.Label22 = New Label With {.Name = "Label22"}
        Me.Label27 = New Label With {.Name = "Label27"}
        Me.frColores = New Panel With {.Name = "frColores"}
        Me.lblNomProdColorInfo = New Label With {.Name = "lblNomProdColorInfo"}
        Me.btCerrarColor = New Button With {.Name = "btCerrarColor"}
        Me.panelColores = New PanelTactil.PanelTactil With {.Name = "panelColores"}
        Me.panelColoresAsignados = New PanelTactil.PanelTactil With {.Name = "panelColoresAsignados"}
        Me.Label28 = New Label With {.Name = "Label28"}
        Me.Label30 = New Label With {.Name = "Label30"}
        Me.btPrecios = New Button With {.Name = "btPrecios"}
        Me.btTallas = New Button With {.Name = "btTallas"}
        Me.btcolores = New Button With {.Name = "btcolores"}
        Me.cbMarca = New ComboBox With {.Name = "cbMarca"}
        Me.Label18 = New Label With {.Name = "Label18"}
        Me.txtCodProveedor = New TextBox With {.Name = "txtCodProveedor"}
        Me.Label9 = New Label With {.Name = "Label9"}
        Me.chMostrarEnCaja = New CheckBox With {.Name = "chMostrarEnCaja"}
        Me.Panel3 = New Panel With {.Name = "Panel3"}
        Me.picImagen = New PictureBox With {.Name = "picImagen"}
        Me.lblEjemploColor = New Label With {.Name = "lblEjemploColor"}
        Me.picColor = New PictureBox With {.Name = "picColor"}
        Me.txtCodigoBarras = New TextBox With {.Name = "txtCodigoBarras"}
        Me.Label5 = New Label With {.Name = "Label5"}
        Me.Label10 = New Label With {.Name = "Label10"}
        Me.Label6 = New Label With {.Name = "Label6"}
        Me.Panel1 = New Panel With {.Name = "Panel1"}
        Me.lblFiltro = New Label With {.Name = "lblFiltro"}
        Me.panelSeccionesF = New PanelTactil.PanelTactil With {.Name = "panelSeccionesF"}
        Me.panelProveedoresF = New PanelTactil.PanelTactil With {.Name = "panelProveedoresF"}
        Me.Label1 = New Label With {.Name = "Label1"}
        Me.grid_Productos = New DataGridView With {.Name = "grid_Productos", .AllowUserToAddRows = False}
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
        Me.lblNomSeccion = New Label With {.Name = "lblNomSeccion"}
        Me.lblNomProveedor = New Label With {.Name = "lblNomProveedor"}
        Me.Label31 = New Label With {.Name = "Label31"}
        Me.Label21 = New Label With {.Name = "Label21"}
        Me.Label20 = New Label With {.Name = "Label20"}
        Me.Label19 = New Label With {.Name = "Label19"}
        Me.btDatosProducto = New Button With {.Name = "btDatosProducto"}
        Me.tmrPasos = New System.Windows.Forms.Timer()
        Me.Panel2 = New Panel With {.Name = "Panel2"}
        Me.panelSecciones = New PanelTactil.PanelTactil With {.Name = "panelSecciones"}
        Me.Panel4 = New Panel With {.Name = "Panel4"}
        Me.panelProveedores = New PanelTactil.PanelTactil With {.Name = "panelProveedores"}
        Me.lblInfoEliminacion = New Label With {.Name = "lblInfoEliminacion"}
        Me.lblInfoModificacion = New Label With {.Name = "lblInfoModificacion"}
        Me.lblInfoNuevo = New Label With {.Name = "lblInfoNuevo"}
        Me.Label32 = New Label With {.Name = "Label32"}
        Me.Label33 = New Label With {.Name = "Label33"}
        Me.lblMargen = New Label With {.Name = "lblMargen"}
        Me.txtmargen = New TextBox With {.Name = "txtmargen"}
        Me.cbTemporada = New ComboBox With {.Name = "cbTemporada"}
        Me.lblTemporada = New Label With {.Name = "lblTemporada"}
        Me.CodigoCliente = New DataGridViewTextBoxColumn With {.Name = "CodigoCliente", .HeaderText = "CodigoCliente", .DataPropertyName = "CodigoCliente"}
        Me.Nombre = New DataGridViewTextBoxColumn With {.Name = "Nombre", .HeaderText = "Nombre", .DataPropertyName = "Nombre"}
        Me.Precio = New DataGridViewTextBoxColumn With {.Name = "Precio", .HeaderText = "Precio", .DataPropertyName = "Precio"}
        Me.cmdQuitarImagen = New Button With {.Name = "cmdQuitarImagen"}
        Me.Panel5 = New Panel With {.Name = "Panel5"}
        Me.PictureBox2 = New PictureBox With {.Name = "PictureBox2"}
        Me.txtBuscaNomSeccion = New TextBox With {.Name = "txtBuscaNomSeccion"}
        Me.Panel9 = New Panel With {.Name = "Panel9"}
        Me.PictureBox1 = New PictureBox With {.Name = "PictureBox1"}
        Me.txtBuscaNombreProv = New TextBox With {.Name = "txtBuscaNombreProv"}
        Me.cmdImprimirEtiqueta = New Button With {.Name = "cmdImprimirEtiqueta"}
        Me.SuspendLayout()
        Me.grid_Codigos.Columns.AddRange(New DataGridViewColumn() {codbarras, fechacodbarras})
        Me.gridPrecios.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn1, DataGridViewTextBoxColumn2})
        Me.grid_Productos.Columns.AddRange(New DataGridViewColumn() {CodigoCliente, Nombre, Precio})
        ' Sin el diseño original: cada control en su casilla de una cuadrícula, las rejillas más grandes.
        Dim x = 0, y = 0, alto = 0
        For Each c As Control In New Control() {fr_cabecera, lblTitulo, fr_NuevoCodigo, fr_NuevoCodigo_2, lblProducto, cmdCancelarCod, grid_Codigos, Label26, Label25, txtNuevoCodigo, Label23, Label16, Frame4, lbIdiomas, fr_Zoom4, fr_Zoom3, fr_Zoom2, fr_Zoom1, ImagenTitulo, fr_botones, fm_boton, cmdCancelar, cmdAceptar, lblMensajeEliminar, cmdNuevoCodigo, cmdEliminar, cmdBuscar, cmdNuevo, cmdRecuperar, cmdUltimo, cmdSiguiente, cmdAnterior, cmdPrimero, cmd_Ayuda, cmd_Salir, Bandera, frHijo, frPrecios, btCerrarPrecios, frProductoTC, Label12, Label13, cmdCancelarPrecio, cmdAceptarPrecio, Label17, txtStockTC, Label15, Label14, txtCodBarrasTC, lblColorInfo, lblTallaInfo, lblNomProd, Label11, txtPrecioTC, Label4, Label7, txtCosteTC, Label8, txtImpTC, btMuestraPrecios, btMuestraStock, gridPrecios, Label29, frTallas, lblNomProdTallaInfo, btCerrarTallas, panelTallas, panelTallasAsignadas, Label22, Label27, frColores, lblNomProdColorInfo, btCerrarColor, panelColores, panelColoresAsignados, Label28, Label30, btPrecios, btTallas, btcolores, cbMarca, Label18, txtCodProveedor, Label9, chMostrarEnCaja, Panel3, picImagen, lblEjemploColor, picColor, txtCodigoBarras, Label5, Label10, Label6, Panel1, lblFiltro, panelSeccionesF, panelProveedoresF, Label1, grid_Productos, Label24, Label3, txtnombre, Label2, txtcodigo, fr_SeparacionH1, lblCodigo, LblInfo_Zoom2, lblInfo_bandera, LblInfo_Zoom1, LblInfo_Zoom4, LblInfo_Zoom3, lblNomSeccion, lblNomProveedor, Label31, Label21, Label20, Label19, btDatosProducto, Panel2, panelSecciones, Panel4, panelProveedores, lblInfoEliminacion, lblInfoModificacion, lblInfoNuevo, Label32, Label33, lblMargen, txtmargen, cbTemporada, lblTemporada, cmdQuitarImagen, Panel5, PictureBox2, txtBuscaNomSeccion, Panel9, PictureBox1, txtBuscaNombreProv, cmdImprimirEtiqueta}
            If TypeOf c Is DataGridView Then c.Size = New Size(400, 150)
            If x + c.Width > 1000 Then x = 0 : y += alto + 4 : alto = 0
            c.Location = New Point(x, y) : x += c.Width + 4 : alto = Math.Max(alto, c.Height)
            Me.Controls.Add(c)
        Next
        Me.AutoScroll = True
        Me.ClientSize = New Size(1024, 700)
        Me.Name = "frm_ProductoTexTallaColor"
        Me.ResumeLayout(False)
    End Sub

End Class
