Imports System.Runtime.Serialization
Imports System.Windows.Forms
Imports App

''' <summary>
''' La venta (Caja.Venta) sobre una base nueva: los métodos que la caja y 004 le piden. Los que no dependen de lo que
''' New Venta lee (el sorteo semanal) se prueban con una Venta sin constructor.
''' </summary>
Public Class VentaTests
    Inherits PruebaConBaseDatos

    Private ReadOnly bd As Utilidades.ConexionBD
    Private ReadOnly venta As Caja.Venta = CType(FormatterServices.GetUninitializedObject(GetType(Caja.Venta)), Caja.Venta)

    Public Sub New()
        bd = New Utilidades.ConexionBD(cn)
        AppGlobals.Database = bd
        AppGlobals.Connection = cn
    End Sub

    <Fact>
    Public Sub CuentaSoloLasVentasActivasDeUnaCajaYDeUnCliente()
        Ejecutar("INSERT INTO cajaVentasEnc VALUES (1, 'Activo', 1, 5)", "INSERT INTO cajaVentasEnc VALUES (2, 'Activo', 0, 5)",
                 "INSERT INTO cajaVentasEnc VALUES (3, 'Activo', 1, 1)", "INSERT INTO cajaVentasEnc VALUES (4, 'Cerrado', 1, 5)")
        Assert.Equal(1, venta.ObtenerCantidadVentasActivas(bd))
    End Sub

    <Fact>
    Public Sub QuitarUnaLineaBorraSusComisionesYCancelarLaVentaBorraElResto()
        Ejecutar("INSERT INTO Detalle_Factura_Temp VALUES (7, 10, 'Servicio', 3, 1)", "INSERT INTO Detalle_Factura_Temp VALUES (7, 11, 'Producto', 3, 2)",
                 "INSERT INTO Detalle_Factura_Temp VALUES (8, 10, 'Servicio', 3, 1)",
                 "INSERT INTO Ventas_Compartidas_temp VALUES (7, 10, 0, 'Servicio', 0)", "INSERT INTO Ventas_Compartidas_temp VALUES (7, 11, 0, 'Producto', 0)",
                 "INSERT INTO Ventas_Compartidas_temp VALUES (7, 10, 1, 'Servicio', 0)")
        venta.BorrarDetalle_Factura_Temp(bd, 7, 10, "Servicio", 3, 1)
        Assert.Equal(11L, CLng(Leer("SELECT Codigo FROM Detalle_Factura_Temp WHERE Num_Venta = 7")))
        Assert.Equal(2L, CLng(Leer("SELECT COUNT(*) FROM Ventas_Compartidas_temp WHERE Num_Venta = 7")))

        venta.BorrarDetalle_Factura_Temp(bd, 7)
        venta.BorrarCabecera_Factura_Temp(bd, 7)
        Assert.Equal(0L, CLng(Leer("SELECT COUNT(*) FROM Detalle_Factura_Temp WHERE Num_Venta = 7")))
        Assert.Equal(0L, CLng(Leer("SELECT COUNT(*) FROM Ventas_Compartidas_temp WHERE Num_Venta = 7")))
        Assert.Equal(1L, CLng(Leer("SELECT COUNT(*) FROM Detalle_Factura_Temp WHERE Num_Venta = 8")))
    End Sub

    <Fact>
    Public Sub AbreElCajonConElDesgloseDeLaVentaAlReves()
        AppGlobals.CenterCode = "31"
        Ejecutar("INSERT INTO tblVentas (nVenta, DesgloseCajetin, SaldoPrevistoEnCaja, CajetinMonedas) VALUES ('31', '10,5,2', '150', 'COM3')",
                 "INSERT INTO tblVentas (nVenta, CajetinMonedas) VALUES ('32', 'COM4')")
        Dim abiertas = Ticket.CajonMonedas.Aperturas.Count
        venta.AbrirCajetin(bd, cn)
        Assert.Equal({"COM3", "150", "", "", "2", "5", "10"}, Ticket.CajonMonedas.Aperturas.Last())
        Assert.Equal(1, Application.OpenForms.Count)

        AppGlobals.CenterCode = "32"
        venta.AbrirCajetin(bd, cn)
        Assert.Equal(abiertas + 1, Ticket.CajonMonedas.Aperturas.Count)
    End Sub

    <Fact>
    Public Sub UnaVentaConLaCabeceraCerradaEsBoletaYSuFechaSeBuscaPorBoletaOFactura()
        Ejecutar("INSERT INTO Caja_Cabecera (Num_Venta, Num_Factura, Num_Boleta, Fecha_Apertura, Esta_cerrada) VALUES (6, 50, 500, #03/02/2024#, False)",
                 "INSERT INTO Caja_Cabecera (Num_Venta, Num_Factura, Num_Boleta, Fecha_Apertura, Esta_cerrada) VALUES (5, 51, 501, #04/02/2024#, True)")
        Assert.True(venta.VentaYaCerradaEsBoleta(bd, 5))
        Assert.False(venta.VentaYaCerradaEsBoleta(bd, 6))
        Assert.Equal(#4/2/2024#, venta.obtenerFechaVentaYaCerrada(bd, 501, True))
        Assert.Equal(#3/2/2024#, venta.obtenerFechaVentaYaCerrada(bd, 50, False))
        Assert.Equal(Date.Now.Date, venta.obtenerFechaVentaYaCerrada(bd, 501, False))
    End Sub

    <Fact>
    Public Sub ElImpuestoDeUnaLineaSeSacaOSeSumaYSeTruncaADosDecimales()
        Assert.Equal(1.73, venta.ObtenerValorImpuesto(True, 10, 21))
        Assert.Equal(21.0, venta.ObtenerValorImpuesto(False, 100, 21))
    End Sub

    ' Una línea vendida entre varios empleados anota la parte de cada uno, una sola vez (comprobar '1').
    <Fact>
    Public Sub LaParteDeUnEmpleadoEnUnaVentaCompartidaSeAnotaUnaVez()
        venta.AñadirEmpleadoVentaCompartidaTemp(bd, 7, 3, 10, "Servicio", 12.5, 40)
        venta.AñadirEmpleadoVentaCompartidaTemp(bd, 7, 3, 10, "Servicio", 12.5, 40)
        Assert.Equal(1L, CLng(Leer("SELECT COUNT(*) FROM tblVentasCompartidas WHERE codFactura = '7' AND cempleado = '3' AND comprobar = '1'")))
        Assert.Equal(12.5, CDbl(Leer("SELECT importe FROM tblVentasCompartidas")))
    End Sub

    ' J5 El descuento de la venta: cada línea se rebaja en un porcentaje, el escrito con % o el que el importe en € es del
    ' total (la línea se para después al grabarse, en SaveSaleRow, oculto).
    <Fact>
    Public Sub ElDescuentoEnPorcentajeYEnEurosRebajaLaLineaEnSuParte()
        For Each descuento In {New KeyValuePair(Of String, Double)("%", 10), New KeyValuePair(Of String, Double)("€", 20)}
            Dim grid As New DataGridView With {.AllowUserToAddRows = False}
            For i = 0 To 70 : grid.Columns.Add("c" & i, "") : Next
            grid.Rows.Add()
            grid.Rows(0).Cells(Caja.CINDEX_IMPORTE).Value = 200.0
            Record.Exception(Sub() venta.AplicarDescuento(bd, descuento.Key, descuento.Value, grid, New TextBox With {.Text = "200"}))
            Assert.Equal(180.0, CDbl(grid.Rows(0).Cells(Caja.CINDEX_IMPORTE).Value))
        Next
    End Sub

    ' New Venta lee el sorteo semanal: los de dados y web dan su Url, que la venta pone como operador en cada línea del
    ' ticket (que después se para en la consulta oculta de su índice); otro tipo no da ninguno.
    <Fact>
    Public Sub ElSorteoSemanalDeDadosOWebDaElOperadorDeLasLineas()
        Using f As New Caja.frm_Caja(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "")
        Dim empleados As New List(Of Object) From {New AppGlobals.PersonRecord("3", "Ana", "Gil", "", "", "", "", 0)}
        For Each sorteo In {"Web", "Dados_Semana", "Rasca"}
            Ejecutar("DELETE FROM SorteoSemanal", "INSERT INTO SorteoSemanal VALUES ('" & sorteo & "', 'T7')")
            Dim conSorteo As New Caja.Venta(bd)
            Record.Exception(Sub() conSorteo.VentaItem(bd, New AppGlobals.ItemRecord("10", "Corte", "", "", "", 20, 0, 21, 0, 0, 0), empleados, 1, f.grid_Detalles, New TextBox, ""))
        Next
        Assert.Equal({"T7", "T7", ""}, f.grid_Detalles.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("tienda").Value)))
        End Using
    End Sub

    ' Modificar una línea de una venta cerrada copia al abono solo esa línea: la de su código, tipo, empleado y número.
    <Fact>
    Public Sub ModificarUnaLineaCopiaAlAbonoSoloEsaLinea()
        For Each linea In {1, 2}
            Ejecutar("INSERT INTO detalle_modificaciones_fac (GUID, NumFactura, Codigo, Tipo_item, Cantidad, Importe, Precio, Devuelto, Recibido, CodEmp, Linea) VALUES ('g" & linea & "', 7, 10, 'Servicio', 1, 20, 20, 0, 0, 3, " & linea & ")")
        Next
        Dim grid As New DataGridView With {.AllowUserToAddRows = False}
        For Each columna In {"id", "CodArticulo", "Nombre", "Cantidad", "Tipo", "cod_empleado", "linea"} : grid.Columns.Add(columna, columna) : Next
        grid.Rows.Add(10, Nothing, "Corte", 1, "Servicio", 3, 2)
        venta.Guardar_Detalle_Modificacion(bd, 7, grid.Rows(0), 20, 9, False)
        Assert.Equal(1L, CLng(Leer("SELECT COUNT(*) FROM detalle_modificaciones_fac WHERE NumFactura = 9")))
        Assert.Equal(2L, CLng(Leer("SELECT Linea FROM detalle_modificaciones_fac WHERE NumFactura = 9")))
    End Sub

    ' Los números de bono, de abono y de pago a cuenta (los que pide 004) son cada uno su columna de Contadores.
    <Fact>
    Public Sub BonosAbonosYPagosACuentaTomanCadaUnoSuContador()
        Assert.Equal({1L, 2L, 1L, 1L}, {venta.ObtenerNumBono(bd), venta.ObtenerNumBono(bd), venta.ObtenerNumAbono(bd), venta.ObtenerNumPagoCuenta(bd)})
        Assert.Equal("3 2 2", CStr(Leer("SELECT cont_bonos || ' ' || cont_abonos || ' ' || cont_pagoscuenta FROM Contadores")))
    End Sub
End Class
