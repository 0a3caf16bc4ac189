' Closes a pending sale by turning its temporary ticket row in t_Tickets into a sales document
' header, plus payment-form rows when the sale is paid by voucher. The document date is worked out
' first, then the ticket row is read and a quoted value list is built from it, with stored
' defaults for null columns. Side writes follow in a fixed order: payment-form rows, an optional
' dated update, the header insert, then incidence records for back-dated documents and for edits
' to already closed sales. If the ticket number has no row, nothing is written at all.
Imports Utilidades
Imports System.Math
Imports App

Partial Public Class Venta
    'insertar cabecera de la venta y las formas de pago, solo cuando se cierra la venta
    Public Sub GrabarCabecera_Factura(ByVal bd As ConexionBD, ByVal identificador As String, ByVal numFacReal As Long, ByVal NumVentaTemporal As Long, ByVal FormaPago As String, ByVal pagaTarjeta As Double, ByVal ventayaCerrada As Boolean, ByVal AbonoVenta As Boolean, ByVal fechaCaja As Date, ByVal observaciones As String, ByVal pagoValeDescuento As Double, ByVal pagoTarjetaRegalo As Double, ByVal esBoleta As Boolean, Optional ByVal pagoValePromo As Double = 0, Optional ByVal importeBonoDenda As Double = 0)

        Dim insertSql As String
        Dim fechaFactura As Date

        ' An already closed sale keeps fechaCaja as its document date, whatever the document type.
        If ventayaCerrada = True Then
            If esBoleta = EtipoDocumento.Boleta Then
                fechaFactura = fechaCaja
            Else
                fechaFactura = fechaCaja
            End If
        Else
            ' For an open sale, a box date other than today is kept; only a box date of today goes
            ' through AsignarDiaVenta for this identificador.
            If fechaCaja.Date <> Date.Now.Date Then
                fechaFactura = fechaCaja
            Else
                fechaFactura = AsignarDiaVenta(bd, identificador)
            End If
        End If


        '--------------------------------- INSERT CABECERA
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT * FROM t_Tickets WHERE Numero =" & NumVentaTemporal)
        If dr.Read Then
            ' The value list begins with NumeroTextoBoleta and numFacReal, and every later value
            ' is appended in this fixed order, each wrapped in single quotes.
            insertSql = NumeroTextoBoleta & numFacReal & "'" 'Numero
            insertSql = insertSql & ",'" & dr(StringTable.GetString(64050)) & "'"
            insertSql = insertSql & ",'" & dr(StringTable.GetString(32647)) & "'"
            ' Columns that may be null are replaced by stored default numbers so that no value is
            ' left empty.
            insertSql = insertSql & ",'" & IIf(IsDBNull(dr(StringTable.GetString(110176))), EmbeddedData.ReadInt32(53964), dr(StringTable.GetString(110176))) & "'"
            insertSql = insertSql & ",'" & IIf(IsDBNull(dr(StringTable.GetString(110208))), EmbeddedData.ReadInt32(53968), dr(StringTable.GetString(110208))) & "'"
            insertSql = insertSql & ",'" & dr("Trabajador") & "'" 'CodigoTrabajador
            insertSql = insertSql & ",'" & IIf(IsDBNull(dr(StringTable.GetString(110271))), EmbeddedData.ReadInt32(53972), dr(StringTable.GetString(110271))) & "'"
            insertSql = insertSql & ",'" & dr("Total") & "'" 'ImporteTotal
            insertSql = insertSql & ",'" & IIf(IsDBNull(dr(StringTable.GetString(958))), EmbeddedData.ReadInt32(53976), dr(StringTable.GetString(958))) & "'"
            insertSql = insertSql & ",'" & Date.Now.ToShortTimeString & "'" 'Hora
            insertSql = insertSql & ",'" & dr("Terminal") & "'" 'Caja
            insertSql = insertSql & ",'" & FormaPago & "'" 'FormaPago
            insertSql = insertSql & ",'" & dr(StringTable.GetString(27660)) & "'"
            insertSql = insertSql & ",'" & dr(StringTable.GetString(1754)) & "'"

            'Guardar el pago con vale descuento y pago con tarjeta regalo en la tabla de formas de pago si tiene
            Dim insertFormaPago As String

            ' FormaPago must hold numeric text, because it is converted with CDbl before the
            ' comparison with the voucher form.
            If CDbl(FormaPago) = EtipoFormaPago.Vale Then 'solo se guarda en efectivo el importe sin la cantidad del vale usado 
                ' The voucher and gift card amounts are taken off the ticket total before the card
                ' part is subtracted below.
                Dim pagoSinPagoVale As Double = CDbl(dr("Total")) - pagoValeDescuento - pagoTarjetaRegalo

                insertFormaPago = "INSERT INTO t_DocumentosVentaFormasPago (Tipodocumento, Serie, Numero)"
                insertFormaPago = insertFormaPago & " VALUES ('1','" & numFacReal & "'"
                ' The first payment row, of type 1, holds the rest after the card part: with a
                ' total of 100, voucher 20, gift card 10 and card 30, it stores 40, rounded to
                ' AppGlobals.DecimalPlaces.
                insertFormaPago = insertFormaPago & ",'" & FormatNumber(pagoSinPagoVale - pagaTarjeta, AppGlobals.DecimalPlaces, , , False) & "')"

                bd.Insert_BD_Local("t_DocumentosVentaFormasPago", insertFormaPago, AppGlobals.CurrentUser, AppGlobals.InsertFlag, "")

                'guardar la forma de pago con tarjeta normal
                insertFormaPago = "INSERT INTO t_DocumentosVentaFormasPago (Tipodocumento, Serie, Numero)"
                ' The second payment row, of type 2, stores pagaTarjeta unchanged, 30 in the
                ' example above.
                insertFormaPago = insertFormaPago & " VALUES ('2','" & numFacReal & "'"
                insertFormaPago = insertFormaPago & ",'" & pagaTarjeta & "')"

                bd.Insert_BD_Local("t_DocumentosVentaFormasPago", insertFormaPago, AppGlobals.CurrentUser, AppGlobals.InsertFlag, "")
            End If


            insertSql = insertSql & ",'" & pagoValeDescuento & "'" 'pagoValeDescuento 
            insertSql = insertSql & ",'" & pagoTarjetaRegalo & "'" 'pagoTarjetaRegalo lo que se pasa
            insertSql = insertSql & ",'" & pagoValePromo & "'" 'pagoValePromo lo que se pasa
            insertSql = insertSql & ",'" & importeBonoDenda & "'" 'importeBonoDenda lo que se pasa
            insertSql = insertSql & ",'" & dr(StringTable.GetString(1315)) & "'"
            ' Aplazado is written as cActivado only when the ticket already holds cActivado; any
            ' other value becomes cDesactivado.
            insertSql = insertSql & ",'" & IIf(dr("Aplazado") = cActivado, cActivado, cDesactivado) & "'" 'Aplazado
            ' Only the date part of fechaFactura is written, so the time chosen earlier is
            ' dropped.
            insertSql = insertSql & ",'" & fechaFactura.Date & "'"
            insertSql = insertSql & ",'" & dr("MovimientoCaja") & "'"
            insertSql = insertSql & ",'" & IIf(dr("CodigoAplazado") = EmbeddedData.ReadInt32(54016), EmbeddedData.ReadInt32(54024), EmbeddedData.ReadInt32(54028)) & "'"
            insertSql = insertSql & ",'" & dr("FechaAplazado") & "'"
            insertSql = insertSql & ",'" & dr("Documento") & "'"
            insertSql = insertSql & ", null"  'MovimientoSalon
            insertSql = insertSql & ",'" & IIf(IsDBNull(dr("Proveedor")), EmbeddedData.ReadInt32(54032), dr("Proveedor")) & "'" 'Proveedor
            insertSql = insertSql & ",'" & IIf(IsDBNull(dr("DNombreCliente")), EmbeddedData.ReadInt32(54036), dr("DNombreCliente")) & "'" 'Nombre Cliente cabecera
            insertSql = insertSql & ",'" & IIf(IsDBNull(dr("DCentroGestor")), "", dr("DCentroGestor")) & "'" 'centro gestor
            insertSql = insertSql & ",'" & IIf(IsDBNull(dr("Seccion")), EmbeddedData.ReadInt32(54040), dr("Seccion")) & "'" 'seccion
            insertSql = insertSql & ", null"  'CodigoDependienta
            insertSql = insertSql & ", 0"  'EsParaTI

            ' The observations pass through two text replacements before being quoted into the
            ' value list.
            observaciones = Replace(observaciones, StringTable.GetString(5495), StringTable.GetString(123040), EmbeddedData.ReadInt32(54044), EmbeddedData.ReadInt32(54048), CType(EmbeddedData.ReadInt32(54052), CompareMethod))
            observaciones = Replace(observaciones, StringTable.GetString(96749), StringTable.GetString(96746), EmbeddedData.ReadInt32(54056), EmbeddedData.ReadInt32(54060), CType(EmbeddedData.ReadInt32(54064), CompareMethod))
            insertSql = insertSql & ",'" & observaciones & "'" 'observaciones

            ' Abono sales get one extra fragment appended after the observations.
            If AbonoVenta Then insertSql = insertSql & StringTable.GetString(123045)

            ' When this ticket column is above a stored threshold, a related record is updated
            ' with today's date; the condition is built from that same column.
            If dr(StringTable.GetString(4480)) > EmbeddedData.ReadInt32(54068) Then
                Dim updateSql As String = StringTable.GetString(123092) & Date.Now.Date & "'"
                Dim condicion As String = StringTable.GetString(6705) & dr(StringTable.GetString(4480))
                ' When _operatorCode is longer than a stored length, the update condition is also
                ' restricted by the operator code.
                If _operatorCode.Length > EmbeddedData.ReadInt32(54076) Then condicion = StringTable.GetString(6705) & dr(StringTable.GetString(4480)) & StringTable.GetString(123119) & _operatorCode & StringTable.GetString(5495)
                bd.Update_BD_Local(StringTable.GetString(11633), updateSql, _operatorCode, _isSynced, condicion, CBool(EmbeddedData.ReadInt32(54080)), "", "", "", EmbeddedData.ReadInt32(54084))
            End If

            'insertar cabecera con las formas de pago
            If esBoleta = EtipoDocumento.Boleta Then
                ' The header is written only after the payment-form rows, so those rows are stored
                ' first.
                bd.Insert_BD_Local(NombreTabla_DocumentosVentaCabecera, insertSql, _operatorCode, _isSynced, "")
            Else
                bd.Insert_BD_Local(NombreTabla_DocumentosVentaCabecera, insertSql, _operatorCode, _isSynced, "")
            End If

            ' A document whose date is not today produces an incidence carrying the terminal,
            ' worker, document number and the date used.
            If fechaFactura.Date <> Date.Now.Date Then
                If esBoleta = EtipoDocumento.Boleta Then
                    bd.GenerarIncidencia(NombreTabla_DocumentosVentaDetalle, NumeroTextoBoleta & numFacReal, "", "", cIncidenciaEnviarIdPeriferico, CLng(dr("Terminal")), dr("Trabajador") & cCoincidencia & numFacReal & cIncidenciaDia & fechaFactura.ToShortDateString & cIncidenciaImprimir)
                Else
                    bd.GenerarIncidencia(NombreTabla_DocumentosVentaDetalle, NumeroTextoBoleta & numFacReal, "", "", cIncidenciaEnviarIdPeriferico, CLng(dr("Terminal")), dr("Trabajador") & cCoincidencia & numFacReal & cIncidenciaDia & fechaFactura.ToShortDateString & cIncidenciaImprimir)
                End If
            End If

            ' Editing an already closed sale records a modification incidence with the ticket
            ' total, AppGlobals.DiscountRate, the terminal and the worker.
            If ventayaCerrada = True Then 'si se modifica una venta ya cerrada
                If esBoleta = EtipoDocumento.Boleta Then
                    bd.GuardarIncidenciaModificacionEliminacion(NombreTabla_DocumentosVentaDetalle, numFacReal, AppGlobals.DiscountRate, dr("Total"), cModificacionVenta, CLng(dr("Terminal")), dr("Trabajador"))
                Else
                    bd.GuardarIncidenciaModificacionEliminacion(NombreTabla_DocumentosVentaDetalle, numFacReal, AppGlobals.DiscountRate, dr("Total"), cModificacionVenta, CLng(dr("Terminal")), dr("Trabajador"))
                End If
            End If
        End If
        ' The reader is closed whether or not the ticket row was found.
        dr.Close()
    End Sub


End Class
