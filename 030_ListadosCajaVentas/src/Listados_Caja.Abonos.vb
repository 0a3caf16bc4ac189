' Builds the temporary report tables behind the credit-note (abono) and gift-card cash listings
' and then opens the matching report. Each public entry method creates a second Listados_Caja with
' the same connection and wait-form settings, copies the date range and filters into it, and runs
' the matching parameterless builder on a background thread while a wait form stays responsive.
' The builders read invoice tables through bd and write rows to Lis_Caja_Abonos plus one summary
' row to Lis_Caja_Usuarios through bdInformes. Only after the worker thread ends is the report
' shown, so the report reads fully written tables.
Imports System.Threading

Partial Public Class Listados_Caja


    ''' <summary>
    ''' Fills Lis_Caja_Abonos for gift cards in two passes: first one amount row per Serie/Numero,
    ''' then one row per Serie/Numero/customer name with the net amount and the customer's names,
    ''' and finally a header row with the date range.
    ''' </summary>
    Sub CrearListadoTarjetaRegalo()
        Dim sql As String
        bdInformes.GrabacionBD("Delete from Lis_Caja_Abonos")
        ' Rows with a null Serie are excluded, and grouping gives one row per Serie and Numero
        ' with the summed Importe.
        sql = "SELECT Serie, Numero, Sum(Importe) as Importe from Facturas_TarjetaRegalo where Not Serie Is Null and " _
            & "Fecha>= #" & Format(Desde, formatoFecha) & "# and Fecha<= #" & Format(Hasta, formatoFecha) & "# group by Serie, Numero"

        Dim dr As DataTableReader
        dr = bd.ConsultaBD_DataTableReader(sql)
        Dim serie As Integer
        Dim Numero As Double

        While dr.Read
            serie = dr("Serie")
            Numero = dr("Numero")

            Dim CodAbono As Integer
            CodAbono = bdInformes.GrabacionBD("insert into Lis_Caja_Abonos(Serie,Numero,Importe) values (" _
                                              & serie & "," & Numero & "," & dr("Importe") & ")")
        End While

        ' The amount here is net of bank fees. The left join keeps cards whose Cliente has no
        ' matching user, and their names then arrive as DBNull.
        sql = "SELECT Max(Codigo) as NumAbono, Serie, Numero, Sum (Importe - ImporteGastosBanco)  as Importe, Primer_Nombre,Segundo_Nombre, Apellidos " _
            & "from Facturas_TarjetaRegalo left join Usuarios on Usuarios.Codigo= Facturas_TarjetaRegalo.Cliente where " _
            & "Not Serie Is Null and " _
            & "Fecha >= #" & Format(Desde, formatoFecha) & "# and Fecha <= #" & Format(Hasta, formatoFecha) & "# group by Serie, Numero, Primer_Nombre,Segundo_Nombre, Apellidos"
        dr = bd.ConsultaBD_DataTableReader(sql)
        Dim importe As Double
        Dim Nombre As String, Nombre2 As String, Apellido As String, numAbono As Integer
        While dr.Read
            numAbono = dr("NumAbono")
            serie = dr("Serie")
            Numero = dr("Numero")
            importe = dr("Importe")
            ' Null names become empty strings so the Replace calls below always have a string, and
            ' doubling single quotes keeps each SQL literal intact.
            Nombre = IIf(IsDBNull(dr("Primer_Nombre")), "", dr("Primer_Nombre"))
            Nombre2 = IIf(IsDBNull(dr("Segundo_Nombre")), "", dr("Segundo_Nombre"))
            Apellido = IIf(IsDBNull(dr("Apellidos")), "", dr("Apellidos"))
            bdInformes.GrabacionBD("insert into Lis_Caja_Abonos(NumAbono,Serie,Numero,ImporteGeneraAbono,NomAsociado,Apellido1Asociado,Apellido2Asociado) values (" _
                                   & numAbono & "," & serie & "," & Numero & "," & importe & ",'" _
                                   & Nombre.Replace("'", "''") & "','" & Nombre2.Replace("'", "''") & "','" _
                                   & Apellido.Replace("'", "''") & "')")
        End While
        ' Dates go out as MM/dd/yyyy under the invariant culture so the # date literals parse the
        ' same on any machine locale, and quotes are stripped from the employee name.
        bdInformes.GrabacionBD("INSERT INTO Lis_Caja_Usuarios (Usuario_NomMaq, Espacio, Desde, Hasta) VALUES " _
           & "('" & Emp_Nombre.Replace("'", "") & "', '" & espacio & "', #" & Desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, #" _
           & Hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#)")
    End Sub

    ''' <summary>
    ''' Entry point for the credit-note listing: delegates the work to a worker instance on its own
    ''' thread, waits for it, then shows the report.
    ''' </summary>
    Public Sub CrearListadoAbonos(desde As Date, hasta As Date, tiendaSel As String)

        Me.Desde = desde
        Me.Hasta = hasta
        Me.List_Completo = List_Completo
        Me.tiendaSel = tiendaSel
        Me.Resumido = Resumido
        mCargarDatos = New Listados_Caja(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa,
                                migracion)

        ' These must be set before Start, because the worker method reads only the fields of
        ' mCargarDatos, not of this instance.
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.tiendaSel = tiendaSel

        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoAbonos)
        mThreadCarga.Start()

        Dim frmError As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        frmError.Show()

        Dim blnAlive As Boolean
        blnAlive = True
        ' Polls the thread while DoEvents keeps the UI painting, and closes the wait form on the
        ' pass where the thread is found finished.
        Do While blnAlive = True
            blnAlive = mThreadCarga.IsAlive
            Application.DoEvents()
            If blnAlive = False Then
                frmError.Cerrar()
            End If
        Loop

        ' Reached only after the worker has finished, so the report sees the completed tables.
        MostrarReport("Listado_CajaAbonos", "")
    End Sub

    ''' <summary>
    ''' Worker that rebuilds Lis_Caja_Abonos from credit-note lines in the range, totals refunds by
    ''' line payment form, and writes the totals as a summary row to Lis_Caja_Usuarios.
    ''' </summary>
    Sub CrearListadoAbonos()
        Dim sql As String
        Dim Efectivo = 0.0#
        Dim Tarjeta = 0.0#
        Dim Vale = 0.0#
        Dim codAbono As Long

        Dim LisCaja As Integer = bdInformes.GrabacionBD("Delete from Lis_Caja_Abonos")

        If HaMigrado Then
            ' The extra lister runs only when the range starts on or before the migration date.
            If Desde <= fechaMigracion Then
                Dim LisCajaTPV As New Listados_Caja_Ventas_Tpv.Listados_Caja(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion,
                                 Desde, Hasta, List_Completo, tiendaSel, Resumido, Terminal, "", -1, -1)

                If LisCajaTPV.continuar = True Then
                    LisCajaTPV.CrearListadoAbonos()
                End If
            End If

        End If
        Dim dt As New DataTable()
        Dim da As New OleDb.OleDbDataAdapter("Select * from Lis_Caja_Abonos", conexionInformes)
        Dim cb As New OleDb.OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True) ' Obtener el comando de inserción generado automáticamente para formar las inserciones.
        Dim insertarFilas As Integer
        ' Rows loaded by Fill are marked Unchanged, so the later Update sends only the rows added
        ' in the loop below through the generated insert command.
        insertarFilas = da.Fill(dt) ' Utilizamos este método para poder hacer después inserciones con el comando Update.

        sql = "SELECT Facturas_ABONO.CODIGO," _
            & "Facturas_ABONO.Serie," _
            & "Facturas_ABONO.Numero," _
            & "Facturas_ABONO.Importe," _
            & "Facturas_ABONO.Cliente," _
            & "Facturas_ABONO.Empleado," _
            & "Facturas_ABONO.Codigo_Forma_Pago," _
            & "Facturas_ABONO.TIPO_PAGO," _
            & "Facturas_ABONO.Importe_Cupon," _
            & "Facturas_ABONO.Fecha as Fecha," _
            & "Facturas_ABONO.Hora as Hora " _
            & "from Facturas_ABONO " _
            & "WHERE FECHA>=#" & Format(Desde, formatoFecha) & "# AND FECHA<=#" & Format(Hasta, formatoFecha) & "#"
        If bdAzure Then sql = sql.Replace("Facturas_ABONO INNER JOIN", "Facturas_ABONO LEFT JOIN")
        sql = sql & " order by Facturas_ABONO.Fecha, Facturas_ABONO.Hora"
        Dim dr As DataTableReader
        dr = bd.ConsultaBD_DataTableReader(sql)
        ' For each credit-note header, in date and time order, its lines are read and each becomes
        ' one new row.
        While dr.Read
            Dim serieFactura As String = IIf(IsDBNull(dr("Serie")), "", dr("Serie"))
            sql = "SELECT Serie, CODIGO" _
                & ",CODIGO_Articulo,importe,CantidadAbonada as Unidades, Importe_Cupon, FormaPago " _
                & "from Lineas_Facturas_Abono " _
                & "WHERE CODIGO=" & dr("CODIGO")
            Dim dr1 As DataTableReader
            dr1 = bd.ConsultaBD_DataTableReader(sql)
            While dr1.Read()
                Dim row As DataRow = dt.NewRow()
                Dim tipoPago As Boolean
                tipoPago = dr("TIPO_PAGO")
                Dim cantidadDevuelta As Double
                ' Units are taken as absolute, so returned quantities count positively whatever
                ' sign they are stored with.
                cantidadDevuelta = Math.Abs(dr1("Unidades"))
                Dim precioDevuelto As Double
                precioDevuelto = dr1("Importe")
                row("Importe_Abono") = dr("Importe")
                row("Codigo") = dr("CODIGO")
                row("Cliente") = dr("Cliente")
                row("Usuario") = dr("Empleado")
                row("TipoPago") = Principal.obtenerNomFormaPagoXCodigo(bd, dr("Codigo_Forma_Pago"))
                row("CODIGO_Articulo") = Mid(dr1("CODIGO_Articulo"), 1, 120)
                ' Series R example: Importe 20, Unidades -2, TIPO_PAGO True gives Precio_Vale 18,
                ' RestarImporteVale 2, Precio_CREDITO 20. With TIPO_PAGO False it gives
                ' Precio_Vale 20, Precio_CREDITO 22. A zero or negative Importe takes the second
                ' branch, with the quantity added or subtracted the other way.
                If serieFactura = "R" Then
                    If precioDevuelto > 0 Then
                        row("Precio_Vale") = IIf(tipoPago, dr1("Importe") - cantidadDevuelta, dr1("Importe"))
                        row("RestarImporteVale") = cantidadDevuelta
                        If tipoPago = True Then
                            row("Precio_CREDITO") = precioDevuelto
                        Else
                            row("Precio_CREDITO") = precioDevuelto + cantidadDevuelta
                        End If
                    Else
                        row("Precio_Vale") = IIf(tipoPago, dr1("Importe") + cantidadDevuelta, dr1("Importe"))
                        row("RestarImporteVale") = -cantidadDevuelta
                        If tipoPago = True Then
                            row("Precio_CREDITO") = precioDevuelto
                        Else
                            row("Precio_CREDITO") = precioDevuelto - cantidadDevuelta
                        End If
                    End If
                Else
                    ' For any other series the signs flip. Importe 20, Unidades 2, TIPO_PAGO True
                    ' gives Precio_CREDITO -20, Precio_Vale -18, RestarImporteVale -2.
                    row("Precio_CREDITO") = -precioDevuelto
                    row("Precio_Vale") = IIf(tipoPago, dr1("Importe") - cantidadDevuelta, dr1("Importe")) * -1
                    row("RestarImporteVale") = -cantidadDevuelta
                End If
                row("Importe_Cupon") = dr("Importe_Cupon")
                dt.Rows.Add(row)

                ' Totals follow each line's own FormaPago and add the unsigned line Importe. Any
                ' value other than these three exact strings is left out of every total.
                Select Case dr1("FormaPago")
                    Case "TARJETA"
                        Tarjeta += precioDevuelto
                    Case "EFECTIVO"
                        Efectivo += precioDevuelto
                    Case "VALE"
                        Vale += precioDevuelto
                End Select
            End While
            dr1.Close()
        End While
        dr.Close()

        ' Inserts every row added above into Lis_Caja_Abonos in one call.
        da.Update(dt) ' Desde un datatable toca hacer Update
        dt.Dispose()
        cb.Dispose()

        da.Dispose()

        ' Same range and order as the header query, but only the first row is read, so codAbono is
        ' the NUM_ABONO of the earliest credit note.
        sql = "SELECT Facturas_Abono.NUM_ABONO " _
            & "from Facturas_Abono " _
            & "WHERE FECHA>=#" & Format(Desde, formatoFecha) & "# AND FECHA<=#" & Format(Hasta, formatoFecha) & "#"
        If bdAzure Then sql = sql.Replace("Facturas_ABONO INNER JOIN", "Facturas_ABONO LEFT JOIN")
        sql = sql & " order by Facturas_ABONO.Fecha, Facturas_ABONO.Hora"
        dr = bd.ConsultaBD_DataTableReader(sql)
        ' codAbono stays 0 when no credit note falls in the range or its NUM_ABONO is null.
        If dr.Read Then codAbono = IIf(IsDBNull(dr("NUM_ABONO")), 0, dr("NUM_ABONO"))

        sql = "insert into Lis_Caja_Usuarios (Usuario_NomMaq,Espacio,Desde,Hasta,Efectivo,Tarjeta,Vale,NumAbono) values ('" _
            & Emp_Nombre.Replace("'", "") & "', '" & espacio & "',#" & Desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#," _
            & "#" & Hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#," _
            & Efectivo & "," & Tarjeta & "," & Vale & "," & codAbono & ")"
        bdInformes.GrabacionBD(sql)
    End Sub

    ''' <summary>
    ''' Returns " Pagado con " plus the cash-box description of the abono's second box. It returns
    ''' an empty string when numAbono is below zero, no box above zero matches, or the description
    ''' is null.
    ''' </summary>
    Private Function ObtenerNomFPagoAbono(ByVal numAbono) As String
        Dim FPago As String = ""
        If numAbono > -1 Then
            Dim sql As String = "select Cajas.Descrip_Caja from Facturas_Abono " _
                & "inner join Cajas on Facturas_Abono.Codigo_Caja_2 = Cajas.Codigo_Caja " _
                & "Where Facturas_Abono.NUM_ABONO = " & numAbono & " and Facturas_Abono.Codigo_Caja_2" & " > 0"

            Dim dr As DataTableReader
            dr = bd.ConsultaBD_DataTableReader(sql)
            If dr.Read Then
                FPago = IIf(IsDBNull(dr("Descrip_Caja")), "", " Pagado con " & dr("Descrip_Caja"))
            End If
        End If
        Return FPago
    End Function

    ''' <summary>
    ''' Same thread-and-wait pattern as the credit-note entry, but it also passes the full-list
    ''' flag, output format and terminal, then picks a report by format.
    ''' </summary>
    Public Sub CrearListadoCajaDiariaGeneralxEmpleados(desde As Date, hasta As Date, List_Completo As Boolean,
                                   tiendaSel As String, formato_tipo As String, terminal As Integer)

        mCargarDatos = New Listados_Caja(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa,
                                migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.formato_tipo = formato_tipo
        mCargarDatos.TerminalListado = terminal

        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoCajaDiariaGeneralxEmpleados)
        mThreadCarga.Start()

        Dim frmError As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        frmError.Show()

        Dim blnAlive As Boolean
        blnAlive = True
        Do While blnAlive = True
            blnAlive = mThreadCarga.IsAlive
            Application.DoEvents()
            If blnAlive = False Then
                frmError.Cerrar()
            End If
        Loop
        ' PDF output wins first. Otherwise a program type with services gets its own layout, and
        ' the rest choose between the 50-line and standard ticket layouts.
        If formato_tipo = "PDF" Then
            MostrarReport("Listado_Caja_Fecha_y_Empleado_PDF", "")
        Else
            If Principal.ProgramaConServicios(tipo_Programa) Then
                MostrarReport("ListadoCajaDiariaEmpleado_conServicios", "")
            Else
                Dim for_ticket As Integer
                for_ticket = FormatoTicket(bd)
                If for_ticket = 50 Then
                    MostrarReport("ListadoDiateTicket_respXEmpleado_50_Lineas", "")
                Else
                    MostrarReport("ListadoCajaDiariaTicket_respXEmpleado", "")
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Returns 50 only when the first Configuracion row holds FORMATO_50 in FORMATO_FECHA. An empty
    ''' table, a null value or any other text yields 80.
    ''' </summary>
    Private Function FormatoTicket(ByVal bd As Utilidades.ConexionBD) As Integer
        Dim formato_fecha As Integer
        formato_fecha = 80
        Dim sql As String
        sql = "select FORMATO_FECHA from Configuracion"
        Dim dr As DataTableReader
        dr = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            If Not IsDBNull(dr("FORMATO_FECHA")) Then
                If dr("FORMATO_FECHA") = "FORMATO_50" Then
                    formato_fecha = 50
                Else
                    formato_fecha = 80
                End If
            End If

        End If
        dr.Close()
        Return formato_fecha
    End Function

End Class
