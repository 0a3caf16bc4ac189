' Moves a sale's temporary invoice header into the closed-invoice table and logs an incidence
' about the deletion. It also answers lookups against the closed billing table.
' AnularCabecera_Factura_Temp reads the temp header and escapes each text field with TextoSql. It
' then inserts the row and calls VentaYaCerrada to choose the incidence message. Both lookups
' query by sale number, return extra results through ByRef parameters, and close their reader
' after reading at most one row.
Imports Ticket

Partial Public Class Venta

#Region "Eliminar Venta"
    Public Sub AnularCabecera_Factura_Temp(bd As Utilidades.ConexionBD, identificador As String, NumFactura As Long, Optional codEmpleadoElimina As Long = -1)
        Dim cadena_txt_Aux As String
        Dim dia_venta As Date
        ' The sale day is computed first because it is the leading value of the inserted row.
        dia_venta = AsignarDiaVenta(bd, identificador)
        Dim dataR As DataTableReader
        ' Only the first matching header row is used; when none exists nothing is inserted or
        ' logged and the reader is just closed.
        dataR = bd.ConsultaBD_DataTableReader("select * from  " & ModuloNombresBBDD_a_Minusculas.temp_FacturaCabecera & " where numFactura = " & NumFactura)
        If (dataR.Read()) Then

            ''USAREMOS SIEMPRE FACTURA_CERRADA, tanto para factura sin  boleta, como para factura con boleta   SIEMPRE

            cadena_txt_Aux = "'" & TextoSql(dia_venta) & "'," &
            dataR("numFactura") & ",'" & TextoSql(dataR("nombre")) & "'" & ",'" & TextoSql(dataR("apellidos")) & "'" & "," &
            "'" &
            TextoSql(dataR("telefono")) & "'" & "," &
            "'" & TextoSql(dataR("email")) & "'" & "," &
            "'" & TextoSql(dataR("fecha")) & " " & System.DateTime.Now.ToLongTimeString() & "'" & "," &
            dataR("formaPago") & "," &
            "'" &
            TextoSql(dataR("fechacobrotrabajo")) & "'" &
            "," &
            "'" & TextoSql(dataR("observaciones")) & "'" & "," &
            "'" & TextoSql(dataR("idioma")) & "'" & "," &
            "'" &
            TextoSql(dataR("NombreRazon")) & "'" & "," &
            "'" & TextoSql(dataR("Dni_cif")) & "'" & "," &
            "'" &
            TextoSql(dataR("Domicilio")) & "'" & "," &
            "'" & TextoSql(dataR("Poblacion")) & "'" & "," &
            "'" & TextoSql(dataR("codigoPostal")) & "'" & "," &
            "'" & TextoSql(dataR("provincia")) & "'" & "," &
            "'" & TextoSql(dataR("pais")) & "'" & "," &
            "'" &
            TextoSql(dataR("fechaCobro")) & "'" & "," &
            IIf(dataR("numSerieLibrador") = EnumNumSerieLibrador_factMascotas.Cliente,
            EnumNumSerieLibrador_factMascotas.Cliente,
            EnumNumSerieLibrador_factMascotas.Empresa) & "," &
            dataR("codEmpleado") & "," &
            "'" & TextoSql(dataR("FechaHoraInserHist")) & "'" & "," &
            "'" & TextoSql(dataR("fechaModFact")) & "'" & "," &
            CInt(dataR("EsFacturaRectificativa"))
            ' The fecha value joins the stored date text with the current time. numSerieLibrador
            ' is kept as Cliente only when it already equals Cliente; any other value becomes
            ' Empresa.
            bd.Insert_BD_Local("DMClinico.dbo.Factura_Cerrada", cadena_txt_Aux, "", True)

            Dim numFact_Cerrada_ As Long = EnumNumFactCerrada_Nula
            ' With esBoleta False only a closed record without a boleta matches. On a hit
            ' numFact_Cerrada_ receives its closed invoice number for the message; otherwise it
            ' keeps EnumNumFactCerrada_Nula.
            If (VentaYaCerrada(bd, NumFactura, numFact_Cerrada_, False)) Then
                bd.GenerarIncidencia("EliminarVenta", "SE HA ELIMINADO UNA VENTA DESDE LA CLASE venta, función AnularCabecera_Factura_Temp. " &
                                 "codEmpleado que la elimina " & codEmpleadoElimina, "", "",
                             Reagendar_Sin_Cita.Gen_Incidencia_DEBUG, codEmpleadoElimina,
                             "Eliminamos una incidencia pues la esta factura ya la " & Chr(13) & "hemos cerrado en la fact. " & numFact_Cerrada_ & " con boleta, " &
                             "por tanto NO debe estar " & Chr(13) & "en FACTURA_CERRADA_SIN_BOLETA" & ". Y la eliminamos de esta tabla dadas las fecha_" &
                             dataR("fechapago"))
            Else
                ' Same incidence, but with empty detail text, since there is no closed invoice
                ' number to report.
                bd.GenerarIncidencia("EliminarVenta", "SE HA ELIMINADO UNA VENTA DESDE LA CLASE venta, función AnularCabecera_Factura_Temp. " &
                                 "codEmpleado que la elimina " & codEmpleadoElimina, "", "",
                             Reagendar_Sin_Cita.Gen_Incidencia_DEBUG, codEmpleadoElimina,
                             "")
            End If
        End If

        dataR.Close()

    End Sub

    ''' <summary>
    ''' Nothing or DBNull gives an empty string. Anything else goes through CStr with each single
    ''' quote doubled, so O'Neil becomes O''Neil. Dates are formatted by CStr in the current
    ''' culture.
    ''' </summary>
    Private Shared Function TextoSql(valor As Object) As String
        If (valor Is Nothing OrElse IsDBNull(valor)) Then
            Return ""
        End If
        Return CStr(valor).Replace("'", "''")
    End Function

    '''<resumen>
    ''' numFacturayaCerrada  => Si la venta ya está cerrada, nos devuelve el numero de la factura cerrada
    '''                         ya que se nos puede dar el caso de, que si es una Factura_Cerrada_con_Boleta, e intentamos cerrarla
    '''                         con esa misma boleta Hecha, que estamos duplicando esa boleta, al estar la venta ya cerrada.
    '''</resumen>
    Public Function VentaYaCerrada(bd As Utilidades.ConexionBD, numVenta As Long, ByRef numFacturayaCerrada As Long,
                                   Optional esBoleta As Boolean = False) As Boolean
        Dim resul As Boolean = False
        Dim cadSQL As String

        cadSQL = "select * from " & ModuloNombresBBDD_a_Minusculas.DMClinico_Facturacion_Cerrada & " where numFactura = " & numVenta
        ' Concatenating a Boolean writes True or False into the SQL text.
        cadSQL = cadSQL & " and EsBoleta = " & esBoleta

        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(cadSQL)
        If (reader.Read()) Then
            ' This is set only when a row matches; on no match the caller's value is left as
            ' passed.
            numFacturayaCerrada = reader.Item("numFacturaCerrada")
            resul = True
        End If
        reader.Close()

        Return resul
    End Function
    ''' <summary>
    ''' Looks up the closed record matching both the sale and its closed invoice number, returning
    ''' its cobro date and passing its payment form back through formapago.
    ''' </summary>
    Public Function obtenerFechaVentaYaCerrada_ConFormaPago(bd As Utilidades.ConexionBD, numVenta As Long,
                                            numFacturayaCerrada As Long, ByRef formapago As Long) As Date
        ' Today's date at midnight is returned when no row matches or fechaCobro is null.
        Dim resultado_ As Date = Date.Now.Date
        Dim cadsql As String
        cadsql = "select * from " & ModuloNombresBBDD_a_Minusculas.DMClinico_Facturacion_Cerrada &
                        " where numFactura=" & numVenta & " and numFacturaCerrada=" & numFacturayaCerrada
        Dim dataR As DataTableReader = bd.ConsultaBD_DataTableReader(cadsql)
        If (dataR.Read()) Then
            If (IsDBNull(dataR.Item("fechaCobro")) = False) Then
                resultado_ = dataR.Item("fechaCobro")
            End If
            ' A null formaPago becomes Efectivo; when no row matches, formapago keeps the caller's
            ' value.
            formapago = IIf(IsDBNull(dataR.Item("formaPago")), EnumFormaPago.Efectivo, dataR.Item("formaPago"))
        End If
        dataR.Close()
        Return resultado_
    End Function
#End Region

End Class
