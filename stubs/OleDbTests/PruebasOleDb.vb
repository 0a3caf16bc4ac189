Imports System.Data.OleDb
Imports System.IO
Imports System.Text.RegularExpressions
Imports Utilidades

' Pruebas del sustituto de OleDb (Access sobre SQLite) a través del código dado: ConexionBD y Colorear de 048,
' y una consulta de 031 escrita para Access.
Public Class PruebasOleDb

    Private Shared Function CarpetaNueva() As String
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(carpeta)
        Return carpeta
    End Function

    Private Shared Function Abrir(ruta As String) As OleDbConnection
        ' Como las cadenas del programa: proveedor, ruta con barras invertidas y contraseña, que se aceptan y no cuentan.
        Dim conexion As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & ruta.Replace("/", "\") & ";Jet OLEDB:Database Password=clave;Persist Security Info=False")
        conexion.Open()
        Return conexion
    End Function

    ' Una base Ventas.accdb que existe y está vacía (sin tablas de schema/).
    Private Shared Function AbrirVacia() As OleDbConnection
        Dim ruta = Path.Combine(CarpetaNueva(), "Ventas.accdb")
        File.WriteAllBytes(ruta, New Byte() {})
        Return Abrir(ruta)
    End Function

    <Fact>
    Public Sub BaseQueFalta_SeCreaDesdeSchemaYSinSchemaNoAbre()
        Dim carpeta = CarpetaNueva()
        Using conexion = Abrir(Path.Combine(carpeta, "BaseDatos.accdb"))
            Assert.True(File.Exists(Path.Combine(carpeta, "BaseDatos.accdb")))
            Dim tablas = conexion.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            Dim nombres = tablas.Rows.Cast(Of DataRow).Select(Function(f) CStr(f("TABLE_NAME")).ToLower()).ToList()
            For Each script In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema", "basedatos.accdb"), "*.sql")
                For Each m As Match In Regex.Matches(File.ReadAllText(script), "CREATE TABLE IF NOT EXISTS\s+(\w+)", RegexOptions.IgnoreCase)
                    Assert.Contains(m.Groups(1).Value.ToLower(), nombres)
                Next
            Next
        End Using
        Dim ex = Assert.Throws(Of OleDbException)(Sub() Abrir(Path.Combine(carpeta, "NoExiste.accdb")))
        Assert.Contains("Could not find file", ex.Message)
        Assert.False(File.Exists(Path.Combine(carpeta, "NoExiste.accdb")))
    End Sub

    <Fact>
    Public Sub ConexionBD_ColorearGrabaLeeModificaYBorraEnLasTablasDe048()
        Using conexion = Abrir(Path.Combine(CarpetaNueva(), "BaseDatos.accdb"))
            Dim bd As New ConexionBD(conexion)
            ' El constructor de Colorear graba en Rutas la ruta del llamador cuando no está, y la lee después.
            Dim colores As New Colorear(conexion, "C:\", "Ventas", "usr1#C:\datos\app")
            Dim r = bd.ConsultaBD_DataTable("SELECT ruta FROM Rutas")
            Assert.Equal({"usr1#C:\datos\app"}, r.Rows.Cast(Of DataRow).Select(Function(f) f("ruta")).ToArray())
            Dim otro As New Colorear(conexion, "C:\", "Ventas", "usr1#C:\datos\app")
            Assert.Equal(1, bd.ConsultaBD_DataTable("SELECT ruta FROM Rutas").Rows.Count)
            Assert.Equal(1, bd.GrabacionBD("DELETE * FROM Rutas WHERE ruta='usr1#C:\datos\app'"))
            Assert.Equal(0, bd.ConsultaBD_DataTable("SELECT ruta FROM Rutas").Rows.Count)

            ' AumentarIndicecol lee el índice y cuenta la paleta con un adaptador y lo guarda con UPDATE: 3 de 3 vuelve a 1.
            For i = 1 To 3
                bd.GrabacionBD("INSERT INTO Paleta (Id, padre_rgb) VALUES (" & i & ", '1;2;3')")
            Next
            bd.GrabacionBD("INSERT INTO ConteoColFormulario (nombre_formulario, ConteoCol) VALUES ('C:\Ventas', 3)")
            Assert.Equal(3, colores.ObtenerIndicecol())
            colores.AumentarIndicecol()
            Assert.Equal(1, colores.ObtenerIndicecol())
            colores.AumentarIndicecol()
            Dim dtr = bd.ConsultaBD_DataTableReader("SELECT ConteoCol FROM ConteoColFormulario WHERE nombre_formulario='C:\Ventas'")
            Assert.True(dtr.Read())
            Assert.Equal(2, dtr(0))

            ' Restricciones: el usuario es lo que va antes de '#', y sólo cuenta la fila activa de ese formulario.
            Assert.False(colores.ObtenerRestriccionModificar("frmVentas"))
            bd.GrabacionBD("INSERT INTO Restricciones VALUES ('M', 'usr1', 'frmVentas', 'SI', 'C:\Ventas')")
            Assert.True(colores.ObtenerRestriccionModificar("frmVentas"))
            Assert.False(colores.ObtenerRestriccionModificar("frmCompras"))
        End Using
    End Sub

    ' <bd>.dbo.tabla, .dbo.tabla y dbo.tabla, como los toma SQL Server (009 lee así la empresa): la tabla de esta base.
    <Fact>
    Public Sub NombreConBaseYEsquemaDbo_EsLaTablaDeEstaBase()
        Using conexion = AbrirVacia()
            Dim bd As New ConexionBD(conexion)
            bd.GrabacionBD("CREATE TABLE empresa (CodigoCliente INTEGER)")
            bd.GrabacionBD("INSERT INTO empresa VALUES (7)")
            For Each nombre In {"VENTAS.dbo.empresa", ".dbo.empresa", "dbo.empresa"}
                Assert.Equal(7L, bd.ConsultaBD_DataTable("select CodigoCliente from  " & nombre).Rows(0)(0))
            Next
        End Using
    End Sub

    ' Access une con & tomando Null como texto vacío (SQLite da Null con ||): un nombre con su tabla, una llamada.
    <Fact>
    Public Sub UnirConAmpersand_TomaNullComoTextoVacio()
        Using conexion = AbrirVacia()
            Dim bd As New ConexionBD(conexion)
            bd.GrabacionBD("CREATE TABLE clientes (nombre TEXT, apellido TEXT)")
            bd.GrabacionBD("INSERT INTO clientes (nombre) VALUES ('Ana')")
            Assert.Equal("Ana -x", bd.ConsultaBD_DataTable("SELECT c.nombre & ' ' & c.apellido & '-' & UCase(apellido) & 'x' FROM clientes c").Rows(0)(0))
        End Using
    End Sub

    ' La consulta de 031 GraficosCaja (los 20 clientes que más compran): fechas #mes/día/año#, & y TOP 20, que en Access
    ' trae también los empatados con el vigésimo.
    <Fact>
    Public Sub ConsultaConFechasUnionYTop_DevuelveLasFilasDeAccess()
        Using conexion = AbrirVacia()
            Dim bd As New ConexionBD(conexion)
            bd.GrabacionBD("CREATE TABLE clientes (codigo INTEGER, nombre TEXT, apellidos TEXT)")
            bd.GrabacionBD("CREATE TABLE cabecera_Factura (numero INTEGER, cliente INTEGER, fechaventa DATETIME)")
            bd.GrabacionBD("CREATE TABLE detalle_factura (num_factura INTEGER, precio DOUBLE)")
            Dim factura = 0
            Dim vender = Sub(cliente As Integer, fecha As String, precio As Double)
                             factura += 1
                             bd.GrabacionBD("INSERT INTO cabecera_Factura VALUES (" & factura & ", " & cliente & ", #" & fecha & "#)")
                             bd.GrabacionBD("INSERT INTO detalle_factura VALUES (" & factura & ", " & precio & ")")
                         End Sub
            ' Clientes 1 a 19 con 100, 99, ... 82; del 20 al 22 empatan con 50; el 23 queda fuera con 10.
            For c = 1 To 23
                bd.GrabacionBD("INSERT INTO clientes VALUES (" & c & ", 'Nombre" & c & "', 'Apellido" & c & "')")
                vender(c, "01/15/2024", If(c < 20, 101 - c, If(c < 23, 50, 10)))
            Next
            vender(23, "12/31/2023", 1000)       ' antes del periodo
            vender(23, "01/31/2024 10:00", 1000) ' el último día pasada la medianoche: Between #01/31/2024# la deja fuera
            vender(0, "01/20/2024", 1000)        ' venta sin cliente
            vender(1, "01/05/2024", 5)           ' otra compra del cliente 1 en el periodo: 100 + 5

            Dim desde As New Date(2024, 1, 1), hasta As New Date(2024, 1, 31)
            Dim consulta = "SELECT  top 20 sum(detalle_factura.precio) as totalVentas, clientes.nombre & ' ' & clientes.apellidos as nomCliente " &
                " from (cabecera_Factura inner join detalle_factura on cabecera_factura.numero=detalle_factura.num_factura) " &
                "       inner join clientes on cabecera_factura.cliente = clientes.codigo" &
                " where cabecera_factura.cliente >0  " &
                "  and fechaventa between #" & Format(desde, "MM/dd/yyyy") & "# and #" & Format(hasta, "MM/dd/yyyy") &
                "# group by clientes.nombre & ' ' & clientes.apellidos order by sum(detalle_factura.precio) desc"
            Dim dt = bd.ConsultaBD_DataTableReader(consulta)
            Dim filas As New List(Of String)
            While dt.Read
                filas.Add(dt.Item("nomCliente") & "=" & dt.Item("totalVentas"))
            End While
            Assert.Equal(22, filas.Count)
            Assert.Equal("Nombre1 Apellido1=105", filas(0))
            Assert.Equal("Nombre19 Apellido19=82", filas(18))
            Assert.Equal({"Nombre20 Apellido20=50", "Nombre21 Apellido21=50", "Nombre22 Apellido22=50"}, filas.Skip(19).OrderBy(Function(f) f).ToArray())
        End Using
    End Sub

End Class
