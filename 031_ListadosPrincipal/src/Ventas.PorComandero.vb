' Builds the rows of a sales summary per handheld device into the report table informes, and
' starts a cash-close report the same way. Each launcher overload copies its parameters onto a
' fresh Ventas, runs that instance's worker method on a background thread, and keeps the UI
' responsive with a wait form until the thread finishes. The summary worker first clears informes.
' It then turns invoice headers and receipt headers in the date range into one row per sale, but
' only for sales whose device resolves to a name. All rows are saved in one adapter update.
' Afterwards, UPDATE statements without a WHERE clause stamp expenses, company data, the range and
' captions onto every saved row, so they must run after the save.
Imports System.IO.Compression
Imports System.Threading
Imports Diseno_Ticket

Partial Public Class Ventas
#Region "Variables para el informe"

#End Region

#Region "FUNCION OBTENER NUMERO DISPOSITIVO PARA LOS INFORMES PARA PEQUEÑO"
    ''' <summary>
    ''' Funcion para obtener el numero de dispositivo movil a través de la identificador
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ObtenerNumDispositivo(id As String) As String
        ' Empty is returned when no device matches or its NomDispositivo is null. Callers test for
        ' an empty result to skip the sale.
        ObtenerNumDispositivo = ""
        ' Single quotes in the id are doubled so the value stays inside the SQL literal.
        Dim consulta As String = "select * from DispositivosMoviles where identificador='" & Replace(id, "'", "''") & "'"
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        ' Only the first matching row is used.
        If dt.Read Then
            ObtenerNumDispositivo = IIf(IsDBNull(dt.Item("NomDispositivo")), "", dt.Item("NomDispositivo"))
        End If
        ' The reader is closed here because this function runs once per sale while the caller's
        ' own reader is still open.
        dt.Close()
    End Function
#End Region
#Region "funciones para el informe de Resumen total de ventas por Comandero"


    ''' <summary>
    ''' The date range is handed to a separate Ventas, built from this instance's connections and
    ''' settings, and its parameterless overload does the work on another thread. The worker reads
    ''' that instance's desde and hasta fields, not these parameters.
    ''' </summary>
    Sub crearInformeResumenVentasTotalesPorComandero(_desde As Date, _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, col, tamEspera, idiomaTrad, tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel
        ' AddressOf selects the parameterless overload, since a thread start delegate here takes
        ' no arguments.
        mThreadCarga = New Thread(AddressOf mCargarDatos.crearInformeResumenVentasTotalesPorComandero)
        mThreadCarga.Start()

        'para grabar los datos montamos la pantalla con un thread, así que antes que nada la ejeccutamos

        Dim mensaje As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        mensaje.Show()
        Dim activo As Boolean = True
        ' The loop polls the thread and calls DoEvents so the wait form paints and the window
        ' stays responsive. When the thread is found dead, the form is closed in that same pass
        ' and the loop ends, so Cerrar runs exactly once.
        Do
            activo = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()
            If activo = False Then

                mensaje.Cerrar()

            End If
        Loop While activo = True
    End Sub

    ''' <summary>
    ''' The worker runs on the background thread started by the overload above, using the desde,
    ''' hasta and formatoFecha of its own instance.
    ''' </summary>
    Sub crearInformeResumenVentasTotalesPorComandero()
        Dim dt As DataTableReader
        Dim consulta As String
        Dim reg As Integer
        Dim gastos As Double = 0
        Dim numEmp As Integer = 0
        ' All earlier rows are removed so the report holds only this run's data. Because of this,
        ' the Fill below loads an empty table that still carries the column schema.
        bdInformes.GrabacionBD("Delete from informes")
        Dim tabla As New DataTable
        ' The command builder derives the INSERT that da.Update uses to push the new rows. Passing
        ' True to GetInsertCommand makes the parameter names follow the column names.
        Dim da As New OleDb.OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb As New OleDb.OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(tabla)

        'recogemos los gastos existentes en ese periodo
        consulta = "Select sum(importe) as valor " &
                   "from gastos " &
                   "where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        ' This sums the expense amounts dated inside the range, both ends included. With no rows
        ' the SUM is null, and gastos stays 0.
        dt = bd.ConsultaBD_DataTableReader(consulta)
        If dt.Read Then
            gastos = IIf(IsDBNull(dt.Item("valor")), 0, dt.Item("valor"))
        End If
        dt.Close()

        '**********************
        'primero ralizamos la consulta a las ventas de los Comanderos tipo factura
        consulta = "Select dispositivo, recargo as rec, total as prec, impuesto as imp, impuestoincluido, codigo_camarero as codcamarero, camarero as nombrecamarero, numero,nummesa,fecha,zona_venta,pago,hora,hora_inicio, efectivo, tarjeta,descuento,fechaventa,MODOVENTA,mesa " &
                    "FROM cabecera_factura LEFT JOIN mesas ON cabecera_factura.Mesa = mesas.codigo  " &
                    "WHERE cabecera_factura.fechaventa  between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# " &
                    "AND cabecera_factura.Borrar=0 ORDER BY NUMERO"
        ' Invoice headers not marked deleted (Borrar=0) are read, with a left join to mesas that
        ' supplies nummesa. The rows are ordered by number, and each kept header becomes one
        ' report row.
        dt = bd.ConsultaBD_DataTableReader(consulta)
        reg = 0
        Do While dt.Read
            ' A sale is skipped when it has no device, or when the device id has no named entry in
            ' DispositivosMoviles.
            Dim dispoV As String = IIf(IsDBNull(dt.Item("dispositivo")), "", dt.Item("dispositivo"))
            If dispoV.Length > 0 Then
                Dim nombreD As String = ObtenerNumDispositivo(dispoV)
                If nombreD.Length > 0 Then
                    Dim fila As DataRow

                    fila = tabla.NewRow

                    ' Texto3 holds the document type: F for invoices, and B or T for receipts in
                    ' the loop further down.
                    fila.Item("Texto3") = "F"

                    If IsDBNull(dt.Item("IMP")) Then
                        fila.Item("Numerico1") = 0
                    Else
                        fila.Item("Numerico1") = dt.Item("IMP")
                    End If
                    ' numerico10 holds the sale number, texto21 the device label and numerico18
                    ' the waiter code.
                    fila.Item("numerico10") = dt.Item("Numero")
                    fila.Item("texto21") = "Dispositivo " & nombreD
                    fila.Item("numerico18") = dt.Item("codCamarero")
                    ' texto11 is the location label. When the left join finds no table, the
                    ' customer phone from ObtenerTlfCli is used, and "Barra" is used if that is
                    ' empty as well.
                    fila.Item("texto11") = dt.Item("nummesa")
                    If IsDBNull(fila.Item("texto11")) Then
                        fila.Item("texto11") = ObtenerTlfCli(bd, dt.Item("Numero"))
                        If fila.Item("texto11") = "" Or IsDBNull(fila.Item("texto11")) Then
                            fila.Item("texto11") = "Barra"
                        End If
                    End If
                    ' The zone overrides apply in this order: zone 0 sets the label to CobroP,
                    ' texto20 gets the zone name, and zone 999 relabels to FAST with texto20 taken
                    ' from modoventa 0 to 3. For example, zone 999 with modoventa 1 gives FAST and
                    ' Llevar. Any other modoventa in zone 999 keeps the zone name.
                    If dt.Item("Zona_Venta") = 0 Then
                        fila.Item("texto11") = "CobroP"
                    End If
                    fila.Item("texto20") = obtenerNombreZona(bd, dt.Item("Zona_Venta"))
                    If dt.Item("Zona_Venta") = 999 Then
                        fila.Item("texto11") = "FAST"
                        Select Case dt.Item("modoventa")
                            Case 0 : fila.Item("texto20") = "Local"
                            Case 1 : fila.Item("texto20") = "Llevar"
                            Case 2 : fila.Item("texto20") = "T.Rec"
                            Case 3 : fila.Item("texto20") = "T.Domi"
                        End Select
                    Else
                        ' Outside zone 999, only modoventa 3 replaces the zone name, with T.Domi.
                        ' A null modoventa leaves the name as it is.
                        If IsDBNull(dt.Item("modoventa")) = True Then

                        Else
                            If dt.Item("modoventa") = 3 Then
                                fila.Item("texto20") = "T.Domi"

                            End If
                        End If

                    End If

                    ' Zones 101 and 102 run last, so they clear the label and set Entrada or
                    ' Ropero whatever was assigned above.
                    If dt.Item("Zona_Venta") = 101 Then
                        fila.Item("texto11") = ""
                        fila.Item("texto20") = "Entrada"
                    End If
                    If dt.Item("Zona_Venta") = 102 Then
                        fila.Item("texto11") = ""
                        fila.Item("texto20") = "Ropero"
                    End If

                    ' FECHA3 holds the closing time and fecha4 the opening time, matching the Hora
                    ' Cierre and Hora Ap. captions.
                    fila.Item("FECHA3") = dt.Item("hora")
                    Dim dtoMC As Double = 0
                    ' Numerico4 is the discount. A null header discount gives 0. Otherwise a
                    ' positive header discount is added to the per-sale amount from
                    ' obtenerDescuentoXNumero; if it is not positive, only that amount is used.
                    ' For example, 2 plus 1.5 gives 3.5, and 0 with 1.5 gives 1.5.
                    If IsDBNull(dt.Item("descuento")) Then
                        fila.Item("Numerico4") = 0
                    Else
                        dtoMC = obtenerDescuentoXNumero(bd, dt.Item("Numero"))

                        If dt.Item("descuento") > 0 Then
                            fila.Item("Numerico4") = dt.Item("descuento") + dtoMC
                        Else
                            fila.Item("Numerico4") = dtoMC
                        End If


                    End If

                    fila.Item("fecha4") = dt.Item("Hora_Inicio")
                    fila.Item("Texto5") = Format(dt.Item("fechaVenta"), "dd/MM/yyyy")


                    ' Numerico2 is the net amount and numerico9 the gross total. With tax
                    ' excluded: prec 100, descuento 10, rec 5 and imp 21 give 95 and 116. With tax
                    ' included: prec 121 and the same other values also give 95 and 116.
                    If dt.Item("impuestoIncluido") = False Then
                        fila.Item("Numerico2") = dt.Item("prec") - dt.Item("descuento") + dt.Item("rec")
                        fila.Item("Numerico3") = dt.Item("rec")
                        fila.Item("numerico9") = dt.Item("prec") - dt.Item("descuento") + dt.Item("rec") + fila.Item("Numerico1")

                    Else
                        fila.Item("Numerico2") = dt.Item("prec") - fila.Item("Numerico1") - dt.Item("descuento") + dt.Item("rec")
                        fila.Item("Numerico3") = dt.Item("rec")
                        fila.Item("numerico9") = dt.Item("prec") - dt.Item("descuento") + dt.Item("rec")

                    End If
                    If dt.Item("fecha") <> dt.Item("fechaVenta") Then

                    End If

                    Dim formapago As String
                    ' The payment code is turned into its display name, which feeds the caption
                    ' "Totalizado por Forma de Pago".
                    formapago = obtenerNomFormaPagoXCodigo(bd, dt.Item("pago"))

                    fila.Item("Texto4") = formapago

                    ' The row exists only in memory until da.Update runs after both loops.
                    tabla.Rows.Add(fila)

                    '************************************************************
                End If
            End If

        Loop
        dt.Close()

        '************************
        'después realizamos la consulta a las ventas de los Comanderos tipo boleta
        consulta = "Select dispositivo, recargo as rec, total as prec, impuesto as imp, impuestoincluido, codigo_camarero as codcamarero, camarero as nombrecamarero, numero,nummesa,fecha,zona_venta,pago,hora,hora_inicio, efectivo, tarjeta,descuento,fechaventa,MODOVENTA,mesa " &
                    "FROM cabecera_boleta LEFT JOIN mesas ON cabecera_boleta.Mesa = mesas.codigo  " &
                    "WHERE cabecera_boleta.fechaventa  between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# " &
                    "AND cabecera_boleta.Borrar=0 ORDER BY NUMERO"
        ' Receipt headers are read with the same columns and filters as the invoice query. The row
        ' mapping below repeats the invoice loop, so a change to one loop must be copied to the
        ' other.
        dt = bd.ConsultaBD_DataTableReader(consulta)
        reg = 0
        Do While dt.Read
            Dim dispoV As String = IIf(IsDBNull(dt.Item("dispositivo")), "", dt.Item("dispositivo"))
            If dispoV.Length > 0 Then
                Dim nombreD As String = ObtenerNumDispositivo(dispoV)
                If nombreD.Length > 0 Then

                    Dim fila As DataRow

                    fila = tabla.NewRow

                    ' ChilePeru chooses the letter B for receipts; otherwise T is used.
                    If ChilePeru Then
                        fila.Item("Texto3") = "B"
                    Else
                        fila.Item("Texto3") = "T"
                    End If

                    If IsDBNull(dt.Item("IMP")) Then
                        fila.Item("Numerico1") = 0
                    Else
                        fila.Item("Numerico1") = dt.Item("IMP")
                    End If
                    fila.Item("numerico10") = dt.Item("Numero")
                    fila.Item("texto21") = "Dispositivo " & nombreD
                    fila.Item("numerico18") = dt.Item("codCamarero")
                    fila.Item("texto11") = dt.Item("nummesa")
                    If IsDBNull(fila.Item("texto11")) Then
                        fila.Item("texto11") = ObtenerTlfCli(bd, dt.Item("Numero"))
                        If fila.Item("texto11") = "" Or IsDBNull(fila.Item("texto11")) Then
                            fila.Item("texto11") = "Barra"
                        End If
                    End If
                    If dt.Item("Zona_Venta") = 0 Then
                        fila.Item("texto11") = "CobroP"
                    End If
                    fila.Item("texto20") = obtenerNombreZona(bd, dt.Item("Zona_Venta"))
                    If dt.Item("Zona_Venta") = 999 Then
                        fila.Item("texto11") = "FAST"
                        Select Case dt.Item("modoventa")
                            Case 0 : fila.Item("texto20") = "Local"
                            Case 1 : fila.Item("texto20") = "Llevar"
                            Case 2 : fila.Item("texto20") = "T.Rec"
                            Case 3 : fila.Item("texto20") = "T.Domi"
                        End Select
                    Else
                        If IsDBNull(dt.Item("modoventa")) = True Then

                        Else
                            If dt.Item("modoventa") = 3 Then
                                fila.Item("texto20") = "T.Domi"

                            End If
                        End If

                    End If

                    If dt.Item("Zona_Venta") = 101 Then
                        fila.Item("texto11") = ""
                        fila.Item("texto20") = "Entrada"
                    End If
                    If dt.Item("Zona_Venta") = 102 Then
                        fila.Item("texto11") = ""
                        fila.Item("texto20") = "Ropero"
                    End If

                    fila.Item("FECHA3") = dt.Item("hora")
                    Dim dtoMC As Double = 0
                    If IsDBNull(dt.Item("descuento")) Then
                        fila.Item("Numerico4") = 0
                    Else
                        dtoMC = obtenerDescuentoXNumero(bd, dt.Item("Numero"))

                        If dt.Item("descuento") > 0 Then
                            fila.Item("Numerico4") = dt.Item("descuento") + dtoMC
                        Else
                            fila.Item("Numerico4") = dtoMC
                        End If


                    End If

                    fila.Item("fecha4") = dt.Item("Hora_Inicio")
                    fila.Item("Texto5") = Format(dt.Item("fechaVenta"), "dd/MM/yyyy")


                    If dt.Item("impuestoIncluido") = False Then
                        fila.Item("Numerico2") = dt.Item("prec") - dt.Item("descuento") + dt.Item("rec")
                        fila.Item("Numerico3") = dt.Item("rec")
                        fila.Item("numerico9") = dt.Item("prec") - dt.Item("descuento") + dt.Item("rec") + fila.Item("Numerico1")

                    Else

                        ' These give the same figures as the invoice branch. Only the order of the
                        ' operands differs.
                        fila.Item("Numerico2") = dt.Item("prec") + dt.Item("rec") - fila.Item("Numerico1") - dt.Item("descuento")
                        fila.Item("Numerico3") = dt.Item("rec")
                        fila.Item("numerico9") = dt.Item("prec") + dt.Item("rec") - dt.Item("descuento")

                    End If
                    If dt.Item("fecha") <> dt.Item("fechaVenta") Then

                    End If

                    Dim formapago As String
                    formapago = obtenerNomFormaPagoXCodigo(bd, dt.Item("pago"))

                    fila.Item("Texto4") = formapago

                    tabla.Rows.Add(fila)

                    '************************************************************
                End If
            End If

        Loop
        ' The reader must be closed before the adapter writes, because both loops share the
        ' variable dt.
        dt.Close()
        '*************************************************************************************************************************************************************
        da.Update(tabla)

        ' The range's total expenses are added to numerico5 on every row, with a null value
        ' counted as 0. The comma is replaced so that a value such as 12,5 becomes the SQL number
        ' 12.5.
        bdInformes.GrabacionBD("update informes set numerico5=IIf(numerico5 Is Null, 0, numerico5) + " & Replace(gastos, ",", "."))

        ' Company name, address and range are copied onto every row. The dates use invariant
        ' MM/dd/yyyy so the # literals parse the same under any culture.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " &
                    "                    TEXTO34= '" & Replace(Emp_Dir, "'", "''") & "', " &
                    "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " &
                    "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")


        'traducimos los textos

        If idiomaTrad.ToUpper() <> "CASTELLANO" Then
            ' For other languages, each caption goes through traducirTexto and then TextoSQL
            ' before it is embedded. Each statement rewrites one text column on all rows.
            bdInformes.GrabacionBD("update informes set texto26='" & TextoSQL(traducirTexto(bd, "Fecha")) & "'")
            bdInformes.GrabacionBD("update informes set texto25='" & TextoSQL(traducirTexto(bd, "Numero")) & "'")
            bdInformes.GrabacionBD("update informes set texto22='" & TextoSQL(traducirTexto(bd, "Mesa")) & "'")
            bdInformes.GrabacionBD("update informes set texto27='" & TextoSQL(traducirTexto(bd, "Hora Ap.")) & "'")
            bdInformes.GrabacionBD("update informes set texto28='" & TextoSQL(traducirTexto(bd, "Hora Cierre")) & "'")
            bdInformes.GrabacionBD("update informes set texto29='" & TextoSQL(traducirTexto(bd, "F. Pago")) & "'")
            bdInformes.GrabacionBD("update informes set texto30='" & TextoSQL(traducirTexto(bd, "Importe")) & "'")
            bdInformes.GrabacionBD("update informes set texto31='" & TextoSQL(traducirTexto(bd, "Impuesto")) & "'")
            bdInformes.GrabacionBD("update informes set texto32='" & TextoSQL(traducirTexto(bd, "Total")) & "'")
            bdInformes.GrabacionBD("update informes set texto2='" & TextoSQL(traducirTexto(bd, "Zona")) & "'")
            bdInformes.GrabacionBD("update informes set texto23='" & TextoSQL(traducirTexto(bd, "Descuento")) & "'")
            bdInformes.GrabacionBD("update informes set texto24='" & TextoSQL(traducirTexto(bd, "Recargo")) & "'")

            bdInformes.GrabacionBD("update informes set texto13='" & TextoSQL(traducirTexto(bd, "Totalizado por Forma de Pago")) & "'")
            ' The dates in texto14 and texto15 follow the current culture's short date format,
            ' unlike the fecha1 and fecha2 literals.
            bdInformes.GrabacionBD("update informes set texto14='" & TextoSQL(traducirTexto(bd, "Desde")) & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & TextoSQL(traducirTexto(bd, "Hasta")) & " " & hasta.ToShortDateString & "'")

            bdInformes.GrabacionBD("update informes set texto16='" & TextoSQL(traducirTexto(bd, "Cantidad")) & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & TextoSQL(traducirTexto(bd, "RESUMEN DE VENTAS TOTALES POR COMANDERO")) & "'")
            bdInformes.GrabacionBD("update informes set texto18='" & TextoSQL(traducirTexto(bd, "Total Descuentos")) & "'")
            bdInformes.GrabacionBD("update informes set texto19='" & TextoSQL(traducirTexto(bd, "Total Recargos")) & "'")
            ' texto16 is written twice in this branch, and the later "Total Gastos" value replaces
            ' "Cantidad".
            bdInformes.GrabacionBD("update informes set texto16='" & TextoSQL(traducirTexto(bd, "Total Gastos")) & "'")

        Else
            ' For Castellano, the captions are literal strings and texto23 gets "Dto" instead of
            ' "Descuento".
            bdInformes.GrabacionBD("update informes set texto26='Fecha'")
            bdInformes.GrabacionBD("update informes set texto25='Numero'")
            bdInformes.GrabacionBD("update informes set texto22='Mesa'")
            bdInformes.GrabacionBD("update informes set texto27='Hora Ap.'")
            bdInformes.GrabacionBD("update informes set texto28='Hora Cierre'")
            bdInformes.GrabacionBD("update informes set texto29='F. Pago'")
            bdInformes.GrabacionBD("update informes set texto30='Importe'")
            bdInformes.GrabacionBD("update informes set texto31='Impuesto'")
            bdInformes.GrabacionBD("update informes set texto32='Total'")
            bdInformes.GrabacionBD("update informes set texto2='Zona'")
            bdInformes.GrabacionBD("update informes set texto23='Dto'")
            bdInformes.GrabacionBD("update informes set texto24='Recargo'")

            bdInformes.GrabacionBD("update informes set texto13='Totalizado por Forma de Pago'")
            bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='RESUMEN DE VENTAS TOTALES POR COMANDERO'")
            bdInformes.GrabacionBD("update informes set texto18='Total Descuentos'")
            bdInformes.GrabacionBD("update informes set texto19='Total Recargos'")
            bdInformes.GrabacionBD("update informes set texto16='Total Gastos'")
        End If
    End Sub
#End Region

#Region "Funciones para el informe de Cierre de Caja"
    ''' <summary>
    ''' The same thread-and-wait pattern is used as for the device summary. Here the employee code
    ''' and name are also copied to the worker instance before the thread starts.
    ''' </summary>
    Sub crearInformeCierreDeCaja(_desde As Date, _hasta As Date, codEmpleado As Long, nombreEmpleado As String)
        mCargarDatos = New Ventas(bd, bdInformes, col, tamEspera, idiomaTrad, tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.codEmpleado = codEmpleado
        mCargarDatos.nombreEmpleado = nombreEmpleado
        mThreadCarga = New Thread(AddressOf mCargarDatos.crearInformeCierreDeCaja)
        mThreadCarga.Start()
        Dim mensaje As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        mensaje.Show()
        Dim activo As Boolean = True
        ' The thread is polled with DoEvents until it ends, and the wait form is closed on the
        ' pass that finds it finished.
        Do
            activo = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()
            If activo = False Then
                mensaje.Cerrar()
            End If
        Loop While activo = True
    End Sub

#End Region

End Class
