Imports System.Windows.Forms
Imports Clientes

Public Class ClientesTests
    Inherits PruebaConBaseDatos

    ' La ficha no llega a mostrarse: su Load da vueltas sin fin en cargarGridClientes (el paso del bucle de columnas es un
    ' número oculto, IntConstants.Lookup(6852), 0), antes de comprobar la licencia al mostrarse (Shown). Las pruebas
    ' construyen la ficha sin mostrarla y llaman a lo que hace cada trabajo.

    ' En una base nueva: lee el código de cliente de la empresa por <bd>.dbo.empresa (la base es BASEDATOS, el nombre de su fichero).
    <Fact>
    Public Sub CargarDatosIniciales_LeeElCodigoDeClienteDeLaEmpresa()
        Ejecutar("INSERT INTO Empresa (CodigoCliente) VALUES (42)")
        Dim f As New frm_Principal(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
        f.CargarDatosIniciales()
        Assert.Equal(42L, GetType(frm_Principal).GetField("_currentClientCode", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
    End Sub

    ' La carga lee la identificación regional de informacionalimentaria; nula, deja la de siempre (un texto oculto).
    <Fact>
    Public Sub Cargaridentificacionregional_MuestraLaDeLaTablaONulaLaDeSiempre()
        Ejecutar("INSERT INTO informacionalimentaria (identificacionregional) VALUES ('CIF')")
        Dim f As New frm_Principal(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
        f.Cargaridentificacionregional()
        Assert.Equal("CIF", Ctl(Of Label)(f, "Label22").Text)
        Ejecutar("UPDATE informacionalimentaria SET identificacionregional = NULL")
        f.Cargaridentificacionregional()
        Assert.Equal("", Ctl(Of Label)(f, "Label22").Text)
    End Sub

    ' Buscar (SearchClients) busca lo elegido en todas las columnas de la rejilla, con sus cabeceras, y marca la fila.
    <Fact>
    Public Sub BuscarEnGrid_SinColumnaMarcaLaFilaDelCliente()
        Dim f As New frm_Principal(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
        Dim grid = Ctl(Of DataGridView)(f, "grid_Clientes")
        For Each c As DataGridViewColumn In grid.Columns : c.HeaderText = c.Name : Next
        grid.Rows.Add("7", "Ana", "Ruiz")
        grid.Rows.Add("12", "Luis", "Gil")
        f.BuscarEnGrid("12", "Luis", "", "", grid)
        Assert.Equal({1}, grid.SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) r.Index))
    End Sub

    ' La ficha es única (Instance, como la abre la caja) hasta que Salir la libera.
    <Fact>
    Public Sub Cerrar_LiberaLaInstancia()
        Dim tamaño As New Utilidades.Redimensionar(cn, "D1", "P1")
        Dim f = frm_Principal.Instance(cn, "D1", "P1", tamaño, "es")
        Assert.Same(f, frm_Principal.Instance(cn, "D1", "P1", tamaño, "es"))
        GetType(frm_Principal).GetMethod("OnExitClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
        Dim otra = frm_Principal.Instance(cn, "D1", "P1", tamaño, "es")
        Assert.NotSame(f, otra)
        GetType(frm_Principal).GetMethod("OnExitClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(otra, {Nothing, EventArgs.Empty})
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
