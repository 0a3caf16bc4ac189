Imports System.Net
Imports System.Windows.Forms
Imports CodigoBarras

Public Class CodigoBarrasTests
    Inherits PruebaConBaseDatos

    ' La lista de diseños del gestor, su borrado y la elección del diseñador por tipo se hacen con consultas y
    ' nombres de columna ocultos (Encriptar.Desencriptar): la lista lanza al cargarse y el gestor no llega a
    ' mostrarse, así que las pruebas pulsan en él sin mostrarlo.

    Private Function Tamaño() As Utilidades.Redimensionar
        Return New Utilidades.Redimensionar(cn, "1", "1")
    End Function

    Private Shared Sub Clic(f As Control, boton As String)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ctl(Of Button)(f, boton), {EventArgs.Empty})
    End Sub

    ' Trabajo 1: el botón de etiquetas de la configuración abre el gestor de 011 (ya no una ventana vacía),
    ' que se para al cargar en la lista de diseños.
    <Fact>
    Public Sub LaConfiguracionAbreElGestorDeEtiquetas()
        Dim conf As New Configuracion.frm_Principal(cn, "1", "1", Tamaño(), "es")
        Dim ex = Record.Exception(Sub() Clic(conf, "cmdEtiqueta"))
        ' Mono descarta el formulario cuyo Load lanza, y ShowDialog se queja de él.
        Assert.Contains("'CodigoBarras.frm_principal'", ex.InnerException.Message)
    End Sub

    ' Trabajos 1 y 2: el gestor abre el diseñador de etiquetas, que guarda el diseño con su nombre.
    <Fact>
    Public Sub ElGestorAbreElDisenadorQueGuardaLaEtiqueta()
        Dim gestor As New frm_principal(cn, "1", "1", Tamaño(), "es")
        Record.Exception(Sub() Usar(Sub() Clic(gestor, "cmdVer"),
                                    Sub(d)
                                        Assert.IsType(Of frmDiseñoEtiqueta)(d)
                                        Ctl(Of TextBox)(d, "txt_nombreetiqueta").Text = "Precios"
                                        Clic(d, "cmdGuardarDiseño")
                                    End Sub))
        Assert.Equal("Precios", Leer("SELECT NOMBRE FROM T_CONFIGURACIONES_ETIQUETAS_DETALLE WHERE CODIGOCONFIGURACION = 1"))
    End Sub

    ' Trabajo 2: un diseño de etiqueta guardado se lee al abrirlo de nuevo.
    <Fact>
    Public Sub ElDisenoDeEtiquetaGuardadoSeLeeAlReabrirlo()
        Dim f As New frmDiseñoEtiqueta(cn, "1", "1", Tamaño(), "es", 0)
        f.Show()
        Ctl(Of TextBox)(f, "txt_nombreetiqueta").Text = "Ofertas"
        Ctl(Of CheckBox)(f, "check_nombre_neg").Checked = True
        Clic(f, "cmdDosColumnas")
        Clic(f, "cmdGuardarDiseño")

        Dim g As New frmDiseñoEtiqueta(cn, "1", "1", Tamaño(), "es", 1)
        g.Show()
        Assert.Equal("Ofertas", Ctl(Of TextBox)(g, "txt_nombreetiqueta").Text)
        Assert.True(Ctl(Of CheckBox)(g, "check_nombre_neg").Checked)
        Assert.Equal("2", Leer("SELECT ColumnasEtiqueta FROM T_CONFIGURACIONES_ETIQUETAS_DETALLE"))
    End Sub

    ' Trabajo 2: lo mismo en el diseñador de etiquetas de góndola.
    <Fact>
    Public Sub ElDisenoDeGondolaGuardadoSeLeeAlReabrirlo()
        Dim f As New frmDiseñoGondola(cn, "", "", Tamaño(), "es", 0, False)
        f.Show()
        Ctl(Of TextBox)(f, "txt_nombreetiqueta").Text = "Estante"
        Clic(f, "cmdGuardarDiseño")

        Dim g As New frmDiseñoGondola(cn, "", "", Tamaño(), "es", 1, False)
        g.Show()
        Assert.Equal("Estante", Ctl(Of TextBox)(g, "txt_nombreetiqueta").Text)
    End Sub

    ' Trabajo 3: buscar un producto por nombre y fijar cuántas etiquetas lleva. La pantalla no llega a
    ' mostrarse: al cargar lee la moneda y los estilos con consultas ocultas (BD.DeCrypt).
    <Fact>
    Public Sub LaImpresionBuscaPorNombreYFijaLaCantidad()
        Ejecutar("INSERT INTO producto (pr_codigo_producto, pr_codigo_barra, pr_nombre_corto) VALUES (7, '8410001', 'Tornillo largo')",
                 "INSERT INTO listadoempresas (cj_codigo_producto, pr_id_empresa, pr_nombre_corto, cj_nom_cas) VALUES (7, 0, 'Tornillo largo', 'Tornillo')")
        Dim f As New frm_imprimiretiquetas(cn, "1", "1", Tamaño(), "es")
        Ctl(Of TextBox)(f, "txt_nombreproducto").Text = "Tornillo"
        Clic(f, "bt_buscarnombre")

        Dim productos = Ctl(Of DataGridView)(f, "grid_productos")
        Assert.Equal("Tornillo", productos.Rows(0).Cells(0).Value)
        productos.CurrentCell = productos.Rows(0).Cells(0)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(productos, {New DataGridViewCellEventArgs(0, 0)})
        Ctl(Of TextBox)(f, "txt_cantidadetiquetas").Text = "3"
        Clic(f, "bt_confirmarcantidad")

        Dim seleccion = Ctl(Of DataGridView)(f, "grid_seleccion")
        Assert.Equal("3", seleccion.Rows(0).Cells(5).Value)
        Assert.Equal(3, Ctl(Of DataGridView)(f, "grid_seleccion_2").Rows.Count)
    End Sub

    ' Trabajo 3: un producto sin fila en el listado de la empresa se encuentra por nombre con sus datos de producto.
    <Fact>
    Public Sub LaImpresionBuscaPorNombreUnProductoSinListado()
        Ejecutar("INSERT INTO producto (pr_codigo_producto, pr_codigo_barra, pr_nombre_corto, pr_marca) VALUES (8, '8410002', 'Tuerca fina', 'Acme')")
        Dim f As New frm_imprimiretiquetas(cn, "1", "1", Tamaño(), "es")
        Ctl(Of TextBox)(f, "txt_nombreproducto").Text = "Tuerca"
        Clic(f, "bt_buscarnombre")

        Dim fila = Ctl(Of DataGridView)(f, "grid_productos").Rows(0)
        Assert.Equal("Acme", fila.Cells(0).Value)
        Assert.Equal("Tuerca fina", fila.Cells(1).Value)
    End Sub

    ' Trabajo 3: un código del maestro cuyo id es numérico añade el artículo del catálogo con ese id.
    <Fact>
    Public Sub LaImpresionBuscaPorCodigoUnArticuloDelCatalogo()
        Ejecutar("INSERT INTO tbmaestrasI (cm_nom, cm_obs1, cm_desc) VALUES ('PRODUCTO', '15', 'Tornillo')",
                 "INSERT INTO ARTICULOS (IDARTICULO, CODARTICULO, DESCRIP, NOMBRE_, PRECVENTA) VALUES (15, 'T15', 'Tornillo largo', 'Caja', 2)")
        Dim f As New frm_imprimiretiquetas(cn, "1", "1", Tamaño(), "es")
        Ctl(Of TextBox)(f, "txt_codigoproducto").Text = "15"
        Clic(f, "bt_buscarcodigo")

        Dim fila = Ctl(Of DataGridView)(f, "grid_productos").Rows(0)
        Assert.Equal("T15", fila.Cells(0).Value)
        Assert.Equal("Tornillo largo", fila.Cells(1).Value)
        Assert.Equal("15", fila.Cells(5).Value)
    End Sub

    ' Trabajo 4 (nada del programa abre el menú de ayuda, ni por él el árbol, ni el asistente): el asistente manda
    ' la pregunta al servicio de la dirección de los ajustes y muestra la respuesta.
    <Fact>
    Public Sub ElAsistenteMuestraLaRespuestaDelServicio()
        Dim servicio As New HttpListener()
        servicio.Prefixes.Add("http://127.0.0.1:8767/asistente/")
        servicio.Start()
        Dim pedido As String = Nothing
        servicio.BeginGetContext(Sub(r)
                                     Dim ctx = servicio.EndGetContext(r)
                                     pedido = ctx.Request.Url.AbsolutePath & " " & New IO.StreamReader(ctx.Request.InputStream).ReadToEnd()
                                     Dim datos = Text.Encoding.UTF8.GetBytes("{""choices"":[{""text"":""Pulse Nuevo""}]}")
                                     ctx.Response.OutputStream.Write(datos, 0, datos.Length)
                                     ctx.Response.Close()
                                 End Sub, Nothing)
        Try
            Dim f As New frmAsistente(cn, "1", "1", Tamaño(), "es")
            f.Show()
            Ctl(Of TextBox)(f, "txtBuscar").Text = "etiquetas"
            Clic(f, "cmdBuscar")
            Assert.Equal("/asistente/completions {""prompt"":""etiquetas"",""max_tokens"":100}", pedido)
            Assert.Contains("IA: Pulse Nuevo", Ctl(Of RichTextBox)(f, "txtRespuestaTexto").Text)
        Finally
            servicio.Close()
        End Try
    End Sub
End Class
