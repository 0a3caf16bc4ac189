Imports System.Windows.Forms
Imports Stock

' Every screen of this part stops at hidden values (their data is not in this repository), so the job tests below
' are skipped with the reason; each one runs the job as the program does and fails if that job breaks once the
' blocker is gone.
Public Class StockTests
    Inherits PruebaConBaseDatos

    ' frmPrincipal.InitializeComponent sets tmrIdiomas.Interval (and the language list size) from
    ' EmbeddedResourceReader: Interval 0 throws ArgumentOutOfRangeException, so the menu never opens.
    Private Const SinMenu As String = "frmPrincipal.InitializeComponent reads hidden designer values (Timer.Interval 0) and throws"
    ' frmMovimientos.Load (CargarDatosIniciales) runs the hidden query StringPool 7564, and FillMovementsGrid
    ' writes its dates with the hidden pattern StringPool 27099.
    Private Const SinMovimientos As String = "menu cmdMovimientos reads the licence (ObtenerTipoLic throws); frmMovimientos.Load runs a hidden query (StringPool 7564) and FillMovementsGrid a hidden date pattern (27099)"

    ' El menú como lo abre el inicio (Partes.vb: conexion disco proc tamaño idioma).
    Private Function AbrirMenu() As frmPrincipal
        Dim f As New frmPrincipal(cn, "1", "2", New Utilidades.Redimensionar(cn, "1", "2"), "es")
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact(Skip:=SinMenu)>
    Public Sub Menu_SeAbreYCargaLaListaDeOperarios()
        Ejecutar("INSERT INTO vct_colores (descripcion, cdgColor, tradscolor, color) VALUES ('Ana', '1', 'Ana', '')")
        Dim f = AbrirMenu()
        Assert.True(f.Visible)
        Assert.Single(f.CargarListaEmpleados())
    End Sub

    <Fact(Skip:=SinMovimientos)>
    Public Sub Movimientos_EntradasListaLosMovimientosDelDia()
        Ejecutar("INSERT INTO TipoMovimientos (IdMovimientos, Descripcion) VALUES (1, 'Entrada')",
                 "INSERT INTO Productos (IdProducto, Descripcion) VALUES (7, 'Tornillo')",
                 "INSERT INTO Movimientos (IdMovimiento, Cantidad, FechaHora, Idcaja, REFERENCIA, Stock, IdProducto) VALUES (1, 3, #" & Date.Today.ToString("yyyy-MM-dd") & " 10:00:00#, 2, 7, 3, 7)")
        Ctl(Of Button)(AbrirMenu(), "cmdMovimientos").PerformClick()
        Dim f = Application.OpenForms.OfType(Of frmMovimientos)().Single()
        Ctl(Of DateTimePicker)(f, "dtpDesde").Value = Date.Today
        Ctl(Of DateTimePicker)(f, "dtpHasta").Value = Date.Today.AddDays(1)
        Ctl(Of Button)(f, "cmdEntradas").PerformClick()
        Dim grid = Ctl(Of DataGridView)(f, "gridStock")
        Assert.Equal(1, grid.Rows.Count)
        Assert.Equal("Caja 2", grid.Rows(0).Cells("Descripcion").Value)
        Assert.Equal("Tornillo", grid.Rows(0).Cells("Producto").Value)
    End Sub

    <Fact(Skip:=SinMovimientos)>
    Public Sub Movimientos_SeAbreUnaSolaVezYSeVuelveACrearAlCerrar()
        Dim menu = AbrirMenu()
        Ctl(Of Button)(menu, "cmdMovimientos").PerformClick()
        Ctl(Of Button)(menu, "cmdMovimientos").PerformClick()
        Dim f = Application.OpenForms.OfType(Of frmMovimientos)().Single()
        f.Close()
        Ctl(Of Button)(menu, "cmdMovimientos").PerformClick()
        Assert.NotSame(f, Application.OpenForms.OfType(Of frmMovimientos)().Single())
    End Sub
    ' El menú de stock del TPV: una sola ventana, que al cargar hace un botón por caja. No se puede construir: su Resize
    ' compara WindowState con un número oculto (0 aquí, Normal) y vuelve a cambiar el tamaño, sin fin.
    <Fact(Skip:="frmPrincipalTPV's Resize handler compares WindowState with the hidden number EmbeddedResourceReader.ReadInt32(6808) and resizes again: endless recursion")>
    Public Sub MenuTPV_UnaSolaVentanaConUnBotonPorCaja()
        Ejecutar("INSERT INTO cajas (Id_Caja, Caja, TextoLabel, TextoBoton, Color) VALUES (1, 'Caja', 'Tienda', 'Caja 1', '')")
        Dim f = frmPrincipalTPV.Instance(cn, "1", "2", New Utilidades.Redimensionar(cn, "1", "2"), "es")
        Assert.Same(f, frmPrincipalTPV.Instance(Nothing, "", "", Nothing, ""))
        f.Show()
        Assert.Equal({"Caja 1"}, f.CargarListaEmpleados().Cast(Of PanelTactil.ObjetoPanel)().Select(Function(b) b.TextoBoton))
    End Sub

End Class
