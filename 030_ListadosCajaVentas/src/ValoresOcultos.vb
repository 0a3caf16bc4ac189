' Lookup classes of the hidden strings of the sales listings and of the ticket workers (SQL, column names, captions),
' read by number (DameFrase, Cadena_Clave, nk, ..., StringTable): their values are not in this repository, every one
' answers the empty value of its type. The named constants, queries and texts below are filled from their names and callers.
Imports Utilidades

''' <summary>
''' As a Module, every member here is shared and promoted to the enclosing namespace. Callers
''' anywhere in the assembly can therefore write DameFrase(3) or MOV_VENTAS with no qualifier.
''' </summary>
Friend Module ValoresOcultos
    ''' <summary>
    ''' The id is never read, so DameFrase(1) and DameFrase(2) return equal text, and a caller
    ''' cannot tell one phrase number from another by what comes back.
    ''' </summary>
    Friend Function DameFrase(ByVal id As Integer) As String
        Return String.Empty
    End Function
    Friend Function Cadena_Clave(ByVal id As Integer) As String
        Return String.Empty
    End Function
    Friend Function nk(ByVal id As Integer) As String
        Return String.Empty
    End Function
    Friend Function M0_mensaje(ByVal id As Integer) As String
        Return String.Empty
    End Function
    ''' <summary>
    ''' Like the lookups around it, it ignores its id, so a translated caption fetched through it is
    ''' the same for every number asked.
    ''' </summary>
    Friend Function mCadenasTraducidas(ByVal id As Integer) As String
        Return String.Empty
    End Function
    Friend Function NOMBRE_CTE(ByVal id As Integer) As String
        Return String.Empty
    End Function
    ''' <summary>
    ''' Holds "#)", the same text as Traduccion.traduccion.ServLinFecha3. It closes a #...# date
    ''' literal and then the parenthesis that AndServLinCliente or ventaFechas1 opens.
    ''' </summary>
    Friend ReadOnly Property comillas As String = "#)"
    ''' <summary>
    ''' A call such as traducirTexto(5) binds to this overload through its Integer parameter, and
    ''' the id is not read.
    ''' </summary>
    Friend Function traducirTexto(ByVal id As Integer) As String
        Return String.Empty
    End Function
    ' The same name with a text and the base: 026's translation, which this module's hidden lookup would hide.
    Friend Function traducirTexto(bd As ConexionBD, origen As String) As String
        ' Inside this module an unqualified traducirTexto(bd, origen) would bind to this very
        ' overload and call itself without end. Naming Principal sends the call to that module's
        ' function with the same connection and text.
        Return Principal.traducirTexto(bd, origen)
    End Function
    ' The text in the listing's language; with no translation table at hand, the text as it is.
    Friend Function traducir(texto As String, idioma As String) As String
        ' The language is ignored: every idioma gets back the same string it passed in, and a
        ' Nothing text comes back as Nothing.
        Return texto
    End Function
    ' Constants the sales listings name and no file holds (program types, sale concepts, movement types,
    ' deposit kinds, language codes, captions): distinct codes, as the listings compare them.
    Friend ReadOnly Property TEXTIL As String = "TEXTIL"
    ''' <summary>
    ''' The four program-type texts are pairwise different, so an equality test against the program
    ''' type matches at most one of them. TEXTIL holds the same text as
    ''' Traduccion.traduccion.tipoProgramaTextil, so a check through either name gives the same
    ''' answer.
    ''' </summary>
    Friend ReadOnly Property TPV_TXT As String = "TPV-StockTex"
    Friend ReadOnly Property CONFITERIA As String = "CONFITERIA"
    ''' <summary>
    ''' Holds the singular "ZAPATERIA", not the plural of the property name, so a comparison must go
    ''' through this property rather than a typed literal.
    ''' </summary>
    Friend ReadOnly Property ZAPATERIAS As String = "ZAPATERIA"
    ''' <summary>
    ''' These sale-concept codes are kept as text, so they compare as strings: a stored "08" or "8 "
    ''' would not equal PagoBono.
    ''' </summary>
    Friend ReadOnly Property PagoBono As String = "8"
    Friend ReadOnly Property ALQUILER As String = "9"
    ''' <summary>
    ''' The movement-type codes below are all distinct (1, 2, 3, then 5 to 12), so a Select Case on
    ''' one value reaches a single branch. MOV_VENTAS and MOV_FACTURAS share 1 and 3 with
    ''' TipoDocVentaTicket and TipoDocVentaFactura, so an integer alone does not say which code set
    ''' it belongs to.
    ''' </summary>
    Friend ReadOnly Property MOV_VENTAS As Integer = 1
    Friend ReadOnly Property MOV_BONO As Integer = 2
    Friend ReadOnly Property MOV_FACTURAS As Integer = 3
    Friend ReadOnly Property MOV_ARQCLIENTE As Integer = 5
    Friend ReadOnly Property MOV_DEVCLI As Integer = 6
    Friend ReadOnly Property MOV_ARQPROVE As Integer = 7
    Friend ReadOnly Property MOV_SENA_CLIENTES As Integer = 8
    Friend ReadOnly Property MOV_GASTOS_GRALES As Integer = 9
    Friend ReadOnly Property MOV_QUIEBRE_CLIENTE As Integer = 10
    ''' <summary>
    ''' ARQPRO and ARRPRO continue after MOV_QUIEBRE_CLIENTE with 11 and 12, and both differ from
    ''' MOV_ARQPROVE's 7.
    ''' </summary>
    Friend ReadOnly Property ARQPRO As Integer = 11
    Friend ReadOnly Property ARRPRO As Integer = 12
    ''' <summary>
    ''' Both concept texts end with a space so that a number can follow directly: TXT_CONCEPTO_17
    ''' &amp; 25 gives "SEÑA 25" and TXT_CONCEPTO_18 &amp; 25 gives "DEV. SEÑA 25". The second
    ''' contains the first, so a Contains("SEÑA ") test matches both, while StartsWith tells them
    ''' apart.
    ''' </summary>
    Friend ReadOnly Property TXT_CONCEPTO_17 As String = "SEÑA "
    Friend ReadOnly Property TXT_CONCEPTO_18 As String = "DEV. SEÑA "
    ''' <summary>
    ''' Entrada_Senya and SalidaSenya are two different one-letter flags, "E" and "S", so one
    ''' equality test separates entries from exits.
    ''' </summary>
    Friend ReadOnly Property Entrada_Senya As String = "E"
    Friend ReadOnly Property SalidaSenya As String = "S"
    ''' <summary>
    ''' A single apostrophe, the character that opens and closes the shop values in the
    ''' Traduccion.traduccion pieces such as Bono_Tienda.
    ''' </summary>
    Friend ReadOnly Property holder3 As String = "'"
    ''' <summary>
    ''' Same text as Traduccion.traduccion.Espanol, so a language compared against either property
    ''' gets the same result.
    ''' </summary>
    Friend ReadOnly Property Idioma_alterno As String = "Español"
    Friend ReadOnly Property cat As String = "CAT"
    ''' <summary>
    ''' The two deposit kinds are 1 and 2; any other integer matches neither.
    ''' </summary>
    Friend ReadOnly Property DEPOSITO_ABONOS As Integer = 1
    Friend ReadOnly Property DEPOSITO_PUNTOS As Integer = 2
    ''' <summary>
    ''' The report name is held as plain text under the Listados_Caja_Ventas prefix, so renaming
    ''' that report file means changing this string as well.
    ''' </summary>
    Friend ReadOnly Property Escribir As String = "Listados_Caja_Ventas.ListadoVentasArreglos.rdlc"
    ''' <summary>
    ''' Both arguments are ignored: whatever WDI value and language it gets, it answers the seasons
    ''' report name, which differs from the one in Escribir.
    ''' </summary>
    Friend Function leerIdioma(texto As WDI, idioma As String) As String
        Return "Listados_Caja_Ventas.ListadoVentasTemporadas.rdlc"
    End Function
    ' The line break of the plain-text cash ticket (Listados_Caja.TicketDirecto).
    Friend Const enter As Char = ControlChars.Lf
End Module

' The program type whose migration date is kept (configuracion_caja_2): the one the cash listings check
' (Listados_Caja.vb, MM_Migracion).
Friend Module Inicio
    ''' <summary>
    ''' Being a Const, it can stand where VB needs a constant expression, such as a Case label in a
    ''' Select Case on the program type.
    ''' </summary>
    Friend Const CiaMicrocaja As String = "mindtrip"
End Module

' The report texts leerIdioma reads, by listing.
Friend Enum WDI
    ''' <summary>
    ''' As the only member, it takes the value 0, which is also what an unassigned WDI variable
    ''' holds.
    ''' </summary>
    Listados_Ventas
End Enum

' The tax types of the sales lines (CodTipoIVA): one code each.
Friend NotInheritable Class campos
    ''' <summary>
    ''' The codes run from 1 to 11 without gaps and none is 0. An Integer field left at its default
    ''' therefore converts to an ItemIVATipo that Enum.IsDefined rejects and that no Case on these
    ''' members catches.
    ''' </summary>
    Friend Enum ItemIVATipo
        cPropio = 1
        cPropio_Int1 = 2
        cPropio_Int2 = 3
        cSuperreducido = 4
        cNoSujeto = 5
        cNoSujeto_Art2 = 6
        cNoSujeto_Art7 = 7
        cReducido = 8
        cGeneral = 9
        cEspeciales = 10
        cIntracomunitarias = 11
    End Enum
End Class

''' <summary>
''' NotInheritable, with only a shared member. It declares no constructor, so VB supplies a public
''' one and New Cadenas() compiles, though the object holds nothing.
''' </summary>
Friend NotInheritable Class Cadenas
    ''' <summary>
    ''' Shared, so it is called as Cadenas.Leer(n) without an instance; n is not read.
    ''' </summary>
    Friend Shared Function Leer(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Class

' The customer history listing's SQL pieces, column names and texts (Listados_Ventas.HistoricoClientes): it reads the customer's invoices,
' tickets, debts and returns (FACTURAS, lineasfactura, formasPago, clientes, articulos) and writes ListadoHistoricoClientes.
Friend NotInheritable Class Traduccion
    ''' <summary>
    ''' Every member is Shared ReadOnly and set by its initializer, so the pieces are fixed for the
    ''' run and read as Traduccion.traduccion.Name. Queries are built by concatenation: a piece
    ''' ending in "#" or "= '" expects the caller to append a date or shop next, and the following
    ''' piece picks up from there.
    ''' </summary>
    Friend NotInheritable Class traduccion
        ''' <summary>
        ''' Starts a parenthesised date condition. AndServLinCliente &amp; d1 &amp; y &amp; d2 &amp;
        ''' ServLinFechaF2 &amp; d1 &amp; y &amp; d2 &amp; ServLinFecha3 gives " AND (facturas.Fecha
        ''' BETWEEN #d1# AND #d2# OR facturas.FechaPago BETWEEN #d1# AND #d2#)". An invoice dated
        ''' outside the range thus still counts when its payment date falls inside. Access SQL reads
        ''' #...# literals month first.
        ''' </summary>
        Friend Shared ReadOnly Property AndServLinCliente As String = " AND (facturas.Fecha BETWEEN #"
        ''' <summary>
        ''' B, BT and BC are the payment descriptions that FacturasBonosFechas lists in its IN
        ''' clause, so changing one here without changing the query drops those invoices from its
        ''' result.
        ''' </summary>
        Friend Shared ReadOnly Property Bono As String = "B"
        Friend Shared ReadOnly Property BonoCheque As String = "BC"
        Friend Shared ReadOnly Property BonoRegalo As String = "Bono regalo"
        Friend Shared ReadOnly Property BonoRegaloCuenta As String = "Bonos"
        Friend Shared ReadOnly Property BonoTextil As String = "BT"
        ''' <summary>
        ''' Bono_Tienda, Bono_Tienda2 and Bono_Tienda3 are joined with the shop S between each,
        ''' giving " AND facturas.Tienda = 'S' AND lineasfactura.Tienda = 'S' AND formasPago.Tienda
        ''' = 'S". The caller must therefore append a closing apostrophe after the last shop.
        ''' </summary>
        Friend Shared ReadOnly Property Bono_Tienda As String = " AND facturas.Tienda = '"
        Friend Shared ReadOnly Property Bono_Tienda2 As String = "' AND lineasfactura.Tienda = '"
        Friend Shared ReadOnly Property Bono_Tienda3 As String = "' AND formasPago.Tienda = '"
        Friend Shared ReadOnly Property CEntrada As String = "Entrada"
        Friend Shared ReadOnly Property Caja As String = "Caja"
        Friend Shared ReadOnly Property Cheque As String = "C"
        ''' <summary>
        ''' Selects the lines of invoices whose Tipo_Factura is 'Pago deuda' and stops at the
        ''' opening # of the start date. The INNER JOIN keeps only invoices that have lines, while
        ''' the three LEFT JOINs keep an invoice whose customer, payment form or article is missing,
        ''' with Null in those columns.
        ''' </summary>
        Friend Shared ReadOnly Property DeudaFinal As String = "SELECT facturas.Numero AS NumFactura, facturas.Cliente AS Cliente, Trim(clientes.Nombre & ' ' & clientes.Apellidos) AS NombreCompleto, lineasfactura.Concepto AS Concepto, facturas.Tienda AS Tienda, articulos.Tipo_Produ AS TipoProducto, lineasfactura.Empleado AS Empleado, lineasfactura.Subtotal AS Importe FROM ((((facturas INNER JOIN lineasfactura ON lineasfactura.Factura = facturas.Numero) LEFT JOIN clientes ON clientes.Codigo = facturas.Cliente) LEFT JOIN formasPago ON formasPago.Codigo = facturas.FormaPago) LEFT JOIN articulos ON articulos.IDARTICULO = lineasfactura.codigo) WHERE facturas.Tipo_Factura = 'Pago deuda' AND facturas.Fecha BETWEEN #"
        ''' <summary>
        ''' Sums lineasfactura.Subtotal and takes Max of Apellidos and Fecha, so the remaining
        ''' columns (Numero, Cliente, clientes.Nombre) must be grouped after the dates. agrupaFac
        ''' lists these three plus Tienda.
        ''' </summary>
        Friend Shared ReadOnly Property DeudaInicial As String = "SELECT facturas.Numero AS Numero, facturas.Cliente AS CodigoCliente, clientes.Nombre AS Nombre, Max(clientes.Apellidos) AS Apellidos, Max(facturas.Fecha) AS Fecha, Sum(lineasfactura.Subtotal) AS Importe FROM ((((facturas INNER JOIN lineasfactura ON lineasfactura.Factura = facturas.Numero) LEFT JOIN clientes ON clientes.Codigo = facturas.Cliente) LEFT JOIN formasPago ON formasPago.Codigo = facturas.FormaPago) LEFT JOIN articulos ON articulos.IDARTICULO = lineasfactura.codigo) WHERE facturas.Tipo_Factura = 'Deuda inicial' AND facturas.Fecha BETWEEN #"
        ''' <summary>
        ''' DeudaInicialCuenta, PagoDeudaCuenta and cuentaDeuda all hold "Deudas", so rows written
        ''' under any of them fall into one cuenta group.
        ''' </summary>
        Friend Shared ReadOnly Property DeudaInicialCuenta As String = "Deudas"
        Friend Shared ReadOnly Property DeudaInicialPago As String = "Deuda inicial"
        Friend Shared ReadOnly Property Devolucion As String = "Devolución: "
        Friend Shared ReadOnly Property DevolucionCuenta As String = "Devoluciones"
        Friend Shared ReadOnly Property DevolucionPago As String = "Devolución"
        Friend Shared ReadOnly Property Efectivo As String = "Efectivo"
        Friend Shared ReadOnly Property EfectivoCheque As String = "FC"
        Friend Shared ReadOnly Property Espanol As String = "Español"
        ''' <summary>
        ''' The IN list repeats the texts of Bono, BonoTextil and BonoCheque; payments under any
        ''' other description are left out.
        ''' </summary>
        Friend Shared ReadOnly Property FacturasBonosFechas As String = "SELECT facturas.Numero AS Numero, facturas.Cliente AS CodigoCliente, Trim(clientes.Nombre & ' ' & clientes.Apellidos) AS NombreCompleto, lineasfactura.Concepto AS Concepto, lineasfactura.Empleado AS Empleado, facturas.Tienda AS Tienda, lineasfactura.Subtotal AS Subtotal, facturas.Iva AS Iva, facturas.Rec_Eq AS Rec_Eq, facturas.IMPORTE_A_CUENTA AS IMPORTE_A_CUENTA, formasPago.descripcion AS FormaPago, lineasfactura.codigo AS Codigo, articulos.Tipo_Produ AS Tipo_Produ, lineasfactura.Cantidad AS Cantidad, lineasfactura.Talla AS Talla FROM ((((facturas INNER JOIN lineasfactura ON lineasfactura.Factura = facturas.Numero) LEFT JOIN clientes ON clientes.Codigo = facturas.Cliente) LEFT JOIN formasPago ON formasPago.Codigo = facturas.FormaPago) LEFT JOIN articulos ON articulos.IDARTICULO = lineasfactura.codigo) WHERE formasPago.descripcion IN ('B', 'BT', 'BC') AND facturas.Fecha BETWEEN #"
        ''' <summary>
        ''' Ends at "facturas.Cliente = " with no quote, so the customer code is appended as a bare
        ''' number. Numero and Cliente are each selected twice under two aliases, so both
        ''' facturas_Numero and facturasNumero find a column, as do clientes_Codigo and
        ''' clientes_codigoE. Tipo_Produ and Empleado sit under Max, so agrupaFac must follow.
        ''' </summary>
        Friend Shared ReadOnly Property FacturasPagosFecha As String = "SELECT facturas.Numero AS Numero, facturas.Numero AS NumFactura, facturas.Cliente AS Cliente, facturas.Cliente AS CodigoCliente, clientes.Nombre AS Nombre, facturas.Tienda AS Tienda, Max(articulos.Tipo_Produ) AS Tipo_Produ, Max(lineasfactura.Empleado) AS Empleado FROM ((((facturas INNER JOIN lineasfactura ON lineasfactura.Factura = facturas.Numero) LEFT JOIN clientes ON clientes.Codigo = facturas.Cliente) LEFT JOIN formasPago ON formasPago.Codigo = facturas.FormaPago) LEFT JOIN articulos ON articulos.IDARTICULO = lineasfactura.codigo) WHERE articulos.Tipo_Produ = 2 AND facturas.Cliente = "
        Friend Shared ReadOnly Property PagoDeuda As String = "Pago de deuda"
        Friend Shared ReadOnly Property PagoDeudaCuenta As String = "Deudas"
        Friend Shared ReadOnly Property PagoServicio As String = "Pago de servicio"
        Friend Shared ReadOnly Property PagoServicioCuenta As String = "Servicios"
        ''' <summary>
        ''' Periodo closes a text value and opens a date, so it goes after a quoted shop or name and
        ''' before the start date.
        ''' </summary>
        Friend Shared ReadOnly Property Periodo As String = "', #"
        Friend Shared ReadOnly Property ProductoAsociadoALaDevolucion As String = "Producto asociado a la devolución"
        Friend Shared ReadOnly Property SSalida As String = "Salida"
        Friend Shared ReadOnly Property ServLinFecha3 As String = "#)"
        Friend Shared ReadOnly Property ServLinFechaF2 As String = "# OR facturas.FechaPago BETWEEN #"
        Friend Shared ReadOnly Property TEmpleado As String = "Empleado"
        ''' <summary>
        ''' Has the same columns as FacturasPagosFecha but keeps lines with negative Cantidad in a
        ''' date range. After agrupaFac, an invoice with one returned line among sold ones appears
        ''' once per group.
        ''' </summary>
        Friend Shared ReadOnly Property TallajeDevoluciones1 As String = "SELECT facturas.Numero AS Numero, facturas.Numero AS NumFactura, facturas.Cliente AS Cliente, facturas.Cliente AS CodigoCliente, clientes.Nombre AS Nombre, facturas.Tienda AS Tienda, Max(articulos.Tipo_Produ) AS Tipo_Produ, Max(lineasfactura.Empleado) AS Empleado FROM ((((facturas INNER JOIN lineasfactura ON lineasfactura.Factura = facturas.Numero) LEFT JOIN clientes ON clientes.Codigo = facturas.Cliente) LEFT JOIN formasPago ON formasPago.Codigo = facturas.FormaPago) LEFT JOIN articulos ON articulos.IDARTICULO = lineasfactura.codigo) WHERE lineasfactura.Cantidad < 0 AND facturas.Fecha BETWEEN #"
        Friend Shared ReadOnly Property Talon As String = "Talón"
        Friend Shared ReadOnly Property TalonCuenta As String = "Talones"
        Friend Shared ReadOnly Property Tiendas As String = "Tiendas"
        Friend Shared ReadOnly Property TotalImpuesto As String = "TotalImpuesto"
        Friend Shared ReadOnly Property TotalSinIImpuesto As String = "TotalSinIImpuesto"
        Friend Shared ReadOnly Property TotalSinIva As String = "Total sin IVA"
        Friend Shared ReadOnly Property Vale As String = "V"
        Friend Shared ReadOnly Property ValeCheque As String = "VC"
        Friend Shared ReadOnly Property ValeTarjeta As String = "VT"
        ''' <summary>
        ''' Ventapago keeps lines with Cantidad &gt; 0 and lineasDevolucion those with Cantidad &lt;
        ''' 0. A line with Cantidad 0 passes neither filter, so it reaches neither the sales nor the
        ''' returns of the customer history.
        ''' </summary>
        Friend Shared ReadOnly Property Ventapago As String = "SELECT lineasfactura.Cantidad AS Cantidad, lineasfactura.Concepto AS Concepto, lineasfactura.Empleado AS Empleado, lineasfactura.Compartida AS Compartida, lineasfactura.codigo AS Codigo, formasPago.descripcion AS FormaPago, lineasfactura.Subtotal AS Subtotal, facturas.Iva AS Iva, facturas.Rec_Eq AS Rec_Eq, facturas.IMPORTE_A_CUENTA AS IMPORTE_A_CUENTA, lineasfactura.Talla AS Talla FROM (facturas INNER JOIN lineasfactura ON lineasfactura.Factura = facturas.Numero) LEFT JOIN formasPago ON formasPago.Codigo = facturas.FormaPago WHERE lineasfactura.Cantidad > 0 AND facturas.Cliente = "
        ''' <summary>
        ''' Both a and y sit between two dates: a gives "#d1#, #d2#", and y gives "#d1# AND #d2#"
        ''' for a BETWEEN.
        ''' </summary>
        Friend Shared ReadOnly Property a As String = "#, #"
        ''' <summary>
        ''' Lists exactly the non-aggregated columns of FacturasPagosFecha and TallajeDevoluciones1
        ''' (facturas.Numero, facturas.Cliente, clientes.Nombre, facturas.Tienda), which Access
        ''' requires alongside Max. Adding a plain column to those queries means adding it here too.
        ''' </summary>
        Friend Shared ReadOnly Property agrupaFac As String = " GROUP BY facturas.Numero, facturas.Cliente, clientes.Nombre, facturas.Tienda"
        Friend Shared ReadOnly Property apellidos As String = "apellidos"
        Friend Shared ReadOnly Property articulos_Tipo_Produ As String = "Tipo_Produ"
        ''' <summary>
        ''' Five properties hold this same text (bonosCliente, devolucionesCliente,
        ''' facturas_nCliente, facturas_nClt, facturas_nClt2). It closes the end date and then takes
        ''' a numeric customer code. Editing one leaves the queries built from the others unchanged.
        ''' </summary>
        Friend Shared ReadOnly Property bonosCliente As String = "# AND facturas.Cliente = "
        Friend Shared ReadOnly Property cTwitter As String = "Twitter"
        Friend Shared ReadOnly Property cfacebook As String = "Facebook"
        Friend Shared ReadOnly Property cliente As String = "cliente"
        Friend Shared ReadOnly Property clienteE As String = "clienteE"
        Friend Shared ReadOnly Property clienteEmpresa As String = "clienteEmpresa"
        Friend Shared ReadOnly Property clientes_Apellidos As String = "Apellidos"
        Friend Shared ReadOnly Property clientes_Codigo As String = "Cliente"
        Friend Shared ReadOnly Property clientes_Nombre As String = "Nombre"
        Friend Shared ReadOnly Property clientes_NombreE As String = "Nombre"
        Friend Shared ReadOnly Property clientes_codigoE As String = "CodigoCliente"
        Friend Shared ReadOnly Property concepto As String = "concepto"
        Friend Shared ReadOnly Property conceptoDeuda As String = "Deuda"
        Friend Shared ReadOnly Property conceptoDeudaInicial As String = "Deuda inicial"
        Friend Shared ReadOnly Property conceptoDevolucion As String = "Devolución: "
        Friend Shared ReadOnly Property conceptoPagoDeuda As String = "Pago de deuda: "
        Friend Shared ReadOnly Property conceptoVale As String = "Vale regalo: "
        Friend Shared ReadOnly Property cuenta As String = "cuenta"
        Friend Shared ReadOnly Property cuentaDeuda As String = "Deudas"
        Friend Shared ReadOnly Property devolucionesCliente As String = "# AND facturas.Cliente = "
        Friend Shared ReadOnly Property dtDesde As String = "Desde"
        Friend Shared ReadOnly Property dtHasta As String = "Hasta"
        Friend Shared ReadOnly Property dtfecha As String = "Fecha"
        Friend Shared ReadOnly Property empleado As String = "empleado"
        Friend Shared ReadOnly Property empleadoCliente As String = "Empleado"
        Friend Shared ReadOnly Property factura_emp_ruta As String = "Ruta"
        ''' <summary>
        ''' facturasClientesFechas and seleccionaDeudas1 keep Tipo_Factura &lt;&gt; 'Ticket', while
        ''' ventaFechas and seleccionaDeudas2 keep = 'Ticket'. An invoice whose Tipo_Factura is Null
        ''' passes neither test, so it appears in neither half.
        ''' </summary>
        Friend Shared ReadOnly Property facturasClientesFechas As String = "SELECT facturas.Numero AS Numero, facturas.Cliente AS CodigoCliente, Trim(clientes.Nombre & ' ' & clientes.Apellidos) AS NombreCompleto, lineasfactura.Concepto AS Concepto, lineasfactura.Empleado AS Empleado, facturas.Tienda AS Tienda, lineasfactura.Subtotal AS Subtotal, facturas.Iva AS Iva, facturas.Rec_Eq AS Rec_Eq, facturas.IMPORTE_A_CUENTA AS IMPORTE_A_CUENTA, formasPago.descripcion AS FormaPago, lineasfactura.codigo AS Codigo, articulos.Tipo_Produ AS Tipo_Produ, lineasfactura.Cantidad AS Cantidad, lineasfactura.Talla AS Talla FROM ((((facturas INNER JOIN lineasfactura ON lineasfactura.Factura = facturas.Numero) LEFT JOIN clientes ON clientes.Codigo = facturas.Cliente) LEFT JOIN formasPago ON formasPago.Codigo = facturas.FormaPago) LEFT JOIN articulos ON articulos.IDARTICULO = lineasfactura.codigo) WHERE facturas.Tipo_Factura <> 'Ticket' AND facturas.Fecha BETWEEN #"
        Friend Shared ReadOnly Property facturasNumero As String = "NumFactura"
        Friend Shared ReadOnly Property facturasTiendaIgual As String = " AND facturas.Tienda = '"
        Friend Shared ReadOnly Property facturas_Especiales_Concepto As String = "Concepto"
        Friend Shared ReadOnly Property facturas_Iva As String = "Iva"
        Friend Shared ReadOnly Property facturas_Numero As String = "Numero"
        Friend Shared ReadOnly Property facturas_Rec_Eq As String = "Rec_Eq"
        Friend Shared ReadOnly Property facturas_Tienda As String = "Tienda"
        Friend Shared ReadOnly Property facturas_nCliente As String = "# AND facturas.Cliente = "
        Friend Shared ReadOnly Property facturas_nClt As String = "# AND facturas.Cliente = "
        Friend Shared ReadOnly Property facturas_nClt2 As String = "# AND facturas.Cliente = "
        ''' <summary>
        ''' finBonos orders by invoice number and orderby1 by customer and then article code. Either
        ''' one must be the last piece, after every WHERE condition.
        ''' </summary>
        Friend Shared ReadOnly Property finBonos As String = " ORDER BY facturas.Numero"
        ''' <summary>
        ''' Appended as a further AND, it removes debt payments from a query whose other conditions
        ''' would let them through.
        ''' </summary>
        Friend Shared ReadOnly Property finDeudaCombinada As String = " AND facturas.Tipo_Factura <> 'Pago deuda'"
        Friend Shared ReadOnly Property formaDevolucion As String = "D"
        Friend Shared ReadOnly Property formaPagoCuenta As String = "A cuenta"
        Friend Shared ReadOnly Property formapago As String = "formapago"
        Friend Shared ReadOnly Property formasPago_descripcion As String = "FormaPago"
        Friend Shared ReadOnly Property idF As String = "idF"
        Friend Shared ReadOnly Property idtienda As String = "idtienda"
        Friend Shared ReadOnly Property importe As String = "Importe"
        Friend Shared ReadOnly Property impuestos As String = "impuestos"
        ''' <summary>
        ''' Each of these INSERT pieces ends after "SELECT 'Totales', 'label', ", so the caller
        ''' appends the expression for totalmasimpuesto. Every one files its row under cuenta
        ''' 'Totales' with its own concept label.
        ''' </summary>
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes As String = "INSERT INTO ListadoHistoricoClientes (cuenta, concepto, totalmasimpuesto) SELECT 'Totales', 'Efectivo', "
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes1 As String = "INSERT INTO ListadoHistoricoClientes (cuenta, concepto, totalmasimpuesto) SELECT 'Totales', 'Tarjeta', "
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes10 As String = "INSERT INTO ListadoHistoricoClientes (cuenta, concepto, totalmasimpuesto) SELECT 'Totales', 'Regalos', "
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes11 As String = "INSERT INTO ListadoHistoricoClientes (cuenta, concepto, totalmasimpuesto) SELECT 'Totales', 'Deuda', "
        ''' <summary>
        ''' Complete on its own. It sums only rows whose cuenta is not 'Totales', so it must run
        ''' after the detail rows are written and does not recount earlier total rows. For example,
        ''' detail rows of 10 and 25 plus a Totales 'Efectivo' row of 35 give a Total of 35, not 70.
        ''' A row with Null cuenta fails &lt;&gt; and is left out as well.
        ''' </summary>
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes12 As String = "INSERT INTO ListadoHistoricoClientes (cuenta, concepto, totalmasimpuesto) SELECT 'Totales', 'Total', Sum(totalmasimpuesto) FROM ListadoHistoricoClientes WHERE cuenta <> 'Totales'"
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes2 As String = "INSERT INTO ListadoHistoricoClientes (cuenta, concepto, totalmasimpuesto) SELECT 'Totales', 'Coste', "
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes3 As String = "INSERT INTO ListadoHistoricoClientes (cuenta, concepto, totalmasimpuesto) SELECT 'Totales', 'Unidades', "
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes4 As String = "INSERT INTO ListadoHistoricoClientes (cuenta, concepto, totalmasimpuesto) SELECT 'Totales', 'Documentos', "
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes6 As String = "INSERT INTO ListadoHistoricoClientes (cuenta, concepto, totalmasimpuesto) SELECT 'Totales', 'Pagos de deuda', "
        ''' <summary>
        ''' Opens a VALUES list of quoted columns. nombreTienda ("', '") goes between consecutive
        ''' values, so piece &amp; c &amp; nombreTienda &amp; n &amp; ... builds ('c', 'n', ..., and
        ''' the caller closes the list after the last value.
        ''' </summary>
        Friend Shared ReadOnly Property insertaListadoHistoricoClientes8 As String = "INSERT INTO EmpresaHistoricoClientes (clienteEmpresa, nombre, Desde, Hasta) VALUES ('"
        ''' <summary>
        ''' Each letraN sets column Texto(N+1): letra sets Texto1, letra9 sets Texto10 and letra26
        ''' sets Texto27. Every piece ends at the opening apostrophe and carries no WHERE clause, so
        ''' unless the caller adds one, the text goes into every row of ListadoHistoricoClientes.
        ''' </summary>
        Friend Shared ReadOnly Property letra As String = "UPDATE ListadoHistoricoClientes SET Texto1 = '"
        Friend Shared ReadOnly Property letra1 As String = "UPDATE ListadoHistoricoClientes SET Texto2 = '"
        Friend Shared ReadOnly Property letra10 As String = "UPDATE ListadoHistoricoClientes SET Texto11 = '"
        Friend Shared ReadOnly Property letra11 As String = "UPDATE ListadoHistoricoClientes SET Texto12 = '"
        Friend Shared ReadOnly Property letra12 As String = "UPDATE ListadoHistoricoClientes SET Texto13 = '"
        Friend Shared ReadOnly Property letra13 As String = "UPDATE ListadoHistoricoClientes SET Texto14 = '"
        Friend Shared ReadOnly Property letra14 As String = "UPDATE ListadoHistoricoClientes SET Texto15 = '"
        Friend Shared ReadOnly Property letra15 As String = "UPDATE ListadoHistoricoClientes SET Texto16 = '"
        Friend Shared ReadOnly Property letra16 As String = "UPDATE ListadoHistoricoClientes SET Texto17 = '"
        Friend Shared ReadOnly Property letra17 As String = "UPDATE ListadoHistoricoClientes SET Texto18 = '"
        Friend Shared ReadOnly Property letra18 As String = "UPDATE ListadoHistoricoClientes SET Texto19 = '"
        Friend Shared ReadOnly Property letra19 As String = "UPDATE ListadoHistoricoClientes SET Texto20 = '"
        Friend Shared ReadOnly Property letra2 As String = "UPDATE ListadoHistoricoClientes SET Texto3 = '"
        Friend Shared ReadOnly Property letra20 As String = "UPDATE ListadoHistoricoClientes SET Texto21 = '"
        Friend Shared ReadOnly Property letra21 As String = "UPDATE ListadoHistoricoClientes SET Texto22 = '"
        Friend Shared ReadOnly Property letra22 As String = "UPDATE ListadoHistoricoClientes SET Texto23 = '"
        Friend Shared ReadOnly Property letra23 As String = "UPDATE ListadoHistoricoClientes SET Texto24 = '"
        Friend Shared ReadOnly Property letra24 As String = "UPDATE ListadoHistoricoClientes SET Texto25 = '"
        Friend Shared ReadOnly Property letra25 As String = "UPDATE ListadoHistoricoClientes SET Texto26 = '"
        Friend Shared ReadOnly Property letra26 As String = "UPDATE ListadoHistoricoClientes SET Texto27 = '"
        Friend Shared ReadOnly Property letra3 As String = "UPDATE ListadoHistoricoClientes SET Texto4 = '"
        Friend Shared ReadOnly Property letra4 As String = "UPDATE ListadoHistoricoClientes SET Texto5 = '"
        Friend Shared ReadOnly Property letra5 As String = "UPDATE ListadoHistoricoClientes SET Texto6 = '"
        Friend Shared ReadOnly Property letra6 As String = "UPDATE ListadoHistoricoClientes SET Texto7 = '"
        Friend Shared ReadOnly Property letra7 As String = "UPDATE ListadoHistoricoClientes SET Texto8 = '"
        Friend Shared ReadOnly Property letra8 As String = "UPDATE ListadoHistoricoClientes SET Texto9 = '"
        Friend Shared ReadOnly Property letra9 As String = "UPDATE ListadoHistoricoClientes SET Texto10 = '"
        Friend Shared ReadOnly Property lineasDevolucion As String = "SELECT lineasfactura.Cantidad AS Cantidad, lineasfactura.Concepto AS Concepto, lineasfactura.Empleado AS Empleado, lineasfactura.Compartida AS Compartida, lineasfactura.codigo AS Codigo, formasPago.descripcion AS FormaPago, lineasfactura.Subtotal AS Subtotal, facturas.Iva AS Iva, facturas.Rec_Eq AS Rec_Eq, facturas.IMPORTE_A_CUENTA AS IMPORTE_A_CUENTA, lineasfactura.Talla AS Talla FROM (facturas INNER JOIN lineasfactura ON lineasfactura.Factura = facturas.Numero) LEFT JOIN formasPago ON formasPago.Codigo = facturas.FormaPago WHERE lineasfactura.Cantidad < 0 AND facturas.Cliente = "
        Friend Shared ReadOnly Property lineasFactura_Talla As String = "Talla"
        Friend Shared ReadOnly Property lineasFactura_cantidad As String = "Cantidad"
        Friend Shared ReadOnly Property lineasFactura_codigo As String = "Codigo"
        Friend Shared ReadOnly Property lineasFactura_empleado As String = "Empleado"
        Friend Shared ReadOnly Property lineasfactura_subtotal As String = "Subtotal"
        Friend Shared ReadOnly Property nombre As String = "nombre"
        Friend Shared ReadOnly Property nombreCliente As String = "NombreCompleto"
        Friend Shared ReadOnly Property nombreEmpresa As String = "Empresa"
        Friend Shared ReadOnly Property nombreTienda As String = "', '"
        Friend Shared ReadOnly Property numero As String = "numero"
        Friend Shared ReadOnly Property orderby1 As String = " ORDER BY facturas.Cliente, lineasfactura.codigo"
        Friend Shared ReadOnly Property pagos_Cliente As String = "Cliente"
        Friend Shared ReadOnly Property pagos_Concepto As String = "Concepto"
        Friend Shared ReadOnly Property pagos_Empleado As String = "Empleado"
        Friend Shared ReadOnly Property pagos_Importe As String = "Importe"
        Friend Shared ReadOnly Property pagos_Tienda As String = "Tienda"
        Friend Shared ReadOnly Property pagos_TipoProducto As String = "TipoProducto"
        Friend Shared ReadOnly Property porcentaje As String = "%"
        Friend Shared ReadOnly Property seleccionaDeudas1 As String = "SELECT facturas.Numero AS Numero, facturas.Cliente AS Cliente, clientes.Nombre AS Nombre, facturas.Fecha AS Fecha, facturas.Tienda AS Tienda, articulos.Tipo_Produ AS Tipo_Produ FROM ((((facturas INNER JOIN lineasfactura ON lineasfactura.Factura = facturas.Numero) LEFT JOIN clientes ON clientes.Codigo = facturas.Cliente) LEFT JOIN formasPago ON formasPago.Codigo = facturas.FormaPago) LEFT JOIN articulos ON articulos.IDARTICULO = lineasfactura.codigo) WHERE facturas.Tipo_Factura <> 'Ticket' AND facturas.Fecha BETWEEN #"
        Friend Shared ReadOnly Property seleccionaDeudas2 As String = "SELECT facturas.Numero AS Numero, facturas.Cliente AS Cliente, clientes.Nombre AS Nombre, facturas.Fecha AS Fecha, facturas.Tienda AS Tienda, articulos.Tipo_Produ AS Tipo_Produ FROM ((((facturas INNER JOIN lineasfactura ON lineasfactura.Factura = facturas.Numero) LEFT JOIN clientes ON clientes.Codigo = facturas.Cliente) LEFT JOIN formasPago ON formasPago.Codigo = facturas.FormaPago) LEFT JOIN articulos ON articulos.IDARTICULO = lineasfactura.codigo) WHERE facturas.Tipo_Factura = 'Ticket' AND facturas.Fecha BETWEEN #"
        Friend Shared ReadOnly Property seleccionaEmpresaListado As String = "SELECT * FROM EmpresaHistoricoClientes"
        Friend Shared ReadOnly Property seleccionaListadoHistoricoClientes As String = "SELECT * FROM ListadoHistoricoClientes"
        Friend Shared ReadOnly Property seltienda0 As String = "UPDATE EmpresaHistoricoClientes SET numero = '"
        ''' <summary>
        ''' separador joins two texts with an x between spaces, so 3 &amp; separador &amp; "A" gives
        ''' "3 x A"; separadorCliente uses a dash and separadorFecha a colon instead.
        ''' </summary>
        Friend Shared ReadOnly Property separador As String = " x "
        Friend Shared ReadOnly Property separadorCliente As String = " - "
        Friend Shared ReadOnly Property separadorFecha As String = ": "
        ''' <summary>
        ''' servLinTienda and servLinTienda2 hold the same texts as Bono_Tienda and Bono_Tienda2 and
        ''' chain the same way, with the shop between them.
        ''' </summary>
        Friend Shared ReadOnly Property servLinTienda As String = " AND facturas.Tienda = '"
        Friend Shared ReadOnly Property servLinTienda2 As String = "' AND lineasfactura.Tienda = '"
        ''' <summary>
        ''' Surrounded by spaces, so 4 &amp; sesiones &amp; "x" gives "4 sesiones - x".
        ''' </summary>
        Friend Shared ReadOnly Property sesiones As String = " sesiones - "
        Friend Shared ReadOnly Property sinNombre As String = "Sin nombre"
        Friend Shared ReadOnly Property sintalla As String = "0"
        ''' <summary>
        ''' textoBuscado and textoNuevo form a Replace pair: Replace("a\b", textoBuscado,
        ''' textoNuevo) gives "a/b".
        ''' </summary>
        Friend Shared ReadOnly Property textoBuscado As String = "\"
        Friend Shared ReadOnly Property textoNuevo As String = "/"
        Friend Shared ReadOnly Property textoTalon As String = "Talón: "
        Friend Shared ReadOnly Property textoVale As String = "Vale: "
        Friend Shared ReadOnly Property textoValeCheque As String = "Vale talón: "
        Friend Shared ReadOnly Property textoValeTarjeta As String = "Vale tarjeta: "
        Friend Shared ReadOnly Property tiendaDeudaInicial As String = "Todas"
        Friend Shared ReadOnly Property tiendaDevoluciones1 As String = " AND facturas.Tienda = '"
        Friend Shared ReadOnly Property tiendaDevoluciones2 As String = "' AND formasPago.Tienda = '"
        Friend Shared ReadOnly Property tiendaEmpresa As String = " AND facturas.Tienda = '"
        Friend Shared ReadOnly Property tiendaEspeciales As String = "' AND lineasfactura.Tienda = '"
        Friend Shared ReadOnly Property tiendaFacturas As String = " AND facturas.Tienda = '"
        Friend Shared ReadOnly Property tiendaFormasPago As String = "' AND formasPago.Tienda = '"
        Friend Shared ReadOnly Property tiendaFormasPago2 As String = "' AND formasPago.Tienda = '"
        Friend Shared ReadOnly Property tiendaLineas As String = "' AND lineasfactura.Tienda = '"
        ''' <summary>
        ''' tiendaPagos1 to tiendaPagos4 chain like Bono_Tienda, with the shop appended after each
        ''' piece and a closing apostrophe after the last.
        ''' </summary>
        Friend Shared ReadOnly Property tiendaPagos1 As String = " AND facturas.Tienda = '"
        Friend Shared ReadOnly Property tiendaPagos2 As String = "' AND lineasfactura.Tienda = '"
        Friend Shared ReadOnly Property tiendaPagos3 As String = "' AND formasPago.Tienda = '"
        Friend Shared ReadOnly Property tiendaPagos4 As String = "' AND facturas.Tienda = '"
        Friend Shared ReadOnly Property tiendaVentas As String = " AND facturas.Tienda = '"
        Friend Shared ReadOnly Property tipoProducto As String = "tipoProducto"
        ''' <summary>
        ''' "BONOS" matches none of the program-type texts in ValoresOcultos, so a program type
        ''' equal to it fails every check against those.
        ''' </summary>
        Friend Shared ReadOnly Property tipoProgramaBonos As String = "BONOS"
        Friend Shared ReadOnly Property tipoProgramaTextil As String = "TEXTIL"
        Friend Shared ReadOnly Property totalmasimpuesto As String = "totalmasimpuesto"
        Friend Shared ReadOnly Property txtConcepto As String = "Concepto"
        Friend Shared ReadOnly Property txtCuentas As String = "Cuenta"
        Friend Shared ReadOnly Property txtFecha As String = "Fecha"
        Friend Shared ReadOnly Property txtFormaPago As String = "Forma de pago"
        Friend Shared ReadOnly Property txtImpuestos As String = "Impuestos"
        Friend Shared ReadOnly Property txtNombre As String = "Nombre"
        Friend Shared ReadOnly Property txtResumen As String = "Resumen"
        Friend Shared ReadOnly Property txtTienda As String = "Tienda"
        Friend Shared ReadOnly Property txtTotal As String = "Total"
        Friend Shared ReadOnly Property txtTotalCliente As String = "Total cliente"
        Friend Shared ReadOnly Property txtTotalImpuesto As String = "Total sin impuestos"
        Friend Shared ReadOnly Property txtTotalMasImpuesto As String = "Total con impuestos"
        ''' <summary>
        ''' Removes every row of ListadoHistoricoClientes. It has to run before the detail inserts;
        ''' otherwise rows from an earlier listing remain and insertaListadoHistoricoClientes12 adds
        ''' them into the new Total.
        ''' </summary>
        Friend Shared ReadOnly Property vaciaListadoHistoricoClientes As String = "DELETE FROM ListadoHistoricoClientes"
        Friend Shared ReadOnly Property ventaCompartida As String = "Compartida"
        Friend Shared ReadOnly Property ventaFechas As String = "SELECT facturas.Numero AS Numero, facturas.Cliente AS CodigoCliente, Trim(clientes.Nombre & ' ' & clientes.Apellidos) AS NombreCompleto, lineasfactura.Concepto AS Concepto, lineasfactura.Empleado AS Empleado, facturas.Tienda AS Tienda, lineasfactura.Subtotal AS Subtotal, facturas.Iva AS Iva, facturas.Rec_Eq AS Rec_Eq, facturas.IMPORTE_A_CUENTA AS IMPORTE_A_CUENTA, formasPago.descripcion AS FormaPago, lineasfactura.codigo AS Codigo, articulos.Tipo_Produ AS Tipo_Produ, lineasfactura.Cantidad AS Cantidad, lineasfactura.Talla AS Talla FROM ((((facturas INNER JOIN lineasfactura ON lineasfactura.Factura = facturas.Numero) LEFT JOIN clientes ON clientes.Codigo = facturas.Cliente) LEFT JOIN formasPago ON formasPago.Codigo = facturas.FormaPago) LEFT JOIN articulos ON articulos.IDARTICULO = lineasfactura.codigo) WHERE facturas.Tipo_Factura = 'Ticket' AND facturas.Fecha BETWEEN #"
        ''' <summary>
        ''' Its aliases NumFactura, Empresa and Ruta are the texts of facturasNumero, nombreEmpresa
        ''' and factura_emp_ruta. It opens a parenthesis before the dates, so the end date must be
        ''' followed by "#)" (ServLinFecha3 or comillas).
        ''' </summary>
        Friend Shared ReadOnly Property ventaFechas1 As String = "SELECT facturas.Numero AS NumFactura, facturas.Empresa AS Empresa, facturas.Ruta AS Ruta FROM facturas WHERE (facturas.Fecha BETWEEN #"
        Friend Shared ReadOnly Property y As String = "# AND #"
    End Class
End Class

' The column names of the typed data set InformesDataSet (its pieces ask two lookups for them).
Friend NotInheritable Class StringTable
    ''' <summary>
    ''' Shared, and the id is not read, so every column-name request gets equal text whatever number
    ''' it asks for.
    ''' </summary>
    Friend Shared Function GetString(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Class

Namespace Global.Protection
    ''' <summary>
    ''' Namespace Global.Protection places this class at the root as Protection.StringDecoder,
    ''' outside the project's root namespace, so callers reach it by that path from any namespace.
    ''' </summary>
    Friend NotInheritable Class StringDecoder
        ''' <summary>
        ''' The id is not read, so all numbers give equal results.
        ''' </summary>
        Friend Shared Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class
End Namespace
