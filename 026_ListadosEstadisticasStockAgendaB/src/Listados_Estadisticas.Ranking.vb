' Builds report data in the informes table. The ranking routine empties that table and, for ranges
' starting on or before the migration date, first runs the ranking of another class. It then reads
' invoice lines ordered by client and invoice number and folds them into one row per client. For a
' full listing it repeats the same folding over the cancellation tables. It inserts the rows
' through a data adapter and stamps header text on every row. The sales-by-section routine copies
' its arguments onto a new instance and runs that instance's parameterless routine on a background
' thread. A wait form stays up until the thread ends, and only then does the report open.
Imports System.Threading
Imports System.Data.OleDb

Partial Public Class Listados_Estadisticas

    '****************************************
    '*****        Variables Generales   *****
    '****************************************
    '****************************************
    '*****        Variables del List    *****
    '****************************************
    '**********************************************************
    '**********************************************************
    '********MODULO DE RANKING DE CLIENTES ********************
    '**********************************************************
    Private Sub CrearListadoRankingFacturacion()


        Dim comandT As String
        Dim driT As DataTableReader
        Dim numFacT As Integer = -1

        ' Empties the table first so rows from an earlier report never mix with this one.
        bdInformes.GrabacionBD("Delete * from informes")
        If HaMigrado Then
            ' Dates up to the migration date go to the other ranking class, which gets the same
            ' range and store with -1 as its last argument. It runs only when its continuar flag
            ' is set.
            If desde <= fechaMigracion Then
                Dim ventAnuTicket As New Listados_Caja_Ventas_Tpv.Listados_Estadisticas(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, desde, hasta, list_completo, tiendaSel, -1)
                If ventAnuTicket.continuar Then ventAnuTicket.CrearListadoRankingFacturacion()
            End If
        End If

        Dim da As OleDbDataAdapter
        Dim datos As System.Data.DataTable = New System.Data.DataTable()
        Dim cmdb As OleDbCommandBuilder
        Dim clienteT As Long
        Dim dr As System.Data.DataRow
        ' Fill gives datos the table's column schema, so NewRow has texto1, fecha3 and the numeric
        ' columns. The command builder supplies the insert command that Update uses at the end.
        da = New System.Data.OleDb.OleDbDataAdapter("Select * from informes", conexionInformes)
        cmdb = New System.Data.OleDb.OleDbCommandBuilder(da)
        ' True makes the generated parameters use the column names.
        da.InsertCommand = cmdb.GetInsertCommand(True)

        da.Fill(datos)


        comandT = "SELECT clientes.nombre & ' ' & clientes.apellidos as nomCliente,
        cabecera_factura.cliente,
        cabecera_factura.numero,
        cabecera_factura.fechaventa,
        detalle_factura.tipo_venta,
        detalle_factura.precio "
        comandT = comandT + " from (cabecera_Factura inner join detalle_factura on cabecera_factura.numero=detalle_factura.num_factura)
        inner join clientes on cabecera_factura.cliente = clientes.codigo"

        ' Only client codes above 0 within the closed date range count. The dates are written as #
        ' literals using formatoFecha.
        comandT = comandT + " where cabecera_factura.cliente >0 " &
        "   and fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then
            ' A leading % with no trailing one matches store values that end with the selection.
            ' Single quotes are doubled so the value cannot end the literal early.
            comandT = comandT & " AND cabecera_Factura.tienda like '%" + Replace(tiendaSel, "'", "''") + "' and detalle_factura.tienda like '%" + Replace(tiendaSel, "'", "''") + "'"
        End If
        ' This ordering makes the single-pass grouping below work, because each client's lines,
        ' and each invoice's lines within them, arrive one after another.
        comandT = comandT & " order by cabecera_factura.cliente,cabecera_factura.numero"

        clienteT = -1

        driT = DataConnection.ConsultaBD_DataTableReader(comandT)
        ' The first line opens the first client's row: numerico21 counts invoices, numerico22
        ' totals every price, numerico1 totals P lines, numerico2 totals other lines and fecha3
        ' holds the latest sale.
        If driT.Read() Then
            clienteT = driT("cliente")
            dr = datos.NewRow
            dr("texto1") = driT("nomcliente")
            dr("fecha3") = driT("fechaventa")
            dr("numerico21") = 1
            dr("numerico22") = driT("precio")
            If driT("tipo_venta") = "P" Then
                dr("numerico1") = driT("precio")
            Else
                dr("numerico2") = driT("precio")
            End If
            ' A null invoice number is kept as 0 for later comparisons.
            numFacT = IIf(IsDBNull(driT("numero")), 0, driT("numero"))

        End If
        ' Example: client 7 has the lines invoice 10 P 5, invoice 10 other 3 and invoice 12 P 2.
        ' Its row ends with numerico21 2, numerico22 10, numerico1 7 and numerico2 3.
        Do While driT.Read
            If driT("cliente") = clienteT Then
                ' Keeps the latest sale date seen for this client.
                dr("fecha3") = IIf(driT("fechaventa") > dr("fecha3"), driT("fechaventa"), dr("fecha3"))
                If driT("numero") <> numFacT Then
                    dr("numerico21") = dr("numerico21") + 1
                    numFacT = driT("numero")
                End If
                dr("numerico22") = dr("numerico22") + driT("precio")
                If driT("tipo_venta") = "P" Then
                    ' The column stays DBNull until a line of this kind arrives, so it counts as 0
                    ' before adding.
                    dr("numerico1") = IIf(IsDBNull(dr("numerico1")), 0, dr("numerico1")) + driT("precio")
                Else
                    dr("numerico2") = IIf(IsDBNull(dr("numerico2")), 0, dr("numerico2")) + driT("precio")
                End If
            Else
                ' A different client code means the previous row is complete, so it is added
                ' before a new row starts.
                datos.Rows.Add(dr)
                dr = datos.NewRow
                clienteT = driT("cliente")
                numFacT = IIf(IsDBNull(driT("numero")), 0, driT("numero"))
                dr = datos.NewRow
                dr("texto1") = driT("nomcliente")
                dr("fecha3") = driT("fechaventa")
                dr("numerico21") = 1
                dr("numerico22") = driT("precio")
                If driT("tipo_venta") = "P" Then
                    dr("numerico1") = driT("precio")
                Else
                    dr("numerico2") = driT("precio")
                End If

            End If

        Loop

        ' The last client's row is never added inside the loop. dr is still Nothing when the query
        ' returned no lines.
        If Not dr Is Nothing Then datos.Rows.Add(dr)

        If list_completo Then
            ' Cleared so that an empty cancellation query does not add the first pass's last row a
            ' second time at the end of this block.
            dr = Nothing
            comandT = "SELECT clientes.nombre & ' ' & clientes.apellidos as nomCliente,
        cabecera_factura_anulaciones.cliente,
        cabecera_factura_anulaciones.numero,
        cabecera_factura_anulaciones.fechaventa,
        detalle_factura_anulaciones.tipo_venta,
        detalle_factura_anulaciones.precio "
            comandT = comandT + " from (cabecera_factura_anulaciones inner join detalle_factura_anulaciones on cabecera_factura_anulaciones.numero=detalle_factura_anulaciones.num_factura)
        inner join clientes on cabecera_factura_anulaciones.cliente = clientes.codigo"

            ' Only cancellation headers numbered 0 or less, or with borrar at -1, are taken. Their
            ' totals go into new rows, so a client found in both passes gets two rows.
            comandT = comandT + " where (cabecera_factura_anulaciones.numero <=0 or cabecera_factura_anulaciones.borrar= -1)" &
                "    and cabecera_factura_anulaciones.cliente >0 " &
                "   and fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
            If tiendaSel <> "" Then
                comandT = comandT & " AND cabecera_factura_anulaciones.tienda like '%" + Replace(tiendaSel, "'", "''") + "' and detalle_factura_anulaciones.tienda like '%" + Replace(tiendaSel, "'", "''") + "'"
            End If
            comandT = comandT & " order by cabecera_factura_anulaciones.cliente,cabecera_factura_anulaciones.numero"

            driT = DataConnection.ConsultaBD_DataTableReader(comandT)
            If driT.Read() Then
                clienteT = driT("cliente")
                numFacT = IIf(IsDBNull(driT("numero")), 0, driT("numero"))
                dr = datos.NewRow
                dr("texto1") = driT("nomcliente")
                dr("fecha3") = driT("fechaventa")
                dr("numerico21") = 1
                dr("numerico22") = driT("precio")
                If driT("tipo_venta") = "P" Then
                    dr("numerico1") = driT("precio")
                Else
                    dr("numerico2") = driT("precio")
                End If
            End If
            Do While driT.Read
                If driT("cliente") = clienteT Then
                    dr("fecha3") = IIf(driT("fechaventa") > dr("fecha3"), driT("fechaventa"), dr("fecha3"))
                    ' As in the first pass, 1 is added only per new invoice number.
                    If driT("numero") <> numFacT Then
                        dr("numerico21") = dr("numerico21") + 1
                        numFacT = driT("numero")
                    End If
                    dr("numerico22") = dr("numerico22") + driT("precio")
                    If driT("tipo_venta") = "P" Then
                        dr("numerico1") = IIf(IsDBNull(dr("numerico1")), 0, dr("numerico1")) + driT("precio")
                    Else
                        dr("numerico2") = IIf(IsDBNull(dr("numerico2")), 0, dr("numerico2")) + driT("precio")
                    End If
                Else
                    datos.Rows.Add(dr)
                    dr = datos.NewRow
                    clienteT = driT("cliente")
                    numFacT = IIf(IsDBNull(driT("numero")), 0, driT("numero"))
                    dr = datos.NewRow
                    dr("texto1") = driT("nomcliente")
                    dr("fecha3") = driT("fechaventa")
                    dr("numerico21") = 1
                    dr("numerico22") = driT("precio")
                    If driT("tipo_venta") = "P" Then
                        dr("numerico1") = driT("precio")
                    Else
                        dr("numerico2") = driT("precio")
                    End If
                End If
            Loop
            If Not dr Is Nothing Then datos.Rows.Add(dr)
        End If

        ' Inserts the rows added above. Rows loaded by Fill are unchanged and are not written
        ' again.
        da.Update(datos)
        ' These updates have no WHERE clause. The company name, spacing, date-range text and, when
        ' migracion is set, the store label go on every row in the table.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "',
                     TEXTO34= '" & Replace(espacio, "'", "''") & "'")
        bdInformes.GrabacionBD("update informes set texto10= 'Desde: " & desde.ToShortDateString & "', texto11='Hasta: " & hasta.ToShortDateString & "'")

        If migracion Then bdInformes.GrabacionBD("update informes set texto33= 'Tienda = " & Replace(tiendaSel, "'", "''") & "'")

    End Sub
    '**********************************************************
    '**********************************************************
    '********MODULO DE VENTAS POR SECCIÓN *********************
    '**********************************************************
    Public Sub CrearListadoVentasXSecciones(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String)
        Dim resp As Boolean
        ' The thread works on this separate instance, which receives the range, store and
        ' full-listing flag just below, before the thread starts.
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.list_completo = List_Completo

        ' A Thread needs a parameterless delegate, so this binds to the instance's parameterless
        ' CrearListadoVentasXSecciones, which works from the fields set above.
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoVentasXSecciones)
        mThreadCarga.Start()

        Dim f As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        f.Show()

        resp = True
        ' Polls the thread while DoEvents keeps the wait form and the window responsive. The form
        ' is closed on the pass that finds the thread finished, and the loop ends right after.
        Do
            resp = mThreadCarga.IsAlive
            Application.DoEvents()
            If Not resp Then
                f.Cerrar()
            End If
        Loop While resp

        ' Opened only after the thread has ended, so the report reads completed data.
        MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.VisitasXSeccion.rdlc")

    End Sub

End Class
