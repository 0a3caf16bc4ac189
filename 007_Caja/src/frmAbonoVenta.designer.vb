Partial Class frmAbonoVenta
    Inherits System.Windows.Forms.Form

    ' El diseño, escrito desde los controles declarados y el código que los usa: a la izquierda las
    ' líneas de la venta, a la derecha las que se devuelven, debajo los botones; el panel de unidades queda oculto.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblTitulo = New Label() With {.Name = "lblTitulo", .Text = "Devolución de la venta", .Dock = DockStyle.Top, .Height = 40, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Arial", 14.0!, FontStyle.Bold)}
        Me.fr_SeparacionH1 = New Panel() With {.Name = "fr_SeparacionH1", .Location = New Point(10, 44), .Size = New Size(980, 2)}
        Me.Label1 = New Label() With {.Name = "Label1", .Text = "Líneas de la venta", .Location = New Point(10, 50), .Size = New Size(480, 25)}
        Me.Label2 = New Label() With {.Name = "Label2", .Text = "Líneas a devolver", .Location = New Point(510, 50), .Size = New Size(480, 25)}
        Me.fr_SeparacionV = New Panel() With {.Name = "fr_SeparacionV", .Location = New Point(498, 50), .Size = New Size(4, 470)}
        Me.grid_Detalles = NuevaRejilla("grid_Detalles", 10)
        Me.grid_Detalles_abono = NuevaRejilla("grid_Detalles_abono", 510)
        Me.codigo_item = Texto("codigo_item", "Código") : Me.nombre_item = Texto("nombre_item", "Concepto")
        Me.precio_unit_item = Texto("precio_unit_item", "Precio") : Me.descuento_item = Texto("descuento_item", "Dto.")
        Me.nomempleado_item = Texto("nomempleado_item", "Empleado") : Me.unidades_item = Texto("unidades_item", "Uds.")
        Me.Precio = Texto("Precio", "Total") : Me.Num_Factura = Texto("Num_Factura") : Me.recargo_item = Texto("recargo_item")
        Me.borrar_item = Marca("borrar_item") : Me.ProductoDeMenu = Marca("ProductoDeMenu") : Me.Menu_item = Marca("Menu_item")
        Me.CodMenu_item = Texto("CodMenu_item") : Me.impuesto_item = Texto("impuesto_item") : Me.servido = Marca("servido")
        Me.tipoimpuesto_item = Texto("tipoimpuesto_item") : Me.codempleado_item = Texto("codempleado_item")
        Me.tipo_venta_item = Texto("tipo_venta_item") : Me.codfamilia_item = Texto("codfamilia_item") : Me.tienda = Texto("tienda")
        Me.impuesto_2_item = Texto("impuesto_2_item") : Me.tipoimpuesto_2_item = Texto("tipoimpuesto_2_item")
        Me.presupuesto_item = Marca("presupuesto_item") : Me.indice_item = Texto("indice_item")
        Me.NumFacturaPack_Consumo = Texto("NumFacturaPack_Consumo") : Me.CodProducto = Texto("CodProducto")
        Me.Coste_item = Texto("Coste_item") : Me.MargenComercial_Item = Texto("MargenComercial_Item")
        Me.grid_Detalles.Columns.AddRange(New DataGridViewColumn() {Me.codigo_item, Me.nombre_item, Me.precio_unit_item, Me.descuento_item, Me.nomempleado_item, Me.unidades_item, Me.Precio, Me.Num_Factura, Me.recargo_item, Me.borrar_item, Me.ProductoDeMenu, Me.Menu_item, Me.CodMenu_item, Me.impuesto_item, Me.servido, Me.tipoimpuesto_item, Me.codempleado_item, Me.tipo_venta_item, Me.codfamilia_item, Me.tienda, Me.impuesto_2_item, Me.tipoimpuesto_2_item, Me.presupuesto_item, Me.indice_item, Me.NumFacturaPack_Consumo, Me.CodProducto, Me.Coste_item, Me.MargenComercial_Item})
        ' La rejilla de la devolución tiene las mismas columnas, en el mismo orden (las dos se recorren por índice).
        Me.codigo_item_abono = Texto("codigo_item_abono", "Código") : Me.nombre_item_abono = Texto("nombre_item_abono", "Concepto")
        Me.precio_unit_item_abono = Texto("precio_unit_item_abono", "Precio") : Me.descuento_item_abono = Texto("descuento_item_abono", "Dto.")
        Me.nomempleado_item_abono = Texto("nomempleado_item_abono", "Empleado") : Me.unidades_item_abono = Texto("unidades_item_abono", "Uds.")
        Me.precio_abono = Texto("precio_abono", "Total") : Me.num_factura_abono = Texto("num_factura_abono") : Me.recargo_item_abono = Texto("recargo_item_abono")
        Me.DataGridViewCheckBoxColumn1 = Marca("DataGridViewCheckBoxColumn1") : Me.DataGridViewCheckBoxColumn2 = Marca("DataGridViewCheckBoxColumn2")
        Me.DataGridViewCheckBoxColumn3 = Marca("DataGridViewCheckBoxColumn3") : Me.DataGridViewTextBoxColumn10 = Texto("DataGridViewTextBoxColumn10")
        Me.impuesto_item_abono = Texto("impuesto_item_abono") : Me.servido_item_abono = Marca("servido_item_abono")
        Me.tipoimpuesto_item_abono = Texto("tipoimpuesto_item_abono") : Me.codempleado_item_abono = Texto("codempleado_item_abono")
        Me.tipo_venta_item_abono = Texto("tipo_venta_item_abono") : Me.codfamilia_item_abono = Texto("codfamilia_item_abono")
        Me.DataGridViewTextBoxColumn16 = Texto("DataGridViewTextBoxColumn16") : Me.impuesto_2_item_abono = Texto("impuesto_2_item_abono")
        Me.tipoimpuesto_2_item_abono = Texto("tipoimpuesto_2_item_abono") : Me.DataGridViewCheckBoxColumn5 = Marca("DataGridViewCheckBoxColumn5")
        Me.indice_item_abono = Texto("indice_item_abono") : Me.DataGridViewTextBoxColumn20 = Texto("DataGridViewTextBoxColumn20")
        Me.DataGridViewTextBoxColumn21 = Texto("DataGridViewTextBoxColumn21") : Me.Coste_Abono = Texto("Coste_Abono") : Me.MargenComercial_Abono = Texto("MargenComercial_Abono")
        Me.grid_Detalles_abono.Columns.AddRange(New DataGridViewColumn() {Me.codigo_item_abono, Me.nombre_item_abono, Me.precio_unit_item_abono, Me.descuento_item_abono, Me.nomempleado_item_abono, Me.unidades_item_abono, Me.precio_abono, Me.num_factura_abono, Me.recargo_item_abono, Me.DataGridViewCheckBoxColumn1, Me.DataGridViewCheckBoxColumn2, Me.DataGridViewCheckBoxColumn3, Me.DataGridViewTextBoxColumn10, Me.impuesto_item_abono, Me.servido_item_abono, Me.tipoimpuesto_item_abono, Me.codempleado_item_abono, Me.tipo_venta_item_abono, Me.codfamilia_item_abono, Me.DataGridViewTextBoxColumn16, Me.impuesto_2_item_abono, Me.tipoimpuesto_2_item_abono, Me.DataGridViewCheckBoxColumn5, Me.indice_item_abono, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.Coste_Abono, Me.MargenComercial_Abono})
        ' Las columnas que la carga de la venta (ObtenerDatosDetalle) y el reparto a la devolución leen y escriben por su nombre.
        For Each nombre As String In New String() {"cod_cliente_item", "cod_producto_item", "cod_empleado_item", "producto_item", "codfabrica_item", "cantidad_item", "pvp_unidad_item", "pvp_total_linea_item", "observaciones_item", "observaciones_invisible_item", "col_Codigo", "col_Precio", "col_Concepto", "col_Unidades", "col_Total", "col_Gramaje", "col_LU_Prod_Cod", "col_LU_Valor", "col_LU_Prod_Valor"}
            Me.grid_Detalles.Columns.Add(nombre, nombre) : Me.grid_Detalles_abono.Columns.Add(nombre, nombre)
        Next
        Me.fr_SeparacionH2 = New Panel() With {.Name = "fr_SeparacionH2", .Location = New Point(10, 526), .Size = New Size(980, 2)}
        Me.frDescuento = New Panel() With {.Name = "frDescuento", .Location = New Point(10, 532), .Size = New Size(980, 60)}
        Me.Label3 = New Label() With {.Name = "Label3", .Text = "Pulse una línea para devolverla.", .Location = New Point(0, 15), .Size = New Size(400, 30)}
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda() With {.Name = "BotonAyuda1", .Location = New Point(410, 10), .Size = New Size(40, 40)}
        Me.LocucionVoz1 = New LocucionVoz.LocucionVoz() With {.Name = "LocucionVoz1", .Location = New Point(460, 10), .Size = New Size(40, 40)}
        Me.cmdAceptar = New Button() With {.Name = "cmdAceptar", .Text = "Aceptar", .Location = New Point(700, 5), .Size = New Size(130, 50)}
        Me.cmdCancelar = New Button() With {.Name = "cmdCancelar", .Text = "Cancelar", .Location = New Point(845, 5), .Size = New Size(130, 50)}
        Me.frDescuento.Controls.AddRange(New Control() {Me.Label3, Me.BotonAyuda1, Me.LocucionVoz1, Me.cmdAceptar, Me.cmdCancelar})
        Me.frUnidadesDevolucion = New Panel() With {.Name = "frUnidadesDevolucion", .Location = New Point(10, 50), .Size = New Size(480, 90), .Visible = False, .BorderStyle = BorderStyle.FixedSingle}
        Me.Label4 = New Label() With {.Name = "Label4", .Text = "Unidades a devolver:", .Location = New Point(10, 10), .Size = New Size(200, 25)}
        Me.txtUnidades = New TextBox() With {.Name = "txtUnidades", .Location = New Point(215, 8), .Size = New Size(100, 25)}
        Me.cmdAceptarUds = New Button() With {.Name = "cmdAceptarUds", .Text = "Aceptar", .Location = New Point(215, 45), .Size = New Size(110, 35)}
        Me.cmCancelarUds = New Button() With {.Name = "cmCancelarUds", .Text = "Cancelar", .Location = New Point(335, 45), .Size = New Size(110, 35)}
        Me.frUnidadesDevolucion.Controls.AddRange(New Control() {Me.Label4, Me.txtUnidades, Me.cmdAceptarUds, Me.cmCancelarUds})
        Me.ClientSize = New Size(1000, 600)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.Manual
        Me.Name = "frmAbonoVenta"
        Me.Text = "Devolución de la venta"
        Me.Controls.AddRange(New Control() {Me.frUnidadesDevolucion, Me.fr_SeparacionH1, Me.Label1, Me.Label2, Me.fr_SeparacionV, Me.grid_Detalles, Me.grid_Detalles_abono, Me.fr_SeparacionH2, Me.frDescuento, Me.lblTitulo})
    End Sub

    Private Shared Function NuevaRejilla(nombre As String, izquierda As Integer) As DataGridView
        Return New DataGridView() With {.Name = nombre, .Location = New Point(izquierda, 80), .Size = New Size(480, 440), .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .ReadOnly = True, .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
    End Function

    ' Las columnas sin título son datos de la línea que no se muestran.
    Private Shared Function Texto(nombre As String, Optional titulo As String = "") As DataGridViewTextBoxColumn
        Return New DataGridViewTextBoxColumn() With {.Name = nombre, .HeaderText = titulo, .Visible = titulo <> ""}
    End Function

    Private Shared Function Marca(nombre As String) As DataGridViewCheckBoxColumn
        Return New DataGridViewCheckBoxColumn() With {.Name = nombre, .Visible = False}
    End Function

    Friend WithEvents frDescuento As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents fr_SeparacionH2 As Panel
    Friend WithEvents fr_SeparacionH1 As Panel
    Friend WithEvents fr_SeparacionV As Panel
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents cmdAceptar As Button
    Friend WithEvents lblTitulo As Label
    Friend WithEvents grid_Detalles_abono As DataGridView
    Friend WithEvents grid_Detalles As DataGridView
    Friend WithEvents Label3 As Label
    Friend WithEvents frUnidadesDevolucion As Panel
    Friend WithEvents txtUnidades As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cmdAceptarUds As Button
    Friend WithEvents cmCancelarUds As Button
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents codigo_item_abono As DataGridViewTextBoxColumn
    Friend WithEvents nombre_item_abono As DataGridViewTextBoxColumn
    Friend WithEvents precio_unit_item_abono As DataGridViewTextBoxColumn
    Friend WithEvents descuento_item_abono As DataGridViewTextBoxColumn
    Friend WithEvents nomempleado_item_abono As DataGridViewTextBoxColumn
    Friend WithEvents unidades_item_abono As DataGridViewTextBoxColumn
    Friend WithEvents precio_abono As DataGridViewTextBoxColumn
    Friend WithEvents num_factura_abono As DataGridViewTextBoxColumn
    Friend WithEvents recargo_item_abono As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn2 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn3 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents impuesto_item_abono As DataGridViewTextBoxColumn
    Friend WithEvents servido_item_abono As DataGridViewCheckBoxColumn
    Friend WithEvents tipoimpuesto_item_abono As DataGridViewTextBoxColumn
    Friend WithEvents codempleado_item_abono As DataGridViewTextBoxColumn
    Friend WithEvents tipo_venta_item_abono As DataGridViewTextBoxColumn
    Friend WithEvents codfamilia_item_abono As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As DataGridViewTextBoxColumn
    Friend WithEvents impuesto_2_item_abono As DataGridViewTextBoxColumn
    Friend WithEvents tipoimpuesto_2_item_abono As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn5 As DataGridViewCheckBoxColumn
    Friend WithEvents indice_item_abono As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As DataGridViewTextBoxColumn
    Friend WithEvents Coste_Abono As DataGridViewTextBoxColumn
    Friend WithEvents MargenComercial_Abono As DataGridViewTextBoxColumn
    Friend WithEvents codigo_item As DataGridViewTextBoxColumn
    Friend WithEvents nombre_item As DataGridViewTextBoxColumn
    Friend WithEvents precio_unit_item As DataGridViewTextBoxColumn
    Friend WithEvents descuento_item As DataGridViewTextBoxColumn
    Friend WithEvents nomempleado_item As DataGridViewTextBoxColumn
    Friend WithEvents unidades_item As DataGridViewTextBoxColumn
    Friend WithEvents Precio As DataGridViewTextBoxColumn
    Friend WithEvents Num_Factura As DataGridViewTextBoxColumn
    Friend WithEvents recargo_item As DataGridViewTextBoxColumn
    Friend WithEvents borrar_item As DataGridViewCheckBoxColumn
    Friend WithEvents ProductoDeMenu As DataGridViewCheckBoxColumn
    Friend WithEvents Menu_item As DataGridViewCheckBoxColumn
End Class
