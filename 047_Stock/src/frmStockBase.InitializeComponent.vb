' Builds the form's whole control tree in code: a header, search panels, overlapping touch panels,
' a read-only grid and a hidden detail panel. Nuevo names, places and parents each control, and
' Columna adds the grid's columns, so grid_Stock must be created before any Columna call.
Partial Public Class frmStockBase

    ''' <summary>
    ''' El diseño de este formulario no está en el repositorio (frmStockBase.Designer.vb sólo declara los controles):
    ''' aquí se crean esos controles con sus nombres y se colocan donde el código los busca; posiciones y tamaños
    ''' son sencillos y los textos originales se perdieron.
    ''' </summary>
    Private Sub InitializeComponent()
        _components = New System.ComponentModel.Container()
        fr_cabecera = Nuevo(Of Panel)("fr_cabecera", Me, 0, 0, 1000, 60)
        lblTitulo = Nuevo(Of Label)("lblTitulo", fr_cabecera, 60, 10, 500, 30)
        ImagenTitulo = Nuevo(Of Button)("ImagenTitulo", fr_cabecera, 5, 5, 50, 50)
        Bandera = Nuevo(Of PictureBox)("Bandera", fr_cabecera, 580, 10, 40, 40)
        lblInfo_bandera = Nuevo(Of Label)("lblInfo_bandera", fr_cabecera, 580, 45, 60, 15)
        Frame4 = Nuevo(Of Panel)("Frame4", fr_cabecera, 640, 5, 220, 50)
        lbIdiomas = Nuevo(Of ListBox)("lbIdiomas", Frame4, 0, 0, 40, 40)
        fr_Zoom1 = Nuevo(Of Button)("fr_Zoom1", Frame4, 45, 5, 40, 40)
        fr_Zoom2 = Nuevo(Of Button)("fr_Zoom2", Frame4, 90, 5, 40, 40)
        fr_Zoom3 = Nuevo(Of Button)("fr_Zoom3", Frame4, 135, 5, 40, 40)
        fr_Zoom4 = Nuevo(Of Button)("fr_Zoom4", Frame4, 180, 5, 40, 40)
        LblInfo_Zoom1 = Nuevo(Of Label)("LblInfo_Zoom1", fr_cabecera, 640, 45, 50, 15)
        LblInfo_Zoom2 = Nuevo(Of Label)("LblInfo_Zoom2", fr_cabecera, 690, 45, 50, 15)
        LblInfo_Zoom3 = Nuevo(Of Label)("LblInfo_Zoom3", fr_cabecera, 740, 45, 50, 15)
        LblInfo_Zoom4 = Nuevo(Of Label)("LblInfo_Zoom4", fr_cabecera, 790, 45, 50, 15)
        For Each l As Label In {lblInfo_bandera, LblInfo_Zoom1, LblInfo_Zoom2, LblInfo_Zoom3, LblInfo_Zoom4}
            l.Visible = False
        Next
        fr_botones = Nuevo(Of Panel)("fr_botones", fr_cabecera, 870, 5, 125, 50)
        cmd_Ayuda = Nuevo(Of Button)("cmd_Ayuda", fr_botones, 0, 0, 40, 40)
        cmd_Salir = Nuevo(Of Button)("cmd_Salir", fr_botones, 80, 0, 40, 40)
        BotonAyuda1 = Nuevo(Of Global.BotonAyuda.BotonAyuda)("BotonAyuda1", fr_botones, 40, 0, 40, 20)
        LocucionVoz1 = Nuevo(Of LocucionVoz.LocucionVoz)("LocucionVoz1", fr_botones, 40, 20, 40, 20)
        fr_SeparacionH1 = Nuevo(Of Panel)("fr_SeparacionH1", Me, 0, 60, 1000, 2)

        _childPanel2 = Nuevo(Of Panel)("_childPanel2", Me, 0, 65, 1000, 600)
        Panel1 = Nuevo(Of Panel)("Panel1", _childPanel2, 0, 0, 1000, 70)
        Panel2 = Nuevo(Of Panel)("Panel2", Panel1, 0, 0, 400, 35)
        Label24 = Nuevo(Of Label)("Label24", Panel2, 0, 5, 80, 20)
        txtnombre = Nuevo(Of TextBox)("txtnombre", Panel2, 85, 5, 220, 20)
        cmdBuscarNombre = Nuevo(Of Button)("cmdBuscarNombre", Panel2, 310, 0, 40, 30)
        cmdLimpiarNombre = Nuevo(Of Button)("cmdLimpiarNombre", Panel2, 355, 0, 40, 30)
        Panel3 = Nuevo(Of Panel)("Panel3", Panel1, 0, 35, 400, 35)
        Label4 = Nuevo(Of Label)("Label4", Panel3, 0, 5, 80, 20)
        txtCodigo = Nuevo(Of TextBox)("txtCodigo", Panel3, 85, 5, 220, 20)
        cmdBuscarCodigo = Nuevo(Of Button)("cmdBuscarCodigo", Panel3, 310, 0, 40, 30)
        cmdLimpiarCodigo = Nuevo(Of Button)("cmdLimpiarCodigo", Panel3, 355, 0, 40, 30)
        Label1 = Nuevo(Of Label)("Label1", Panel1, 410, 5, 80, 20)
        Label2 = Nuevo(Of Label)("Label2", Panel1, 410, 40, 80, 20)
        Label3 = Nuevo(Of Label)("Label3", Panel1, 500, 5, 80, 20)
        cmdSecciones = Nuevo(Of Button)("cmdSecciones", Panel1, 590, 0, 100, 30)
        cmdProveedor = Nuevo(Of Button)("cmdProveedor", Panel1, 590, 35, 100, 30)

        frpaneles = Nuevo(Of Panel)("frpaneles", _childPanel2, 0, 75, 250, 520)
        panelSeccion = Nuevo(Of PanelTactil.PanelTactil)("panelSeccion", frpaneles, 0, 0, 250, 520)
        panelProveedor = Nuevo(Of PanelTactil.PanelTactil)("panelProveedor", frpaneles, 0, 0, 250, 520)
        panelProveedor.Visible = False

        grid_Stock = Nuevo(Of DataGridView)("grid_Stock", _childPanel2, 255, 75, 740, 300)
        grid_Stock.AllowUserToAddRows = False
        grid_Stock.ReadOnly = True
        Nombre = Columna("Nombre") : costeTC = Columna("costeTC") : codProdCliTC = Columna("codProdCliTC") : talla = Columna("talla")
        color = Columna("color") : Stock = Columna("Stock") : CodigoCliente = Columna("CodigoCliente") : codprod = Columna("codprod")
        codprov = Columna("codprov") : nomprov = Columna("nomprov") : codsec = Columna("codsec") : nomsec = Columna("nomsec")
        coste = Columna("coste") : precioTC = Columna("precioTC") : precio = Columna("precio")
        stockConsumoInterno = Columna("stockConsumoInterno") : codigoExtra = Columna("codigoExtra") : codHijo = Columna("codHijo") : stockTC = Columna("stockTC")

        Panel4 = Nuevo(Of Panel)("Panel4", _childPanel2, 255, 380, 740, 215)
        frDatos = Nuevo(Of Panel)("frDatos", Panel4, 0, 0, 600, 215)
        frDatos.Visible = False
        Label5 = Nuevo(Of Label)("Label5", frDatos, 0, 0, 90, 20)
        txtNomProd = Nuevo(Of TextBox)("txtNomProd", frDatos, 95, 0, 250, 20)
        Label16 = Nuevo(Of Label)("Label16", frDatos, 350, 0, 90, 20)
        txtCodBarras = Nuevo(Of TextBox)("txtCodBarras", frDatos, 445, 0, 150, 20)
        Label6 = Nuevo(Of Label)("Label6", frDatos, 0, 25, 90, 20)
        txtProveedor = Nuevo(Of TextBox)("txtProveedor", frDatos, 95, 25, 250, 20)
        Label15 = Nuevo(Of Label)("Label15", frDatos, 350, 25, 90, 20)
        txtPrecio = Nuevo(Of TextBox)("txtPrecio", frDatos, 445, 25, 150, 20)
        frAlmacenGeneral = Nuevo(Of GroupBox)("frAlmacenGeneral", frDatos, 0, 50, 295, 110)
        Label7 = Nuevo(Of Label)("Label7", frAlmacenGeneral, 5, 15, 90, 20)
        txtStocActual = Nuevo(Of TextBox)("txtStocActual", frAlmacenGeneral, 100, 15, 80, 20)
        Label8 = Nuevo(Of Label)("Label8", frAlmacenGeneral, 5, 40, 90, 20)
        txtCoste = Nuevo(Of TextBox)("txtCoste", frAlmacenGeneral, 100, 40, 80, 20)
        UnitsLabel = Nuevo(Of Label)("UnitsLabel", frAlmacenGeneral, 5, 65, 90, 20)
        lblEntrada = Nuevo(Of Label)("lblEntrada", frAlmacenGeneral, 5, 65, 90, 20)
        Label12 = Nuevo(Of Label)("Label12", frAlmacenGeneral, 5, 65, 90, 20)
        Label14 = Nuevo(Of Label)("Label14", frAlmacenGeneral, 5, 65, 90, 20)
        text_Unidades = Nuevo(Of TextBox)("text_Unidades", frAlmacenGeneral, 100, 65, 80, 20)
        frConsumoInterno = Nuevo(Of GroupBox)("frConsumoInterno", frDatos, 300, 50, 295, 110)
        Label11 = Nuevo(Of Label)("Label11", frConsumoInterno, 5, 15, 90, 20)
        txtStockCInt = Nuevo(Of TextBox)("txtStockCInt", frConsumoInterno, 100, 15, 80, 20)
        Label10 = Nuevo(Of Label)("Label10", frConsumoInterno, 5, 40, 90, 20)
        Label17 = Nuevo(Of Label)("Label17", frConsumoInterno, 5, 40, 90, 20)
        lbldevCi = Nuevo(Of Label)("lbldevCi", frConsumoInterno, 5, 40, 90, 20)
        lblTraspaso = Nuevo(Of Label)("lblTraspaso", frConsumoInterno, 5, 40, 90, 20)
        txt_udCI = Nuevo(Of TextBox)("txt_udCI", frConsumoInterno, 100, 40, 80, 20)
        For Each l As Label In {lblEntrada, Label12, Label14, Label17, lbldevCi, lblTraspaso}
            l.Visible = False
        Next
        Label9 = Nuevo(Of Label)("Label9", frDatos, 0, 165, 90, 20)
        txtObs = Nuevo(Of TextBox)("txtObs", frDatos, 95, 165, 500, 20)
        Label13 = Nuevo(Of Label)("Label13", frDatos, 0, 190, 90, 20)
        frBotones = Nuevo(Of Panel)("frBotones", Panel4, 605, 0, 130, 100)
        cmdAceptar = Nuevo(Of Button)("cmdAceptar", frBotones, 0, 0, 60, 40)
        cmdCancelar = Nuevo(Of Button)("cmdCancelar", frBotones, 65, 0, 60, 40)
        cmdComenzarInventario = Nuevo(Of Button)("cmdComenzarInventario", Panel4, 605, 110, 130, 40)
        cmdComenzarInventario.Visible = False

        Name = "frmStockBase"
        ClientSize = New Size(1000, 665)
    End Sub

    Private Function Nuevo(Of T As {Control, New})(nombre As String, padre As Control, x As Integer, y As Integer, ancho As Integer, alto As Integer) As T
        Dim c As New T With {.Name = nombre, .Location = New Point(x, y), .Size = New Size(ancho, alto)}
        padre.Controls.Add(c)
        Return c
    End Function

    Private Function Columna(nombre As String) As DataGridViewTextBoxColumn
        ' The column's name and its DataPropertyName are the same, so each column binds to the
        ' same-named field of the grid's data source.
        Dim c As New DataGridViewTextBoxColumn With {.Name = nombre, .DataPropertyName = nombre}
        grid_Stock.Columns.Add(c)
        Return c
    End Function

End Class
