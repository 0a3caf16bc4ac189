Imports System.Windows.Forms
Imports Precios

Public Class PreciosTests
    Inherits PruebaConBaseDatos

    ' Al cargarse, la pantalla lee primero una consulta oculta (StringConstants.GetString(2572)): la carga lanza ahí y
    ' Mono cierra la ventana, sin recuadros de proveedores. Al mostrarse comprueba la licencia con
    ' Utilidades1.ObtenerTipoLic, hecha de textos ocultos, que lanza; Aceptar (subida de precios) y Button3 (cambio de
    ' impuesto) empiezan por esa misma lectura y se paran ahí. Por eso las pruebas pulsan en la pantalla sin mostrarla.

    ' La pantalla como la abre 015 (y el inicio): conexión, disco, proc, redimensionar, idioma.
    Private Function Abrir() As frm_Precios
        Return frm_Precios.Instance(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
    End Function

    Private Shared Sub Clic(f As Form, boton As String)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ctl(Of Button)(f, boton), {EventArgs.Empty})
    End Sub

    Private Shared Function Todos(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(h) {h}.Concat(Todos(h)))
    End Function

    ' Hace la llamada cerrando los avisos (MsgBox) que abra.
    Private Shared Function ConAvisos(llamada As Action) As Exception
        Dim cerrar As New Timer() With {.Interval = 100}
        AddHandler cerrar.Tick, Sub()
                                    Dim modal = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(m) m.Modal)
                                    If modal IsNot Nothing Then modal.Close()
                                End Sub
        cerrar.Start()
        Try
            Return Record.Exception(llamada)
        Finally
            cerrar.Stop()
        End Try
    End Function

    ' Servicios y Productos cambian el audio de la ayuda hablada; Productos vuelve a "todos los proveedores".
    <Fact>
    Public Sub LosBotonesDeModoCambianElAudioDeAyudaYProductosVuelveATodos()
        Dim f = Abrir()
        Dim audio = Ctl(Of LocucionVoz.LocucionVoz)(f, "LocucionVoz1")

        Clic(f, "cmdServicios")
        Assert.Equal("Precios_servicios", audio.IdAudio)

        Ctl(Of RadioButton)(f, "optXProv").Checked = True
        Clic(f, "cmdProductos")
        Assert.Equal("Precios_productos", audio.IdAudio)
        Assert.True(Ctl(Of RadioButton)(f, "optTodosProv").Checked)
        Clic(f, "cmd_Salir")
    End Sub

    ' Quitar el proveedor elegido lo borra de la etiqueta y vuelve a "todos los proveedores".
    <Fact>
    Public Sub Button1_QuitaElProveedorElegido()
        Dim f = Abrir()
        Dim lblProv = Ctl(Of Label)(f, "lblProv")
        Ctl(Of RadioButton)(f, "optXProv").Checked = True
        lblProv.Tag = "7"

        Clic(f, "Button1")

        Assert.Equal("", lblProv.Tag)
        Assert.True(Ctl(Of RadioButton)(f, "optTodosProv").Checked)
        Clic(f, "cmd_Salir")
    End Sub

    ' El cambio de impuesto que hace Button3 tras la licencia y la confirmación: el tipo antiguo pasa al nuevo
    ' en la configuración y en las tablas de precios; los demás tipos no cambian.
    <Fact>
    Public Sub CambiaImpuestos_CambiaElTipoEnLaConfiguracionYLosPrecios()
        Ejecutar("INSERT INTO Configuracion (Impuesto) VALUES ('21')",
                 "INSERT INTO precios (Impuesto) VALUES ('21')",
                 "INSERT INTO precios (Impuesto) VALUES ('10')",
                 "INSERT INTO PreciosEstable (Impuesto) VALUES ('21')")
        Dim f = Abrir()

        ' Al final recarga la lista de tipos con una consulta oculta, que aquí no llega a leer nada.
        ConAvisos(Sub() f.CambiaImpuestos("21", "22"))

        Assert.Equal("22", Leer("SELECT Impuesto FROM Configuracion"))
        Assert.Equal(1L, Leer("SELECT COUNT(*) FROM precios WHERE Impuesto = '22'"))
        Assert.Equal(1L, Leer("SELECT COUNT(*) FROM precios WHERE Impuesto = '10'"))
        Assert.Equal("22", Leer("SELECT Impuesto FROM PreciosEstable"))
        Clic(f, "cmd_Salir")
    End Sub

    <Fact>
    Public Sub Instance_DevuelveLaMismaVentanaHastaQueSeCierra()
        Dim f = Abrir()
        Assert.Same(f, Abrir())
        Clic(f, "cmdCancelar")
        Dim nueva = Abrir()
        Assert.NotSame(f, nueva)
        Clic(nueva, "cmd_Salir")
    End Sub
End Class
