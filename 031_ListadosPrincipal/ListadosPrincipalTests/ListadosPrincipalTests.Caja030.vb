Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms

Partial Public Class ListadosPrincipalTests

    ''' <summary>La tabla de la base de informes que el visor de 030 dio con ese nombre al informe que se acaba de mostrar.</summary>
    Private Shared Function TablaDelInforme(antes As Integer, nombre As String) As DataTable
        Assert.Equal(antes + 1, ReportViewer.Mostrados.Count)
        Return CType(ReportViewer.Mostrados.Last().DataSources.First(Function(d) d.Name = nombre).Value, DataTable)
    End Function

    ' Vales descuento (030): cuenta dos veces cada vale emitido en el periodo (no los que no son vales) y pone el título.
    <Fact>
    Public Sub Menu_ValesDescuentoCuentaLosValesEmitidosEnElPeriodo()
        Ejecutar("INSERT INTO RESUMEN_EMISION_VALES_DESCUENTO (fecha, codtienda, codcaja, numerovale, cliente, descrip_cliente, esvale) VALUES (#03/13/2024#, 'T1', 'C1', 'V001', 5, 'Ana Ruiz', 1)",
                 "INSERT INTO RESUMEN_EMISION_VALES_DESCUENTO (fecha, codtienda, codcaja, numerovale, cliente, descrip_cliente, esvale) VALUES (#03/14/2024#, 'T1', 'C2', 'V002', 6, 'Luis Gil', 1)",
                 "INSERT INTO RESUMEN_EMISION_VALES_DESCUENTO (fecha, codtienda, codcaja, numerovale, cliente, descrip_cliente, esvale) VALUES (#03/14/2024#, 'T1', 'C2', 'V003', 6, 'Luis Gil', 0)",
                 "INSERT INTO RESUMEN_EMISION_VALES_DESCUENTO (fecha, codtienda, codcaja, numerovale, cliente, descrip_cliente, esvale) VALUES (#04/15/2024#, 'T1', 'C1', 'V004', 5, 'Ana Ruiz', 1)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdValesDescuento").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Dim t = TablaDelInforme(antes, "PARAMETROS_INFORMES")
        Assert.Equal("ListadoEmisionValesDescRes.rdlc", ReportViewer.Mostrados.Last().ReportEmbeddedResource)
        Assert.Equal(4L, CLng(t.Rows(0)("numero_productos")))
        Assert.EndsWith("Emision de Vales Descuento Desde: " & #3/13/2024#.ToShortDateString & " Hasta: " & #3/14/2024#.ToShortDateString, CStr(t.Rows(0)("LIT_VALOR_ALBARAN")))
    End Sub

    ' Tarjetas regalo (030): por tarjeta del periodo, su importe y, con el nombre de quien la compró, el importe sin gastos del banco.
    <Fact>
    Public Sub Menu_TarjetasRegaloListaLasTarjetasDelPeriodoConSuComprador()
        Ejecutar("INSERT INTO Usuarios (Codigo, Primer_Nombre, Segundo_Nombre, Apellidos) VALUES (7, 'Ana', 'Maria', 'Ruiz')",
                 "INSERT INTO Usuarios (Codigo, Primer_Nombre, Segundo_Nombre, Apellidos) VALUES (8, 'Luis', 'Jose', 'Gil')",
                 "INSERT INTO Facturas_TarjetaRegalo (Serie, Numero, Fecha, Importe, ImporteGastosBanco, Cliente) VALUES (1, 100, #03/13/2024#, 50, 2, 7)",
                 "INSERT INTO Facturas_TarjetaRegalo (Serie, Numero, Fecha, Importe, ImporteGastosBanco, Cliente) VALUES (1, 100, #03/13/2024#, 20, 0, 7)",
                 "INSERT INTO Facturas_TarjetaRegalo (Serie, Numero, Fecha, Importe, ImporteGastosBanco, Cliente) VALUES (1, 101, #03/14/2024#, 30, 0, 8)",
                 "INSERT INTO Facturas_TarjetaRegalo (Serie, Numero, Fecha, Importe, ImporteGastosBanco, Cliente) VALUES (1, 102, #04/15/2024#, 99, 0, 7)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdTarjetasRegalo").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Dim t = TablaDelInforme(antes, "Lis_Caja_Abonos")
        Assert.Equal({"1/100 70", "1/101 30", "1/100 68 7 Ana Maria Ruiz", "1/101 30 8 Luis Jose Gil"},
                     t.Rows.Cast(Of DataRow).Select(Function(r) If(IsDBNull(r("NumAbono")), r("Serie") & "/" & r("Numero") & " " & r("Importe"),
                                                                  r("Serie") & "/" & r("Numero") & " " & r("ImporteGeneraAbono") & " " & r("NumAbono") & " " & r("NomAsociado") & " " & r("Apellido1Asociado") & " " & r("Apellido2Asociado"))))
        Assert.Equal(#3/13/2024#, CDate(TablaDelInforme(antes, "Lis_Caja_Usuarios").Rows(0)("Desde")))
    End Sub

    ' Vales descuento (030): cada vale emitido del periodo llega a las líneas del informe en las dos pasadas, con su importe.
    <Fact>
    Public Sub Menu_ValesDescuentoEscribeLasLineasDeLosValesEmitidos()
        Ejecutar("INSERT INTO RESUMEN_EMISION_VALES_DESCUENTO (fecha, codtienda, codcaja, numerovale, cliente, descrip_cliente, esvale) VALUES (#03/13/2024#, 'T1', 'C1', 'V001', 5, 'Ana Ruiz', 1)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdValesDescuento").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Assert.Equal({"5 1", "5 2"}, TablaDelInforme(antes, "DDM_EMISION_VALES_DESCUENTO").Rows.Cast(Of DataRow).Select(Function(r) r("importe") & " " & r("color_fondo")))
    End Sub

    ' Albaranes (030): por línea de un ticket del periodo, el ticket, su cliente, el artículo con su cantidad, el empleado y el neto.
    <Fact>
    Public Sub Menu_AlbaranesListaLasLineasDeLosTicketsDelPeriodo()
        Ejecutar("INSERT INTO HISTORICO (NUMSER, TICKET, FECHA, TIENDA, TotalSiva, Can, PCos, nombre, ventas, CLIENTE, NUMTICKET, MovtoCantidad, MovtoDescripcion, MovtoEmpleado, MovtoVentaCompartida, MovtoVtaArticCodigo, MovtoTipo, MovtoImporte, MovtoDescuento, MovtoDescuento2) " &
                 "VALUES (1, 1, #03/13/2024#, 'T1', 20, 2, 3, 'Champu', 20, 'Ana Ruiz', 1, 2, 'Champu', 'Luis', 0, 10, 'VEN', 20, 1, 0)")
        Dim f = Menu()
        Dim antes = ReportViewer.Mostrados.Count

        Usar(Sub() Ctl(Of Button)(f, "cmdAlbaranes").PerformClick(), Fechas(#3/13/2024#, #3/14/2024#))

        Assert.Equal({"1 Ana Ruiz 2 x Champu Luis 19"}, TablaDelInforme(antes, "T_InfAlbaran").Rows.Cast(Of DataRow).Select(Function(r) r("Albaran") & " " & r("Cliente") & " " & r("Articulo") & " " & r("Empleado") & " " & r("Neto")))
    End Sub
End Class
