Imports System.Windows.Forms

Public Class ProductosTests
    Inherits PruebaConBaseDatos

    Private ReadOnly principal As New Productos.Principal

    Public Sub New()
        Ejecutar("INSERT INTO Secciones (Codigo, NombreSeccion, Posicion) VALUES (1, 'Bebidas', 1)",
                 "INSERT INTO Secciones (Codigo, NombreSeccion, Posicion) VALUES (2, 'Panes', 2)",
                 "INSERT INTO Proveedores (CodProveedor, RazonSocial) VALUES (7, 'Distribuciones')",
                 "INSERT INTO Productos (Codigo, Descripcion, IVA, Precio, cste, Seccion, Proveedor) VALUES (10, 'Agua', 10, 1.5, 0.5, 1, 7)",
                 "INSERT INTO Productos (Codigo, Descripcion, IVA, Precio, cste, Seccion, Proveedor) VALUES (11, 'Pan', 4, 2, 1, 2, 7)",
                 "INSERT INTO Productos (Codigo, Descripcion, IVA, Precio, cste, Seccion, Proveedor) VALUES (12, 'Zumo', 10, 3, 1, 1, 7)",
                 "INSERT INTO CBarras (Codigo, Producto) VALUES ('8410000000011', 11)",
                 "INSERT INTO codBarras (Codigo, Producto, Productos) VALUES ('8410000000011', 11, 11)")
    End Sub

    Private Function Abrir() As Form
        Return Productos.frm_Principal.Instance(cn, "1", "2", New Utilidades.Redimensionar(cn, "1", "2"), "castellano")
    End Function

    ' Una rejilla en una ventana abierta, como la de frm_Principal, cargada por la lista de productos.
    Private Function Lista(Optional fuente As BindingSource = Nothing) As DataGridView
        Dim f As New Form, grid As New DataGridView With {.AllowUserToAddRows = False}
        f.Controls.Add(grid)
        f.Show()
        principal.cargarGridProductos(cn, grid, If(fuente, New BindingSource), False, False, False, False, False)
        Return grid
    End Function

    Private Shared Function Vistas(grid As DataGridView) As List(Of String)
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Visible).
            Select(Function(r) r.Cells("Codigo").Value.ToString() & " " & r.Cells("Descripcion").Value.ToString()).ToList()
    End Function

    <Fact>
    Public Sub Instance_AbreUnaSolaVentanaDeProductos()
        Dim f = Abrir()
        Assert.Equal("frm_Principal", f.Name)
        Assert.Same(f, Abrir())
    End Sub

    <Fact>
    Public Sub Lista_MuestraCodigoDescripcionEImpuestoDeCadaProducto()
        Dim grid = Lista()
        Assert.Equal({"10 Agua", "11 Pan", "12 Zumo"}, Vistas(grid))
        Assert.Equal({"Codigo", "Descripcion", "IVA", "CosteHIdr", "Seccion", "Proveedor"},
                     grid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).Select(Function(c) c.Name))
    End Sub

    <Fact>
    Public Sub FiltrarPorSeccion_DejaSoloSusProductosYTodosLosDevuelve()
        Dim fuente As New BindingSource
        Dim grid = Lista(fuente)
        Assert.Equal(2, principal.Filtrar_DataGridView("1", "Todos", fuente, grid))
        Assert.Equal({"10 Agua", "12 Zumo"}, fuente.Cast(Of DataRowView)().Select(Function(r) r("Codigo").ToString() & " " & r("Descripcion").ToString()))
        Assert.Equal(3, principal.Filtrar_DataGridView("Todos", "Todos", fuente, grid))
    End Sub

    <Fact>
    Public Sub BuscarEnGrid_LlevaALaFilaDelCodigoYNombreRecuperados()
        Dim grid = Lista()
        Assert.True(principal.BuscarEnGrid("12", "Zumo", "Codigo", "Descripcion", grid))
        Assert.Equal(2, grid.CurrentRow.Index)
        Assert.False(principal.BuscarEnGrid("12", "Pan", "Codigo", "Descripcion", grid))
    End Sub

    <Fact>
    Public Sub CodigosDeBarras_SoloLosDelProducto()
        Ejecutar("INSERT INTO CBarras (Codigo, Producto) VALUES ('8410000000028', 12)")
        Dim f As New Form, grid As New DataGridView With {.AllowUserToAddRows = False}
        f.Controls.Add(grid)
        f.Show()
        principal.CargarCodigosBarras(cn, grid, 11)
        Assert.Equal({"8410000000011"}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("Codigo").Value.ToString()))
    End Sub

    <Fact>
    Public Sub ExisteCodigo_ConComillaNoRompeLaConsulta()
        Dim bd As New Utilidades.ConexionBD(cn)
        Assert.Equal(11L, principal.ExisteCodigo(bd, "8410000000011", 11))
        Assert.Equal(0L, principal.ExisteCodigo(bd, "84'10", 11))
        Assert.Equal("Pan", principal.obtenernomProdXCodigo(bd, Str(11)))
    End Sub

    ' Muestra una ficha por sector y devuelve la lista que cargó su Load. Después Load para en la lectura de licencia
    ' (Utilidades1.ObtenerTipoLic, hecha de textos ocultos), y Mono cierra la ficha: el alta y la modificación quedan
    ' detrás de esa comprobación.
    Private Shared Function ListaAlMostrar(f As Form) As DataTable
        Dim grid = Ctl(Of DataGridView)(f, "grid_Productos"), lista As DataTable = Nothing
        AddHandler grid.DataSourceChanged, Sub() lista = CType(grid.DataSource, DataTable)
        Record.Exception(Sub() f.Show())
        Return lista
    End Function

    Private Shared Function Codigos(lista As DataTable) As IEnumerable(Of Integer)
        Return lista.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("Codigo")))
    End Function

    ' La ficha de elaborados lista solo los elaborados (TipoSuma 'E'). Con uno en la lista Load para antes, en
    ' MostrarProducto, que lee columnas (Def_Producto, PrecioMayorista...) que la consulta de la lista no trae.
    <Fact>
    Public Sub Elaborados_UnaSolaFichaQueListaSoloLosElaborados()
        Ejecutar("INSERT INTO ProductosPanaderia (Codigo, DescripcionPa, Precio, Seccion, TipoSuma) VALUES (5, 'Tarta', 12, 2, 'E')",
                 "INSERT INTO ProductosPanaderia (Codigo, DescripcionPa, Precio, Seccion, TipoSuma) VALUES (6, 'Harina', 1, 2, 'G')")
        Dim f = Productos.frm_ProdElaborado.Instance(cn, "1", "2", New Utilidades.Redimensionar(cn, "1", "2"), "castellano")
        Assert.Same(f, Productos.frm_ProdElaborado.Instance(cn, "1", "2", Nothing, "castellano"))
        Dim secciones = Ctl(Of ComboBox)(f, "cbSeccion")
        Assert.Equal({5}, Codigos(ListaAlMostrar(f)))
        Assert.Contains("Panes", secciones.Items.Cast(Of DataRowView)().Select(Function(r) r("Seccion").ToString()))
    End Sub

    ' La ficha de libros carga sus combos (autores, editoriales...) y la lista, y muestra el primero con sus datos de libro.
    <Fact>
    Public Sub Libros_MuestraElPrimeroConSuAutorYSuIsbn()
        Ejecutar("UPDATE Proveedores SET Codigo = 7, Nombre = 'Distribuciones'", "INSERT INTO Autor (Id, Autor) VALUES (3, 'Cervantes')", "INSERT INTO Editorial (Id, Editorial) VALUES (4, 'Austral')",
                 "INSERT INTO Temporadas (Codigo, Temporada) VALUES (1, 'Verano')", "INSERT INTO Genero (Id, Genero) VALUES (1, 'Novela')", "INSERT INTO Lengua (Id, Lengua) VALUES (1, 'Castellano')",
                 "INSERT INTO PvpProductosPapeleria (Codigo, DescLibro, Codautor, Editorial, Isbn, EsLibro) VALUES (10, 'Agua', 3, 4, '978-84', True)")
        Dim f = Productos.frm_ProductoLibro.Instance(cn, "1", "2", New Utilidades.Redimensionar(cn, "1", "2"), "castellano")
        Dim autor = Ctl(Of ComboBox)(f, "cbAutor"), isbn = Ctl(Of TextBox)(f, "txtIsbn"), nombre = Ctl(Of TextBox)(f, "txtnombre")
        Assert.Equal({10, 11, 12}, Codigos(ListaAlMostrar(f)))
        Assert.Equal("Agua", nombre.Text)
        Assert.Equal(3, CInt(autor.SelectedValue))
        Assert.Equal("978-84", isbn.Text)
    End Sub

    ' Las secciones de la ficha de libros, una con su color guardado: cada una tiene su botón en el panel de secciones,
    ' que deja en la lista solo los productos de su sección.
    <Fact>
    Public Sub Libros_CargarSeccionesPoneUnBotonPorSeccion()
        Ejecutar("UPDATE Secciones SET Nombre = NombreSeccion", "UPDATE Secciones SET Color = '-16776961' WHERE Codigo = 2", "UPDATE Proveedores SET Codigo = 7, Nombre = 'Distribuciones'")
        Dim f = Productos.frm_ProductoLibro.Instance(cn, "1", "2", New Utilidades.Redimensionar(cn, "1", "2"), "castellano")
        Dim pagina = Ctl(Of TableLayoutPanel)(Ctl(Of PanelTactil.PanelTactil)(f, "panelSecciones"), "Panel_2")
        Dim filtro = Ctl(Of Label)(f, "lblFiltro")
        Dim lista = ListaAlMostrar(f)
        f.CargarSecciones()
        Dim botones = pagina.Controls.Cast(Of PanelTactil.ObjetoPanel)()
        Assert.Equal({"TODAS LAS SECCIONES", "Bebidas", "Panes"}, botones.Select(Function(b) b.TextoBoton))
        Assert.Equal(Color.Blue.ToArgb(), botones.Last().ColorBoton.ToArgb())
        Ctl(Of Button)(botones.ElementAt(1), "cmdBoton").PerformClick()
        Assert.Equal("Bebidas", filtro.Text)
        Assert.Equal({10, 12}, lista.DefaultView.Cast(Of DataRowView)().Select(Function(r) CInt(r("Codigo"))))
    End Sub

    ' Los colores asignados a un producto de talla y color: cada botón lleva la descripción de su color. Load para en
    ' CargarProveedores (la alineación de su primer botón es un número oculto), ya con la conexión puesta.
    <Fact>
    Public Sub TallaColor_CadaColorAsignadoConSuDescripcion()
        Ejecutar("INSERT INTO PRODUCTOS_TEXTIL (COD_PROD_TEXTIL, NOMBRE) VALUES (30, 'Camisa')",
                 "INSERT INTO PRODUCTOS_TEXTIL_COLOR (COD_PROD_TEXTIL, COD_COLOR, DESCRIPCION) VALUES (30, 1, 'Rojo')",
                 "INSERT INTO PRODUCTOS_TEXTIL_COLOR (COD_PROD_TEXTIL, COD_COLOR, DESCRIPCION) VALUES (30, 2, 'Azul')")
        Dim f = Productos.frm_ProductoTexTallaColor.Instance(cn, "1", "2", New Utilidades.Redimensionar(cn, "1", "2"), "castellano")
        Dim pagina = Ctl(Of TableLayoutPanel)(Ctl(Of PanelTactil.PanelTactil)(f, "panelColoresAsignados"), "Panel_2")
        Record.Exception(Sub() f.Show())
        Dim privado = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        f.GetType().GetField("_productId", privado).SetValue(f, 30L)
        f.GetType().GetMethod("LoadAssignedColors", privado).Invoke(f, Nothing)
        Assert.Equal({"Azul", "Rojo"}, pagina.Controls.Cast(Of PanelTactil.ObjetoPanel)().Select(Function(b) b.TextoBoton))
    End Sub

    ' La ficha de textil genérico lista los productos de PvpProductosPapeleria con su impuesto y muestra el primero.
    <Fact>
    Public Sub TextilGenerico_MuestraElPrimeroConSuPrecio()
        Ejecutar("INSERT INTO IVAProductosPapeleriaTPV (Id, IVA) VALUES (1, 21)", "INSERT INTO Marcas (Id, Marca) VALUES (1, 'Propia')", "INSERT INTO Autor (Id, Autor) VALUES (3, 'Taller')",
                 "INSERT INTO PvpProductosPapeleria (Codigo, DescLibro, Codautor, IdIVA, PvP, EsLibro) VALUES (20, 'Camiseta', 3, 1, 15, False)")
        Dim f = Productos.frm_ProductoTexGenerico.Instance(cn, "1", "2", New Utilidades.Redimensionar(cn, "1", "2"), "castellano")
        Dim nombre = Ctl(Of TextBox)(f, "txtnombre"), precio = Ctl(Of TextBox)(f, "txtPrecio"), impuesto = Ctl(Of TextBox)(f, "txtImpuesto")
        Assert.Equal({20}, Codigos(ListaAlMostrar(f)))
        Assert.Equal({"Camiseta", "15", "21"}, {nombre.Text, precio.Text, impuesto.Text})
    End Sub

    ' Al abrirse, CambiosPrograma deja sin precios, impuestos ni TPV (y con la imagen arriba a la izquierda) solo la
    ' ficha de las bases de los programas que nombran sus recursos (obtenerNombreBD: el fichero, sin proveedor Access).
    ' Load para después, en LoadProviderPanels ("posicion Mod IntConstants.GetInt32(2332)", un número oculto: 0), y Mono
    ' cierra la ficha.
    <Fact>
    Public Sub Abrir_SoloLaBaseDeUnProgramaConNombreOcultaPreciosImpuestosYTPV()
        Dim imagenAlCerrar = Function(f As Form) As Point
                                 Dim imagen = Ctl(Of Control)(f, "picImagen")
                                 f.Show()
                                 Return imagen.Location
                             End Function
        Dim tienda = imagenAlCerrar(Abrir())
        Assert.NotEqual(New Point(6, 1), tienda)

        cn.Close()
        IO.File.Copy(IO.Path.Combine(carpeta, "BaseDatos.accdb"), IO.Path.Combine(carpeta, "Lorritro.accdb"))
        cn.Open()
        Dim lorritro As New OleDb.OleDbConnection("Data Source=" & IO.Path.Combine(carpeta, "Lorritro.accdb"))
        lorritro.Open()
        Try
            Assert.Equal(New Point(6, 1), imagenAlCerrar(New Productos.frm_Principal(lorritro, "1", "2", New Utilidades.Redimensionar(lorritro, "1", "2"), "castellano")))
        Finally
            lorritro.Close()
        End Try
    End Sub

    ' Un separador decimal solo en el precio, con el coste puesto, no es un número: el margen queda como estaba.
    <Fact>
    Public Sub Margen_PrecioSinNumeroAunNoRompeLaFicha()
        Using f = Abrir()
            Dim coste = Ctl(Of TextBox)(f, "txtCoste"), precio = Ctl(Of TextBox)(f, "txtPrecio"), margen = Ctl(Of TextBox)(f, "txtmargen")
            coste.Text = "8"
            Dim antes = margen.Text
            Assert.Null(Record.Exception(Sub() precio.Text = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
            Assert.Equal(antes, margen.Text)
        End Using
    End Sub

    ' Con coma decimal, la cantidad de un ingrediente se graba como un solo valor; si no, la fila no entraba tras
    ' borrar las que había. La rejilla de ingredientes perdió su diseño: sus siete columnas se ponen aquí.
    <Fact>
    Public Sub Ingredientes_CantidadConComaDecimalSeGraba()
        Dim f = Productos.frm_ProdElaborado.Instance(cn, "1", "2", New Utilidades.Redimensionar(cn, "1", "2"), "castellano")
        Dim ingredientes = Ctl(Of DataGridView)(f, "gridIngredientes")
        Record.Exception(Sub() f.Show())
        ingredientes.ColumnCount = 7
        ingredientes.Rows.Add(Nothing, "1,5", Nothing, Nothing, Nothing, Nothing, 6)
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-ES")
        Try
            f.GuardarIngredientes()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
        Assert.Equal(1.5, CDbl(Leer("SELECT Cantidad FROM Ingredientes WHERE CodigoHijo = 6")))
    End Sub

End Class
