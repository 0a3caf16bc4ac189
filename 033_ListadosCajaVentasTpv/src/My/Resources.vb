' The strings of the missing Resources.resx that Listados_Caja.ImportesCaja.vb reads (SQL fragments and separators of the
' closing ticket): the opening cash, withdrawals, expenses and sales by payment method of the period.
Namespace My.Resources
    Friend Module Resources
        Friend ReadOnly Property CJcaja As String = "#"
        ''' <summary>
        ''' A CR+LF pair, used as the line separator of the ticket text.
        ''' </summary>
        Friend ReadOnly Property Formatos_barra As String = ControlChars.CrLf
        Friend ReadOnly Property Formatos_comillast_Sql As String = "#"
        Friend ReadOnly Property Formatos_media_Sql As String = "'"
        ''' <summary>
        ''' The text ends on an open #, so a date, Listado_Caja_gastos_And, a second date and a
        ''' closing # must follow to form BETWEEN #d1# AND #d2#. DateValue drops the time, so the
        ''' whole end day is included.
        ''' </summary>
        Friend ReadOnly Property Listado_Caja_Gastos As String = "SELECT Sum(f.importe) AS importe FROM gastos f WHERE DateValue(f.fecha) BETWEEN #"
        Friend ReadOnly Property Listado_Caja_Inicial As String = "SELECT f.importe AS Cantidad FROM caja_inicial f WHERE DateValue(f.fecha) = #"
        Friend ReadOnly Property Listado_Caja_Retiradas As String = "SELECT Sum(f.IMPORTE) AS importe FROM MOVIMIENTO_CAJA f WHERE f.ENTRADA_CAJA = False AND DateValue(f.FECHA_MOV_CAJA) = #"
        ''' <summary>
        ''' Ends on an open single quote, so tienda is compared as text and needs a closing quote
        ''' such as Formatos_media_Sql.
        ''' </summary>
        Friend ReadOnly Property Listado_Caja_Selecciontienda As String = " AND f.tienda = '"
        ''' <summary>
        ''' pago fills both codformapago and codmoneda. SUMA IMPORTE is total minus impuesto, and
        ''' the last two columns are constant 0. Ventas_Listadovalores must be appended after the
        ''' dates because of the Sum columns.
        ''' </summary>
        Friend ReadOnly Property Listado_Caja_Ventas_Totales As String = "SELECT f.pago AS codformapago, f.pago AS codmoneda, Sum(f.total) AS importepagado, Sum(f.total - f.impuesto) AS [SUMA IMPORTE], 0 AS cmartivadevolver, 0 AS importeentregado FROM cabecera_factura f WHERE DateValue(f.fechaventa) BETWEEN #"
        Friend ReadOnly Property Listado_Caja_gastos_And As String = "# AND #"
        ''' <summary>
        ''' No quote follows, so the employee value is compared as a number. The interior variant
        ''' closes a quoted value and opens the store one.
        ''' </summary>
        Friend ReadOnly Property Listado_Caja_ventas_dependienta As String = " AND f.empleado = "
        Friend ReadOnly Property Listado_Caja_ventas_dependienta_interior As String = "' AND f.tienda = '"
        Friend ReadOnly Property Listado_Caja_ventas_terminal As String = " AND f.terminal = '"
        Friend ReadOnly Property Listado_Caja_ventas_totales_And As String = "# AND #"
        ''' <summary>
        ''' Uses no alias f, so the f.-prefixed fragments cannot be appended to it.
        ''' </summary>
        Friend ReadOnly Property Ventas_Listadovale1 As String = "SELECT cliente AS codigoCliente, pagoValeDescuento AS Cantidad FROM cabecera_factura WHERE pagoValeDescuento > 0 AND pago = "
        Friend ReadOnly Property Ventas_Listadovalores As String = " GROUP BY f.pago"
        Friend ReadOnly Property Ventas__Agrupar_Facturas__Num_ToString As String = "Facturas"
        Friend ReadOnly Property Ventas__Agrupar_Facturas__ToString As String = "Ventas"
        Friend ReadOnly Property Ventas__Devuelto_Listado As String = "Devuelto"
    End Module
End Namespace
