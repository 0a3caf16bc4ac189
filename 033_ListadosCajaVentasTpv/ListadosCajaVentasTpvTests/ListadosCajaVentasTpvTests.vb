' Checks the till and sales listings against a database whose constructor seeds sales, cash
' entries and a credit note inside one month, plus a sale in the following month. Menu tests open
' the Listados part, set the period in the date dialog through Pulsar, and read the DataTables of
' the last report recorded in ReportViewer.Mostrados. The other tests build the listing classes
' directly and read the tables that those classes fill in Informes.accdb. Listings of sales from
' before the migration also need a Datos.mdb machine row and a PREDMT base beside the program;
' ConBaseAnterior creates that base for the test and deletes it afterwards.
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms

Public Class ListadosCajaVentasTpvTests
    Inherits PruebaConBaseDatos

    ''' <summary>
    ''' Informes.accdb is removed from the program folder so a listing never finds one left by an
    ''' earlier test, and File.Delete does nothing when the file is absent. Invoice 7 falls in the
    ''' period and carries 100 and 121, which reappear as Base_Imponible and Cuota_Iva in the
    ''' summary; invoice 9 falls after the period.
    ''' </summary>
    Public Sub New()
        ' Los listados abren Informes.accdb y Datos.accdb junto al programa (aquí, el anfitrión de pruebas).
        File.Delete(Path.Combine(Application.StartupPath, "Informes.accdb"))
        ' Unas ventas de marzo (y una de abril, fuera del periodo); el idioma del programa es el de los listados.
        Ejecutar("INSERT INTO parconfgeneral (IdiomaPorDefecto) VALUES ('Español')",
                 "INSERT INTO formapago (codigo, nombre) VALUES (1, 'Efectivo')",
                 "INSERT INTO F_Facturas (Cod_Clientes, Cod_Empresa, N_Factura, Tipo_Venta, Tipo_factura, Fecha_Venta, cod_forma_pago, Efec_Devuelto, Subtotal_Civa) VALUES (0, 'T1', 7, 'F', 'F', #03/05/2024#, 1, 121, 100)",
                 "INSERT INTO F_Facturas (Cod_Clientes, Cod_Empresa, N_Factura, Tipo_Venta, Tipo_factura, Fecha_Venta, cod_forma_pago, Efec_Devuelto, Subtotal_Civa) VALUES (0, 'T1', 9, 'F', 'F', #04/05/2024#, 1, 50, 40)",
                 "INSERT INTO facturac (codigo, fecha, tipoventa, Facturav, FacturaNv, VTotal, CobroVales) VALUES (1, #03/05/2024#, 1, 'S', 0, 242, 0)",
                 "INSERT INTO facturac (codigo, fecha, tipoventa, Facturav, FacturaNv, VTotal, CobroVales) VALUES (2, #03/06/2024#, 1, 'S', 0, 121, 0)",
                 "INSERT INTO Facturas_ABONO (CODIGO, Serie, Importe, Cliente, Empleado, Codigo_Forma_Pago, TIPO_PAGO, Importe_Cupon, Fecha, Hora, NUM_ABONO) VALUES (3, 'A', 20, 'Ana', 'Luis', 1, 0, 0, #03/07/2024#, '10:00', 3)",
                 "INSERT INTO Lineas_Facturas_Abono (Serie, CODIGO, CODIGO_Articulo, importe, CantidadAbonada, Importe_Cupon, FormaPago) VALUES ('A', 3, 'Champu', 20, -2, 0, 'EFECTIVO')")
    End Sub

    Private Shared Function Tabla(nombre As String) As DataTable
        ' Reads the named data source of the latest shown report; Last throws when no report has
        ' been shown, and First throws when no source has that name.
        Return CType(ReportViewer.Mostrados.Last().DataSources.First(Function(d) d.Name = nombre).Value, DataTable)
    End Function

    Private Sub Pulsar(f As Form, boton As String)
        ' Counting before and after proves that the click produced exactly one report, not zero
        ' and not two.
        Dim antes = ReportViewer.Mostrados.Count
        Usar(Sub() Ctl(Of Button)(f, boton).PerformClick(),
             Sub(d)
                 ' The two calendars get the first and last day of the seeded month, which takes
                 ' in invoice 7 and leaves out invoice 9.
                 Ctl(Of MonthCalendar)(d, "mcDesde").SetDate(#3/1/2024#)
                 Ctl(Of MonthCalendar)(d, "mcHasta").SetDate(#3/31/2024#)
                 Ctl(Of Button)(d, "cmdAceptar").PerformClick()
             End Sub)
        Assert.Equal(antes + 1, ReportViewer.Mostrados.Count)
    End Sub

    <Fact>
    Public Sub MenuListados_DosDeVentasYUnoDeCajaMuestranLasVentasDelPeriodo()
        ' Opens the Listados part through the program's entry point, on the test connection.
        Dim f = Inicio.Programa.AbrirParte("Listados", cn)
        f.Show()

        Pulsar(f, "cmdResumenContable")
        ' Only invoice 7 lies in the period, so there is one row; client 0 comes out as the
        ' generic client, and payment code 1 comes out as its formapago name.
        Dim resumen = Tabla("EncabFacSinListar")
        Assert.Equal(1, resumen.Rows.Count)
        Assert.Equal({"Cliente Generico", "Efectivo", "100", "121"}, {resumen.Rows(0)("Nom_Prv"), resumen.Rows(0)("cod_Forma_Pago"), CStr(resumen.Rows(0)("Base_Imponible")), CStr(resumen.Rows(0)("Cuota_Iva"))})

        Pulsar(f, "cmdCajaTotalesDia")
        Dim totales = Tabla("Auxiliar")
        ' The single Ventas contado row must total 300 to six decimal places, and Single also
        ' fails if that concept appears twice or not at all.
        Assert.Equal(300.0, CDbl(totales.Rows.Cast(Of DataRow).Single(Function(r) CStr(r("Concepto")) = "Ventas contado")("Importe")), 6)

        Pulsar(f, "cmdAbonos")
        Dim abonos = Tabla("Lis_Caja_Abonos")
        ' The credit note's only line is listed once, with its article, payment name and an amount
        ' of minus 20.
        Assert.Equal(1, abonos.Rows.Count)
        Assert.Equal({"Champu", "Efectivo", "-20"}, {abonos.Rows(0)("CODIGO_Articulo"), abonos.Rows(0)("TipoPago"), CStr(abonos.Rows(0)("Precio_CREDITO"))})
    End Sub
    ' Una factura rectificativa en el periodo y el resumen pedido dos veces: cada factura una vez, la rectificativa con su
    ' signo, y el periodo en la cabecera.
    <Fact>
    Public Sub ResumenContable_DosVecesConUnaRectificativa_ListaCadaFacturaUnaVez()
        ' Adds rectifying invoice 8 inside the period, with negative amounts of -50 and -60.5.
        Ejecutar("INSERT INTO F_Facturas (Cod_Clientes, Cod_Empresa, N_Factura, Tipo_Venta, Tipo_factura, Fecha_Venta, cod_forma_pago, Efec_Devuelto, Subtotal_Civa) VALUES (0, 'T1', 8, 'A', 'R', #03/06/2024#, 1, -60.5, -50)")
        Dim f = Inicio.Programa.AbrirParte("Listados", cn)
        f.Show()

        Pulsar(f, "cmdResumenContable")
        ' Running the summary twice checks that the second run does not add the first run's rows
        ' again.
        Pulsar(f, "cmdResumenContable")

        Dim resumen = Tabla("EncabFacSinListar")
        ' Amounts go through InvariantCulture so -60.5 prints with a decimal point on any machine
        ' culture; each row joins its group label, base and tax.
        Assert.Equal({"Sin Recargo de Equivalencia 100 121", "Facturas Rectificativas y Abonos con IVA -50 -60.5"},
                     resumen.Rows.Cast(Of DataRow).Select(Function(r) r("DescripAgrupaciones") & " " & CDbl(r("Base_Imponible")).ToString(Globalization.CultureInfo.InvariantCulture) & " " & CDbl(r("Cuota_Iva")).ToString(Globalization.CultureInfo.InvariantCulture)))
        ' Every row carries the period start as a short date in the current culture.
        Assert.All(resumen.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(#3/1/2024#.ToShortDateString, r("Desde")))
    End Sub
    <Fact>
    Public Sub ResumenContable_TiendaMigrada_PasaPorElListadoDeAntesYListaSusFacturas()
        ' La fecha de migración cae en el periodo: el listado crea antes el de 033, que lee la tienda y el equipo (la fila
        ' que escribe la instalación en Datos.mdb) y, sin la base de antes de la migración junto al programa, no sigue
        ' (continuar); el resumen lista las facturas de la base.
        Ejecutar("INSERT INTO configuracion_caja_2 (Cnf_Caj_Fecha_migracion) VALUES ('2024/03/15')")
        ' The machine row goes into Datos.mdb beside the program, the file the listing reads for
        ' this computer's name and processor.
        Dim datos = Path.Combine(Application.StartupPath, "Datos.mdb")
        Using equipo As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & datos)
            equipo.Open()
            Call New OleDb.OleDbCommand("INSERT INTO Datos_equipo (Nombre_equipo, procesador) VALUES ('1234', '5678')", equipo).ExecuteNonQuery()
        End Using
        ' Unlike the menu tests, this test opens Informes.accdb from the test folder itself and
        ' passes that connection to the listing.
        Dim inf As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(carpeta, "Informes.accdb"))
        inf.Open()
        Dim antes = ReportViewer.Mostrados.Count

        Dim listado As New Listados_Caja_Ventas.Listados_Ventas(cn, inf, Drawing.Point.Empty, New Drawing.Size(300, 200), Nothing, Nothing, "Español", "mindtrip", False)
        ' With the seeded month as the period, invoice 7 must be the only row listed, at base 100.
        listado.CrearInformeResumenContable(#3/1/2024#, #3/31/2024#, "")

        ' The summary must still be shown exactly once even though the earlier listing did not go
        ' on.
        Assert.Equal(antes + 1, ReportViewer.Mostrados.Count)
        inf.Close()
        ' Datos.mdb is deleted after the run so its machine row does not reach other tests.
        File.Delete(datos)
        Assert.Equal({"100"}, Tabla("EncabFacSinListar").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Base_Imponible"))))
    End Sub
    ' Una tienda dada de alta y las impresoras de este equipo, de nombre con letras: el listado de antes de la migración se
    ' construye y lee las dos impresoras y la tienda.
    <Fact>
    Public Sub ListadoDeAntes_ConUnaTiendaYSuEquipo_LeeSusImpresorasYLaTienda()
        ' Disco holds the machine name and the processor written together, matching the 'PC-01'
        ' and 'CPU-9' of the Datos_equipo row below.
        Ejecutar("INSERT INTO tiendas (EMP_NOMBRE, EMP_DIR, EMP_CIF, Facturastickets, SerieTicket) VALUES ('Express', 'Mayor 1', 'B12345678', 'S', 'T')",
                 "INSERT INTO empresas_ps (Disco, tienda, ImpTicket, ImpListado) VALUES ('PC-01CPU-9', '', 'Tickets', 'Listados')")
        Dim datos = Path.Combine(Application.StartupPath, "Datos.mdb")
        Using equipo As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & datos)
            equipo.Open()
            Call New OleDb.OleDbCommand("INSERT INTO Datos_equipo (Nombre_equipo, procesador) VALUES ('PC-01', 'CPU-9')", equipo).ExecuteNonQuery()
        End Using
        Dim listado As Listados_Caja_Ventas_Tpv.Listados_Ventas
        ' The Finally deletes Datos.mdb even when the constructor throws.
        Try
            listado = New Listados_Caja_Ventas_Tpv.Listados_Ventas(cn, cn, "Español", "", False, #3/1/2024#, #3/31/2024#)
        Finally
            File.Delete(datos)
        End Try

        ' The ticket and listing printers come from empresas_ps, and the shop name comes from
        ' tiendas.
        Assert.Equal({"Tickets", "Listados", "Express"}, {listado.impTicket, listado.impListados, listado.Emp_Nombre})
        Assert.True(listado.FacturasPeruChile)
    End Sub

    ''' <summary>Pone junto al programa la base de antes de la migración (PREDMT, y un archivo del mismo nombre en
    ''' RESTAURA, que el listado no mira), con las sentencias dadas, llama a la prueba y la quita.</summary>
    Private Shared Sub ConBaseAnterior(sentencias As String(), prueba As Action)
        ' Both folders get a file named PREDETERMINADO.MDT, but only the one in PREDMT receives
        ' the statements.
        Dim restaura = Path.Combine(Application.StartupPath, "RESTAURA"), predmt = Path.Combine(Application.StartupPath, "PREDMT")
        Directory.CreateDirectory(restaura)
        Directory.CreateDirectory(predmt)
        ' WriteAllBytes with an empty array creates a zero-byte file, or truncates one that
        ' already exists.
        File.WriteAllBytes(Path.Combine(restaura, "PREDETERMINADO.MDT"), {})
        File.WriteAllBytes(Path.Combine(predmt, "PREDETERMINADO.MDT"), {})
        Try
            Using anterior As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(predmt, "PREDETERMINADO.MDT"))
                anterior.Open()
                ' Statements run in the given order, so each CREATE TABLE must come before the
                ' INSERTs into that table.
                For Each sentencia In sentencias
                    Call New OleDb.OleDbCommand(sentencia, anterior).ExecuteNonQuery()
                Next
            End Using
            ' The test body runs while the base exists, and the Finally removes both folders with
            ' their contents even when the body fails.
            prueba()
        Finally
            Directory.Delete(restaura, True)
            Directory.Delete(predmt, True)
        End Try
    End Sub

    ' La base de antes de la migración en PREDMT y nada en RESTAURA: el listado abre la que comprueba y sigue.
    <Fact>
    Public Sub ListadoDeAntes_ConLaBaseSoloEnPREDMT_LaAbreYSigue()
        Dim predmt = Path.Combine(Application.StartupPath, "PREDMT")
        Directory.CreateDirectory(predmt)
        File.WriteAllBytes(Path.Combine(predmt, "PREDETERMINADO.MDT"), {})
        Try
            ' continuar reports whether the listing goes on past the legacy base check; with only
            ' PREDMT present it must be True.
            Assert.True(New Listados_Caja_Ventas_Tpv.Listados_Estadisticas(cn, cn, "Español", "TPV", False, #3/1/2024#, #3/31/2024#).continuar)
        Finally
            Directory.Delete(predmt, True)
        End Try
    End Sub

    ' Dos clientes con ventas de antes de la migración en el periodo, uno de dos formatos (uno "TIPO"), y otra fuera: una
    ' fila por cliente, con su mayor formato, cuántos, su total, el de "TIPO" y el del resto.
    <Fact>
    Public Sub RankingFacturacionDeAntes_UnaFilaPorClienteConSusTotales()
        Dim inf As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(carpeta, "Informes.accdb"))
        inf.Open()
        ' The listing writes into this table, so the table must exist in Informes.accdb before the
        ' run.
        Call New OleDb.OleDbCommand("CREATE TABLE ListadoTotalRankingVendidos (Cliente TEXT, Precio_Lin REAL, Repeticiones INTEGER, Producto REAL, Id REAL, Ventas_Pendientes REAL, Fecha_Desde DATETIME, Fecha_Hasta DATETIME, N_Tienda TEXT)", inf).ExecuteNonQuery()
        ' Client 1's sale 10 has two formats, TIPO at 30 and Corte at 20; client 2's sale 11 has
        ' Corte at 10; sale 12 falls after the period.
        ConBaseAnterior({"CREATE TABLE Clientes (Id INTEGER, Tienda TEXT)", "CREATE TABLE Ventas (ID INTEGER, ClienteID INTEGER, Fecha_Ven DATETIME, N_Tienda TEXT)",
                         "CREATE TABLE FormatoVentas (VentaID INTEGER, Descripcion TEXT, Venta_Precio REAL)",
                         "INSERT INTO Clientes VALUES (1, 'T1')", "INSERT INTO Clientes VALUES (2, 'T1')",
                         "INSERT INTO Ventas VALUES (10, 1, #03/05/2024#, 'T1')", "INSERT INTO Ventas VALUES (11, 2, #03/06/2024#, 'T1')", "INSERT INTO Ventas VALUES (12, 1, #04/20/2024#, 'T1')",
                         "INSERT INTO FormatoVentas VALUES (10, 'TIPO', 30)", "INSERT INTO FormatoVentas VALUES (10, 'Corte', 20)",
                         "INSERT INTO FormatoVentas VALUES (11, 'Corte', 10)", "INSERT INTO FormatoVentas VALUES (12, 'Corte', 99)"},
                        Sub()
                            Dim listado As New Listados_Caja_Ventas_Tpv.Listados_Estadisticas(cn, inf, "Español", "TPV", False, #3/1/2024#, #3/31/2024#)
                            Assert.True(listado.continuar)
                            listado.CrearListadoRankingFacturacion()
                        End Sub)

        Dim t As New DataTable
        ' Rows are ordered by Cliente so that they compare in a fixed order.
        Call New OleDb.OleDbDataAdapter("SELECT * FROM ListadoTotalRankingVendidos ORDER BY Cliente", inf).Fill(t)
        inf.Close()
        ' Client 1 gets a largest format of 30, a count of 2, a total of 30 + 20 = 50, a TIPO
        ' total of 30 and a rest of 20. Client 2 has no TIPO, so Id is null and prints empty, and
        ' its rest is 10.
        Assert.Equal({"1 30 2 50 30 20", "2 10 1 10  10"},
                     t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", {"Cliente", "Precio_Lin", "Repeticiones", "Producto", "Id", "Ventas_Pendientes"}.Select(Function(c) CStr(If(IsDBNull(r(c)), "", r(c)))))))
    End Sub

    ' Trabajos de antes de la migración en dos días (dos horas el primero): una fila por día, con los trabajos de cada hora
    ' y los del día, también en el listado completo.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub OcupacionXHorasDeAntes_UnaFilaPorDia(completo As Boolean)
        Dim inf As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(carpeta, "Informes.accdb"))
        inf.Open()
        ' The output table has a [00-06] column plus H3 and H4, and the listing fills those three.
        Call New OleDb.OleDbCommand("CREATE TABLE est_trabajosXHx (Fecha DATETIME, [00-06] INTEGER, H3 INTEGER, H4 INTEGER)", inf).ExecuteNonQuery()
        ' Day one has two jobs at hour 9 and one at hour 10; day two has one job at hour 9.
        ConBaseAnterior({"CREATE TABLE est_trabajosxh (Fecha DATETIME, Hora INTEGER, Horas INTEGER, Nombre_Tienda TEXT)",
                         "INSERT INTO est_trabajosxh VALUES (#03/05/2024#, 9, 1, 'T1')", "INSERT INTO est_trabajosxh VALUES (#03/05/2024#, 9, 1, 'T1')",
                         "INSERT INTO est_trabajosxh VALUES (#03/05/2024#, 10, 1, 'T1')", "INSERT INTO est_trabajosxh VALUES (#03/06/2024#, 9, 1, 'T1')"},
                        Sub()
                            ' completo comes from the Theory, so both the plain and the complete
                            ' listing are run.
                            Dim listado As New Listados_Caja_Ventas_Tpv.Listados_Estadisticas(cn, inf, "Español", "TPV", False, #3/1/2024#, #3/31/2024#, completo)
                            listado.CrearListadoOcupacionXHoras()
                        End Sub)

        Dim t As New DataTable
        Call New OleDb.OleDbDataAdapter("SELECT * FROM est_trabajosXHx ORDER BY Fecha", inf).Fill(t)
        inf.Close()
        ' Day one gives 3 in [00-06], 2 in H3 and 1 in H4; day two gives 1, 1 and a null H4. Both
        ' values of completo must produce these rows.
        Assert.Equal({"05/03 3 2 1", "06/03 1 1 "},
                     t.Rows.Cast(Of DataRow).Select(Function(r) CDate(r("Fecha")).ToString("dd/MM") & " " & String.Join(" ", {"00-06", "H3", "H4"}.Select(Function(c) CStr(If(IsDBNull(r(c)), "", r(c)))))))
    End Sub
    ' Un libro vendido, uno devuelto (PRES/DEV) y uno reservado antes de la migración, en el periodo: una fila por cada uno,
    ' con su tienda, su libro, su venta, sus importes y sus unidades (los de la reserva en negativo).
    <Fact>
    Public Sub BeneficiosAutoresDeAntes_UnaFilaPorVentaDevolucionYReserva()
        Dim inf As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(carpeta, "Informes.accdb"))
        inf.Open()
        ' Informes.accdb needs the output table plus the two lookup tables that the listing reads
        ' there.
        For Each sentencia In {"CREATE TABLE tmp_Beneficios_Autores (id TEXT, codOperacion TEXT, CodLibro TEXT, nombre TEXT, fechaApunte REAL, fechaValor REAL, haber REAL, devoluciones TEXT, neto TEXT)",
                               "CREATE TABLE Info_Tablas_Separadas (nomEmp TEXT, nomBd TEXT, ListoBeneficiosAutor TEXT)", "CREATE TABLE TextosInformes (codigo TEXT, Poblacion TEXT)"}
            Call New OleDb.OleDbCommand(sentencia, inf).ExecuteNonQuery()
        Next
        ' Sale 15 of shop T1 has a sale line (detail 100) and a PRES/DEV line (detail 101).
        ' Reserved sale 16 of shop T2 reaches detail 102 through T_Desglose_VentasSepar. The
        ' T_Desglose row for sale 99, which has no T_Ventas row, must not add a fourth row.
        ConBaseAnterior({"CREATE TABLE T_Ventas (codigo INTEGER, fechaVenta DATETIME, conError TEXT)", "CREATE TABLE T_Ventas_Separar (codigo INTEGER, fechaAlta DATETIME, conError TEXT)",
                         "CREATE TABLE T_Desglose (codVenta INTEGER, CodOperacionVenta INTEGER, CodOper_Pres_Dev_Anu INTEGER, CodDetOperacion INTEGER)",
                         "CREATE TABLE T_Desglose_VentasSepar (codVenta INTEGER, CodoperacionVenta INTEGER, CodOper_Res_Dev INTEGER, codDetOperacion INTEGER)",
                         "CREATE TABLE T_Operacio (codigo INTEGER, fecha DATETIME)", "CREATE TABLE T_Operacio_Pres (codigo INTEGER, fecha DATETIME)", "CREATE TABLE T_Operacio_Res (codigo INTEGER, fecha DATETIME)",
                         "CREATE TABLE T_Libros_Ventas (codDetOperacion INTEGER, referencia TEXT, tipoDocumento TEXT, apellidos REAL, nombre REAL, tUnidades REAL)",
                         "CREATE TABLE T_Libros (referencia TEXT, codInt INTEGER)", "INSERT INTO T_Libros VALUES ('L1', 3)",
                         "INSERT INTO T_Ventas VALUES (15, #03/05/2024#, 'T1')", "INSERT INTO T_Operacio VALUES (1, #03/05/2024#)", "INSERT INTO T_Operacio_Pres VALUES (5, #03/06/2024#)",
                         "INSERT INTO T_Desglose VALUES (15, 1, 0, 100)", "INSERT INTO T_Libros_Ventas VALUES (100, 'L1', 'L1', 20, 12, 2)",
                         "INSERT INTO T_Desglose VALUES (15, 0, 5, 101)", "INSERT INTO T_Libros_Ventas VALUES (101, 'L1', 'L1', 8, 5, 1)",
                         "INSERT INTO T_Ventas_Separar VALUES (16, #03/02/2024#, 'T2')", "INSERT INTO T_Operacio_Res VALUES (7, #03/07/2024#)",
                         "INSERT INTO T_Desglose_VentasSepar VALUES (16, 0, 7, 102)", "INSERT INTO T_Desglose VALUES (99, 0, 0, 102)", "INSERT INTO T_Libros_Ventas VALUES (102, 'L1', 'L1', 30, 30, 1)"},
                        Sub() Call New Listados_Caja_Ventas_Tpv.Listados_Estadisticas(cn, inf, "Español", "TPV", False, #3/1/2024#, #3/31/2024#).CrearListadoBeneficiosAutores())

        Dim t As New DataTable
        Call New OleDb.OleDbDataAdapter("SELECT * FROM tmp_Beneficios_Autores", inf).Fill(t)
        inf.Close()
        ' For the reservation, 30 and 1 come out as -30 and -1 while its second amount stays at
        ' 30; rows are sorted ordinally because the table has no order.
        Assert.Equal({"T1 L1 15 20 12 2", "T1 L1 15 8 5 1", "T2 L1 16 -30 30 -1"},
                     t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", {"id", "CodLibro", "nombre", "fechaApunte", "fechaValor", "haber"}.Select(Function(c) CStr(r(c))))).OrderBy(Function(x) x, StringComparer.Ordinal))
    End Sub
    <Fact>
    Public Sub VentasXTemporadas_ListaLasVentasDelPeriodoConLaTemporadaDeSuArticulo()
        ' The movement (type 13, item 1) and the sale (item 1, concept '13') share item 1, and
        ' article 1 points at season code 2, which is Verano.
        Ejecutar("INSERT INTO movimientosTpv (Fecha, tipo, item, id_articulo, id_proveedor, Kilos) VALUES (#03/05/2024#, 13, 1, 'A1', 'P1', 0)",
                 "INSERT INTO Ventas (item, precio, Kilos, cantidad, iva, recargo, descripcion, fecha, id_concepto) VALUES (1, 50, 0, 1, 0, 0, 'Camisa', #03/05/2024#, '13')",
                 "INSERT INTO ARTICULOS (IDARTICULO, Cod_Temporada, Cod_Coleccion) VALUES (1, 2, 'C1')",
                 "INSERT INTO Temporadas (Codigo, Temporada) VALUES (2, 'Verano')")
        Dim inf As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(carpeta, "Informes.accdb"))
        inf.Open()

        Dim listado As New Listados_Caja_Ventas.Listados_Ventas(cn, inf, Drawing.Point.Empty, New Drawing.Size(300, 200), Nothing, Nothing, "Español", "", False)
        ' The sale of the seeded day must come back described as "DEV. Camisa", along with its
        ' article's season.
        listado.CrearListadoVentasXTemporadas(#3/1/2024#, #3/31/2024#, False, "")

        inf.Close()
        ' Una fila por cada pasada del listado (el proceso y los movimientos del día).
        Assert.Equal({"DEV. Camisa Verano"}, Tabla("listadosVentas").Rows.Cast(Of DataRow).Select(Function(r) r("descripcion") & " " & r("temporada")).Distinct())
    End Sub
    <Fact>
    Public Sub InformesDataSet_LeeLasFilasQueLosListadosDejanEnInformes()
        Using inf As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(carpeta, "Informes.accdb"))
            inf.Open()
            ' Writes one row into the informes table with plain OleDb.
            Call New OleDb.OleDbCommand("INSERT INTO informes (Texto1, Numerico1) VALUES ('Ana', 30)", inf).ExecuteNonQuery()
            Dim ds As New Listados_Estadisticas_Stock_Agenda_Bonos.InformesDataSet
            ' Filling the typed InformesDataSet checks that its Informes table maps the Texto1 and
            ' Numerico1 columns, and the next line expects that one row back.
            Call New OleDb.OleDbDataAdapter("SELECT * FROM informes", inf).Fill(ds.Informes)
            Assert.Equal({"Ana 30"}, ds.Informes.Select(Function(r) r.Texto1 & " " & r.Numerico1))
        End Using
    End Sub
End Class
