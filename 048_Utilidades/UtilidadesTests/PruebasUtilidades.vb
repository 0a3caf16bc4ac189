' Tests drive the library's parts against real WinForms controls and a fresh Access file for each
' database test. They cover ConexionBD's writes and reads, Comprobaciones' key filters,
' Redimensionar's proportional scaling, Colorear's palette and access rules, and Idiomas'
' translation. Each database test opens a connection with BaseDatosNueva and seeds rows with
' ConexionBD.GrabacionBD. It then builds the object under test on that same connection, so the
' seeding must come before the call being checked.
Imports System.Data.OleDb
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports Utilidades

Public Class PruebasUtilidades

    ''' <summary>Una base de datos nueva (la crea el sustituto de OleDb desde schema/) en una carpeta temporal.</summary>
    Private Shared Function BaseDatosNueva() As OleDbConnection
        ' A random folder under the temp path gives every call its own database file, so one test
        ' never sees another test's rows.
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(carpeta)
        Dim conexion As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(carpeta, "BaseDatos.accdb"))
        ' The connection is returned already open, and callers dispose it through Using.
        conexion.Open()
        Return conexion
    End Function

    <Fact>
    Public Sub ConexionBD_GrabaModificaBorraYLee()
        Using conexion = BaseDatosNueva()
            Dim bd As New ConexionBD(conexion)
            ' GrabacionBD returns the affected row count: one for the insert, then one for the
            ' update that matches that single row.
            Assert.Equal(1, bd.GrabacionBD("INSERT INTO Rutas (ruta) VALUES ('C:\datos\uno')"))
            Assert.Equal(1, bd.GrabacionBD("UPDATE Rutas SET ruta='C:\datos\dos' WHERE ruta='C:\datos\uno'"))
            Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT ruta FROM Rutas")
            Assert.True(dtr.Read())
            Assert.Equal("C:\datos\dos", dtr("ruta"))
            Assert.False(dtr.Read())
            Assert.Equal(1, bd.GrabacionBD("DELETE FROM Rutas WHERE ruta='C:\datos\dos'"))
            ' After the delete, ConsultaBD_DataTable returns an empty table rather than Nothing.
            Assert.Equal(0, bd.ConsultaBD_DataTable("SELECT * FROM Rutas").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Comprobaciones_SoloNumerosAnulaLoQueNoEsDigito()
        Dim c As New Comprobaciones
        Assert.Equal("7"c, c.textoSoloNumeros("7"c))
        ' ChrW(8) is backspace, a control character, so it passes unchanged.
        Assert.Equal(ChrW(8), c.textoSoloNumeros(ChrW(8)))
        Assert.Equal(ChrW(0), c.textoSoloNumeros("a"c))
        ' The rejected key comes back as ChrW(0).
        Assert.Equal(ChrW(0), c.textoSoloNumeros("."c))
    End Sub

    <Fact>
    Public Sub Comprobaciones_NumericoUnSeparadorYSusDecimales()
        ' textoNumerico turns both '.' and ',' into the culture's separator, so the expectations
        ' use this separator and not a fixed character.
        Dim sep As Char = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator(0)
        Dim c As New Comprobaciones
        Dim caja As New TextBox With {.Text = "12"}
        caja.SelectionStart = 2
        ' The caret is at the end of "12" and there is no separator yet, with two decimals
        ' allowed, so '.' is accepted as the separator.
        Assert.Equal(sep, c.textoNumerico("."c, caja, 2))
        Assert.Equal(ChrW(0), c.textoNumerico("x"c, caja, 2))
        ' With zero decimals allowed, every separator key is rejected.
        Assert.Equal(ChrW(0), c.textoNumerico(","c, caja, 0))
        caja.Text = "12" & sep & "5" : caja.SelectionStart = caja.Text.Length
        ' The text already holds a separator, so a second one is refused.
        Assert.Equal(ChrW(0), c.textoNumerico(sep, caja, 2))
        ' There is one decimal after the separator: 4 - 2 - 1 = 1 < 2, so the digit is accepted.
        Assert.Equal("3"c, c.textoNumerico("3"c, caja, 2))
        caja.Text = "12" & sep & "50" : caja.SelectionStart = caja.Text.Length
        ' "12" + sep + "50" has 5 - 2 - 1 = 2 decimals, which reaches the limit of 2, so a caret
        ' after the separator rejects the digit.
        Assert.Equal(ChrW(0), c.textoNumerico("3"c, caja, 2))
        ' Delante del separador sí se puede seguir escribiendo, y lo seleccionado no cuenta.
        caja.SelectionStart = 0
        ' The caret at 0 is not after the separator, so the decimal count is not applied.
        Assert.Equal("3"c, c.textoNumerico("3"c, caja, 2))
        caja.SelectAll()
        ' SelectAll removes the whole text from the check, so no separator remains and '.' is
        ' accepted.
        Assert.Equal(sep, c.textoNumerico("."c, caja, 2))
    End Sub

    <Fact>
    Public Sub Redimensionar_CambiarTamañoEscalaFormularioYControles()
        Using form As New Form With {.Size = New Size(300, 200)}
            Dim panel As New Panel With {.Bounds = New Rectangle(10, 20, 100, 50)}
            Dim boton As New Button With {.Bounds = New Rectangle(5, 5, 40, 20), .Font = New Font(FontFamily.GenericSansSerif, 10)}
            panel.Controls.Add(boton)
            form.Controls.Add(panel)
            form.Show()
            Dim r As New Redimensionar(Nothing, "", "")
            ' The factors are fx = 600/300 = 2 and fy = 300/200 = 1.5. The form is shown, so its
            ' WindowState is Normal and its Size is set.
            r.CambiarTamaño(form, 300, 200, 600, 300, True)
            Assert.Equal(New Size(600, 300), form.Size)
            ' Panel (10,20,100,50) becomes (20,30,200,75).
            Assert.Equal(New Rectangle(20, 30, 200, 75), panel.Bounds)
            ' The nested button is scaled too because TomarLimites recurses. (5,5,40,20) becomes
            ' (10, CInt(7.5)=8, 80, 30).
            Assert.Equal(New Rectangle(10, 8, 80, 30), boton.Bounds)
            ' The font is scaled by the smaller factor: 10 × min(2, 1.5) = 15.
            Assert.Equal(15.0F, boton.Font.Size, 1)
        End Using
    End Sub

    <Fact>
    Public Sub Colorear_PintaConLaPaletaDelFormularioYDeshabilitaLoRestringido()
        Using conexion = BaseDatosNueva(), form As New Form With {.Name = "frmPrueba"}
            Dim bd As New ConexionBD(conexion)
            bd.GrabacionBD("INSERT INTO Paleta (Id, padre_rgb, Hijo_RGB, fm_rgb) VALUES (2, '10;20;30', '40;50;60', '70;80;90')")
            bd.GrabacionBD("INSERT INTO ConteoColFormulario (nombre_formulario, ConteoCol) VALUES ('D1P1', 2)")
            ' The Accesos row names cmdBorrar for usuario 'Partes' and formulario 'frmPrueba', the
            ' two halves of the last argument passed to Colorear.
            bd.GrabacionBD("INSERT INTO Accesos (campos, usuario, formulario, activo, nombre_formulario) VALUES ('cmdBorrar', 'Partes', 'frmPrueba', 'SI', 'D1P1')")
            Dim panel As New Panel With {.Name = "Panel1"}
            Dim interior As New Panel With {.Name = "Panel2"}
            Dim borrar As New Button With {.Name = "cmdBorrar"}
            Dim salir As New Button With {.Name = "cmdSalir"}
            panel.Controls.Add(interior) : panel.Controls.Add(borrar)
            form.Controls.Add(panel) : form.Controls.Add(salir)

            Dim colorear As New Colorear(conexion, "D1", "P1", "Partes#frmPrueba")
            colorear.ColorearFormulario(form)

            ' The expected colors are the seeded Paleta values: the outer panel gets the first
            ' one, the nested panel the second, and the button on the form the third.
            Assert.Equal(Color.FromArgb(10, 20, 30), panel.BackColor)
            Assert.Equal(Color.FromArgb(40, 50, 60), interior.BackColor)
            Assert.Equal(Color.FromArgb(70, 80, 90), salir.BackColor)
            Assert.False(borrar.Enabled)
            Assert.True(salir.Enabled)
            ' Aumentar el índice pasa a la siguiente paleta, y de la última vuelve a la primera.
            colorear.AumentarIndicecol()
            Assert.Equal(1, colorear.ObtenerIndicecol())
        End Using
    End Sub

    <Fact>
    Public Sub Idiomas_TraduceLosTextosQueEstanEnTraducido()
        Using conexion = BaseDatosNueva(), form As New Form With {.Text = "TITULO"}
            ' Only the constant BTN_SALIR gets a row, so any other text must stay as it was.
            Call New ConexionBD(conexion).GrabacionBD("INSERT INTO TRADUCIDO (Constante, Idioma, Castellano) VALUES ('BTN_SALIR', 'Castellano', 'Salir')")
            Dim boton As New Button With {.Text = "BTN_SALIR"}
            Dim panel As New Panel
            panel.Controls.Add(boton)
            form.Controls.Add(panel)
            ' The walk starts at the form itself and recurses through the panel, which is how the
            ' nested button is reached.
            Call New Idiomas().TraducirFormulario(conexion, form)
            Assert.Equal("Salir", boton.Text)
            Assert.Equal("TITULO", form.Text)
        End Using
    End Sub

End Class
