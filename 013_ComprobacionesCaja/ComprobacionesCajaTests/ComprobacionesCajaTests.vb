Imports System.Reflection

Public Class ComprobacionesCajaTests
    Inherits PruebaConBaseDatos

    Private Shared Function Miembro(f As Object, nombre As String) As Object
        Dim banderas = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim p = f.GetType().GetProperty(nombre, banderas)
        Return If(p IsNot Nothing, p.GetValue(f), f.GetType().GetField(nombre, banderas).GetValue(f))
    End Function

    ''' <summary>
    ''' Inicio Comprobaciones busca las tablas del catálogo (en information_schema, sin corchetes) y abre el menú con
    ''' las que hay; su botón de proveedores abre la ventana de 043, cuya carga se para en su primera consulta oculta
    ''' y, al mostrarse, en la lectura de la licencia.
    ''' </summary>
    <Fact>
    Public Sub ElMenuSabeQueTablasHayYSuBotonAbreLosProveedores()
        Dim menu As Form = Inicio.Programa.AbrirParte("Comprobaciones", cn)
        Assert.IsType(Of ComprobacionesCaja.frmComprobacionesCaja)(menu)
        Assert.True(menu.Visible)
        Assert.Equal({"[SECCIONES]", "[CONTADORES]"}, CType(Miembro(menu, "ListaPermisos"), List(Of String)))

        Dim fallo As Exception = Nothing
        Dim alFallar As Threading.ThreadExceptionEventHandler = Sub(s, e) fallo = e.Exception
        AddHandler Application.ThreadException, alFallar
        Dim licencia As Exception
        Try
            licencia = Assert.Throws(Of NullReferenceException)(Sub() CType(Miembro(menu, "cmdProveedor"), Button).PerformClick())
        Finally
            RemoveHandler Application.ThreadException, alFallar
        End Try
        Assert.Single(Application.OpenForms.OfType(Of Proveedores.frm_Principal)())
        Assert.IsType(Of NullReferenceException)(fallo)
        Assert.Contains("LoadCurrentId", fallo.StackTrace)
        ' Al mostrarse, la ventana pasa por la lectura de la licencia, que se para igual que en las demás partes.
        Assert.Contains("ObtenerTipoLic", licencia.StackTrace)
    End Sub

    ''' <summary>
    ''' Su botón de productos abre la ficha de textil por talla y color de 042 (el menú compara el nombre de la base con
    ''' textos ocultos, vacíos, así que corre la rama de textil) y se cierra. La carga de la ficha se para en la
    ''' alineación oculta de los botones de proveedores.
    ''' </summary>
    <Fact>
    Public Sub SuBotonDeProductosAbreLaFichaDeTallaYColor()
        Dim menu As Form = Inicio.Programa.AbrirParte("Comprobaciones", cn)
        Dim fallo As Exception = Nothing
        Dim alFallar As Threading.ThreadExceptionEventHandler = Sub(s, e) fallo = e.Exception
        AddHandler Application.ThreadException, alFallar
        Try
            CType(Miembro(menu, "cmdProducto"), Button).PerformClick()
        Finally
            RemoveHandler Application.ThreadException, alFallar
        End Try
        Assert.True(Application.OpenForms.OfType(Of Productos.frm_ProductoTexTallaColor)().Single().Visible)
        Assert.True(menu.IsDisposed)
        Assert.Contains("CargarProveedores", fallo.StackTrace)
    End Sub
End Class
