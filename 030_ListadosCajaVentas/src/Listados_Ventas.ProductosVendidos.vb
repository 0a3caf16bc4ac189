' Fills a reporting table with the products sold in the Desde–Hasta range. The table is reached
' through bdInformes and conexionInformes, and the sales data is read through bd. The single
' method first empties the table and may hand pre-migration dates to the older listing class. It
' then loads the table into a DataTable and appends rows from up to four queries: sales, card-paid
' sale returns, an optional block gated by List_Completo, and returns. It writes all of them back
' with one adapter Update, and only after that stores translated labels when the chosen language
' differs.
Imports System.Data.OleDb
Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Reads the shared filter state (Desde, Hasta, codEmpleado, codProveedor, tiendaSel,
    ''' List_Completo, impuestoincluido, migracion), so that state must be set before the call.
    ''' </summary>
    Private Sub CrearListadoProductosVendidos()
        Dim consulta As String = ""

        Dim rProduc As DataTableReader


        Dim empleadoTexto As String = ""
        ' A codEmpleado of -1 means no employee filter, so every row gets a generic translated
        ' label instead of a name.
        If codEmpleado = -1 Then
            empleadoTexto = traducirTexto(218979)
        Else
            empleadoTexto = nombreEmpleado
        End If

        '1- Borramos el posible contenido en la tabla
        Dim r As Integer = bdInformes.GrabacionBD(traducirTexto(15502))
        '2- Averiguamos el contenido a insertar
        If HaMigrado Then
            'Entra aquí si están listando en el nuevo programa
            'Y hay tiendas que no se han migrado
            'Y en ese caso cogerá los datos del viejo
            If Desde <= fechaMigracion Then
                ' Only runs when HaMigrado is set and the range starts on or before
                ' fechaMigracion. The older class receives the same filters and connections as
                ' this one.
                Dim prodVen As New Listados_Caja_Ventas_Tpv.Listados_Ventas(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, Desde, Hasta, List_Completo, tiendaSel, tipoventa, codCliente, codEmpleado, nombreEmpleado, totalizado, codProveedor)

                ' The older listing only runs if its own continuar flag came out true after
                ' construction.
                If prodVen.continuar Then prodVen.CrearListadoProductosVendidos()
            End If
        End If
        Dim dtInformes As New DataTable
        ' The command builder derives the insert from the adapter's select text.
        ' GetInsertCommand(True) names its parameters after the table's columns.
        Dim daInformes As New OleDbDataAdapter(traducirTexto(15547), conexionInformes)
        Dim cmbInsert As New OleDbCommandBuilder(daInformes)
        daInformes.InsertCommand = cmbInsert.GetInsertCommand(True)
        ' Fill loads the current rows as Unchanged, so the later Update only inserts the rows
        ' added in the loops below.
        daInformes.Fill(dtInformes)


        '3- Insertamos en la tabla los datos de las ventas por Tienda


        consulta = traducirTexto(218990) + Format(Desde, formatoFecha) + traducirTexto(18096) + Format(Hasta, formatoFecha) & traducirTexto(220102)
        If codEmpleado = -1 Then
        Else
            consulta = consulta & traducirTexto(220185) & codEmpleado
        End If
        If codProveedor = -1 Then
        Else
            consulta = consulta & traducirTexto(220256) & codProveedor
        End If
        If tiendaSel <> "" Then
            ' The same store value is spliced into four places of the query text.
            consulta = consulta & traducirTexto(160264) & tiendaSel & traducirTexto(220311) & tiendaSel & traducirTexto(220386) & tiendaSel & traducirTexto(220447) & tiendaSel
            consulta = consulta + traducirTexto(16086)
        End If
        consulta = consulta + traducirTexto(220512)

        ' The result is read forward once, and each row becomes one new report row.
        rProduc = bd.ConsultaBD_DataTableReader(consulta)

        Do While (rProduc.Read())
            Dim rIns As DataRow = dtInformes.NewRow

            rIns.Item(traducirTexto(59950)) = Emp_Nombre
            rIns.Item(traducirTexto(59965)) = espacio
            If migracion Then
                rIns.Item(traducirTexto(160335)) = traducirTexto(160350) & tiendaSel
            End If
            rIns.Item(traducirTexto(2178)) = Desde
            rIns.Item(traducirTexto(38850)) = Hasta
            rIns.Item(traducirTexto(16225)) = empleadoTexto
            rIns.Item(traducirTexto(220577)) = rProduc.Item(traducirTexto(25740))
            ' Left cuts the description to at most 50 characters; shorter text passes through
            ' unchanged.
            rIns.Item(traducirTexto(16379)) = Microsoft.VisualBasic.Left(rProduc.Item(traducirTexto(22479)), 50)
            rIns.Item(traducirTexto(111432)) = rProduc.Item(traducirTexto(40728))
            '08/10/2016
            If Not impuestoincluido Then
                ' Without tax included, the amount is the sum of two source columns, for example
                ' 10 + 2.1 = 12.1. Otherwise only the first column is used.
                rIns.Item(traducirTexto(16304)) = rProduc.Item(traducirTexto(18633)) + rProduc.Item(traducirTexto(18646))
            Else
                rIns.Item(traducirTexto(16304)) = rProduc.Item(traducirTexto(18633))
            End If

            ' When this source field equals 4, both numeric fields set above are forced to 0, so
            ' the row is listed but adds nothing to the totals.
            If rProduc.Item(traducirTexto(18578)) = 4 Then
                rIns.Item(traducirTexto(111432)) = 0
                rIns.Item(traducirTexto(16304)) = 0
            End If
            rIns.Item(traducirTexto(16163)) = rProduc.Item(traducirTexto(25664))
            rIns.Item(traducirTexto(16197)) = rProduc.Item(traducirTexto(220596))
            rIns.Item(traducirTexto(16276)) = traducirTexto(220615)
            ' FacturasPeruChile replaces the default label with an alternative one.
            If FacturasPeruChile Then
                rIns.Item(traducirTexto(16276)) = traducirTexto(220628)
            End If
            dtInformes.Rows.Add(rIns)
        Loop


        'Devoluciones de Ventas cobradas con tarjeta desde Productos más vendidos, y la traducción al inglés de las mismas

        consulta = traducirTexto(220663) + Format(Desde, formatoFecha) + traducirTexto(18096) + Format(Hasta, formatoFecha) & traducirTexto(221827)

        If codEmpleado = -1 Then
        Else
            consulta = consulta & traducirTexto(221914) & codEmpleado
        End If
        If codProveedor = -1 Then
        Else
            consulta = consulta & traducirTexto(220256) & codProveedor
        End If
        If tiendaSel <> "" Then
            consulta = consulta & traducirTexto(161365) & tiendaSel & traducirTexto(221989) & tiendaSel & traducirTexto(220386) & tiendaSel & traducirTexto(220447) & tiendaSel
            consulta = consulta & traducirTexto(16086)
        End If
        consulta = consulta & traducirTexto(222068)
        ' Second query, for card-paid sale returns. It has its own employee fragment but shares
        ' the supplier fragment with the sales query.
        rProduc = bd.ConsultaBD_DataTableReader(consulta)

        Do While (rProduc.Read())
            Dim rIns As DataRow = dtInformes.NewRow

            rIns.Item(traducirTexto(59950)) = Emp_Nombre
            rIns.Item(traducirTexto(59965)) = espacio
            If migracion Then
                rIns.Item(traducirTexto(160335)) = traducirTexto(160350) & tiendaSel
            End If
            rIns.Item(traducirTexto(2178)) = Desde
            rIns.Item(traducirTexto(38850)) = Hasta
            rIns.Item(traducirTexto(16225)) = empleadoTexto
            rIns.Item(traducirTexto(220577)) = rProduc.Item(traducirTexto(25740))
            rIns.Item(traducirTexto(16379)) = Microsoft.VisualBasic.Left(rProduc.Item(traducirTexto(22479)), 50)
            rIns.Item(traducirTexto(111432)) = rProduc.Item(traducirTexto(40728))
            ' The amount rule is the same as for sales: two columns summed unless tax is included.
            If Not impuestoincluido Then
                rIns.Item(traducirTexto(16304)) = rProduc.Item(traducirTexto(18633)) + rProduc.Item(traducirTexto(18646))
            Else
                rIns.Item(traducirTexto(16304)) = rProduc.Item(traducirTexto(18633))
            End If

            If rProduc.Item(traducirTexto(18578)) = 4 Then
                rIns.Item(traducirTexto(111432)) = 0
                rIns.Item(traducirTexto(16304)) = 0
            End If

            rIns.Item(traducirTexto(16163)) = rProduc.Item(traducirTexto(25664))
            rIns.Item(traducirTexto(16197)) = rProduc.Item(traducirTexto(220596))
            ' IIf evaluates both traducirTexto calls before choosing one.
            rIns.Item(traducirTexto(16276)) = IIf(FacturasPeruChile, traducirTexto(133252), traducirTexto(133305))
            dtInformes.Rows.Add(rIns)
        Loop


        'Fin Devoluciones de Ventas cobradas con Tarjeta

        '4-Insertamos los datos de Productos más vendidos otros Impuestos y/o descuentos

        If List_Completo Then


            ' This block only runs for the complete listing. Here the store filter is appended
            ' before the employee and supplier filters, unlike the first two queries.
            consulta = traducirTexto(222137) + Format(Desde, formatoFecha) + traducirTexto(18096) + Format(Hasta, formatoFecha) + traducirTexto(223461)

            If tiendaSel <> "" Then
                consulta = consulta & traducirTexto(223753) & tiendaSel & traducirTexto(223848) & tiendaSel & traducirTexto(220386) & tiendaSel & traducirTexto(220447) & tiendaSel & traducirTexto(16086)
            End If
            If codEmpleado = -1 Then
            Else
                consulta = consulta & traducirTexto(223947) & codEmpleado
            End If
            If codProveedor = -1 Then
            Else
                consulta = consulta & traducirTexto(220256) & codProveedor
            End If
            consulta = consulta & traducirTexto(224042)

            rProduc = bd.ConsultaBD_DataTableReader(consulta)

            Do While (rProduc.Read())
                Dim rIns As DataRow = dtInformes.NewRow

                rIns.Item(traducirTexto(59950)) = Emp_Nombre
                rIns.Item(traducirTexto(59965)) = espacio
                If migracion Then
                    rIns.Item(traducirTexto(160335)) = traducirTexto(160350) & tiendaSel
                End If
                rIns.Item(traducirTexto(2178)) = Desde
                rIns.Item(traducirTexto(38850)) = Hasta
                rIns.Item(traducirTexto(16225)) = empleadoTexto
                rIns.Item(traducirTexto(220577)) = rProduc.Item(traducirTexto(25740))
                rIns.Item(traducirTexto(16379)) = Microsoft.VisualBasic.Left(rProduc.Item(traducirTexto(22479)), 50)
                rIns.Item(traducirTexto(111432)) = rProduc.Item(traducirTexto(40728))
                ' The amount always comes from a single column here, with no impuestoincluido
                ' branch.
                rIns.Item(traducirTexto(16304)) = rProduc.Item(traducirTexto(18633))
                If rProduc.Item(traducirTexto(18578)) = 4 Then
                    rIns.Item(traducirTexto(111432)) = 0
                    rIns.Item(traducirTexto(16304)) = 0
                End If
                rIns.Item(traducirTexto(16163)) = rProduc.Item(traducirTexto(25664))
                rIns.Item(traducirTexto(16197)) = rProduc.Item(traducirTexto(220596))
                rIns.Item(traducirTexto(16276)) = traducirTexto(220615)
                dtInformes.Rows.Add(rIns)
            Loop
        End If
        'Devoluciones: Itmes no tienen traducir descripción

        consulta = traducirTexto(224131) + Format(Desde, formatoFecha) + traducirTexto(18096) + Format(Hasta, formatoFecha) + traducirTexto(225113)

        If tiendaSel <> "" Then
            consulta = consulta & traducirTexto(225192) & tiendaSel & traducirTexto(225259) & tiendaSel & traducirTexto(220386) & tiendaSel & traducirTexto(220447) & tiendaSel & traducirTexto(16086)
        End If
        If codEmpleado = -1 Then
        Else
            consulta = consulta & traducirTexto(225330) & codEmpleado
        End If
        If codProveedor = -1 Then
        Else
            consulta = consulta & traducirTexto(220256) & codProveedor
        End If
        consulta = consulta & traducirTexto(225397)
        ' Returns query; its rows are always added, whatever List_Completo is.
        rProduc = bd.ConsultaBD_DataTableReader(consulta)

        Do While (rProduc.Read())
            Dim rIns As DataRow = dtInformes.NewRow

            rIns.Item(traducirTexto(59950)) = Emp_Nombre
            rIns.Item(traducirTexto(59965)) = espacio
            If migracion Then
                rIns.Item(traducirTexto(160335)) = traducirTexto(160350) & tiendaSel
            End If
            rIns.Item(traducirTexto(2178)) = Desde
            rIns.Item(traducirTexto(38850)) = Hasta
            rIns.Item(traducirTexto(16225)) = empleadoTexto
            rIns.Item(traducirTexto(220577)) = rProduc.Item(traducirTexto(25740))
            ' A translated prefix goes before the description, which is still cut to 50
            ' characters.
            rIns.Item(traducirTexto(16379)) = traducirTexto(225458) & Microsoft.VisualBasic.Left(rProduc.Item(traducirTexto(22479)), 50)
            ' Quantity, amount and the field from column 25664 are negated so that returns
            ' subtract in the report. For example, 2 units at 15 become -2 and -15.
            rIns.Item(traducirTexto(111432)) = -rProduc.Item(traducirTexto(40728))

            rIns.Item(traducirTexto(16304)) = -rProduc.Item(traducirTexto(18633))

            rIns.Item(traducirTexto(16163)) = -rProduc.Item(traducirTexto(25664))

            rIns.Item(traducirTexto(16197)) = rProduc.Item(traducirTexto(220596))
            rIns.Item(traducirTexto(16276)) = traducirTexto(225483)
            ' When the source field is -1, the amount is set to 0 after the negation, while the
            ' quantity stays negative.
            If (rProduc.Item(traducirTexto(18578)) = -1) Then 'devolución
                rIns.Item(traducirTexto(16304)) = 0
            End If
            dtInformes.Rows.Add(rIns)

        Loop


        '5-Actualizamos las ventas por Tienda
        Dim r3 As Integer = daInformes.Update(dtInformes)
        'Ponemos los literales traducidos al Idioma elegido en el Formulario 
        If idiomaTrad <> traducirTexto(43321) Then
            r = bdInformes.GrabacionBD(traducirTexto(117979) + Principal.traducirTexto(bd, traducirTexto(225508)) & traducirTexto(16086))
            r = bdInformes.GrabacionBD(traducirTexto(118038) + Principal.traducirTexto(bd, traducirTexto(225521)) & traducirTexto(16086))
            Dim r2 As Integer = bdInformes.GrabacionBD(traducirTexto(44054) + Principal.traducirTexto(bd, traducirTexto(225560)) & traducirTexto(16086))
            r = bdInformes.GrabacionBD(traducirTexto(118151) + Principal.traducirTexto(bd, traducirTexto(225579)) & traducirTexto(16086))
            '----------------------------------------------------------------------------------------------------------------------------------------------------------
            r = bdInformes.GrabacionBD(traducirTexto(118210) + Principal.traducirTexto(bd, traducirTexto(18445)) & traducirTexto(16086))
            r = bdInformes.GrabacionBD(traducirTexto(44148) + Principal.traducirTexto(bd, traducirTexto(225602)) & traducirTexto(16086))
            r = bdInformes.GrabacionBD(traducirTexto(44236) + Principal.traducirTexto(bd, traducirTexto(43813)) & traducirTexto(16086))
            r = bdInformes.GrabacionBD(traducirTexto(44450) + Principal.traducirTexto(bd, traducirTexto(43963)) & traducirTexto(16086))

            '----------------------------------------------------------------------------------------------------------------------------------------------------------
            'Desde
            r = bdInformes.GrabacionBD(traducirTexto(44946) + Principal.traducirTexto(bd, traducirTexto(40642)) & traducirTexto(40345) & Desde.ToShortDateString() & traducirTexto(16086))
            'Hasta
            r = bdInformes.GrabacionBD(traducirTexto(45005) + Principal.traducirTexto(bd, traducirTexto(45064)) & traducirTexto(40345) & Hasta.ToShortDateString() & traducirTexto(16086))

            'totalizado
            r = bdInformes.GrabacionBD(traducirTexto(118560) + Principal.traducirTexto(bd, traducirTexto(225619)) & traducirTexto(16086))
        End If

    End Sub


End Class
