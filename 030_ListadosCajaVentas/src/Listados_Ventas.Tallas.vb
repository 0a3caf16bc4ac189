' Builds a products-sold report, with size and colour descriptions, in the PasoListado table of
' the report database, filtered by date range, employee, supplier and store. A seed row is written
' first, then a DataTable and an adapter are loaded from PasoListado. Up to four queries on the
' sales database (articles, services linked to reservations, components when List_Completo is set,
' and Vasos lines) each add one DataRow per record. Every row repeats the same header data:
' company name, date range and employee description. All added rows are written back in a single
' Update, and when a translation language is set, further statements are run on the report
' database.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math

Partial Public Class Listados_Ventas
    Private Sub CrearListadoProductosVendidosTallas()
        Dim sql As String = ""

        Dim drTienda As DataTableReader

        Dim descUsuario As String = ""
        ' A code of -1 means no employee filter, so the employee description stays blank;
        ' otherwise the employee's name is copied into Texto6 of every row.
        If codEmpleado = -1 Then
            descUsuario = ""
        Else
            descUsuario = nombreEmpleado
        End If
        ' The seed row has Orden_1 and Orden_2 at -1 and placeholder dates. It is written before
        ' Fill, so the table loaded below already contains it.
        Dim numRegistro As Integer = bdInformes.GrabacionBD("INSERT INTO PasoListado (Orden_1,Orden_2,Orden_3,Orden_4,Num1,Texto1,Texto2,Texto3,Texto4,Texto5,Texto6,Texto7,Texto8,Texto9,Texto10,Fecha1,Fecha2) VALUES (-1,-1,0,0,0,'','','','','','','','','','',#01-01-2000#,#01-01-2000#)")

        Dim TablaInforme As New DataTable
        ' SELECT * gives the adapter the full PasoListado column set, and the command builder
        ' derives its INSERT from that schema.
        Dim AdapterInforme As New OleDbDataAdapter("SELECT * from PasoListado", conexionInformes)
        Dim Cmd As New OleDbCommandBuilder(AdapterInforme)
        ' GetInsertCommand(True) names the generated parameters after the columns.
        AdapterInforme.InsertCommand = Cmd.GetInsertCommand(True)
        ' Fill has to run before rows are created so that NewRow gets PasoListado's columns.
        ' Filled rows are Unchanged, so Update later inserts only the rows added by this method.
        AdapterInforme.Fill(TablaInforme)


        '************** ARTICULOS
        sql = "SELECT FechaHora, NumCopia, OtrosConceptosVenta.Cantidad as Can, OtrosConceptosVenta.Importe as Impo, PrecioCosto*OtrosConceptosVenta.Cantidad as Precio, Impuestos, OtrosConceptosVenta.Nombre_Producto as Producto,NumProducto,TallaColor, Empleados.Nombre as Empleado, Cliente, OtrosConceptos.Cod_Proveedor,Clientes.Cod_Externo FROM ((((COMANDAS INNER JOIN Otrosconceptosventa ON COMANDAS.NumCopia = OtrosConceptosVenta.NumComanda) INNER JOIN OtrosConceptos ON OtrosConceptosVenta.NumProducto=OtrosConceptos.Codigo) INNER JOIN Empleados ON COMANDAS.Cod_Empleado = Empleados.Cod_Empleado) LEFT JOIN CLIENTES ON CLIENTES.Codigo=COMANDAS.CLI_Codigo) WHERE NOT(NumProducto IS NULL) AND (COMANDAS.[FechaHora] BETWEEN #" & Format(Desde, formatoFecha) & "# AND #" & Format(Hasta, formatoFecha) & "#) "
        ' Each filter whose value is -1 leaves the query unrestricted; any other value appends one
        ' more AND condition.
        If codEmpleado = -1 Then
        Else
            sql = sql & " AND (COMANDAS.Cod_Empleado = " & codEmpleado
        End If
        If codProveedor = -1 Then
        Else
            sql = sql & " AND (OtrosConceptos.Cod_Proveedor = " & codProveedor
        End If
        ' The store condition is added only when a store is selected. Besides matching the
        ' ticket's store, its OR terms compare the selected value with -1, so that value matches
        ' every store.
        If tiendaSel <> "" Then
            sql = sql & " AND (COMANDAS.Tienda=" & tiendaSel & " OR " & tiendaSel & "=-1 OR " & tiendaSel & "='') " & tiendaSel & ""
        End If
        sql = sql & " ORDER BY Fechahora"


        ' drTienda is reassigned for each query block below, so each loop reads only its own
        ' result set.
        drTienda = bd.ConsultaBD_DataTableReader(sql)


        While drTienda.Read()
            Dim rowInforme As DataRow = TablaInforme.NewRow()

            ' Names longer than 50 characters are cut; a 60-character name keeps its first 50.
            Dim auxProducto As String = Left(CType(drTienda("Producto"), String), 50)
            Dim auxCodProducto As Long = CType(drTienda("NumProducto"), Long)
            '***valores iniciales
            rowInforme("Orden_1") = -1 : rowInforme("Orden_2") = -1
            ' Texto2 starts empty, so lines with no size or colour show a blank description.
            rowInforme("Texto2") = ""

            ' The DBNull check comes first, so the string comparison inside only ever sees a real
            ' value.
            If Not IsDBNull(drTienda("TallaColor")) Then
                If drTienda("TallaColor") <> "" Then
                    ' Only the returned description is stored, in Texto2; the two codes start at
                    ' -1 when passed in.
                    Dim codTalla As Integer = -1, codcolor As Integer = -1
                    rowInforme("Texto2") = ObtenerDescTallaColor(bd, CType(drTienda("NumProducto"), Long), CType(drTienda("TallaColor"), String), codTalla, codcolor)
                End If
            End If
            rowInforme("Texto3") = Emp_Nombre
            rowInforme("Texto4") = espacio
            ' The store label is only written in migration mode.
            If migracion Then rowInforme("Texto5") = "Tienda: " & tiendaSel

            rowInforme("Fecha1") = Desde : rowInforme("Fecha2") = Hasta
            rowInforme("Texto6") = descUsuario
            rowInforme("Num1") = auxCodProducto
            rowInforme("Texto7") = auxProducto
            rowInforme("Num2") = drTienda("Can")
            ' When prices exclude tax, the amount shown is Impo plus Impuestos, e.g. 10 + 2.1 =
            ' 12.1. When tax is included, Impo already contains it.
            If impuestoincluido = False Then
                rowInforme("Dec1") = drTienda("Impo") + drTienda("Impuestos")
            Else
                rowInforme("Dec1") = drTienda("Impo")
            End If

            ' Lines with supplier code 4 still appear in the report, but with quantity and amount
            ' forced to zero.
            If drTienda("Cod_Proveedor") = 4 Then
                rowInforme("Num2") = 0 : rowInforme("Dec1") = 0
            End If
            rowInforme("Texto10") = drTienda("Cliente")
            rowInforme("texto8") = drTienda("Cod_Externo")
            rowInforme("texto9") = "Artículo"
            ' With FacturasPeruChile set, these rows are labelled Servicio instead of Artículo.
            If FacturasPeruChile Then
                rowInforme("texto9") = "Servicio"
            End If


            TablaInforme.Rows.Add(rowInforme)

        End While

        '************************************************************************************************************************* Servicios
        sql = "SELECT FechaHora, NumCopia, OtrosConceptosVenta.Cantidad as Can, OtrosConceptosVenta.Importe as Impo, PrecioCosto*OtrosConceptosVenta.Cantidad as Precio, Impuestos, OtrosConceptosVenta.Nombre_Producto as Producto,NumProducto,TallaColor, Empleados.Nombre as Empleado, Cliente, OtrosConceptos.Cod_Proveedor,Clientes.Cod_Externo FROM ((((COMANDAS INNER JOIN Comandas_Reserva ON Comandas.CodBarras=Comandas_Reserva.NumReserva) INNER JOIN Otrosconceptosventa ON COMANDAS.NumCopia = OtrosConceptosVenta.NumComanda) INNER JOIN OtrosConceptos ON OtrosConceptosVenta.NumProducto=OtrosConceptos.Codigo) INNER JOIN Empleados ON COMANDAS.Cod_Empleado = Empleados.Cod_Empleado) LEFT JOIN CLIENTES ON CLIENTES.Codigo=COMANDAS.CLI_Codigo) WHERE NOT(NumProducto IS NULL) AND (COMANDAS.[FechaHora] BETWEEN #" & Format(Desde, formatoFecha) & "# AND #" & Format(Hasta, formatoFecha) & "#) "
        ' Same filters and row layout as the articles block, but the inner join on
        ' Comandas_Reserva (CodBarras = NumReserva) keeps only tickets that have a reservation.
        If codEmpleado = -1 Then
        Else
            sql = sql & " AND (COMANDAS.Cod_Empleado = " & codEmpleado
        End If
        If codProveedor = -1 Then
        Else
            sql = sql & " AND (OtrosConceptos.Cod_Proveedor = " & codProveedor
        End If
        ' Here the store is matched on the reservation's Tienda rather than the ticket's.
        If tiendaSel <> "" Then
            sql = sql & " AND (COMANDAS_RESERVA.Tienda=" & tiendaSel & " OR " & tiendaSel & "=-1 OR " & tiendaSel & "='') " & tiendaSel & ""
        End If
        sql = sql & " ORDER BY Fechahora"

        drTienda = bd.ConsultaBD_DataTableReader(sql)


        While drTienda.Read()
            Dim rowInforme As DataRow = TablaInforme.NewRow()

            Dim auxProducto As String = Left(CType(drTienda("Producto"), String), 50)
            Dim auxCodProducto As Long = CType(drTienda("NumProducto"), Long)
            '***valores iniciales
            rowInforme("Orden_1") = -1 : rowInforme("Orden_2") = -1
            rowInforme("Texto2") = ""

            If Not IsDBNull(drTienda("TallaColor")) Then
                If drTienda("TallaColor") <> "" Then
                    Dim codTalla As Integer = -1, codcolor As Integer = -1
                    rowInforme("Texto2") = ObtenerDescTallaColor(bd, CType(drTienda("NumProducto"), Long), CType(drTienda("TallaColor"), String), codTalla, codcolor)
                End If
            End If
            rowInforme("Texto3") = Emp_Nombre
            rowInforme("Texto4") = espacio
            If migracion Then rowInforme("Texto5") = "Tienda: " & tiendaSel

            rowInforme("Fecha1") = Desde : rowInforme("Fecha2") = Hasta
            rowInforme("Texto6") = descUsuario
            rowInforme("Num1") = auxCodProducto
            rowInforme("Texto7") = auxProducto
            rowInforme("Num2") = drTienda("Can")
            If impuestoincluido = False Then
                rowInforme("Dec1") = drTienda("Impo") + drTienda("Impuestos")
            Else
                rowInforme("Dec1") = drTienda("Impo")
            End If

            If drTienda("Cod_Proveedor") = 4 Then
                rowInforme("Num2") = 0 : rowInforme("Dec1") = 0
            End If
            rowInforme("Texto10") = drTienda("Cliente")
            rowInforme("texto8") = drTienda("Cod_Externo")
            rowInforme("texto9") = "Artículo"
            ' This replaces the label set on the line above, giving Traslado with
            ' FacturasPeruChile and Servicio otherwise.
            rowInforme("texto9") = IIf(FacturasPeruChile, "Traslado", "Servicio")

            TablaInforme.Rows.Add(rowInforme)

        End While
        '*************************************************************************************************** Componentes
        If List_Completo = True Then

            ' Component lines are only listed for the complete report. Impo is computed as unit
            ' amount times quantity, e.g. 2.5 × 3 = 7.5, and no tax is added to it below.
            sql = "SELECT FechaHora, NumCopia, OtrosConceptosVentaComponentes.Cantidad as Can, OtrosConceptosVentaComponentes.Importe*OtrosConceptosVentaComponentes.Cantidad as Impo,PrecioCosto*OtrosConceptosVentaComponentes.Cantidad as Precio,Impuestos, OtrosConceptosVentaComponentes.Nombre_Producto as Producto,NumProducto,TallaColor, Empleados.Nombre as Empleado ,OtrosConceptos.Cod_Proveedor as CodProv,Clientes.Cod_Externo FROM ((((((COMANDAS INNER JOIN OtrosConceptosVenta ON COMANDAS.NumCopia = OtrosConceptosVenta.NumComanda) LEFT JOIN CLIENTES ON CLIENTES.Codigo=COMANDAS.CLI_Codigo) INNER JOIN Empleados ON COMANDAS.Cod_Empleado = Empleados.Cod_Empleado) INNER JOIN OtrosConceptosVentaComponentes ON OtrosConceptosVenta.NumSerieLinea=OtrosConceptosVentaComponentes.NumSerieLinea) INNER JOIN OtrosConceptos ON OtrosConceptosVenta.NumProducto=OtrosConceptos.Codigo) INNER JOIN Componentes ON ComponentesOtrosConceptos.Codigo=Componentes.NumProducto ) WHERE (COMANDAS.[FechaHora] BETWEEN #" & Format(Desde, formatoFecha) & "# AND #" & Format(Hasta, formatoFecha) & "#) "
            If tiendaSel <> "" Then
                sql = sql & " AND (COMANDAS.Tienda=" & tiendaSel & " OR " & tiendaSel & "=-1 OR " & tiendaSel & "='') " & tiendaSel & ""
            End If
            If codEmpleado = -1 Then
            Else
                sql = sql & " AND (COMANDAS.Cod_Empleado = " & codEmpleado
            End If
            If codProveedor = -1 Then
            Else
                sql = sql & " AND (OtrosConceptos.Cod_Proveedor = " & codProveedor
            End If
            sql = sql & " ORDER BY Fechahora"

            drTienda = bd.ConsultaBD_DataTableReader(sql)

            While drTienda.Read()
                ' Unlike the two blocks above, component rows set no Orden fields and no size or
                ' colour description.
                Dim rowInforme As DataRow = TablaInforme.NewRow()

                rowInforme("Texto3") = Emp_Nombre
                rowInforme("Texto4") = espacio
                If migracion Then rowInforme("Texto5") = "Tienda: " & tiendaSel

                rowInforme("Fecha1") = Desde : rowInforme("Fecha2") = Hasta
                rowInforme("Texto6") = descUsuario
                rowInforme("Num1") = drTienda("NumProducto")
                rowInforme("Texto7") = Left(CType(drTienda("Producto"), String), 50)
                rowInforme("Num2") = drTienda("Can")
                ' The amount is copied as computed by the query, whatever impuestoincluido says.
                rowInforme("Dec1") = drTienda("Impo")
                If drTienda("Cod_Proveedor") = 4 Then
                    rowInforme("Num2") = 0 : rowInforme("Dec1") = 0
                End If
                rowInforme("Texto10") = drTienda("Cliente")
                rowInforme("texto8") = drTienda("Cod_Externo")
                rowInforme("texto9") = "Artículo"
                TablaInforme.Rows.Add(rowInforme)

            End While

        End If


        ' Vasos lines join on NumCopiaRefresco instead of NumCopia, and the query returns a fixed
        ' 0 for Precio and Impuestos.
        sql = "SELECT FechaHora, NumCopia, VasosConceptosVenta.Cantidad as Can, VasosConceptosVenta.Importe as Impo, 0 as Precio,0 as Impuestos, VasosConceptosVenta.Nombre_Producto as Producto,CodUnicoProducto,TallaPulsada,Cliente, Empleados.Nombre as Empleado FROM (((Comandas INNER JOIN VasosConceptosVenta ON COMANDAS.NumCopiaRefresco = VasosConceptosVenta.NumComanda) LEFT JOIN CLIENTES ON CLIENTES.Codigo=COMANDAS.CLI_Codigo) INNER JOIN Empleados ON COMANDAS.Cod_Empleado = Empleados.Cod_Empleado) WHERE (COMANDAS.FechaHora BETWEEN #" & Format(Desde, formatoFecha) & "# AND #" & Format(Hasta, formatoFecha) & "#) "
        If tiendaSel <> "" Then
            sql = sql & " AND (COMANDAS.Tienda=" & tiendaSel & " OR " & tiendaSel & "=-1 OR " & tiendaSel & "='') " & tiendaSel & ""
        End If
        If codEmpleado = -1 Then
        Else
            sql = sql & " AND (COMANDAS.Cod_Empleado = " & codEmpleado
        End If
        If codProveedor = -1 Then
        Else
            sql = sql & " AND (OtrosConceptos.Cod_Proveedor = " & codProveedor
        End If
        sql = sql & " ORDER BY Fechahora"

        drTienda = bd.ConsultaBD_DataTableReader(sql)

        While drTienda.Read()
            Dim rowInforme As DataRow = TablaInforme.NewRow()
            Dim estadoLinea As String = CType(IIf(IsDBNull(drTienda("")), "", drTienda("")), String)
            Dim impIncluidoLinea As Boolean = CType(drTienda(""), Boolean)
            ' The absolute value is used so the tax can be applied in the same direction as the
            ' amount's sign, below.
            Dim impuestosAbs As Double = Math.Abs(drTienda("Impuestos"))

            rowInforme("Texto3") = Emp_Nombre
            rowInforme("Texto4") = espacio
            If migracion Then rowInforme("Texto5") = "Tienda: " & tiendaSel
            rowInforme("Fecha1") = Desde : rowInforme("Fecha2") = Hasta
            rowInforme("Texto6") = descUsuario
            rowInforme("Num1") = drTienda("NumProducto")
            rowInforme("Texto7") = "" & Left(CType(drTienda("Producto"), String), 50)
            If estadoLinea = "" Then
                ' In this branch, quantity and amount are stored negated, e.g. a quantity of 2
                ' becomes -2.
                rowInforme("Num2") = -drTienda("Can")
                rowInforme("Dec1") = -drTienda("Impo")
                rowInforme("Texto10") = -drTienda("Cliente")
            Else
                ' Quantity is negated in this branch too; only the amount's handling depends on
                ' whether tax is included on the line.
                rowInforme("Num2") = -drTienda("Can")
                If impIncluidoLinea Then
                    rowInforme("Dec1") = drTienda("Impo")
                Else
                    ' Tax moves the amount away from zero in both signs: Impo 10 with tax 2 gives
                    ' 12, and Impo -10 with tax 2 gives -12.
                    If drTienda("Impo") > 0 Then
                        rowInforme("Dec1") = drTienda("Impo") + impuestosAbs
                    Else
                        rowInforme("Dec1") = drTienda("Impo") - impuestosAbs
                    End If
                End If
                rowInforme("Texto10") = drTienda("Cliente")
            End If
            rowInforme("texto8") = drTienda("Cod_Externo")
            ' Every row from this query is labelled Vaso.
            rowInforme("texto9") = "Vaso"
            TablaInforme.Rows.Add(rowInforme)

        End While

        ' A single Update sends an INSERT for every row added in the loops above and returns how
        ' many rows were written.
        Dim impactos As Integer = AdapterInforme.Update(TablaInforme)

        ' These statements run only when a translation language is set, after the report rows have
        ' been written.
        If idiomaTrad <> "" Then
            bdInformes.GrabacionBD("" & traducirTexto(bd, "") & "")
            bdInformes.GrabacionBD("" & traducirTexto(bd, "") & "")
            Dim impactos2 As Integer = bdInformes.GrabacionBD("" & traducirTexto(bd, "") & "")
            Dim impactos3 As Integer = bdInformes.GrabacionBD("" & traducirTexto(bd, "") & "")
            Dim impactos4 As Integer = bdInformes.GrabacionBD("" & traducirTexto(bd, "") & "")
            bdInformes.GrabacionBD("" & traducirTexto(bd, "") & "")
            bdInformes.GrabacionBD("" & traducirTexto(bd, "") & "")
            Dim impactos5 As Integer = bdInformes.GrabacionBD("" & traducirTexto(bd, "") & "")
            Dim impactos6 As Integer = bdInformes.GrabacionBD("" & traducirTexto(bd, "") & "")
            ' The date range is appended in the current culture's short date format.
            bdInformes.GrabacionBD("" & traducirTexto(bd, "") & "" & Desde.ToShortDateString() & "")
            Dim impactos7 As Integer = bdInformes.GrabacionBD("" & traducirTexto(bd, "") & "" & Hasta.ToShortDateString() & "")
            Dim impactos8 As Integer = bdInformes.GrabacionBD("" & traducirTexto(bd, "") & "")
        End If

    End Sub
End Class
