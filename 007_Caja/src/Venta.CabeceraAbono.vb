' Writes the abono side of an existing sale: it copies the sale's header into a new header row
' with the billed amount negated, writes stock-out movements for the credited product lines, and
' adjusts a client's deposited money balance. Every method reads through
' ConsultaBD_DataTableReader and writes through Insert_BD_Local or Update_BD_Local, tagging writes
' with _operatorCode and _isSynced. Table and column names come from My.Resources.Recursos, so all
' SQL and field lists are assembled from resource strings. The header copy needs the original sale
' to exist in Factura, and the stock movements are driven by detail rows already stored under the
' abono number.
Partial Public Class Venta

    Public Sub GrabarStockDetalle_Abono(ByVal bd As Utilidades.ConexionBD, ByVal numAbono As Long, ByVal NumFactura As Long, ByVal numFacturaReal As Long, ByVal esBoleta As Boolean)

        Dim numDocumento As Long = ReadSaleValue(bd, numFacturaReal, esBoleta)

        Dim detMovStock As String = ""
        Dim filasAct As Integer, filasBDL As Integer
        Dim thisConexionBD_L As String = ""
        ' Selects every detail row stored under numAbono; the loop below decides which of them
        ' produce a stock movement.
        Dim sql As String = "SELECT * FROM " & My.Resources.Recursos.FacturaDeta & " WHERE " & My.Resources.Recursos.Num_del_Abono & " = " & CType(numAbono, String)
        Dim dtData As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        While dtData.Read()
            ' Only product lines whose Equivalencia_para_Cantidad is below zero generate a
            ' movement; other material types and rows with zero or positive quantity are passed
            ' over.
            If dtData(My.Resources.Recursos.Tipo_Material) = My.Resources.Recursos.Producto Then
                Dim thisEquivCorrecto As String = ""
                If dtData(My.Resources.Recursos.Equivalencia_para_Cantidad) < 0 Then
                    thisEquivCorrecto = ""

                    ' The field string is reset for each qualifying row, so each insert carries
                    ' exactly one line.
                    detMovStock = ""
                    detMovStock = detMovStock & My.Resources.Recursos.Codigo_de_Producto & dtData.Item(My.Resources.Recursos.Codigo_de_Producto) & My.Resources.Recursos.separador_campos
                    ' The quantity is written as stored, so it stays negative, and the movement
                    ' type written a few lines below is always Stock_Menos.
                    detMovStock = detMovStock & My.Resources.Recursos.Cantidad_Producto & dtData.Item(My.Resources.Recursos.Equivalencia_para_Cantidad) & My.Resources.Recursos.separador_campos
                    detMovStock = detMovStock & My.Resources.Recursos.Precio_Producto & dtData.Item(My.Resources.Recursos.Precio_Producto) & My.Resources.Recursos.separador_campos
                    ' The registration date is today's date when this runs, not the sale date, and
                    ' numFacturaReal is written into the presupuesto field.
                    detMovStock = detMovStock & My.Resources.Recursos.Fecha_registro & System.DateTime.Now.ToShortDateString() & My.Resources.Recursos.separador_campos
                    detMovStock = detMovStock & My.Resources.Recursos.Num_presupuesto & CStr(numFacturaReal) & My.Resources.Recursos.separador_campos
                    detMovStock = detMovStock & My.Resources.Recursos.Tipo_Movimiento & My.Resources.Recursos.Stock_Menos & My.Resources.Recursos.separador_campos
                    detMovStock = detMovStock & My.Resources.Recursos.Cabecera_de_Documento & My.Resources.Recursos.separador_campos

                    ' One MovimientoStock insert per qualifying row; for example, lines with
                    ' quantities -1, -2 and +1 give two inserts.
                    bd.Insert_BD_Local(My.Resources.Recursos.MovimientoStock, detMovStock, _operatorCode, _isSynced, "")
                End If
            End If
        End While
        dtData.Close()

    End Sub

    ''' <summary>
    ''' Returns True as soon as any Factura row has this number; no column of that row is inspected,
    ''' and no row gives False.
    ''' </summary>
    Public Function esBono(ByVal bd As Utilidades.ConexionBD, ByVal numFact As Long) As Boolean
        Dim resBono As Boolean = False
        Dim sql As String = "SELECT * FROM " & My.Resources.Recursos.Factura & " where " & My.Resources.Recursos.Num_de_Factura & " = " & numFact
        Dim dtData As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dtData.Read() Then
            resBono = True
        End If
        dtData.Close()
        Return resBono
    End Function

    Public Sub GrabarCabecera_Abono(ByVal bd As Utilidades.ConexionBD, ByVal identificador As String, ByVal numAbono As Long, ByVal NumVenta As Long, ByVal formaPago As Long, ByVal EntregaTarjeta As Double, ByVal NumFacturaAbono As Long, ByVal EsBoleta As Boolean)

        Dim sql As String
        ' fechaVenta comes from AsignarDiaVenta for this identificador and fills the lowercase
        ' date field, while Fecha_del_Dia is copied unchanged from the original sale.
        Dim fechaVenta As Date = AsignarDiaVenta(bd, identificador)

        Dim dtDataVenta As DataTableReader = bd.ConsultaBD_DataTableReader(My.Resources.Recursos.Select_Todo & My.Resources.Recursos.Factura & My.Resources.Recursos.Where & My.Resources.Recursos.Num_de_Factura & "=" & CType(NumVenta, String))
        ' If the original sale row is not found, nothing is inserted or updated and the method
        ' only closes the reader.
        If dtDataVenta.Read() Then
            sql = My.Resources.Recursos.Values & My.Resources.Recursos.parentesis_izq & "" & numAbono & My.Resources.Recursos.separador_campos         'NUMERO Abono(N FACTURA)
            sql = sql & My.Resources.Recursos.Num_Factura_Abono & NumFacturaAbono & My.Resources.Recursos.separador_campos                                                                    'NUMERO Abono DE FACTURA
            sql = sql & My.Resources.Recursos.Num_del_Cliente & dtDataVenta.Item(My.Resources.Recursos.Num_del_Cliente) & My.Resources.Recursos.separador_campos                           'Numcliente
            sql = sql & My.Resources.Recursos.Num_del_Empleado & dtDataVenta.Item(My.Resources.Recursos.Num_del_Empleado) & My.Resources.Recursos.separador_campos                          'Numempleado
            ' Null caja, terminal, client type and presupuesto values fall back to
            ' NUMERO_POR_DEFECTO_CAMPOS_NUMERICOS_ENTEROS so the value list keeps its field order.
            sql = sql & My.Resources.Recursos.Num_de_Caja & IIf(IsDBNull(dtDataVenta.Item(My.Resources.Recursos.Num_de_Caja)), NUMERO_POR_DEFECTO_CAMPOS_NUMERICOS_ENTEROS, dtDataVenta.Item(My.Resources.Recursos.Num_de_Caja)) & My.Resources.Recursos.separador_campos        'Numcaja
            sql = sql & My.Resources.Recursos.Num_de_Terminal & IIf(IsDBNull(dtDataVenta.Item(My.Resources.Recursos.Num_de_Terminal)), NUMERO_POR_DEFECTO_CAMPOS_NUMERICOS_ENTEROS, dtDataVenta.Item(My.Resources.Recursos.Num_de_Terminal)) & My.Resources.Recursos.separador_campos  'Num de Terminación
            sql = sql & My.Resources.Recursos.Num_de_Boucher & dtDataVenta(My.Resources.Recursos.Num_de_Boucher) & My.Resources.Recursos.separador_campos                       'FACTURA_NUM_DE_BOUCHER
            sql = sql & My.Resources.Recursos.Tipo_Cliente & IIf(IsDBNull(dtDataVenta.Item(My.Resources.Recursos.Tipo_Cliente)), NUMERO_POR_DEFECTO_CAMPOS_NUMERICOS_ENTEROS, dtDataVenta.Item(My.Resources.Recursos.Tipo_Cliente)) & My.Resources.Recursos.separador_campos             'TIPO_CLIENTE
            ' The billed amount is negated, so a sale of 150 produces an abono header of -150.
            sql = sql & My.Resources.Recursos.Importe_Facturado & (-dtDataVenta.Item(My.Resources.Recursos.Importe_Facturado)) & My.Resources.Recursos.separador_campos         'Importe_Facturado
            sql = sql & My.Resources.Recursos.Num_de_Presupuesto & IIf(IsDBNull(dtDataVenta.Item(My.Resources.Recursos.Num_de_Presupuesto)), NUMERO_POR_DEFECTO_CAMPOS_NUMERICOS_ENTEROS, dtDataVenta.Item(My.Resources.Recursos.Num_de_Presupuesto)) & My.Resources.Recursos.separador_campos
            sql = sql & My.Resources.Recursos.Hora_del_Dia & CStr(System.DateTime.Now.ToShortTimeString) & My.Resources.Recursos.separador_campos          'HORA del DIA
            sql = sql & My.Resources.Recursos.Fecha_del_Dia & dtDataVenta.Item(My.Resources.Recursos.Fecha_del_Dia) & My.Resources.Recursos.separador_campos                         'Fecha_del_Dia
            sql = sql & My.Resources.Recursos.Forma_de_Pago & formaPago & My.Resources.Recursos.separador_campos
            sql = sql & "" & Format(dtDataVenta.Item(My.Resources.Recursos.Descuento), My.Resources.Recursos.ConstNumero) & My.Resources.Recursos.separador_campos
            sql = sql & My.Resources.Recursos.Num_de_Empresa & dtDataVenta.Item(My.Resources.Recursos.Num_de_Empresa) & My.Resources.Recursos.separador_campos
            sql = sql & My.Resources.Recursos.Entrega_Tarjeta & EntregaTarjeta & My.Resources.Recursos.separador_campos

            If formaPago = FaPaEfectivo Then
                ' The cash part uses the positive original amount minus the card part: with 150
                ' billed and EntregaTarjeta 50, Entrega_Efectivo is 100, formatted with
                ' CondicionFormatearNumeroDecimales. For any other payment form no cash field is
                ' appended.
                sql = sql & My.Resources.Recursos.Entrega_Efectivo & FormatNumber((CType(dtDataVenta.Item(My.Resources.Recursos.Importe_Facturado), Double) - EntregaTarjeta), CondicionFormatearNumeroDecimales, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) & My.Resources.Recursos.separador_campos
            Else
                sql = sql & ""
            End If
            sql = sql & My.Resources.Recursos.Devuelto_en_Efectivo & dtDataVenta.Item(My.Resources.Recursos.Devuelto_en_Efectivo) & My.Resources.Recursos.separador_campos

            ' Tipo_de_Cambio and, below, EsUnTicketRegalo are not copied but mapped to one of two
            ' constants, depending on whether the stored value equals VentaNormal.
            sql = sql & My.Resources.Recursos.Tipo_de_Cambio & IIf(dtDataVenta.Item(My.Resources.Recursos.Tipo_de_Cambio) = VentaNormal, ConstSeparadorCampos, ConstSeparadorFinColumnas) & My.Resources.Recursos.separador_campos
            sql = sql & ConstFechaEnMinusculas & fechaVenta.ToShortDateString() & My.Resources.Recursos.separador_campos
            sql = sql & My.Resources.Recursos.Total_Anterior & dtDataVenta.Item(My.Resources.Recursos.Total_Anterior) & My.Resources.Recursos.separador_campos
            sql = sql & My.Resources.Recursos.EsUnTicketRegalo & IIf(dtDataVenta.Item(My.Resources.Recursos.EsUnTicketRegalo) = VentaNormal, ConstSeparadorCampos, ConstSeparadorFinColumnas) & My.Resources.Recursos.separador_campos
            sql = sql & My.Resources.Recursos.FACTURA_USO_INTERNET & dtDataVenta.Item(My.Resources.Recursos.FACTURA_USO_INTERNET) & My.Resources.Recursos.separador_campos
            sql = sql & My.Resources.Recursos.FACTURA_EMPRESA_INTERNET & dtDataVenta.Item(My.Resources.Recursos.FACTURA_EMPRESA_INTERNET) & My.Resources.Recursos.separador_campos
            sql = sql & My.Resources.Recursos.Servicio_Metalico & My.Resources.Recursos.separador_campos
            sql = sql & My.Resources.Recursos.servicio_de_mensajeria & My.Resources.Recursos.separador_campos
            sql = sql & My.Resources.Recursos.Es_Boleta & EsBoleta & My.Resources.Recursos.separador_campos
            ' When the sale has a deposit number above si, that deposit's total date is set to
            ' today. The update is limited to rows whose Identificador matches _operatorCode and
            ' runs before the header insert.
            If dtDataVenta.Item(My.Resources.Recursos.Num_de_Deposito) > si Then
                Dim sqlUpdate As String = "UPDATE " & My.Resources.Recursos.FacturaDeposito & My.Resources.Recursos.Set & My.Resources.Recursos.FacDeposito_FECHA_TOTAL & My.Resources.Recursos.Equal & " '" & System.DateTime.Now.Date & "'" & My.Resources.Recursos.separador_campos
                bd.Update_BD_Local(My.Resources.Recursos.FacturaDeposito, sqlUpdate, _operatorCode, _isSynced, My.Resources.Recursos.Where & My.Resources.Recursos.Num_de_Deposito & My.Resources.Recursos.Equal & dtDataVenta.Item(My.Resources.Recursos.Num_de_Deposito) & " and " & My.Resources.Recursos.Identificador & My.Resources.Recursos.Equal & "'" & _operatorCode & "'")
            End If
            bd.Insert_BD_Local(My.Resources.Recursos.Factura, sql, _operatorCode, _isSynced, "")
        End If

        dtDataVenta.Close()

    End Sub

    ''' <summary>
    ''' Adds importe, which may be negative, to the client's Dinero_Depositado and writes the result
    ''' back; an unknown client code changes nothing.
    ''' </summary>
    Public Sub AumentarDinDeposito(ByVal bd As Utilidades.ConexionBD, ByVal codigoCliente As Long, ByVal importe As Double)

        Dim dtData As DataTableReader = bd.ConsultaBD_DataTableReader(My.Resources.Recursos.Select_Todo & My.Resources.Recursos.Clientes & My.Resources.Recursos.Where & My.Resources.Recursos.Num_del_Cliente & My.Resources.Recursos.Equal & CType(codigoCliente, String))
        If dtData.Read() Then
            ' A null stored balance counts as NUMERO_POR_DEFECTO_CAMPOS_NUMERICOS_ENTEROS before
            ' importe is added.
            Dim dinero As Double = IIf(IsDBNull(dtData(My.Resources.Recursos.Dinero_Depositado)), NUMERO_POR_DEFECTO_CAMPOS_NUMERICOS_ENTEROS, dtData(My.Resources.Recursos.Dinero_Depositado))
            Dim dinTotal As Double = dinero + importe
            ' The new balance is never written below DINERO_DEPOSITADO_POR_DEFECTO; for example, a
            ' balance of 20 with importe -50 gives -30, which is then raised to that floor if it
            ' lies under it.
            If dinTotal < DINERO_DEPOSITADO_POR_DEFECTO Then
                dinTotal = DINERO_DEPOSITADO_POR_DEFECTO
            End If
            Dim sqlUpdate As String = "UPDATE " & My.Resources.Recursos.Clientes & My.Resources.Recursos.Set & My.Resources.Recursos.Dinero_Depositado & My.Resources.Recursos.Equal & dinTotal & My.Resources.Recursos.separador_campos
            bd.Update_BD_Local(My.Resources.Recursos.Clientes, sqlUpdate, _operatorCode, _isSynced, My.Resources.Recursos.Where & My.Resources.Recursos.Num_del_Cliente & My.Resources.Recursos.Equal & CType(codigoCliente, String))
        End If
        dtData.Close()

    End Sub

End Class
