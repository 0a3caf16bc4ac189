' Records deposit-money consumption and sale vouchers for a sale by building "column = value"
' strings and handing them to ConexionBD's local insert and update helpers. GuardarConsumoDinDep
' looks up the client's name, takes the next id from ObtenerMaxConsumoDinDep and inserts into
' tbConsumo_Din_Deposito, while VentaConDinDeposito writes the consumed amount onto the tbVentas
' row. guardoVale numbers vouchers the same way through ObtenerMaxNumVale. The file also checks
' the sale date with the user, inserts a blank tbAbonos header and passes a grid row's cells to
' the detail-saving overload.
Imports App
Imports Utilidades

Partial Public Class Venta
    Inherits System.Windows.Forms.Form

    'Imputa el importe a la cuenta del cliente
    Public Sub GuardarConsumoDinDep(bd As ConexionBD, numVenta As Long, codcliente As Long, importe As Double, esBoleta As Boolean)
        Dim Query As String
        Query = "SELECT Nombre_Cliente,COD_Cliente FROM tbClientes " &
                    "WHERE COD_Cliente = " & codcliente

        If (esBoleta) Then
            Query = "SELECT Nombre_Cliente,COD_Cliente FROM tbClientes " &
                    "WHERE COD_Cliente = " & codcliente
        End If
        Dim Nombre_Cliente As String
        Dim Reader As DataTableReader
        Reader = bd.ConsultaBD_DataTableReader(Query)

        ' When no client row matches, the name stored is the dashed placeholder instead of leaving
        ' the variable unset.
        If (Reader.Read()) Then
            Nombre_Cliente = Reader.Item("Nombre_Cliente")
        Else
            Nombre_Cliente = "--------"

        End If
        Reader.Close()


        Dim Valor As Long
        Dim Insert As String

        ' The new id is MAX plus one, so a table whose highest id is 41 gives 42 and an empty
        ' table gives 1.
        Valor = ObtenerMaxConsumoDinDep(bd)

        Insert = "Id_ConsumoDineroDeposito = '" & Valor & "'"
        Insert = Insert & ", Fecha = '" & Date.Now.ToShortDateString & "'"
        Insert = Insert & ", Temp_NumVenta = '" & numVenta & "'"
        Insert = Insert & ", Cod_Cliente = '" & codcliente & "'"
        ' The invariant culture keeps a dot as the decimal separator, so 12.5 is written as "12.5"
        ' whatever the machine's regional settings are.
        Insert = Insert & ", Importe = '" & importe.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'"
        ' Doubling each apostrophe keeps a name such as O'Neil inside the quoted literal.
        Insert = Insert & ", Nombre_Cliente = '" & Replace(Nombre_Cliente, "'", "''") & "'"

        ' esBoleta selects which sale identifier is stored, read here through clases.
        If (esBoleta) Then
            Insert = Insert & ", Identificador_venta = '" & clases.Identificador_venta & "'"
        Else
            Insert = Insert & ", Identificador_venta = '" & clases.Identificador_venta_sin_cliente & "'"
        End If

        ' The operator code and sync flag come from the form's fields, not from AppGlobals as in
        ' guardoVale.
        bd.Insert_BD_Local("tbConsumo_Din_Deposito", Insert, _operatorCode, _isSynced, "")

    End Sub

    Public Function ObtenerMaxConsumoDinDep(bd As ConexionBD) As Long
        Dim MaxConsumo As Long = 1

        Dim Query As String
        Query = "select MAX(Id_ConsumoDineroDeposito) from tbConsumo_Din_Deposito"
        Dim Reader As DataTableReader
        Reader = bd.ConsultaBD_DataTableReader(Query)
        If (Reader.Read()) Then
            ' MAX returns NULL on an empty table, which leaves the starting value of 1.
            If (IsDBNull(Reader.Item(0)) = False) Then
                ' A maximum of 0 or below also leaves 1, so ids start at 1.
                If (Reader.Item(0) > 0) Then
                    MaxConsumo = Reader.Item(0) + 1

                End If
            End If
        End If
        Reader.Close()
        Return MaxConsumo
    End Function

    'Actualiza la venta con el valor del consumo de dinero de deposito
    Public Sub VentaConDinDeposito(bd As ConexionBD, numFactura As Long, ValorConsumoDinDeposito As Double)

        Dim Update As String
        ' The amount uses invariant formatting, so the decimal separator is always a dot.
        Update = "Consumo_Dinero_Deposito = '" & ValorConsumoDinDeposito.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'"
        ' Only the tbVentas row whose Num_Factura equals numFactura is updated.
        bd.Update_BD_Local("tbVentas", Update, _operatorCode, _isSynced, "Num_Factura = " & numFactura, True, "", "", "", 0)

    End Sub

    'GUARDADO  DE VALE 
    Sub guardoVale(ByVal bd As ConexionBD, ByVal NumFactura As Long, ByVal IMPORTE As Double, ByVal descuento As Double, ByVal desde As Date, ByVal hasta As Date, ByVal minproxCompra As Double, Optional ByVal tipoPromocion As Integer = 0, Optional esBoleta As Boolean = False)
        Dim Cadena_Insercion As String

        ' The voucher number comes from ObtenerMaxNumVale, which queries AppGlobals.Database
        ' rather than the bd passed in.
        Cadena_Insercion = "num_vale = '" & Me.ObtenerMaxNumVale() & "'"
        Cadena_Insercion = Cadena_Insercion & ", num_factura = '" & NumFactura & "'"
        ' Importe, descuento and minproxcompra are concatenated with the current culture's number
        ' format, unlike the invariant formatting used above.
        Cadena_Insercion = Cadena_Insercion & ", Importe = '" & IMPORTE & "'"
        Cadena_Insercion = Cadena_Insercion & ", descuento = '" & descuento & "'"
        Cadena_Insercion = Cadena_Insercion & ", desde = '" & desde.ToShortDateString & "'"
        Cadena_Insercion = Cadena_Insercion & ", hasta = '" & hasta.ToShortDateString & "'"
        Cadena_Insercion = Cadena_Insercion & ", minproxcompra = '" & minproxCompra & "'"
        ' Canjeado is written unquoted as 0 for every new voucher.
        Cadena_Insercion = Cadena_Insercion & ", Canjeado = 0"
        Cadena_Insercion = Cadena_Insercion & ", Tipo_promocion = '" & tipoPromocion & "'"

        If esBoleta Then
            ' Here the identifier is concatenated without quotes.
            Cadena_Insercion = Cadena_Insercion & ", Identificador_venta = " & Identificador_venta
        Else
            Cadena_Insercion = Cadena_Insercion & ", Identificador_venta = " & Identificador_venta_sin_cliente
        End If
        bd.Insert_BD_Local("tbVales", Cadena_Insercion, AppGlobals.CurrentUser, AppGlobals.InsertFlag, "")



    End Sub

    Function ObtenerMaxNumVale() As Long
        Dim QueryPedido As String
        Dim Reader1 As DataTableReader
        ' Like ObtenerMaxConsumoDinDep this starts at 1, so an empty table gives voucher number
        ' 1 and MAX 7 gives 8.
        Dim MaxNUmVale As Long = 1

        QueryPedido = "select MAX(num_vale) from tbVales"

        Reader1 = AppGlobals.Database.ConsultaBD_DataTableReader(QueryPedido)

        If Reader1.Read() = True Then
            If (IsDBNull(Reader1.Item(0)) = False) Then
                If Reader1.Item(0) > 0 Then
                    MaxNUmVale = Reader1.Item(0) + 1

                End If
            End If
        End If
        Reader1.Close()

        Return MaxNUmVale


    End Function

    Function ComprobarFechaVenta(ByVal bd As ConexionBD, ByVal identificador As String, ByRef fechaSel As Date) As Boolean
        Dim puedeVender As Boolean = False
        ' Only the date parts are compared, so a sale day of 5 March at 18:00 matches a selected 5
        ' March at 09:00.
        Dim fechaVenta As Date = Me.AsignarDiaVenta(bd, identificador)
        If (fechaSel.Date = fechaVenta.Date) Then
            puedeVender = True
        End If
        ' On a mismatch the user decides: Yes allows the sale and No returns False.
        If Not puedeVender Then
            Dim Mensaje = MsgBox("El día establecido para la venta (" + fechaSel.ToLongDateString() + ") es mayor que la fecha del día de hoy (" + fechaVenta.ToShortDateString() + ")" + vbCrLf +
"  No debería hacer la venta el día de hoy. ¿ Desea continuar ?.", MsgBoxStyle.YesNo, "Venta")

            If (Mensaje = MsgBoxResult.Yes) Then
                puedeVender = True
            End If
        End If
        Return puedeVender

    End Function

    ''' <summary>
    ''' Although the string is named Update, it is passed to Insert_BD_Local, so each call adds a
    ''' new tbAbonos header row.
    ''' </summary>
    Sub Guardar_modificacion_cabecera_abono(ByVal bd As ConexionBD, ByVal numAbono As Long, ByVal num_factura As Long, ByVal codCliente As Long, ByVal empleado As String, ByVal codEmpleado As String)

        Dim Update As String = ""

        Update = Update & "Num_Abono = '" & numAbono & "'"
        Update = Update & ", Num_Factura = '" & num_factura & "'"
        Update = Update & ", Fecha_Pedido = '" & Date.Now.ToShortDateString & "'"
        Update = Update & ", Fecha_Actual = '" & Date.Now.ToShortDateString & "'"
        Update = Update & ", Cod_Cliente = '" & codCliente & "'"
        ' The empleado argument fills both Nombre_Cliente and Nombre_Empleado.
        Update = Update & ", Nombre_Cliente = '" & Replace(empleado, "'", "''") & "'"
        Update = Update & ", Hora_Inicio = '" & Date.Now.ToShortTimeString & "'"
        Update = Update & ", Hora_Actual = '" & Date.Now.ToShortTimeString & "'"
        Update = Update & ", Cod_Empleado = '" & Replace(codEmpleado, "'", "''") & "'"
        Update = Update & ", Nombre_Empleado = '" & Replace(empleado, "'", "''") & "'"
        ' The Email column is filled with the center code.
        Update = Update & ", Email = '" & AppGlobals.CenterCode & "'"
        Update = Update & ", Devuelto = 0"
        Update = Update & ", NumMaxCesta = 0"
        Update = Update & ", EntregaCesta = 0"
        ' The limit and paid-until dates get the fixed value '01-01-1900', and the amount and
        ' count columns get 0.
        Update = Update & ", FechaLimite = '01-01-1900'"
        Update = Update & ", IntervaloAbono = ''"
        Update = Update & ", DescuentoPlazo = 0"
        Update = Update & ", Abonado_hasta = '01-01-1900'"
        Update = Update & ", Importe_Abonado_Hasta = 0"
        Update = Update & ", Num_Meses = 0"
        Update = Update & ", Cuota_Mensual = 0"
        Update = Update & ", Prorrateo = 0"
        Update = Update & ", RestoAbonado = 0"
        Update = Update & ", Mensaje_Cliente = ''"
        Update = Update & ", Mas_Centimos = 0"

        ' The sync flag is passed as literal False here, not the form's _isSynced field.
        bd.Insert_BD_Local("tbAbonos", Update, _operatorCode, False, "")

    End Sub

    ''' <summary>
    ''' Reads the row's cells and forwards them, with the abono and invoice numbers, to the overload
    ''' that takes separate values.
    ''' </summary>
    Sub Guardar_Detalle_Modificacion(ByVal bd As ConexionBD, ByVal numFactura As Long, ByVal fila As DataGridViewRow, numAbono As Long, facturaReal As Long, borrando As Boolean)
        ' The line is picked by its code, type, employee and line number, as AnularDetalle_Factura_Temp
        ' does. CLng and CInt throw if a cell is not numeric.
        Guardar_Detalle_Modificacion(bd, numFactura, CLng(fila.Cells(ConstSQL.Cids).Value), CStr(fila.Cells(ConstSQL.CTipoItem).Value), CLng(fila.Cells(ConstSQL.CColCodEmp).Value), CInt(fila.Cells(ConstSQL.CColLinea).Value), numAbono, facturaReal, borrando)
    End Sub

End Class
