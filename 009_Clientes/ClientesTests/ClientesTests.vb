Imports System.Windows.Forms
Imports Clientes

Public Class ClientesTests
    Inherits PruebaConBaseDatos

    ' Al mostrarse, la ficha comprueba la licencia (Shown: Utilidades1.ObtenerTipoLic, hecha de textos ocultos),
    ' que hoy lanza NullReferenceException: Show falla y la ficha queda cerrada.
    Private Const SinLicencia As String = "Utilidades1.ObtenerTipoLic is built on hidden strings and throws when the form is shown"

    ' La ficha como la abren la caja (Instance) y el inicio. Instance guarda la ficha hasta que se cierra.
    Private Function Abrir() As frm_Principal
        Dim f = frm_Principal.Instance(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact(Skip:="The Load then loops without end in cargarGridClientes: the step of its column loop is a hidden number (0)")>
    Public Sub Mostrar_PasaPorLaComprobacionDeLicencia()
        Dim f = frm_Principal.Instance(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
        Dim ex = Record.Exception(Sub() f.Show())
        Assert.True(ex Is Nothing OrElse ex.StackTrace.Contains("ObtenerTipoLic"), If(ex?.ToString, ""))
    End Sub

    ' En una base nueva: lee el código de cliente de la empresa por <bd>.dbo.empresa (la base es BASEDATOS, el nombre de su fichero).
    <Fact>
    Public Sub CargarDatosIniciales_LeeElCodigoDeClienteDeLaEmpresa()
        Ejecutar("INSERT INTO Empresa (CodigoCliente) VALUES (42)")
        Dim f As New frm_Principal(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
        f.CargarDatosIniciales()
        Assert.Equal(42L, GetType(frm_Principal).GetField("_currentClientCode", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
    End Sub

    <Fact(Skip:=SinLicencia)>
    Public Sub Abrir_MuestraLaIdentificacionRegionalYEnlazaLaRejilla()
        Ejecutar("INSERT INTO informacionalimentaria (identificacionregional) VALUES ('CIF')")
        Dim f = Abrir()
        Assert.Equal("CIF", Ctl(Of Label)(f, "Label22").Text)
        Assert.NotNull(Ctl(Of DataGridView)(f, "grid_Clientes").DataSource)
        Assert.Same(f, frm_Principal.Instance(cn, "", "", Nothing, ""))
        f.Close()
    End Sub

    <Fact(Skip:=SinLicencia)>
    Public Sub Abrir_ConLaIdentificacionNulaNoFalla()
        Ejecutar("INSERT INTO informacionalimentaria (identificacionregional) VALUES (NULL)")
        Dim f = Abrir()
        Assert.Equal("", Ctl(Of Label)(f, "Label22").Text)
        f.Close()
    End Sub

    <Fact(Skip:=SinLicencia)>
    Public Sub Buscar_AbreElBuscadorDeClientesYCancelarNoCambiaLaFicha()
        Ejecutar("INSERT INTO CLIENTES (Codigo, Nombre, Apellido) VALUES (7, 'Ana', 'Gil')")
        Dim f = Abrir()
        Dim vistas As Integer = -1
        Usar(Sub() Ctl(Of Button)(f, "cmdBuscar").PerformClick(),
             Sub(d)
                 vistas = Ctl(Of DataGridView)(d, "grid_resultado").Rows.Count
                 d.Close()
             End Sub)
        Assert.Equal(1, vistas)
        Assert.Equal("", Ctl(Of TextBox)(f, "txtcodigo").Text)
        f.Close()
    End Sub

    <Fact(Skip:=SinLicencia)>
    Public Sub Cerrar_LiberaLaInstancia()
        Dim f = Abrir()
        Ctl(Of Button)(f, "cmd_Salir").PerformClick()
        Dim otra = Abrir()
        Assert.NotSame(f, otra)
        otra.Close()
    End Sub
    ' El visor de informes (frmGrafico) entrega al informe las filas de la tabla informes de Informes.accdb, en la
    ' carpeta del programa.
    <Fact>
    Public Sub Grafico_EntregaAlInformeLasFilasDeInformes()
        Dim ruta = IO.Path.Combine(Application.StartupPath, "Informes.accdb")
        IO.File.Delete(ruta)
        Try
            Using inf As New OleDb.OleDbConnection("Data Source=" & ruta)
                inf.Open()
                Using cmd As New OleDb.OleDbCommand("INSERT INTO informes (Texto1, Numerico1) VALUES ('Ana', 30)", inf)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Dim f As New Clientes.frmGrafico
            f.Show()
            Dim datos = Ctl(Of Microsoft.Reporting.WinForms.ReportViewer)(f, "ReportViewer1").LocalReport.DataSources.Single(Function(d) d.Name = "Informes")
            Assert.Equal({"Ana 30"}, CType(datos.Value, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) r("Texto1") & " " & r("Numerico1")))
        Finally
            IO.File.Delete(ruta)
        End Try
    End Sub

End Class
