' Lookup helpers for reports and listings, plus a small supplier record at the end. Nearly every
' function builds one SQL string from its arguments and runs it through
' ConexionBD.ConsultaBD_DataTableReader. It then reads either the first row or every row into a
' result, closes the reader, and returns a neutral default (0, "", False, "-1" or a fixed date)
' when nothing matches. The functions share no state and each opens and closes its own reader, so
' they can be called in any order. The date-filtered queries pick the date literal format from the
' connection string.
Imports Utilidades

Module Principal


    Friend Function ObtenerSeccionxItem(ByVal bd As ConexionBD, ByVal codigo As Long, ByVal tipo_venta As String) As String

        Dim secc As String = ""

        Dim tabla As String = ""

        ' tipo_venta picks the table joined to seccion: "P" uses Productos; the service, bono and
        ' combined codes use Servicios; "BF", "F" and "CBF" use Familias; "PSPA" uses
        ' Cabecera_pack_spa. Matching is exact and case-sensitive.
        Select Case tipo_venta
            Case "P"
                tabla = "Productos"
            Case "S", "B", "SF", "CB", "CSF", "CPSPA"
                tabla = "Servicios"
            Case "BF", "F", "CBF"
                tabla = "Familias"
            Case "PSPA"
                tabla = "Cabecera_pack_spa"
        End Select

        ' The chosen table name is spliced in three places. For example, tipo_venta "F" and codigo
        ' 12 give "...inner join Familias on seccion.codigo = Familias.seccion where
        ' Familias.codigo = 12". Only the first row's section name is returned, and "" is returned
        ' when there is none.
        Dim strSQL As String = "Select Seccion.Nombre " &
                                "  from seccion inner join " & tabla & " on seccion.codigo = " & tabla & ".seccion " &
                                " where " & tabla & ".codigo = " & codigo

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strSQL)

        If dr.Read Then
            secc = dr.Item("nombre")
        End If
        dr.Close()

        Return secc

    End Function
    ''' <summary>
    ''' codprodTextil "-1" means no textile variant, so the cost comes from productos by code. Any
    ''' other value reads the variant row in productostextil, keyed by parent and child code. The
    ''' result is 0 when no row matches.
    ''' </summary>
    Friend Function obtenerCosteProdxCodigo_textil(ByVal bd As ConexionBD, ByVal codProducto As Long, ByVal codprodTextil As String) As Double

        Dim res As Double = 0


        Dim strsql As String = "Select coste from productos where codigo = " & codProducto

        If codprodTextil <> "-1" Then
            ' Single quotes in the child code are doubled so the value stays inside the SQL string
            ' literal.
            strsql = "Select coste from productostextil where codigopadre = " & codProducto & " and codigohijo = '" & Replace(codprodTextil, "'", "''") & "'"
        End If

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        If dr.Read Then
            res = dr.Item("coste")
        End If
        dr.Close()


        Return res

    End Function
    ''' <summary>
    ''' Returns "" both when the payment method code does not exist and when its name is null.
    ''' </summary>
    Friend Function obtenerNomFormaPagoXCodigo(ByVal bd As ConexionBD, ByVal codigo As Long) As String


        Dim res As String = ""

        Dim strsql As String = "Select nombre from formapago where codigo = " & codigo

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        If dr.Read Then
            res = IIf(IsDBNull(dr.Item("nombre")), "", dr.Item("nombre"))
        End If
        dr.Close()

        Return res

    End Function
    ''' <summary>
    ''' Same lookup as obtenerCosteProdxCodigo_textil when it is given "-1". Returns 0 for an
    ''' unknown product.
    ''' </summary>
    Friend Function ObtenerCosteProdXCodigo(ByVal bd As ConexionBD, ByVal codProducto As Long) As Double

        Dim res As Double = 0

        Dim strsql As String = "Select coste from productos where codigo = " & codProducto

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        If dr.Read Then
            res = dr.Item("coste")
        End If
        dr.Close()


        Return res

    End Function
    ''' <summary>
    ''' Reads the session count from the first bono header for the invoice. Returns 0 when the
    ''' invoice has no bono header.
    ''' </summary>
    Friend Function ObtenerNumSesionesBono(ByVal bd As ConexionBD, ByVal numfactura As Long) As Integer

        Dim resultado As Integer = 0

        Dim strsql As String = "Select num_sesiones from cabecera_Bonos where num_factura= " & numfactura

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        If dr.Read Then
            resultado = dr.Item("num_sesiones")
        End If
        dr.Close()


        Return resultado

    End Function
    ''' <summary>
    ''' Only the existence of a row matters. The result is True when any discount voucher records
    ''' this invoice as the one it was applied to.
    ''' </summary>
    Friend Function ValeDescuentoAplicado(ByVal bd As ConexionBD, ByVal numFactura As Long) As Boolean

        Dim resultado As Boolean = False


        Dim strSQL As String = "Select num_factura_aplicado from Vales_descuento where num_factura_aplicado = " & numFactura

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strSQL)
        If dr.Read Then
            resultado = True
        End If
        dr.Close()

        Return resultado

    End Function
    ''' <summary>
    ''' Builds a comma-separated list of "name + space + first letter of surname", ordered by name.
    ''' For example, rows (Ana, Ruiz) and (Luis, null surname) give "Ana R,Luis ", because a null
    ''' surname becomes "" and Left of "" is "". Returns "" when the line was not shared.
    ''' </summary>
    Friend Function ObtenerEmpleadosVentaCompartida(ByVal bd As ConexionBD, ByVal numFactura As Long,
                                                    ByVal codDetalle As Long, ByVal tipo_venta As String) As String


        Dim cadena As String = ""


        Dim strsql As String = "Select nombre, apellidos " &
                                "  from ventas_compartidas inner join empleados on ventas_compartidas.cod_empleado = empleados.codigo" &
                                " where num_factura = " & numFactura &
                                "   and cod_detalle = " & codDetalle &
                                "   and tipo_venta = '" & Replace(tipo_venta, "'", "''") & "' " &
                                " order by nombre"


        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        While dr.Read
            ' A comma is appended after every employee. The final one is trimmed below.
            cadena = cadena & dr.Item("nombre") & " " & Left(IIf(IsDBNull(dr.Item("apellidos")), "", dr.Item("apellidos")), 1) & ","
        End While
        dr.Close()

        If cadena.Length > 0 Then cadena = cadena.Substring(0, cadena.Length - 1) ' le quita la coma final

        Return cadena

    End Function
    ''' <summary>
    ''' Returns the employee codes as "3,7"-style text ordered by code. Through cadenaNombres it
    ''' also returns the matching "name surname" list in the same order.
    ''' </summary>
    Friend Function ObtenerCodigoEmpleadosVentaCompartida(ByVal bd As ConexionBD, ByVal numFactura As Long,
                                                          ByVal codDetalle As Long, ByVal tipo_venta As String,
                                                          ByRef cadenaNombres As String) As String

        'Devuelve una cadena con los códigos de los empleados que han compartido un servicio

        'tambien devolvemos una cadena con los nombres de los empleados

        cadenaNombres = ""

        Dim cadena As String = ""


        Dim strsql As String = "Select cod_empleado, empleados.nombre & ' ' & empleados.apellidos as nomEmpleado " &
                                "  from ventas_compartidas inner join empleados on empleados.codigo = ventas_compartidas.cod_empleado" &
                                " where num_factura = " & numFactura &
                                "   and cod_detalle = " & codDetalle &
                                "   and tipo_venta = '" & Replace(tipo_venta, "'", "''") & "' " &
                                " order by ventas_compartidas.cod_empleado"


        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        While dr.Read
            ' Each value is prefixed with a comma. Mid(...,2) then drops the leading one, so codes
            ' 3 and 7 build ",3,7" and return "3,7".
            cadena = cadena & "," & dr.Item("cod_empleado")
            cadenaNombres = cadenaNombres & "," & dr.Item("nomEmpleado")
        End While
        dr.Close()

        If cadena.Length > 0 Then
            cadena = Mid(cadena, 2)
            cadenaNombres = Mid(cadenaNombres, 2)
        Else
            ' "-1" marks a sale with no shared employees, and cadenaNombres stays "". Callers can
            ' therefore tell this case apart from a real code list.
            cadena = "-1"
        End If


        Return cadena

    End Function
    ''' <summary>
    ''' The result is True when the invoice has a payment header (cabecera_pago). importeDeuda then
    ''' receives that header's importe, or 0 if it is null. When there is no header, importeDeuda
    ''' keeps whatever value the caller passed in.
    ''' </summary>
    Friend Function tiene_deuda(ByVal bd As ConexionBD, ByVal numFactura As Long, ByRef importeDeuda As Double) As Boolean

        Dim resultado As Boolean = False

        Dim strsql As String = "Select importe from cabecera_pago where num_factura = " & numFactura

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        If dr.Read Then
            resultado = True
            importeDeuda = IIf(IsDBNull(dr.Item("importe")), 0, dr.Item("importe"))
        End If
        dr.Close()


        Return resultado


    End Function
    ''' <summary>
    ''' Gives the price of the line with code cod from a credit note (abono) linked to the invoice,
    ''' taking the first matching row. The result is 0 when there is no such line or the price is
    ''' null.
    ''' </summary>
    Friend Function ImporteAbono(ByVal bd As ConexionBD, ByVal num_fac As Long, ByVal cod As Long) As Double


        Dim res As Double = 0

        Dim strsql As String = "select detalle_abono.precio " &
                                "  from cabecera_abono inner join detalle_abono on detalle_abono.num_abono = cabecera_abono.numero " &
                                " where detalle_abono.codigo = " & cod &
                                "   and cabecera_abono.num_factura = " & num_fac

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        If dr.Read Then
            res = IIf(IsDBNull(dr.Item("precio")), 0, dr.Item("precio"))
        End If
        dr.Close()

        Return res

    End Function
    ''' <summary>
    ''' Joins the invoice's product names with " / ". When tiendaSel is not empty, only lines whose
    ''' tienda ends with that text are kept, because the pattern has a leading % only.
    ''' </summary>
    Friend Function obtenerDescripcionDeudaxNumFac(bd As ConexionBD, factura As Long, tiendaSel As String) As String

        Dim resultado As String = ""

        Dim strsql As String = "Select producto " &
                                "  from detalle_factura " &
                                " where num_factura = " & factura

        If tiendaSel <> "" Then
            strsql = strsql & " and tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        While dr.Read
            resultado = resultado & " / " & dr.Item("producto")
        End While
        dr.Close()

        ' Every name is prefixed with " / ". Dropping the first three characters removes the
        ' leading separator, so "A" and "B" build " / A / B" and return "A / B". With no rows the
        ' result stays "".
        resultado = Mid(resultado, 4)

        Return resultado

    End Function
    Friend Function obtenerTotalPagadoDeudaxNumPago(bd As ConexionBD, pago As Long) As Double

        Dim resultado As Double = 0

        ' SUM always yields one row. Its value is null when the payment has no detail lines, which
        ' is why the null check maps that case to 0.
        Dim strsql As String = "Select sum(importe) as totalPagado from detalle_pago where num_pago = " & pago

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        If dr.Read Then
            resultado = IIf(IsDBNull(dr.Item("totalPagado")), 0, dr.Item("totalPagado"))
        End If
        dr.Close()

        Return resultado

    End Function
    Public Function obtenerUltimoPagoxNumPago(bd As ConexionBD, pago As Long) As Date

        ' The fixed date is returned both when the payment has no detail lines and when MAX(fecha)
        ' comes back null.
        Dim resultado As Date = "1/1/2000"

        Dim strsql As String = "Select max(fecha) as ultimoPago " &
                                "  from detalle_pago " &
                                " where num_pago = " & pago

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        If dr.Read Then
            resultado = IIf(IsDBNull(dr.Item("ultimoPago")), "1/1/2000", dr.Item("ultimoPago"))
        End If
        dr.Close()

        Return resultado

    End Function
    ''' <summary>
    ''' The result is True when the client has any invoice dated exactly fecha. Only the client and
    ''' date filter the query.
    ''' </summary>
    Friend Function CitaUtilizada(bd As ConexionBD, codcliente As Long, fecha As Date, servicio As Long) As Boolean


        Dim DevCitaUsada As Boolean = False

        ' Dates go between # delimiters, in month/day/year order by default. The format switches
        ' to yyyyMMdd when the lower-cased connection string contains "tcp:" or "server=".
        Dim formato As String = "MM/dd/yyyy"

        If LCase(bd._conexion.ConnectionString).Contains("tcp:") Or LCase(bd._conexion.ConnectionString).Contains("server=") Then
            formato = "yyyyMMdd"
        End If

        Dim strsql As String = "Select numero " &
                                "  from cabecera_factura " &
                                " where cabecera_factura.cliente = " & codcliente &
                                "   and fechaventa = #" & Format(fecha, formato) & "#"

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        If dr.Read Then
            DevCitaUsada = True
        End If
        dr.Close()


        Return DevCitaUsada

    End Function
    ''' <summary>
    ''' A plain case-sensitive check that the program type is one of four fixed values. Any other
    ''' text, including lowercase variants, returns False.
    ''' </summary>
    Public Function ProgramaConServicios(ByVal tipo_programa As String) As Boolean

        If tipo_programa = "PELUQUERIA" Or tipo_programa = "ESTETICA" Or tipo_programa = "CLINICAS" Or tipo_programa = "SPA" Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Returns True only when the informes table in the given connection has at least one row.
    ''' </summary>
    Friend Function HayDatos(ByVal bdinformes As ConexionBD) As Boolean


        Dim res As Boolean = False


        Dim dr As DataTableReader = bdinformes.ConsultaBD_DataTableReader("Select count(*) as cantidad from informes")
        If dr.Read Then
            If dr.Item("cantidad") > 0 Then
                res = True
            End If
        End If
        dr.Close()


        Return res


    End Function
    ''' <summary>
    ''' Returns "short size description / colour name" for the textile variant and passes its cost
    ''' back through coste. coste is reset to 0 first, so a variant that is not found returns ""
    ''' with cost 0.
    ''' </summary>
    Friend Function ObtenerDescTallaColorXCodigoyCoste(ByVal bd As ConexionBD, ByVal codpadre As Long, ByVal codhijo As String, ByRef coste As Double) As String

        'ME DEVUELVE LA DESCRIPCION DE LA TALLA Y DEL COLOR DEL ARTICULO CODIGOHIJO DEL ARTICULO PADRE CODIGOPADRE


        coste = 0

        Dim descripcion As String = ""


        Dim strsql As String = "Select tallas.descripcioncorta, colorestextil.nombre, productostextil.coste " &
                                "  from (productostextil inner join tallas on productostextil.talla = tallas.codigo)  " &
                                "      inner join colorestextil on productostextil.color = colorestextil.codigo" &
                                " where productostextil.codigopadre = " & codpadre &
                                "   and productostextil.codigohijo = '" & Replace(codhijo, "'", "''") & "'"


        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        If dr.Read Then
            descripcion = dr.Item("descripcioncorta") & " / " & dr.Item("nombre")
            coste = dr.Item("coste")
        End If
        dr.Close()

        Return descripcion


    End Function
    ''' <summary>
    ''' Sums the discount-voucher payments on invoices whose sale date lies in the inclusive range
    ''' desde–hasta. A null sum, meaning no invoices, returns 0.
    ''' </summary>
    Public Function ObtenerTotalCobrosValesDescuento(bd As ConexionBD, desde As Date, hasta As Date, TerminalListado As String,
                                                     tiendaSel As String) As Double


        Dim resultado As Double = 0


        Dim formato As String = "MM/dd/yyyy"

        If LCase(bd._conexion.ConnectionString).Contains("tcp:") Or LCase(bd._conexion.ConnectionString).Contains("server=") Then
            formato = "yyyyMMdd"
        End If

        ' TerminalListado is text compared with -1, so Visual Basic converts it to a number. "-1"
        ' disables the terminal filter, and any value above -1 restricts the sum to that terminal.
        Dim condicionTerminal As String = IIf(TerminalListado > -1, " and cabecera_factura.terminal='" & TerminalListado & "'", "")

        Dim strsql As String = "Select sum(cabecera_factura.pagoValeDescuento) as total " &
                                "  from cabecera_factura " &
                                " where cabecera_factura.fechaventa between #" & Format(desde, formato) & "# and #" & Format(hasta, formato) & "#" & condicionTerminal

        ' The store filter matches any tienda ending with tiendaSel.
        If tiendaSel <> "" Then
            strsql = strsql & "   and cabecera_factura.tienda like '%" & Replace(tiendaSel, "'", "''") & "' "
        End If


        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        If dr.Read Then
            resultado = IIf(IsDBNull(dr.Item("total")), 0, dr.Item("total"))
        End If
        dr.Close()

        Return resultado

    End Function
    ''' <summary>
    ''' Same total as ObtenerTotalCobrosValesDescuento but read from cabecera_factura_1, with the
    ''' same date, terminal and store rules. resultado starts at 0, so += acts as a plain
    ''' assignment.
    ''' </summary>
    Public Function ObtenerTotalCobrosValesDescuentoTickets(bd As ConexionBD, desde As Date, hasta As Date, TerminalListado As String,
                                                     tiendaSel As String) As Double


        Dim resultado As Double = 0


        Dim formato As String = "MM/dd/yyyy"

        If LCase(bd._conexion.ConnectionString).Contains("tcp:") Or LCase(bd._conexion.ConnectionString).Contains("server=") Then
            formato = "yyyyMMdd"
        End If

        Dim condicionTerminal As String = IIf(TerminalListado > -1, " and cabecera_factura_1.terminal='" & TerminalListado & "'", "")

        Dim strsql As String = "Select sum(cabecera_factura_1.pagoValeDescuento) as total " &
                                "  from cabecera_factura_1 " &
                                " where cabecera_factura_1.fechaventa between #" & Format(desde, formato) & "# and #" & Format(hasta, formato) & "#" & condicionTerminal

        If tiendaSel <> "" Then
            strsql = strsql & "   and cabecera_factura_1.tienda like '%" & Replace(tiendaSel, "'", "''") & "' "
        End If


        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        If dr.Read Then
            resultado += IIf(IsDBNull(dr.Item("total")), 0, dr.Item("total"))
        End If
        dr.Close()

        Return resultado

    End Function
    Friend Function ObtenerCodBarrasProdXCodigo(ByVal bd As ConexionBD, ByVal codProducto As Long) As String

        Dim res As String = ""

        ' Rows are sorted by fecha descending, so the first row read is the most recently dated
        ' extra barcode. Returns "" when the product has none.
        Dim strsql As String = "Select codigo_extra from productos_codigosExtra where codigo = " & codProducto & " order by fecha desc"

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strsql)
        If dr.Read Then
            res = dr.Item("codigo_extra")
        End If
        dr.Close()


        Return res

    End Function


End Module
''' <summary>
''' Immutable supplier record. All five values are set only in the constructor and exposed through
''' read-only properties.
''' </summary>
Public Class Proveedor

    Private _codigo As String
    Private _nombre As String
    Private _imagen As String
    Private _color As String
    Private _codigocliente As String

    ''' <summary>
    ''' The constructor takes the values in the same order as the properties declared below: code,
    ''' name, image, colour and client code.
    ''' </summary>
    Public Sub New(ByVal cod As String, ByVal nombre As String, ByVal imagen As String, ByVal color As String, ByVal codigocliente As String)

        _codigo = cod
        _nombre = nombre
        _imagen = imagen
        _color = color
        _codigocliente = codigocliente

    End Sub

    Public ReadOnly Property codigo As String
        Get
            Return _codigo
        End Get
    End Property

    Public ReadOnly Property nombre As String
        Get
            Return _nombre
        End Get
    End Property

    Public ReadOnly Property imagen As String
        Get
            Return _imagen
        End Get
    End Property

    Public ReadOnly Property color As String
        Get
            Return _color
        End Get
    End Property

    Public ReadOnly Property codigoCliente As String
        Get
            Return _codigocliente
        End Get
    End Property

End Class
