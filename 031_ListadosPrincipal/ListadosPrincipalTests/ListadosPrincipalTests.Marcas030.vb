Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms

Partial Public Class ListadosPrincipalTests

    ' Ventas por marcas (030): las líneas de tickets de los dos días con su marca, su total y el resumen de caja (servicios, gastos), no las del día de fuera.
    <Fact>
    Public Sub Menu_VentasPorMarcasSumaLasVentasYLaCajaDeLosDosDiasDelPeriodo()
        Ejecutar("INSERT INTO Marcas (codigo, nombre) VALUES (1, 'Lakme')", "INSERT INTO Marcas (codigo, nombre) VALUES (2, 'Wella')",
                 "INSERT INTO Productos (codigo, nombre, marca) VALUES (10, 'Champu', 1)", "INSERT INTO Productos (codigo, nombre, marca) VALUES (11, 'Tinte', 2)",
                 "INSERT INTO Ok_CabeceraTickets (IDTICKET, NUMTICKET, TIENDA, TIENDAORIGEN, FECHA, TIPO) VALUES (1, 'T-1', 'T1', 'T1', #03/13/2024#, 1)",
                 "INSERT INTO Ok_CabeceraTickets (IDTICKET, NUMTICKET, TIENDA, TIENDAORIGEN, FECHA, TIPO) VALUES (2, 'T-2', 'T1', 'T1', #03/14/2024#, 1)",
                 "INSERT INTO Ok_CabeceraTickets (IDTICKET, NUMTICKET, TIENDA, TIENDAORIGEN, FECHA, TIPO) VALUES (3, 'T-3', 'T1', 'T1', #03/20/2024#, 1)",
                 "INSERT INTO Ok_LineasTickets (IDTICKET, TIENDA, CODART, DESCART, UNID, TIPOLINEA, TOTBRUTO, IMPORTEIVA, TOTRECAR, IVA) VALUES (1, 'T1', 10, 'Champu', 1, 'N', 12, 2, 0, 21)",
                 "INSERT INTO Ok_LineasTickets (IDTICKET, TIENDA, CODART, DESCART, UNID, TIPOLINEA, TOTBRUTO, IMPORTEIVA, TOTRECAR, IVA) VALUES (2, 'T1', 11, 'Tinte', 2, 'N', 24, 4, 0, 21)",
                 "INSERT INTO Ok_LineasTickets (IDTICKET, TIENDA, CODART, DESCART, UNID, TIPOLINEA, TOTBRUTO, IMPORTEIVA, TOTRECAR, IVA) VALUES (2, 'T1', 2, 'Servicio', 1, 'N', 30, 5, 0, 21)",
                 "INSERT INTO Ok_LineasTickets (IDTICKET, TIENDA, CODART, DESCART, UNID, TIPOLINEA, TOTBRUTO, IMPORTEIVA, TOTRECAR, IVA) VALUES (3, 'T1', 10, 'Champu', 1, 'N', 100, 17, 0, 21)",
                 "INSERT INTO Ok_LineasTickets (IDTICKET, TIENDA, CODART, DESCART, UNID, TIPOLINEA, TOTBRUTO, IMPORTEIVA, TOTRECAR, IVA) VALUES (3, 'T1', 2, 'Servicio', 1, 'N', 50, 9, 0, 21)",
                 "INSERT INTO Ok_Caja (Fecha, Tienda, Importe, Origen_IDApunte) VALUES (#03/14/2024#, 'T1', 4, 8)",
                 "INSERT INTO Ok_Caja (Fecha, Tienda, Importe, Origen_IDApunte) VALUES (#03/20/2024#, 'T1', 40, 8)",
                 "INSERT INTO Ok_Caja (Fecha, Tienda, Importe, Origen_Apunte, Origen_IDTipoApunte) VALUES (#03/14/2024#, 'T1', 2.75, 2, 8)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdVentasXMarcas").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Dim cuadre = TablaDelInforme(antes, "Informe_Cuadre_Caja")
        Dim lineas = TablaDelInforme(antes, "Informe_Listado_Ventas_Por_Marcas")
        Dim inv = Globalization.CultureInfo.InvariantCulture
        Assert.Equal("XREPORTVENTASXMARCAS", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        Assert.Equal({"Champu Lakme 12 36 26", "Tinte Wella 24 36 26"},
                     lineas.Rows.Cast(Of DataRow).Select(Function(r) r("CONCEPTO") & " " & r("MARCA") & " " & CDbl(r("NETO")).ToString(inv) & " " &
                                                                     CDbl(r("TOTAL_CONTADO")).ToString(inv) & " " & CDbl(r("DIFERENCIA")).ToString(inv)))
        Assert.Equal({"+ 30 Ventas de servicios", "- 4 Otros gastos"}, cuadre.Rows.Cast(Of DataRow).Select(Function(r) r("Signo") & " " & CDbl(r("Importe")).ToString(inv) & " " & r("Concepto")))
        ' El otro ingreso del periodo, con sus céntimos, en el total de documentos de descuento de cada línea.
        Assert.Equal({2.75, 2.75}, lineas.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r("DOCUMENTO_DESCUENTO"))))
    End Sub

    ' Consumo de bonos (030): por empleado, las líneas del periodo pagadas con los bonos que vendió.
    <Fact>
    Public Sub Menu_ConsumoDeBonosListaLasLineasPagadasConLosBonosDeCadaEmpleado()
        Ejecutar("INSERT INTO Tbempleados (codigo_Empleado, nombre_Empleado) VALUES (1, 'Ana')",
                 "INSERT INTO Tbempleados (codigo_Empleado, nombre_Empleado) VALUES (2, 'Luis')",
                 "INSERT INTO Tbvendedores_bonos (Bono_Venta_Bono, Cod_Empleado_Venta_Bono, Fecha_Venta_Bono, Precio_Venta_Bono) VALUES (100, 1, #03/01/2024#, 60)",
                 "INSERT INTO Tbvendedores_bonos (Bono_Venta_Bono, Cod_Empleado_Venta_Bono, Fecha_Venta_Bono, Precio_Venta_Bono) VALUES (200, 2, #03/02/2024#, 30)",
                 "INSERT INTO TbLineasVentas (Cod_BonoAcumulado, Fecha_Venta_Linea_Ventas, TiendaVenta, Nombre_Linea_Ventas, descripcion_Linea_Ventas, Codigo_Empleado_Venta_Linea_Ventas) VALUES (100, #03/13/2024#, '1', 'Corte', 'S', 3)",
                 "INSERT INTO TbLineasVentas (Cod_BonoAcumulado, Fecha_Venta_Linea_Ventas, TiendaVenta, Nombre_Linea_Ventas, descripcion_Linea_Ventas, Codigo_Empleado_Venta_Linea_Ventas) VALUES (200, #03/14/2024#, '9', 'Tinte', 'S', 4)",
                 "INSERT INTO TbLineasVentas (Cod_BonoAcumulado, Fecha_Venta_Linea_Ventas, TiendaVenta, Nombre_Linea_Ventas, descripcion_Linea_Ventas, Codigo_Empleado_Venta_Linea_Ventas) VALUES (100, #03/20/2024#, '1', 'Peinado', 'S', 3)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdConsumoBonos").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Dim t = TablaDelInforme(antes, "TbTmpConsumoBono")
        Assert.Equal("Listado_Consumo_Bonos", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        Assert.Equal({"Ana Corte 3", "Luis Cajón - Tinte 4"},
                     t.Rows.Cast(Of DataRow).Select(Function(r) r("Nombre_Venta_Compartida") & " " & r("Nombre_Articulo") & " " & CDbl(r("cantidad"))))
        ' Con el idioma del inicio (no "es") se traducen los títulos, y cada fila guarda la fecha de venta del bono y su importe.
        Assert.Equal({"01/03/2024 60", "02/03/2024 30"},
                     t.Rows.Cast(Of DataRow).Select(Function(r) CDate(r("FechaV")).ToString("dd/MM/yyyy") & " " & CDbl(r("importe"))))
    End Sub

    ' Formas de pago por días (030): los cobros con vales descuento y con tarjetas regalo del periodo, en su resumen.
    <Fact>
    Public Sub Menu_FormasDePagoPorDiasResumeLosCobrosConValesYTarjetasRegalo()
        Ejecutar("INSERT INTO cabecera_factura (numero, fechaventa, pagoValeDescuento) VALUES (1, #03/13/2024#, 5)",
                 "INSERT INTO cabecera_factura (numero, fechaventa, pagoValeDescuento) VALUES (2, #03/14/2024#, 2.5)",
                 "INSERT INTO cobrostarjetasregalo (Fecha, importe) VALUES (#03/14/2024#, 20)",
                 "INSERT INTO cobrostarjetasregalo (Fecha, importe) VALUES (#03/20/2024#, 40)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdFPagoXDias").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Dim t = TablaDelInforme(antes, "ConsultaVentasFormasPago")
        Assert.Equal("Listados_Caja_Ventas.Vistas.Ventas.Report_VentasXFormasPago_X_Dias.rdlc", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        Assert.Equal({"Cupon Descuento 7.5", "Tarjetas Regalo 20", "sin detallar -27.5"},
                     t.Rows.Cast(Of DataRow).Where(Function(r) Not IsDBNull(r("total")) AndAlso CDbl(r("total")) <> 0).
                         Select(Function(r) r("formaspago") & " " & CDbl(r("total")).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Sub

    ' Formas de pago por días (030) en un solo día: la base, el efectivo y los cheques de los tickets de ese día, no los del
    ' siguiente (sus consultas comparan la fecha con el texto 'dd/MM/yyyy', que Access lee como fecha), y las filas del
    ' resumen del día (efectivo de caja, base imponible, sin detallar).
    <Fact>
    Public Sub Menu_FormasDePagoPorDiasEnUnDiaSumaLaBaseElEfectivoYLosChequesDeEseDia()
        For Each v In {"#03/13/2024#, 'EFECTIVO', 12, 12, 10", "#03/13/2024#, 'CHEQUE', 30, 0, 25",
                       "#03/14/2024#, 'EFECTIVO', 50, 50, 40", "#03/14/2024#, 'CHEQUE', 70, 0, 60"}
            Ejecutar("INSERT INTO tickets (fechahora, formaspago, total, totalefec, base, tipodoc, Anulada, Pendiente_Cobro, liquidada) VALUES (" & v & ", 0, 0, 0, 0)")
        Next
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdFPagoXDias").PerformClick(), Fechas(#3/13/2024#, #3/13/2024#))

        Dim t = TablaDelInforme(antes, "ConsultaVentasFormasPago")
        Assert.Equal({"Efectivo Caja 12", "Base Imponible 35", "Base 35", "Efectivo 12", "Cheque 30", "sin detallar -53"},
                     t.Rows.Cast(Of DataRow).Where(Function(r) Not IsDBNull(r("total")) AndAlso CDbl(r("total")) <> 0).
                         Select(Function(r) r("formaspago") & " " & CDbl(r("total")).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Sub

    ' Formas de pago por días (030): un ticket con un giro de 10 y dos de mostrador (tipo 3) de un mismo día pagados de dos
    ' formas: cada fila sale una vez, y el giro cuenta una vez en su fila del resumen y en sin detallar.
    <Fact>
    Public Sub Menu_FormasDePagoPorDiasListaCadaTicketYCadaGiroUnaVez()
        Ejecutar("INSERT INTO tickets (fechahora, formaspago, total, totalefec, Devolucion, tipodoc, Anulada, Pendiente_Cobro, liquidada) VALUES (#03/13/2024#, 'EFECTIVO', 100, 100, 10, 1, 0, 0, 0)",
                 "INSERT INTO tickets (fechahora, formaspago, total, totalefec, tipodoc, Anulada, Pendiente_Cobro, liquidada) VALUES (#03/14/2024#, 'EFECTIVO', 30, 30, 3, 0, 0, 0)",
                 "INSERT INTO tickets (fechahora, formaspago, total, totalefec, tipodoc, Anulada, Pendiente_Cobro, liquidada) VALUES (#03/14/2024#, 'TARJETA', 20, 0, 3, 0, 0, 0)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdFPagoXDias").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Dim t = TablaDelInforme(antes, "ConsultaVentasFormasPago")
        Assert.Equal({"GIRO 10", "EFECTIVO 90", "EFECTIVO 30", "TARJETA 20", "EFECTIVO 100", "Giro 10", "sin detallar -10"},
                     t.Rows.Cast(Of DataRow).Where(Function(r) Not IsDBNull(r("total")) AndAlso CDbl(r("total")) <> 0 AndAlso CStr(r("formaspago")) <> "").
                         Select(Function(r) r("formaspago") & " " & CDbl(r("total")).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Sub

    ' Ventas por marcas (030), precios sin impuesto: la factura de un ticket descuenta de los totales lo que el ticket
    ' sumó (base más impuesto), en las líneas de tipo C y en las de tipo T, y los deja a cero.
    <Fact>
    Public Sub Menu_VentasPorMarcasSinImpuestoIncluidoDescuentaLaFacturaDeUnTicket()
        Ejecutar("ALTER TABLE Empresa ADD COLUMN Emp_Nombre TEXT", "ALTER TABLE Empresa ADD COLUMN Emp_Dir TEXT", "ALTER TABLE Empresa ADD COLUMN Emp_CIF TEXT",
                 "ALTER TABLE Empresa ADD COLUMN Emp_ImpInc BOOLEAN", "INSERT INTO Empresa (Emp_Nombre, Emp_Dir, Emp_CIF, Emp_ImpInc) VALUES ('Peluqueria', 'Mayor 1', 'B1', False)",
                 "INSERT INTO Ok_CabeceraTickets (IDTICKET, NUMTICKET, TIENDA, TIENDAORIGEN, FECHA, TIPO) VALUES (1, 'T-1', 'T1', 'T1', #03/13/2024#, 1)",
                 "INSERT INTO Ok_LineasTickets (IDTICKET, TIENDA, CODART, DESCART, UNID, TIPOLINEA, TOTBRUTO, IMPORTEIVA, TOTRECAR, IVA) VALUES (1, 'T1', 10, 'Champu', 1, 'C', 10, 2.1, 0, 21)",
                 "INSERT INTO Ok_LineasTickets (IDTICKET, TIENDA, CODART, DESCART, UNID, TIPOLINEA, TOTBRUTO, IMPORTEIVA, TOTRECAR, IVA) VALUES (1, 'T1', 11, 'Tinte', 1, 'T', 20, 4.2, 0, 21)",
                 "INSERT INTO Ok_CabeceraFacturas (IDFACTURA, TIENDA, TIENDAORIGEN, FECHA, TIPODOC, SERIE, NUMFACTURA, ESTADO) VALUES (1, 'T1', 'T1', #03/13/2024#, 'F', 'A', 1, 0)",
                 "INSERT INTO Ok_LineasFacturas (IDFACTURA, TIENDA, CODART, DESCART, UNID, TIPOLINEA, TOTBRUTO, IMPORTEIVA, TOTRECAR, IVA) VALUES (1, 'T1', 10, 'Champu', 1, 'C', 10, 2.1, 0, 21)",
                 "INSERT INTO Ok_LineasFacturas (IDFACTURA, TIENDA, CODART, DESCART, UNID, TIPOLINEA, TOTBRUTO, IMPORTEIVA, TOTRECAR, IVA) VALUES (1, 'T1', 11, 'Tinte', 1, 'T', 20, 4.2, 0, 21)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdVentasXMarcas").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Dim lineas = TablaDelInforme(antes, "Informe_Listado_Ventas_Por_Marcas")
        Assert.Equal({"0 0", "0 0", "0 0", "0 0"}, lineas.Rows.Cast(Of DataRow).Select(Function(r) Math.Round(CDbl(r("TOTAL_SIN_IMPUESTOS")), 2) & " " & Math.Round(CDbl(r("TOTAL_CONTADO")), 2)))
    End Sub
End Class
