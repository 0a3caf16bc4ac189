Partial Public Class Venta

    ''' <summary>
    ''' Builds one SET-style statement from the sale header plus the payment arguments and hands it
    ''' to Insert_BD_Local. Nothing is written when the temporary sale has no header row.
    ''' </summary>
    Public Sub GrabarCabecera_Consumos_bono(ByVal bd As Utilidades.ConexionBD, ByVal identificador As String, ByVal numFacReal As Long, ByVal NumVentaTemporal As Long, ByVal FormaPago As String, ByVal pagaTarjeta As Double, ByVal ventayaCerrada As Boolean, ByVal AbonoVenta As Boolean, ByVal fechaCaja As Date, ByVal observaciones As String, ByVal pagoValeDescuento As Double, ByVal pagoTarjetaRegalo As Double, ByVal esBoleta As Boolean, Optional ByVal pagoValePromo As Double = 0)
        Dim SQL, sqlLocal As String

        Dim fechaActual As Date
        ' For a sale that is already closed, both branches use fechaCaja as the cash date.
        If ventayaCerrada Then
            Dim enviada As Long = 3
            If esBoleta = enviada Then
                fechaActual = fechaCaja
            Else
                fechaActual = fechaCaja
            End If
        Else
            ' For an open sale, a future cash date is kept. Today or an earlier date is replaced
            ' by the day AsignarDiaVenta assigns.
            If fechaCaja.Date > Date.Now.Date Then
                fechaActual = fechaCaja
            Else
                fechaActual = AsignarDiaVenta(bd, identificador)
            End If
        End If

        Dim dt_Datos_Ventas As DataTableReader
        dt_Datos_Ventas = bd.ConsultaBD_DataTableReader("SELECT * FROM ventas_cabecera WHERE Num_Factura_Interno='" & NumVentaTemporal & "'")

        If dt_Datos_Ventas.Read() Then
            SQL = "REPLACE INTO gestion_consumos_cabecera SET Num_Factura='" & numFacReal & "'"
            SQL = SQL & ",Num_Venta_Temporal='" & dt_Datos_Ventas("Num_Factura_Interno") & "'"
            SQL = SQL & ",id='" & dt_Datos_Ventas("id") & "'"
            SQL = SQL & ",Cliente_id='" & IIf(IsDBNull(dt_Datos_Ventas("Codigo_Cliente")), 0, dt_Datos_Ventas("Codigo_Cliente")) & "'"
            SQL = SQL & ",Mascota_id='" & IIf(IsDBNull(dt_Datos_Ventas("Codigo_Mascota")), 0, dt_Datos_Ventas("Codigo_Mascota")) & "'"
            SQL = SQL & ",Fecha_Apertura='" & dt_Datos_Ventas("Fecha") & "'"
            SQL = SQL & ",Empleado_id='" & IIf(IsDBNull(dt_Datos_Ventas("Codigo_Empleado")), 0, dt_Datos_Ventas("Codigo_Empleado")) & "'"
            ' Mesa, Comensales and pagadoCheque are always written as 0, pagado as 1 and enviada
            ' as 0, whatever the header holds.
            SQL = SQL & ",Mesa='" & 0 & "'"
            SQL = SQL & ",Comensales='" & 0 & "'"
            SQL = SQL & ",Hora_Apertura='" & Date.Now.ToShortTimeString() & "'"
            SQL = SQL & ",pagadoEfectivo='" & dt_Datos_Ventas("pagadoEfectivo") & "'"
            ' FormaPago has its quotes and backslashes doubled and is stored in
            ' pagadoTarjetaCredito.
            Dim formaPagoTexto As String = Replace(Replace(FormaPago, "'", "''"), "\", "\\")
            SQL = SQL & ",pagadoTarjetaCredito='" & formaPagoTexto & "'"
            SQL = SQL & ",pagadoGratis='" & dt_Datos_Ventas("pagadoGratis") & "'"
            SQL = SQL & ",pagadoCheque='" & 0 & "'"
            SQL = SQL & ",pagadoValeDescuento='" & pagoValeDescuento & "'"
            SQL = SQL & ",pagadoTarjetaRegalo='" & pagoTarjetaRegalo & "'"
            SQL = SQL & ",pagoValePromo='" & pagoValePromo & "'"
            SQL = SQL & ",Total='" & dt_Datos_Ventas("Total") & "'"
            ' Flag columns are normalized, so any value other than 1 is stored as 0.
            SQL = SQL & ",cerrada='" & IIf(dt_Datos_Ventas("cerrada") = 1, 1, 0) & "'"
            ' Only the date part is used, so the string holds the current culture's short date
            ' with no time.
            SQL = SQL & ",fechaCaja='" & fechaActual.Date & "'"
            SQL = SQL & ",Descuento='" & dt_Datos_Ventas("Descuento") & "'"
            SQL = SQL & ",IVA_Incluido='" & IIf(dt_Datos_Ventas("IVA_Incluido") = 1, 1, 0) & "'"
            SQL = SQL & ",Base_Imponible='" & dt_Datos_Ventas("Base_Imponible") & "'"
            SQL = SQL & ",Cuota_IVA='" & dt_Datos_Ventas("Cuota_IVA") & "'"
            SQL &= ",pagado='1'"
            SQL = SQL & ",pagadoVale='" & IIf(IsDBNull(dt_Datos_Ventas("pagadoVale")), 0, dt_Datos_Ventas("pagadoVale")) & "'"
            SQL = SQL & ",pagadoTransferencia='" & IIf(IsDBNull(dt_Datos_Ventas("pagadoTransferencia")), 0, dt_Datos_Ventas("pagadoTransferencia")) & "'"
            ' Null text becomes empty, then quotes and backslashes are doubled, as is done for
            ' Observaciones below.
            Dim referenciaTexto As String = Replace(Replace(CStr(IIf(IsDBNull(dt_Datos_Ventas("Referencia")), "", dt_Datos_Ventas("Referencia"))), "'", "''"), "\", "\\")
            SQL = SQL & ",Referencia='" & referenciaTexto & "'"
            SQL = SQL & ",PagadoTarjetaCashBack='" & IIf(IsDBNull(dt_Datos_Ventas("PagadoTarjetaCashBack")), 0, dt_Datos_Ventas("PagadoTarjetaCashBack")) & "'"
            SQL &= ",FechaCerrada=NOW()"
            SQL &= ",enviada='0'"
            observaciones = Replace(observaciones, "'", "''")
            observaciones = Replace(observaciones, "\", "\\")
            SQL = SQL & ",Observaciones='" & observaciones & "'"
            If AbonoVenta Then SQL &= ",Abono_a_mascotas_de_esta_venta='1'"
            ' The client's last visit is updated only for a non-null, positive client code. The
            ' filter also requires idempresa when _operatorCode is not empty, and this update runs
            ' before the header insert.
            If Not IsDBNull(dt_Datos_Ventas("Codigo_Cliente")) AndAlso dt_Datos_Ventas("Codigo_Cliente") > 0 Then
                sqlLocal = "Fecha_Ultima_Visita='" & Date.Now.Date & "'"
                Dim condicionLocal As String = "id=" & dt_Datos_Ventas("Codigo_Cliente")
                If _operatorCode.Length > 0 Then condicionLocal = "id=" & dt_Datos_Ventas("Codigo_Cliente") & " AND idempresa='" & _operatorCode & "'"
                bd.Update_BD_Local("clientes", sqlLocal, _operatorCode, _isSynced, condicionLocal, False, "", "", "", 0)
            End If
            bd.Insert_BD_Local("gestion_consumos_cabecera_local", SQL, _operatorCode, _isSynced, "")
        End If

        dt_Datos_Ventas.Close()
    End Sub

    ''' <summary>
    ''' Writes a running counter into id_linea for each line of the given sale, matched by
    ''' Cod_Consumo and the line id. For example, lines with ids 15, 16 and 18, read in that order,
    ''' get 1, 2 and 3. The query has no ORDER BY, so the numbering follows whatever order the rows
    ''' are returned in.
    ''' </summary>
    Private Sub NumberConsumptionRows(ByVal bd As Utilidades.ConexionBD, ByVal codigoConsumoOriginal_Aux As Long)

        Dim dt_Lineas_Ventas As DataTableReader

        Dim contador As Integer = 1
        dt_Lineas_Ventas = bd.ConsultaBD_DataTableReader("SELECT * FROM ventas_linea WHERE Num_Factura_Interno=" & codigoConsumoOriginal_Aux & "")

        While dt_Lineas_Ventas.Read()
            bd.Update_BD_Local("gestion_consumos_lineas_local", "id_linea='" & contador & "'", "", False, "Cod_Consumo='" & codigoConsumoOriginal_Aux & "' AND id=" & dt_Lineas_Ventas("id"), False, "", "", "", 0)
            contador += 1
        End While

        dt_Lineas_Ventas.Close()
    End Sub

End Class
