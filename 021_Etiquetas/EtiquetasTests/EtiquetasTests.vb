Imports System.Windows.Forms
Imports Etiquetas

Public Class EtiquetasTests
    Inherits PruebaConBaseDatos

    Private Function Tamaño() As Utilidades.Redimensionar
        Return New Utilidades.Redimensionar(cn, "D1", "P1")
    End Function

    ' Trabajo 1: el menú, como lo abre el inicio; Nuevo abre el catálogo de etiquetas.
    <Fact>
    Public Sub ElMenuAbreElCatalogo()
        Dim f As New FrmMenu(cn, "D1", "P1", Tamaño(), "es")
        f.Show()
        Application.DoEvents()
        Ctl(Of Button)(f, "btnuevo").PerformClick()
        Application.DoEvents()
        Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(x) TypeOf x Is frm_principal)
    End Sub

    ' Trabajo 2: el catálogo lista los diseños de la tabla Etiquetas (un día mayor que 12 rompía la fecha).
    <Fact>
    Public Sub ElCatalogoListaLosDisenos()
        Ejecutar("INSERT INTO Etiquetas (Codigo, Nombre, Fecha, TipoEtiqueta) VALUES (7, 'Precios', #2024-03-25#, '1')")
        Dim f As New frm_principal(cn, "D1", "P1", Tamaño(), "es")
        f.Show()
        Application.DoEvents()
        Dim grid = Ctl(Of DataGridView)(f, "grid_etiquetas")
        Assert.Equal(1, grid.Rows.Count)
        Assert.Equal("Precios", grid.Rows(0).Cells(1).Value)
        Assert.Equal("25/03/2024", grid.Rows(0).Cells(3).Value)
    End Sub

    ' El diseñador como lo abre el catálogo, con el código de la etiqueta; su carga, sin Shown (que lee la licencia).
    Private Function Diseñador(codigo As Integer) As frm_disenoetiquetas
        Dim f As New frm_disenoetiquetas(cn, "0", "0", Tamaño(), "es", codigo)
        GetType(Form).GetMethod("OnLoad", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
        Return f
    End Function

    ' Trabajo 5: una etiqueta nueva (código 0) abre con las medidas por omisión, y se pide primero el nombre.
    <Fact>
    Public Sub DisenoNuevoAbreConLasMedidasPorOmision()
        Dim f = Diseñador(0)
        Assert.Equal("297", Ctl(Of TextBox)(f, "txt_altopapel").Text)
        Assert.Equal("80", Ctl(Of TextBox)(f, "txt_anchoetiqueta").Text)
    End Sub

    ' Un diseño guardado muestra sus campos, negritas, impresora y medidas, leídos de su fila del catálogo.
    <Fact>
    Public Sub DisenoGuardadoMuestraSusCamposYMedidas()
        Ejecutar("INSERT INTO Etiquetas VALUES (7, 'Precios', #2024-03-25#, '1', 1, 1, 0, 0, 0, 0, 1, 0, 0, 0, 'Zebra', 1, 2, 3, 4, 5, 6, 2, 3, 40, 80, 150, 100)")
        Dim f = Diseñador(7)
        Assert.True(CObj(Ctl(Of Control)(f, "bt_on_nombre")).Valor)
        Assert.True(Ctl(Of CheckBox)(f, "check_nombre_neg").Checked)
        Assert.False(CObj(Ctl(Of Control)(f, "bt_on_talla")).Valor)
        Assert.EndsWith("Zebra", Ctl(Of Label)(f, "lb_impresora").Text)
        Assert.Equal("150", Ctl(Of TextBox)(f, "txt_altopapel").Text)
    End Sub

    ' La prueba de la hoja con el campo de etiquetas por columna vacío termina en vez de quedarse en bucle.
    <Fact>
    Public Sub PruebaDeHojaSinEtiquetasPorColumnaTermina()
        Dim f = Diseñador(0)
        Ctl(Of TextBox)(f, "txt_etiqxfila").Text = "3"
        Ctl(Of TextBox)(f, "txt_etixcol").Text = ""
        Dim dibujar = GetType(frm_disenoetiquetas).GetMethod("DrawLabelPage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Using bmp As New Drawing.Bitmap(100, 100), g = Drawing.Graphics.FromImage(bmp)
            Dim args As New Drawing.Printing.PrintPageEventArgs(g, New Drawing.Rectangle(0, 0, 100, 100), New Drawing.Rectangle(0, 0, 100, 100), New Drawing.Printing.PageSettings())
            Assert.True(Threading.Tasks.Task.Run(Sub() dibujar.Invoke(f, {Nothing, args})).Wait(10000))
        End Using
    End Sub

    ' Guardar un diseño en modo de cambios con una medida vacía la toma como 0, como el alta, en vez de romper en
    ' la conversión: el guardado llega a Update_BD_Local, cuyas cadenas ocultas tienen sustitutos vacíos y lo paran.
    <Fact>
    Public Sub GuardarCambiosConUnaMedidaVaciaLlegaAGrabar()
        Dim f = Diseñador(0)
        Dim privado = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        GetType(frm_disenoetiquetas).GetField("_currentMode", privado).SetValue(f, "2")
        Ctl(Of TextBox)(f, "txt_a").Text = ""
        Dim guardar = Record.Exception(Sub() GetType(frm_disenoetiquetas).GetMethod("SaveLabelDesign", privado).Invoke(f, Nothing))
        Assert.Contains("Update_BD_Local", guardar.InnerException.StackTrace)
    End Sub
End Class
