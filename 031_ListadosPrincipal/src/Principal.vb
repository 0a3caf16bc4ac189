''' <summary>
''' Holds the shared state of a reporting module together with many small database lookups used
''' while building listings. Most lookups put the key into a SQL string and run it through
''' ConexionNet.ConsultaBD_DataTableReader. They then read either the first row or loop over every
''' row, and fall back to a preset default when nothing matches. CrearListadoReservasExterno is the
''' entry point. It copies the caller's connection, sizing, colouring and language settings into the
''' module fields, asks for a date range, and has Ventas fill the report data. MostrarReport then
''' shows a wait form and opens the report viewer only if the informes table holds rows. The module
''' fields must be assigned before MostrarReport runs, because it reads con, col, tam, idioma and
''' the wait-form position and size.
''' </summary>
Public Module Principal

    'Declaracion de variables en modo PRIVADO


    Friend con As OleDb.OleDbConnection
    Friend conexionInformes As OleDb.OleDbConnection

    Friend Emp_Nombre As String = ""
    Friend tam As UtilidadesNet.RedimensionarNet
    Friend col As UtilidadesNet.ColorearNet
    Friend disco_num As String
    Friend procesador As String
    Friend migracion As Boolean = False
    Friend idioma As String
    Friend Idterminal As String
    Friend tipo_programa As String
    ''' <summary>
    ''' Default stays True until overwritten; ObtenerPermiteListadoVariosDias applies the same
    ''' default when the setting row is missing.
    ''' </summary>
    Friend PermiteListadoVariosDias As Boolean = True
    ''' <summary>
    ''' Starts at 2 decimal places unless some caller changes it.
    ''' </summary>
    Friend numDecimales As Integer = 2
    Friend traductor As UtilidadesNet.IdiomasNet
    Friend colorMarcoBoton As Color
    Friend colorletralabel As Color
    ''' <summary>
    ''' CrearListadoReservasExterno resets this and tamañoEspera to zero before building the wait
    ''' form.
    ''' </summary>
    Friend posicionEspera As Drawing.Point
    Friend tamañoEspera As Drawing.Size
    Friend Emp_Dir As String = ""
    Public Emp_Simbolo As String = ""
    ''revision 21-05-2020


    Public modoCaja As Integer
    Public Const Fast As Integer = 1
    Public Const Normal As Integer = 0

    ''' <summary>
    ''' Picks the table that holds the item from the sale type, joins it to seccion by its seccion
    ''' column, and returns the first section name found, or an empty string when no row matches.
    ''' </summary>
    Friend Function ObtenerSeccionxItem(bd As UtilidadesNet.ConexionNet, codigo As Long, tipo_venta As String) As String
        Dim nombre As String = ""
        Dim tabla As String = ""
        Dim sql As String

        ' Several sale types share one table; for example, "CB" and "CPSPA" both resolve to
        ' Servicios, and "BF" to Familias.
        Select Case tipo_venta
            Case "P"
                tabla = "Productos"
            Case "S", "B", "SF", "CB", "CSF", "CPSPA"
                tabla = "Servicios"
            Case "F", "BF", "CBF"
                tabla = "Familias"
            Case "PSPA"
                tabla = "Cabecera_pack_spa"
        End Select

        sql = "Select Seccion.Nombre  " &
              " from seccion inner join " & tabla & " on seccion.codigo = " & tabla & ".seccion " &
              " where " & tabla & ".codigo = " & codigo

        Dim tabla_bd As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If tabla_bd.Read Then
            nombre = tabla_bd.Item("nombre")
        End If
        Return nombre
    End Function

    ''' <summary>
    ''' Without a textile code ("-1") the cost comes from productos by code. Otherwise it comes from
    ''' productostextil, matched by parent code and child code. The result is 0 when no row is
    ''' found.
    ''' </summary>
    Friend Function obtenerCosteProdxCodigo_textil(bd As UtilidadesNet.ConexionNet, codProducto As Long, codprodTextil As String) As Double

        Dim coste As Double = 0
        Dim sql As String = "Select coste" &
                            " from productos" &
                            " where codigo = " & codProducto
        If codprodTextil <> "-1" Then
            sql = "Select coste" &
                            " from productostextil" &
                            " where codigopadre = " & codProducto & _
                            " and codigohijo = '" & Replace(codprodTextil, "'", "''") & "'"

        End If
        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        If tabla.Read Then
            coste = tabla.Item("coste")
        End If
        Return coste
    End Function

    ''' <summary>
    ''' Returns the payment method name, or an empty string when the code is unknown or the name is
    ''' null.
    ''' </summary>
    Friend Function obtenerNomFormaPagoXCodigo(bd As UtilidadesNet.ConexionNet, codigo As Long) As String
        Dim nombre As String = ""
        Dim sql As String

        sql = "Select nombre from formapago where codigo = " & codigo

        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If tabla.Read Then
            nombre = IIf(IsDBNull(tabla.Item("nombre")), "", tabla.Item("nombre"))
        End If
        tabla.Close()

        Return nombre
    End Function

    ''' <summary>
    ''' Reads the session count from the bono header of the invoice; returns 0 when the invoice has
    ''' no bono row.
    ''' </summary>
    Friend Function ObtenerNumSesionesBono(bd As UtilidadesNet.ConexionNet, numfactura As Long) As Integer
        Dim Num_sesiones As Integer = 0
        Dim sql As String = "Select num_sesiones from cabecera_Bonos where num_factura= " & numfactura
        Dim tablaBono As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If tablaBono.Read Then
            Num_sesiones = tablaBono.Item("num_sesiones")
        End If
        Return Num_sesiones
    End Function

    ''' <summary>
    ''' Returns True as soon as any discount voucher row records this invoice as the one it was
    ''' applied to; the column value itself is not inspected.
    ''' </summary>
    Friend Function ValeDescuentoAplicado(bd As UtilidadesNet.ConexionNet, numFactura As Long) As Boolean

        Dim aplicado As Boolean = False
        Dim sql As String = "Select num_factura_aplicado from Vales_descuento where num_factura_aplicado = " & numFactura
        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If tabla.Read Then
            aplicado = True
        End If
        Return aplicado
    End Function


    ''' <summary>
    ''' Builds a comma-separated list of sharing employees, each shown as first name plus the first
    ''' letter of the surname, ordered by first name. Example: rows (X, Yz) and (W, null) give "X
    ''' Y,W " after the trailing comma is removed.
    ''' </summary>
    Friend Function ObtenerEmpleadosVentaCompartida(bd As UtilidadesNet.ConexionNet,
                                                    numFactura As Long,
                                                    codDetalle As Long,
                                                    tipo_venta As String) As String


        Dim empleados As String = ""


        Dim sql As String = "Select nombre, apellidos  " &
        " from ventas_compartidas inner join empleados on ventas_compartidas.cod_empleado = empleados.codigo" &
        " where num_factura = " & numFactura & "  " &
        " and cod_detalle = " & codDetalle & "  " &
        " and tipo_venta = '" & Replace(tipo_venta, "'", "''") & "' " &
        " order by nombre"

        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        While tabla.Read
            ' A null surname becomes an empty string, so Left returns nothing and only the name
            ' and a space remain.
            empleados = empleados & tabla.Item("nombre") & " " & Left(IIf(IsDBNull(tabla.Item("apellidos")), "", tabla.Item("apellidos")), 1) & ","
        End While
        ' Drops only the last comma; with no rows the result stays empty.
        If empleados.Length > 0 Then
            empleados = empleados.Substring(0, empleados.Length - 1)
        End If

        Return empleados
    End Function

    ''' <summary>
    ''' Returns the employee codes of a shared sale as a comma list ordered by code. It also fills
    ''' cadenaNombres, through the ByRef parameter, with the matching full names in the same order.
    ''' </summary>
    Friend Function ObtenerCodigoEmpleadosVentaCompartida(bd As UtilidadesNet.ConexionNet,
                                                    numFactura As Long,
                                                    codDetalle As Long,
                                                    tipo_venta As String,
                                                    ByRef cadenaNombres As String) As String


        cadenaNombres = ""
        Dim codEmpleados As String = ""

        ' The name and surname are concatenated inside the query with the & operator, so the SQL
        ' dialect of the connection must accept it.
        Dim sql As String = "Select cod_empleado, empleados.nombre & ' ' & empleados.apellidos as nomEmpleado  " &
        " from ventas_compartidas inner join empleados on empleados.codigo = ventas_compartidas.cod_empleado" &
        " where num_factura = " & numFactura & "  " &
        " and cod_detalle = " & codDetalle & "  " &
        " and tipo_venta = '" & Replace(tipo_venta, "'", "''") & "' " &
        " order by ventas_compartidas.cod_empleado"

        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        While tabla.Read
            codEmpleados = codEmpleados & "," & tabla.Item("cod_empleado")
            cadenaNombres = cadenaNombres & "," & tabla.Item("nomEmpleado")

        End While
        ' Each value was prefixed with a comma, so Mid(...,2) removes the leading one; for
        ' example, ",3,7" becomes "3,7".
        If codEmpleados.Length > 0 Then
            codEmpleados = Mid(codEmpleados, 2)
            cadenaNombres = Mid(cadenaNombres, 2)
        Else
            ' No rows yields "-1" as the code list, while cadenaNombres stays empty.
            codEmpleados = "-1"

        End If
        Return codEmpleados
    End Function

    ''' <summary>
    ''' Treats the existence of a cabecera_pago row for the invoice as a debt. importeDeuda is
    ''' written only in that case, so the caller's value is left untouched when it returns False.
    ''' </summary>
    Friend Function tiene_deuda(bd As UtilidadesNet.ConexionNet, numFactura As Long,
                               ByRef importeDeuda As Double) As Boolean
        Dim sql As String
        Dim deuda As Boolean = False

        sql = "Select importe from cabecera_pago where num_factura = " & numFactura

        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If tabla.Read Then
            deuda = True
            ' A null importe becomes 0 even though the debt flag is still True.
            importeDeuda = IIf(IsDBNull(tabla.Item("importe")), 0, tabla.Item("importe"))
        End If

        Return deuda
    End Function

    ''' <summary>
    ''' Returns the price of the credit-note line for this product code whose credit-note header
    ''' points to the invoice; only the first matching row is used, and 0 when there is none.
    ''' </summary>
    Friend Function ImporteAbono(bd As UtilidadesNet.ConexionNet, num_fac As Long,
    cod As Long) As Double
        Dim sql As String
        Dim importe As Double = 0

        sql = "select detalle_abono.precio  " &
        " from cabecera_abono inner join detalle_abono on detalle_abono.num_abono = cabecera_abono.numero  " &
         "where detalle_abono.codigo = " & cod & "  " &
        " and cabecera_abono.num_factura = " & num_fac
        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If tabla.Read Then
            importe = IIf(IsDBNull(tabla.Item("precio")), 0, tabla.Item("precio"))
        End If

        Return importe
    End Function


    ''' <summary>
    ''' Joins the product names of every invoice line with " / ". When tiendaSel is given, only
    ''' lines whose tienda ends with that value are kept, because the pattern has a leading % only.
    ''' </summary>
    Friend Function obtenerDescripcionDeudaxNumFac(bd As UtilidadesNet.ConexionNet, factura As Long, _
    tiendaSel As String) As String

        Dim desc As String = ""
        Dim sql As String = "Select producto  " &
                           " from detalle_factura " &
                           " where num_factura = " & factura

        If tiendaSel <> "" Then
            sql = sql & " and tienda like '%" & Replace(tiendaSel, "'", "''") & "'"
        End If

        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        While tabla.Read
            desc = desc & " / " & tabla.Item("producto")
        End While
        ' Each name was preceded by " / ", so Mid(desc,4) strips the first separator; for example,
        ' " / a / b" becomes "a / b". With no rows it stays empty.
        desc = Mid(desc, 4)
        Return desc
    End Function

    Friend Function obtenerTotalPagadoDeudaxNumPago(bd As UtilidadesNet.ConexionNet, pago As Long) As Double
        Dim sql As String
        Dim total As Double = 0

        ' SUM over no rows returns null, which the code below turns into 0.
        sql = "Select sum(importe) as totalPagado from detalle_pago where num_pago = " & pago

        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If tabla.Read Then
            total = IIf(IsDBNull(tabla.Item("totalPagado")), 0, tabla.Item("totalPagado"))
        End If
        Return total
    End Function

    ''' <summary>
    ''' Returns the latest payment date for the payment number. It uses the fallback date hard-coded
    ''' below when there are no payments, because MAX then yields null.
    ''' </summary>
    Public Function obtenerUltimoPagoxNumPago(bd As UtilidadesNet.ConexionNet, pago As Long) As DateTime
        Dim sql As String
        ' The string literal is converted to DateTime by Visual Basic, so the result depends on
        ' the current culture's date parsing.
        Dim ultimo As DateTime = "1/1/2000"

        sql = "Select max(fecha) as ultimoPago  " &
        " from detalle_pago " &
              " where num_pago = " & pago

        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If tabla.Read Then
            ultimo = IIf(IsDBNull(tabla.Item("ultimoPago")), "1/1/2000", tabla.Item("ultimoPago"))
        End If

        Return ultimo
    End Function

    ''' <summary>
    ''' Reads the setting from relaciones_Fijas; only the exact text "SI" gives True.
    ''' </summary>
    Public Function ObtenerPermiteListadoVariosDias(bd As UtilidadesNet.ConexionNet) As Boolean
        Dim Permite As Boolean = True
        Dim sql As String

        sql = "Select datoa  " &
        " from relaciones_Fijas " &
        " where indice = 'PermiteListadoVariosDias'"

        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If tabla.Read Then
            If Not IsDBNull(tabla.Item("datoa")) Then
                ' Any other non-null value gives False, while a missing row or a null value keeps
                ' the default True.
                Permite = IIf(tabla.Item("datoa") = "SI", True, False)
            End If
        End If

        Return Permite
    End Function

    ''' <summary>
    ''' Looks up a translation whose caption matches origen with LIKE, so any % or _ in origen act
    ''' as wildcards. The original text is returned unless a non-empty translation exists.
    ''' </summary>
    Public Function traducirTexto(bd As UtilidadesNet.ConexionNet, origen As String) As String


        Dim traducido As String = origen
        Dim sql_traducciones As String = "select traduccion from traducciones where caption like '" & Replace(origen, "'", "''") & "'"
        Dim tabla_trad As DataTableReader = bd.ConsultaBD_DataTableReader(sql_traducciones)

        If tabla_trad.Read Then
            If Not IsDBNull(tabla_trad.Item("traduccion")) Then
                If tabla_trad.Item("traduccion").ToString.Length > 0 Then traducido = tabla_trad.Item("traduccion").ToString
            End If
        Else

            ' When no caption row exists, the text is registered so a translation can be filled in
            ' later. A row that exists with an empty translation is not added again.
            añadirCaptionTraducciones(bd, origen)
        End If

        Return traducido

    End Function

    ''' <summary>
    ''' Inserts a new caption with the next identifier, computed as the current maximum plus one. An
    ''' empty table gives a null maximum, which becomes 0 + 1 = 1. A maximum of 41 gives 42.
    ''' </summary>
    Private Sub añadirCaptionTraducciones(bd As UtilidadesNet.ConexionNet, origen As String)


        Dim maximo As Long = 1
        Dim sql As String = "Select max(identificador) as maximo from traducciones"
        Dim tabla_max As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        If tabla_max.Read Then
            maximo = IIf(IsDBNull(tabla_max.Item("maximo")), 0, tabla_max.Item("maximo")) + 1
        End If
        tabla_max.Close()

        ' The identifier is computed in a separate read before this insert, so two concurrent
        ' calls could compute the same value.
        sql = "Insert into traducciones (identificador,caption) values (" & maximo & ",'" & Replace(origen, "'", "''") & "')"
        bd.GrabacionBD(sql)

    End Sub

    ''' <summary>
    ''' Shortens a name to its first word followed by the initials of the second and third words.
    ''' For example, "Aa Bb Cc Dd" becomes "Aa B. C.", and words after the third are ignored. A name
    ''' without spaces is only trimmed.
    ''' </summary>
    Public Function ObtenerIniciales(nombre As String) As String
        Dim iniciales As String
        iniciales = Trim(nombre)

        If iniciales.Length > 0 Then

            If iniciales.Contains(" ") Then
                ' Split keeps empty entries, so "Aa  Bb" with two spaces gives ["Aa","","Bb"]. The
                ' empty second word is skipped, and the result is "Aa  B.".
                Dim palabra() As String = Split(iniciales, " ")
                iniciales = palabra(0) & " "
                If palabra.Count > 1 Then
                    If palabra(1).Length > 0 Then
                        iniciales = iniciales & palabra(1).Substring(0, 1) & "."
                    End If

                End If
                If palabra.Count > 2 Then
                    If palabra(2).Length > 0 Then
                        iniciales = iniciales & " " & palabra(2).Substring(0, 1) & "."
                    End If
                End If
            End If
        End If
        ObtenerIniciales = iniciales
    End Function

    ''' <summary>
    ''' Writes the customer's telefono into NumTelefono, or "-1" when the code does not exist.
    ''' </summary>
    Public Sub LocalizarCliente(bd As UtilidadesNet.ConexionNet, cod As Integer, ByRef NumTelefono As String)

        Dim sql As String
        Dim tabla As DataTableReader

        sql = "Select * " &
                    "from clientes " &
                    "where codigo = " & cod

        tabla = bd.ConsultaBD_DataTableReader(sql)
        If tabla.Read Then
            ' A null telefono column is not handled here; the item is assigned directly to the
            ' string.
            NumTelefono = tabla.Item("telefono")
        Else
            NumTelefono = "-1"
        End If
        tabla.Close()
    End Sub

    ''' <summary>
    ''' Finds the customer of the invoice through a subquery on cabecera_factura. It returns that
    ''' customer's telephone, or an empty string when nothing matches.
    ''' </summary>
    Public Function ObtenerTlfCli(bd As UtilidadesNet.ConexionNet, Numero As String) As String

        Dim Tlf As String
        Dim Sql As String

        Dim tabla As DataTableReader

        Sql = "Select telefono from clientes where codigo = (Select cliente from cabecera_factura where numero = " & Numero & ")"

        tabla = bd.ConsultaBD_DataTableReader(Sql)
        If tabla.Read Then
            Tlf = tabla.Item("telefono")
        Else
            Tlf = ""
        End If
        tabla.Close()

        Return Tlf
    End Function

    ''' <summary>
    ''' An empty zona skips the query and returns an empty string. Otherwise the name is looked up
    ''' in salones by code.
    ''' </summary>
    Public Function obtenerNombreZona(bd As UtilidadesNet.ConexionNet, zona As String) As String
        Dim nombre As String = ""
        If zona <> "" Then
            Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader("Select nombre from salones where codigo = " & zona)
            If tabla.Read Then
                nombre = tabla.Item("nombre")
            Else
                nombre = ""
            End If
            tabla.Close()
        End If
        Return nombre
    End Function

    ''' <summary>
    ''' Has no declared return type, so it returns Object. The value is the employee's name and
    ''' surname, or the default message when the code is not found.
    ''' </summary>
    Public Function cLocalizarRepartidor(bd As UtilidadesNet.ConexionNet, cod As Integer)

        Dim sql As String
        Dim tabla As DataTableReader
        Dim nombre As String = "No se ha elegido repartidor"

        sql = "Select * " &
                    "from empleados " &
                    "where codigo = " & cod

        tabla = bd.ConsultaBD_DataTableReader(sql)
        If tabla.Read Then

            nombre = tabla.Item("nombre") & " " & tabla.Item("apellidos")
        End If
        tabla.Close()
        Return nombre
    End Function

    ''' <summary>
    ''' Finds the section that the product is attached to at the given orden position in
    ''' Menu_Productos. It writes the section code into codFamilia and returns its name.
    ''' </summary>
    Public Function obtenerNomFamilia(bd As UtilidadesNet.ConexionNet, cod As String, ByRef codFamilia As String, orden As Integer) As String

        Dim sql As String = "Select Seccion.Codigo, Seccion.Nombre" & vbCrLf &
                                            "                                            FROM Seccion INNER JOIN Menu_Productos ON Seccion.codigo = Menu_Productos.Seccion" & vbCrLf &
                                            "                                            WHERE Menu_Productos.orden=" & orden & " AND Menu_Productos.Producto=" & cod
        Dim nombre As String = ""
        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If tabla.Read Then
            nombre = tabla.Item("nombre")
            codFamilia = tabla.Item("codigo")
        End If
        tabla.Close()
        ' revision 28/01/2020
        If cod = "-99" Then  ' en devolucion de descuento
            nombre = "Descuento"
            codFamilia = -99
        End If
        Return nombre
    End Function


    'Decripcion: Función que será utilizada en los informes de rentabilidad, ventas por producto(con precio, agrupadas por producto, etc.....
    Public Function obtenerNomFamiliaXCodProducto(bd As UtilidadesNet.ConexionNet, cod As String) As String
        Dim nombre As String = ""
        Dim sql As String = "Select Seccion.Codigo, Seccion.Nombre" & vbCrLf &
                                            "                                            FROM Seccion INNER JOIN Menu_Productos ON Seccion.codigo = Menu_Productos.Seccion" & vbCrLf &
                                            "                                            WHERE Menu_Productos.Producto=" & cod
        nombre = ""
        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        While tabla.Read
            nombre = nombre & tabla.Item("nombre") & " "
        End While
        tabla.Close()
        Return nombre
    End Function

    ''' <summary>
    ''' Copies coste and precio from productos into the ByRef arguments. A null column or a missing
    ''' product leaves the caller's value unchanged, so the caller must initialise both.
    ''' </summary>
    Public Sub dObtenercoste(bd As UtilidadesNet.ConexionNet, codigo As String, ByRef coste As Double, ByRef precio As Double)
        Dim tabla As DataTableReader
        Dim Sql As String

        Sql = "Select coste, precio from productos where codigo = " & codigo
        tabla = bd.ConsultaBD_DataTableReader(Sql)
        If tabla.Read Then

            If IsDBNull(tabla.Item("coste")) Then

            Else
                coste = tabla.Item("coste")
            End If
            If IsDBNull(tabla.Item("precio")) Then

            Else
                precio = tabla.Item("precio")
            End If
        End If
        tabla.Close()

    End Sub

    ''' <summary>
    ''' Same pattern as dObtenercoste but reads the seccion table. Coste is returned, with 0 when
    ''' missing or null, while precio is written ByRef only when present.
    ''' </summary>
    Public Function dObtenercosteMenu(bd As UtilidadesNet.ConexionNet, codigo As String, ByRef precio As Double) As Double
        Dim tabla As DataTableReader
        Dim Sql As String

        Sql = "Select coste,precio from seccion where codigo =" & codigo
        Dim coste As Double = 0
        tabla = bd.ConsultaBD_DataTableReader(Sql)
        If tabla.Read Then
            If IsDBNull(tabla.Item("coste")) Then

            Else
                coste = tabla.Item("coste")
            End If
            If IsDBNull(tabla.Item("precio")) Then

            Else
                precio = tabla.Item("precio")
            End If

        End If
        tabla.Close()
        Return coste

    End Function

    ''' <summary>
    ''' Returns the section name for the code, or an empty string when it does not exist.
    ''' </summary>
    Friend Function ObtenerSeccionxCodigo(bd As UtilidadesNet.ConexionNet, codigo As Long) As String

        Dim nombre As String = ""
        Dim sql As String = "select Nombre from seccion where codigo =" & codigo
        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If tabla.Read Then
            nombre = tabla.Item("nombre")
        End If
        Return nombre
    End Function

    ''' <summary>
    ''' Reads the promotion description by number. Numbers 3 and 4 are then overwritten with fixed
    ''' texts regardless of what the table holds.
    ''' </summary>
    Public Function obtenerNomPromocion(bd As UtilidadesNet.ConexionNet, codPromo As Integer) As String
        Dim nombre As String = ""
        Dim sql As String = "Select descripcion from promociones where numero = " & codPromo
        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If tabla.Read Then
            nombre = tabla.Item("Descripcion")
        End If
        tabla.Close()
        If codPromo = 3 Then
            nombre = "Descuento x Porcentaje"
        ElseIf codPromo = 4 Then
            nombre = "Unidades x Importe"
        End If
        Return nombre
    End Function

    ''' <summary>
    ''' Despite the returned value being called nombre, it is the customer's población. The two
    ''' phones are returned ByRef. A code of 0 or below skips the query, and every null column
    ''' becomes an empty string.
    ''' </summary>
    Public Function ObtenerNomTlfYPobxCodigo(bd As UtilidadesNet.ConexionNet, cod As Long, ByRef tlf1 As String, ByRef tlf2 As String) As String

        Dim nombre As String = ""
        tlf1 = ""
        tlf2 = ""
        If cod > 0 Then
            Dim sql As String = "Select Telefono, movil, Poblacion from clientes where codigo = " & cod
            Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
            If tabla.Read Then
                nombre = IIf(IsDBNull(tabla.Item("Poblacion")), "", tabla.Item("Poblacion"))
                tlf1 = IIf(IsDBNull(tabla.Item("telefono")), "", tabla.Item("telefono"))
                tlf2 = IIf(IsDBNull(tabla.Item("movil")), "", tabla.Item("movil"))
            End If
            tabla.Close()
        End If
        Return nombre

    End Function


    ''' <summary>
    ''' Returns "name surname" for an existing customer and sets codigo to the code as text.
    ''' Otherwise it returns "Cliente Generico" with codigo empty. Unlike the NIF variant,
    ''' non-positive codes are still queried.
    ''' </summary>
    Public Function ObtenerNomClienteYCodigoxCodigo(bd As UtilidadesNet.ConexionNet, cod As Long, ByRef codigo As String) As String
        Dim nombre As String = "Cliente Generico"
        codigo = ""
        Dim sql As String = "Select Nombre,Apellidos from clientes where codigo = " & cod
        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If tabla.Read Then
            nombre = tabla.Item("nombre") & " " & tabla.Item("apellidos")
            codigo = cod.ToString

        End If
        tabla.Close()
        Return nombre

    End Function

    ''' <summary>
    ''' Returns the customer's full name and, through nif, the cif column. A code of 0 or below, or
    ''' an unknown code, gives "Cliente Generico" and an empty nif.
    ''' </summary>
    Public Function ObtenerNomClienteYNIFxCodigo(bd As UtilidadesNet.ConexionNet, cod As Long, ByRef nif As String) As String

        Dim nombre As String = "Cliente Generico"
        nif = ""
        If cod > 0 Then
            Dim sql As String = "Select Nombre,Apellidos, cif from clientes where codigo = " & cod
            Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
            If tabla.Read Then
                nombre = tabla.Item("nombre") & " " & tabla.Item("apellidos")
                nif = IIf(IsDBNull(tabla.Item("cif")), "", tabla.Item("cif"))
            End If
            tabla.Close()
        End If
        Return nombre

    End Function


    ''' <summary>
    ''' Returns the product cost, or 0 when the product does not exist.
    ''' </summary>
    Public Function obtenerCosteProdxCodigo(bd As UtilidadesNet.ConexionNet, cod As Long) As Double

        Dim coste As Double = 0
        Dim sql As String = "Select coste from productos where codigo = " & cod
        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        If tabla.Read Then
            coste = tabla.Item("coste")
        End If
        tabla.Close()

        Return coste
    End Function


    ''' <summary>
    ''' Fills the waiter, time and total of a sale. Paid sales are read from cabecera_factura and
    ''' open ones from cabecera_factura_temp. When not found there, cabecera_factura_anulaciones is
    ''' tried and the status becomes "Eliminada".
    ''' </summary>
    Public Sub ObtenerDatosPedido(bd As UtilidadesNet.ConexionNet, estaCobrada As Boolean, numVenta As String, _
                           ByRef nomCamarero As String, _
                           ByRef hora As DateTime, _
                           ByRef total As Double, _
                           ByRef estado As String)

        Dim tabla As DataTableReader
        Dim sql As String
        Dim tabla_Factura As String
        ' Defaults are set first, so a sale missing from all three tables comes back with empty
        ' waiter, the fallback date, total 0 and the status chosen from estaCobrada.
        nomCamarero = ""
        hora = "1/1/2000"
        total = 0
        estado = ""
        If estaCobrada Then
            tabla_Factura = "cabecera_factura"
            estado = "Cobrada"
        Else
            tabla_Factura = "cabecera_factura_temp"
            estado = "Abierta"
        End If

        sql = "Select camarero,hora,total  " &
        " from " & tabla_Factura & " where numero = " & numVenta

        tabla = bd.ConsultaBD_DataTableReader(sql)
        If tabla.Read Then
            nomCamarero = tabla.Item("camarero")
            hora = tabla.Item("hora")
            total = tabla.Item("total")
        Else
            sql = "Select camarero,hora,total  " &
        " from cabecera_factura_anulaciones where numero = " & numVenta

            tabla = bd.ConsultaBD_DataTableReader(sql)
            If tabla.Read Then
                nomCamarero = tabla.Item("camarero")
                hora = tabla.Item("hora")
                total = tabla.Item("total")
                estado = "Eliminada"
            End If
        End If
        tabla.Close()

    End Sub

    ''' <summary>
    ''' Builds a date in that month and formats it with "MMMM", so the name follows the current
    ''' culture. A month outside 1 to 12 makes the Date constructor throw
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend Function ObtenerNombreMesXNumero(mes As Integer) As String
        Dim fecha As New Date(2000, mes, 1)
        Return Format(fecha, "MMMM")
    End Function

    ''' <summary>
    ''' Sums the price of the invoice lines with product code -99 and returns the absolute value.
    ''' For example, lines of -5 and -2.5 give 7.5, and no such lines give 0.
    ''' </summary>
    Public Function obtenerDescuentoXNumero(bd As UtilidadesNet.ConexionNet, numventa As Long) As Double
        Dim descuento As Double = 0
        Dim sql As String = ""

        sql = "Select sum(Detalle_Factura.Precio) as total  " &
                " From Detalle_factura " &
                " Where detalle_factura.num_factura = " & numventa & "  " &
                " And Detalle_factura.codigo = -99"

        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If tabla.Read Then
            descuento = IIf(IsDBNull(tabla.Item("total")), 0, tabla.Item("total"))
        End If
        tabla.Close()
        Return Math.Abs(descuento)
    End Function

    ''' <summary>
    ''' Marks the sale as shared when any invoice line was served by a waiter other than codEmp. In
    ''' that case Nombre is set to a text listing nomEmp followed by the other waiters. Nombre is
    ''' left untouched when the sale is not shared.
    ''' </summary>
    Public Function EsCuentaCompartida(bd As UtilidadesNet.ConexionNet, numventa As Long, codEmp As Long, nomEmp As String, ByRef Nombre As String) As Boolean
        Dim esCompartida As Boolean = False
        Dim nombres As String = ""
        Dim sql As String = ""

        sql = "Select Detalle_Factura.codCamarero,  Detalle_Factura.nombreCamarero  " &
                " From Detalle_factura " &
                " Where detalle_factura.num_factura = " & numventa
        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        While tabla.Read
            If codEmp <> tabla.Item("codcamarero") Then
                esCompartida = True
                ' Duplicates are filtered with a substring check, so a waiter whose name is
                ' contained in an earlier one is not added. For example, other lines by B, C and B
                ' give " / B / C".
                If Not nombres.Contains(tabla.Item("nombreCamarero")) Then
                    nombres = nombres & " / " & tabla.Item("nombreCamarero")
                End If

            End If

        End While
        tabla.Close()
        If esCompartida Then
            Nombre = "Venta Compartida entre " & nomEmp & nombres
        End If

        Return esCompartida
    End Function

    ''' <summary>
    ''' The module fields are assigned first because MostrarReport reads con, col, tam, idioma and
    ''' the wait-form position and size from them. A cancelled date dialog ends without building or
    ''' showing anything.
    ''' </summary>
    Public Sub CrearListadoReservasExterno(bd As UtilidadesNet.ConexionNet, bdInformes As UtilidadesNet.ConexionNet,
                                          _tam As UtilidadesNet.RedimensionarNet, _col As UtilidadesNet.ColorearNet,
                                          _idioma As String, _tipoPrograma As String,
                                          _disco As String, _proc As String)

        col = _col
        tam = _tam
        con = bd._conexion
        idioma = _idioma
        tipo_programa = _tipoPrograma
        disco_num = _disco
        procesador = _proc
        posicionEspera = New Drawing.Point(0, 0)
        tamañoEspera = New Drawing.Size(0, 0)

        Dim fechas As New frmFechas(False, False)
        If fechas.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Ventas fills the report data for the chosen range. MostrarReport then counts the
            ' rows in the informes table of bdInformes to decide whether to show the report.
            Dim ventas As New Ventas(bd, bdInformes, col, tam, idioma, tipo_programa, False)
            ventas.CrearInformeReservas(fechas.fechaDesde, fechas.fechaHasta)
            MostrarReport(bd, bdInformes, "Listados_Principal.reservas.rdlc")
        End If

    End Sub

    ''' <summary>
    ''' frmEspera is shown modally before the data check, so the check runs only after the wait form
    ''' closes. rpt must be the embedded resource name of the report definition.
    ''' </summary>
    Private Sub MostrarReport(bd As UtilidadesNet.ConexionNet, bdInformes As UtilidadesNet.ConexionNet, rpt As String)

        Dim esp As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma)

        esp.ShowDialog()

        If HayDatos(bdInformes) Then

            Dim report As New frmGrafico
            report.ReportViewer1.LocalReport.ReportEmbeddedResource = rpt
            report.Show()

        Else
            MsgBox("No hay datos para ser mostrados", MsgBoxStyle.Information, "No hay datos")
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the informes table of the report connection has at least one row.
    ''' </summary>
    Private Function HayDatos(bdinformes As UtilidadesNet.ConexionNet) As Boolean
        Dim hay As Boolean = False

        Dim tabla As DataTableReader = bdinformes.ConsultaBD_DataTableReader("Select count(*) as cantidad from informes")

        If tabla.Read Then
            If tabla.Item("cantidad") > 0 Then
                hay = True
            End If
        End If
        Return hay

    End Function

    ''' <summary>
    ''' Returns the zone name from zonas, or an empty string when the code is unknown or the name is
    ''' null.
    ''' </summary>
    Public Function obtenerNomZonaXCodigo(bd As UtilidadesNet.ConexionNet, codzona As Long) As String
        Dim nombre As String = ""
        Dim sql_zonas As String = "select * from zonas where codigo=" & codzona

        Dim tabla_Zona As DataTableReader = bd.ConsultaBD_DataTableReader(sql_zonas)

        If tabla_Zona.Read Then
            If Not IsDBNull(tabla_Zona.Item("nombre")) Then
                nombre = tabla_Zona.Item("nombre")
            End If
        End If
        tabla_Zona.Close()

        Return nombre
    End Function

    ''' <summary>
    ''' Returns the product's zona column. It falls back to 5 when the product is missing or its
    ''' zona is null.
    ''' </summary>
    Public Function obtenerZonaProductosXCodigo(bd As UtilidadesNet.ConexionNet, codigo As Long) As Long
        Dim zona As Long = 5
        Dim sql_zonas As String = "select * from productos where codigo=" & codigo

        Dim tabla_Zona As DataTableReader = bd.ConsultaBD_DataTableReader(sql_zonas)

        If tabla_Zona.Read Then
            If Not IsDBNull(tabla_Zona.Item("zona")) Then
                zona = tabla_Zona.Item("zona")
            End If
        End If
        tabla_Zona.Close()

        Return zona
    End Function

    ''' <summary>
    ''' Adds each line's units to totalBarra when the product's zona is 4, and to totalCocina
    ''' otherwise, including the fallback zone. The ByRef totals are not reset, so the caller must
    ''' start them at 0 or the counts accumulate.
    ''' </summary>
    Public Sub obtenerTotalProductosBarraCocina(bd As UtilidadesNet.ConexionNet, numero As Long, tabla As String, _
    ByRef totalCocina As Long, ByRef totalBarra As Long)
        Dim sql As String = "select * from " & tabla & " where num_factura=" & numero
        ' Credit-note lines are keyed by num_abono, while every other detail table passed in is
        ' keyed by num_factura.
        If LCase(tabla) = "detalle_abono" Then
            sql = "select * from " & tabla & " where num_abono=" & numero
        End If
        Dim tabla_detalle As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        Dim zona As Long
        While tabla_detalle.Read
            If Not IsDBNull(tabla_detalle.Item("codigo")) Then
                ' Runs one extra query per line to find the product zone; lines with a null codigo
                ' are skipped entirely. For example, 2 units in zone 4 and 3 units in zone 1 add 2
                ' to barra and 3 to cocina.
                zona = obtenerZonaProductosXCodigo(bd, tabla_detalle.Item("codigo"))
                If zona = 4 Then
                    totalBarra = totalBarra + tabla_detalle.Item("unidades")
                Else
                    totalCocina = totalCocina + tabla_detalle.Item("unidades")
                End If
            End If

        End While
        tabla_detalle.Close()
    End Sub

End Module
