' Runs the sales calculations of GraficosVentasXFormaPago and GraficosVentasEmpleados against the
' test database that PruebaConBaseDatos provides as cn in carpeta. Reflection first sets the
' private static connections of Reporting.ReportQueries, then the private period fields of a new
' chart object. It then invokes the private calculation method and reads back the rows that method
' wrote, through Leer or a reader. The connections must be set before the method runs, because the
' method reads from them and writes through them.
Imports System.Drawing
Imports System.Reflection

Public Class GraficosTests
    Inherits PruebaConBaseDatos

    ' frmPrincipal no se puede construir: la cadena de conexión de la base de informes (traducir(607), traducir(35228))
    ' está oculta y su Open falla. Aquí se deja el estado de Reporting.ReportQueries como lo deja su constructor
    ' (conexión principal y de informes, ambas sobre la base de la prueba) y se corre el proceso del gráfico
    ' como lo hace MostrarReportXFormasDePago: instancia nueva, periodo en sus campos, CalculaVentasFormasPago.
    Private Function VentasXFormaPago(anyo As Integer, anyoComp As Integer) As Object
        Dim asm = GetType(Graficos.GraficosVentasXFormaPago).Assembly
        Dim rq = asm.GetType("Reporting.ReportQueries")
        ' These are static fields, so a value set by one test stays in place for the next test
        ' until it is set again.
        rq.GetField("PrimaryConnection", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, cn)
        rq.GetField("SecondaryConnection", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, cn)
        Dim g As New Graficos.GraficosVentasXFormaPago(Point.Empty, Size.Empty, "", False)
        Dim t = g.GetType()
        t.GetField("_ANYO1", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(g, anyo)
        t.GetField("_ANYO_COMP", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(g, anyoComp)
        t.GetField("_titulo", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(g, "Ventas")
        ' Invoke wraps any exception thrown by the calculation in a TargetInvocationException.
        t.GetMethod("CalculaVentasFormasPago", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, Nothing)
        Return g
    End Function

    <Fact>
    Public Sub VentasXFormaPago_SumaLasVentasDelAñoPorGrupoDeEmpleados()
        ' Worked case for 2023: the rows whose third column is 0 hold 10 and 15, so the expected
        ' total is 25. The row with -1 (99) and the 2022 row (7) must not count.
        Ejecutar("INSERT INTO GRUPO_EMPLEADOS VALUES (1, 'Mañana')",
                 "INSERT INTO VENTAS_TEMP VALUES (#2023-03-01#, 1, 0, 8, 10, 10)",
                 "INSERT INTO VENTAS_TEMP VALUES (#2023-05-01#, 1, 0, 8, 15, 15)",
                 "INSERT INTO VENTAS_TEMP VALUES (#2023-05-02#, 1, -1, 8, 99, 99)",
                 "INSERT INTO VENTAS_TEMP VALUES (#2022-05-01#, 1, 0, 8, 7, 7)")
        VentasXFormaPago(2023, 0)
        ' One group and one year with no comparison year give exactly one row.
        Assert.Equal(1L, Leer("SELECT COUNT(*) FROM MIDAS_RNGO_REPORTS"))
        ' The year is stored as text in GRUPO_EMPLEADOS, and the group name is stored in
        ' DESCRIPCION.
        Assert.Equal(25.0, CDbl(Leer("SELECT DOS_VALORES FROM MIDAS_RNGO_REPORTS WHERE DESCRIPCION = 'Mañana' AND GRUPO_EMPLEADOS = '2023'")))
    End Sub

    <Fact>
    Public Sub VentasXFormaPago_ConAñoDeComparacionAñadeLasVentasDelOtroAño()
        Ejecutar("INSERT INTO GRUPO_EMPLEADOS VALUES (1, 'Mañana')",
                 "INSERT INTO VENTAS_TEMP VALUES (#2023-03-01#, 1, 0, 8, 10, 10)",
                 "INSERT INTO VENTAS_TEMP VALUES (#2022-05-01#, 1, 0, 8, 7, 7)")
        ' With 2022 as the comparison year, each year keeps its own total: 7 under '2022' and 10
        ' under '2023'.
        VentasXFormaPago(2023, 2022)
        Assert.Equal(7.0, CDbl(Leer("SELECT DOS_VALORES FROM MIDAS_RNGO_REPORTS WHERE GRUPO_EMPLEADOS = '2022'")))
        Assert.Equal(10.0, CDbl(Leer("SELECT DOS_VALORES FROM MIDAS_RNGO_REPORTS WHERE GRUPO_EMPLEADOS = '2023'")))
    End Sub

    <Fact>
    Public Sub VentasEmpleados_ConAñoDeComparacionLasUnidadesDelOtroAñoNoCambianDeSigno()
        ' Two invoices for employee 5, one per year, so the comparison year 2022 has its own
        ' detail line: 3 units at price 7.
        Ejecutar("INSERT INTO cabecera_factura (numero, fechaventa) VALUES (1, #2023-03-01#)",
                 "INSERT INTO cabecera_factura (numero, fechaventa) VALUES (2, #2022-03-01#)",
                 "INSERT INTO detalle_factura (num_factura, unidades, precio, codempleado) VALUES (1, 2, 10, 5)",
                 "INSERT INTO detalle_factura (num_factura, unidades, precio, codempleado) VALUES (2, 3, 7, 5)")
        Dim rq = GetType(Graficos.GraficosVentasEmpleados).Assembly.GetType("Reporting.ReportQueries")
        rq.GetField("PrimaryConnection", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, cn)
        ' This test reads its result from TablaGraficoEmpleado in Informes.accdb, so the secondary
        ' connection is opened on that file and not on cn. Opening it needs the ACE OLE DB
        ' provider.
        Dim inf As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & IO.Path.Combine(carpeta, "Informes.accdb"))
        inf.Open()
        rq.GetField("SecondaryConnection", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, inf)
        Dim g As New Graficos.GraficosVentasEmpleados(Point.Empty, Size.Empty, "", False)
        Dim t = g.GetType()
        Dim campos = BindingFlags.Instance Or BindingFlags.NonPublic
        t.GetField("Anio", campos).SetValue(g, 2023)
        t.GetField("AnioComparado", campos).SetValue(g, 2022)
        t.GetField("Titulo", campos).SetValue(g, "Ventas")
        ' Code "5" matches codempleado of both detail lines.
        t.GetField("EmpleadoSeleccionado", campos).SetValue(g, New Graficos.Empleado("5", "Ana", "Gil", "", "", "", ""))
        t.GetMethod("LoadSingleEmployeeSalesData", campos).Invoke(g, Nothing)
        Dim importes As New List(Of Double)
        ' Fecha holds the year as text, so only the comparison year's rows are read.
        Using cmd As New OleDb.OleDbCommand("SELECT Importe FROM TablaGraficoEmpleado WHERE Fecha = '2022'", inf), dr = cmd.ExecuteReader()
            While dr.Read()
                importes.Add(CDbl(dr(0)))
            End While
        End Using
        ' The static SecondaryConnection field still refers to this closed connection after the
        ' test.
        inf.Close()
        ' Sorting makes the check independent of insert order. Had the 2022 units been negated, 3
        ' would read as -3.
        importes.Sort()
        Assert.Equal({3.0, 7.0}, importes)
    End Sub

End Class
