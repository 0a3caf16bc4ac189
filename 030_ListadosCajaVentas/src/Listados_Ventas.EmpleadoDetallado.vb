' Builds a detailed sales listing for one employee over a date range and stores it as new rows in
' a report work table. A data adapter first loads that table so its columns exist. A chain of
' Access-style SQL queries then runs in fixed order: article lines, LIQUIDOFF amounts, further
' article lines, an optional block for some program types, optional transfers, ticket entries,
' collections, returns, and per-register sale totals. Each result row is mapped to a new DataRow
' in the shared table. One Update call at the end inserts all added rows. Every query repeats the
' same date-range and employee filter, and an optional store filter when a store code is given.
Partial Public Class Listados_Ventas
    ''' <summary>
    ''' desde and hasta bound fecha_posterior, and Between includes both ends. List_Completo adds
    ''' the transfer block. An empty tiendaSel drops the store filters. codEmpleado is concatenated
    ''' into each WHERE clause as a bare number. nombreEmpleado is written into the Vendedor column
    ''' of every row added here.
    ''' </summary>
    Private Sub CrearListadoVentasxEmpleadoIndividualDetallado(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal codEmpleado As Long, ByVal nombreEmpleado As String)
        Dim strs As String = ""
        Dim TReader As DataTableReader
        ' Doubles each single quote so the store code can sit inside quoted SQL literals. For
        ' example, A'B becomes A''B, which the database reads back as A'B.
        Dim tiendaSql As String = Replace(tiendaSel, "'", "''")

        ' TD_Trabajo is the single accumulator that every query block below appends to. It is
        ' persisted only at the end.
        Dim TD_Trabajo As New DataTable
        Dim ADT_Trabajo As New OleDb.OleDbDataAdapter(My.Resources.DT_Trabajo, conexionInformes)
        Dim Command_Insercion_Trabajo As New OleDb.OleDbCommandBuilder(ADT_Trabajo)
        ' Only an insert command is configured, so the final Update can only insert rows. Passing
        ' True makes the builder name its parameters after the table columns.
        ADT_Trabajo.InsertCommand = Command_Insercion_Trabajo.GetInsertCommand(True)

        ' Fill gives the table its schema, so NewRow has columns such as Vendedor, Descripcion and
        ' Total. Rows loaded here stay Unchanged, so Update does not insert them again.
        ADT_Trabajo.Fill(TD_Trabajo)

        ' The WHERE clause opens parentheses that are left unbalanced on purpose. Optional filters
        ' are appended inside them, and the trailing "))" closes them. Dates are wrapped in #
        ' delimiters and written with the shared formatoFecha.
        strs = "SELECT Cajas.Codigo_Caja, RESUMEN_CIERRE_Venta.fecha_posterior, LIN_CIE_VENTAS.IdArticulo, ARTICULOS.DESCRIPCION1, LIN_CIE_VENTAS.UNIDADES, RESUMEN_CIERRE_Venta.IDEMPLEADO, CONCATENAR_DESC(EMPLEADOS.NOMBRE, EMPLEADOS.APELLIDO1,EMPLEADOS.APELLIDO2) AS Empleado, CIERRE_VENTA.BASETOTALARTICULO, LIN_CIE_VENTAS.PCOMISION, LIN_CIE_VENTAS.TotalPvpArticuloDto, LIN_CIE_VENTAS.TOTALPVPARTICULO FROM (EMPLEADOS INNER JOIN (ARTICULOS INNER JOIN ((Cajas INNER JOIN RESUMEN_CIERRE_Venta ON Cajas.Codigo_Caja = RESUMEN_CIERRE_Venta.CODIGOCAJA) INNER JOIN LIN_CIE_VENTAS ON (RESUMEN_CIERRE_Venta.ID_CIERRE = LIN_CIE_VENTAS.ID_CIERRE) AND (RESUMEN_CIERRE_Venta.CODIGOCAJA = LIN_CIE_VENTAS.Cod_Caja)) ON ARTICULOS.IDARTICULO = LIN_CIE_VENTAS.IdArticulo) ON EMPLEADOS.IDEMPLEADO = RESUMEN_CIERRE_Venta.IDEMPLEADO) INNER JOIN CIERRE_VENTA ON RESUMEN_CIERRE_Venta.ID_CIERRE = CIERRE_VENTA.ID_CIERRE WHERE (((RESUMEN_CIERRE_Venta.fecha_posterior) Between #" & Format(desde, formatoFecha) & "# And #" & Format(hasta, formatoFecha) & "#) AND ((RESUMEN_CIERRE_Venta.IDEMPLEADO)=" & codEmpleado
        ' When a store is chosen, the same code must match three Cajas columns at once:
        ' Codigo_Tienda, idTienda_Real and ModoVentas.
        If tiendaSel <> "" Then
            strs &= " AND (Cajas.Codigo_Tienda)='" & tiendaSql & "' AND (Cajas.idTienda_Real)='" & tiendaSql & "' AND (Cajas.ModoVentas)='" & tiendaSql & "'"
        End If
        strs &= "))"

        ' Each block reuses TReader for a new forward-only result from bd, replacing the previous
        ' reader.
        TReader = bd.ConsultaBD_DataTableReader(strs)
        Dim rs As DataRow
        ' Each result row becomes exactly one work-table row. No grouping or deduplication happens
        ' here.
        While TReader.Read
            rs = TD_Trabajo.NewRow
            rs.Item("Vendedor") = nombreEmpleado
            rs.Item("Fecha_Hora") = TReader.Item("fecha_posterior")
            rs.Item("Descripcion") = TReader.Item("DESCRIPCION1")
            ' Only an exact Destino of "ASC" or "COM" changes the label. Any other value keeps the
            ' plain article description.
            If TReader.Item("Destino") = "ASC" Then rs.Item("Descripcion") = "Traspaso: " & TReader.Item("DESCRIPCION1")
            If TReader.Item("Destino") = "COM" Then rs.Item("Descripcion") = "Comision: " & TReader.Item("DESCRIPCION1")
            rs.Item("Descripcion1") = TReader.Item("Empleado")
            rs.Item("Cantidad") = TReader.Item("UNIDADES")
            ' For rows in Zona 4, no amount columns are set. Descuento, Total and SubTotal stay at
            ' the row's default values.
            If TReader.Item("Zona") <> 4 Then
                ' Worked example with TOTALPVPARTICULO 121, BASETOTALARTICULO 100 and
                ' TotalPvpArticuloDto 0. In this branch Descuento = 121 - 100 = 21, Total = 100
                ' and SubTotal = 121. In the other branch Descuento = 121, Total = 100 and
                ' SubTotal = 221.
                If impuestoincluido = True Then
                    rs.Item("Descuento") = TReader.Item("TOTALPVPARTICULO") - (TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto"))
                    rs.Item("Total") = TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto")
                    rs.Item("SubTotal") = TReader.Item("TOTALPVPARTICULO")
                Else
                    rs.Item("Descuento") = TReader.Item("TOTALPVPARTICULO")
                    rs.Item("Total") = TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto")
                    rs.Item("SubTotal") = TReader.Item("TOTALPVPARTICULO") + (TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto"))
                End If
            End If

            TD_Trabajo.Rows.Add(rs)
        End While

        ' Fetches the LIQUIDOFF value per ticket line. The store filter here goes through a Cajas
        ' subquery that matches Codigo_Tienda only.
        strs = "SELECT RESUMEN_CIERRE_Venta.fecha_posterior, LIN_CIE_VENTAS.N_TICKET, LIN_CIE_VENTAS.LIQUIDOFF FROM RESUMEN_CIERRE_Venta INNER JOIN LIN_CIE_VENTAS ON (RESUMEN_CIERRE_Venta.ID_CIERRE = LIN_CIE_VENTAS.ID_CIERRE) AND (RESUMEN_CIERRE_Venta.CODIGOCAJA = LIN_CIE_VENTAS.Cod_Caja) WHERE (((RESUMEN_CIERRE_Venta.fecha_posterior) Between #" & Format(desde, formatoFecha) & "# And #" & Format(hasta, formatoFecha) & "#) AND ((RESUMEN_CIERRE_Venta.IDEMPLEADO)=" & codEmpleado
        If tiendaSel <> "" Then
            strs &= " AND (RESUMEN_CIERRE_Venta.CODIGOCAJA IN (SELECT Codigo_Caja FROM Cajas WHERE Codigo_Tienda='" & tiendaSql & "'))"
        End If
        strs &= "))"

        TReader = bd.ConsultaBD_DataTableReader(strs)
        Dim dr As DataRow
        While TReader.Read
            ' Lines with a null LIQUIDOFF are skipped, so only lines carrying that amount produce
            ' a "TIQUET --" row.
            If Not IsDBNull(TReader.Item("LIQUIDOFF")) Then
                dr = TD_Trabajo.NewRow
                dr.Item("Vendedor") = nombreEmpleado
                dr.Item("Fecha_Hora") = TReader.Item("fecha_posterior")
                dr.Item("Descripcion") = "TIQUET --"
                ' The amount is negated into both Descuento and SubTotal, and Total is fixed at 0.
                ' For example, LIQUIDOFF 15 gives -15, -15 and 0.
                dr.Item("Descuento") = -TReader.Item("LIQUIDOFF")
                dr.Item("Total") = 0
                dr.Item("SubTotal") = -TReader.Item("LIQUIDOFF")
                TD_Trabajo.Rows.Add(dr)
            End If
        End While

        ' This store filter also requires ModoVentas to equal the store code. It excludes lines
        ' whose DESTINO equals that same code.
        strs = "SELECT RESUMEN_CIERRE_Venta.fecha_posterior, LIN_CIE_VENTAS.Descuento_Red FROM RESUMEN_CIERRE_Venta INNER JOIN LIN_CIE_VENTAS ON (RESUMEN_CIERRE_Venta.ID_CIERRE = LIN_CIE_VENTAS.ID_CIERRE) AND (RESUMEN_CIERRE_Venta.CODIGOCAJA = LIN_CIE_VENTAS.Cod_Caja) WHERE (((RESUMEN_CIERRE_Venta.fecha_posterior) Between #" & Format(desde, formatoFecha) & "# And #" & Format(hasta, formatoFecha) & "#) AND ((RESUMEN_CIERRE_Venta.IDEMPLEADO)=" & codEmpleado
        If tiendaSel <> "" Then
            strs &= " AND (RESUMEN_CIERRE_Venta.CODIGOCAJA IN (SELECT Codigo_Caja FROM Cajas WHERE Codigo_Tienda='" & tiendaSql & "' AND ModoVentas='" & tiendaSql & "')) AND (LIN_CIE_VENTAS.DESTINO)<>'" & tiendaSql & "'"
        End If
        strs &= "))"

        TReader = bd.ConsultaBD_DataTableReader(strs)
        Dim dd As DataRow
        While TReader.Read
            ' Rows are mapped with the same labels and amount formulas as the first article block.
            dd = TD_Trabajo.NewRow
            dd.Item("Vendedor") = nombreEmpleado
            dd.Item("Fecha_Hora") = TReader.Item("fecha_posterior")
            dd.Item("Descripcion") = TReader.Item("DESCRIPCION1")
            If TReader.Item("Destino") = "ASC" Then dd.Item("Descripcion") = "Traspaso: " & TReader.Item("DESCRIPCION1")
            If TReader.Item("Destino") = "COM" Then dd.Item("Descripcion") = "Comision: " & TReader.Item("DESCRIPCION1")
            dd.Item("Descripcion1") = TReader.Item("Empleado")
            dd.Item("Cantidad") = TReader.Item("UNIDADES")
            If TReader.Item("Zona") <> 4 Then
                If impuestoincluido = True Then
                    dd.Item("Descuento") = TReader.Item("TOTALPVPARTICULO") - (TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto"))
                    dd.Item("Total") = TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto")
                    dd.Item("SubTotal") = TReader.Item("TOTALPVPARTICULO")
                Else
                    dd.Item("Descuento") = TReader.Item("TOTALPVPARTICULO")
                    dd.Item("Total") = TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto")
                    dd.Item("SubTotal") = TReader.Item("TOTALPVPARTICULO") + (TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto"))
                End If
            End If
            TD_Trabajo.Rows.Add(dd)
        End While

        ' Uses the same query text and store filter as the earlier LIQUIDOFF block. Each non-null
        ' LIQUIDOFF line is therefore appended a second time here.
        strs = "SELECT RESUMEN_CIERRE_Venta.fecha_posterior, LIN_CIE_VENTAS.N_TICKET, LIN_CIE_VENTAS.LIQUIDOFF FROM RESUMEN_CIERRE_Venta INNER JOIN LIN_CIE_VENTAS ON (RESUMEN_CIERRE_Venta.ID_CIERRE = LIN_CIE_VENTAS.ID_CIERRE) AND (RESUMEN_CIERRE_Venta.CODIGOCAJA = LIN_CIE_VENTAS.Cod_Caja) WHERE (((RESUMEN_CIERRE_Venta.fecha_posterior) Between #" & Format(desde, formatoFecha) & "# And #" & Format(hasta, formatoFecha) & "#) AND ((RESUMEN_CIERRE_Venta.IDEMPLEADO)=" & codEmpleado
        If tiendaSel <> "" Then
            strs &= " AND (RESUMEN_CIERRE_Venta.CODIGOCAJA IN (SELECT Codigo_Caja FROM Cajas WHERE Codigo_Tienda='" & tiendaSql & "'))"
        End If
        strs &= "))"

        TReader = bd.ConsultaBD_DataTableReader(strs)
        Dim dl As DataRow
        While TReader.Read
            If Not IsDBNull(TReader.Item("LIQUIDOFF")) Then
                dl = TD_Trabajo.NewRow
                dl.Item("Vendedor") = nombreEmpleado
                dl.Item("Fecha_Hora") = TReader.Item("fecha_posterior")
                dl.Item("Descripcion") = "TIQUET --"
                dl.Item("Descuento") = -TReader.Item("LIQUIDOFF")
                dl.Item("Total") = 0
                dl.Item("SubTotal") = -TReader.Item("LIQUIDOFF")
                TD_Trabajo.Rows.Add(dl)
            End If
        End While

        ' This block runs only when tipo_Programa contains one of the five listed codes. Otherwise
        ' it is skipped entirely.
        If tipo_Programa.Contains("MDS") Or tipo_Programa.Contains("SPA") Or tipo_Programa.Contains("SPC") Or tipo_Programa.Contains("SPB") Or tipo_Programa.Contains("EUR") Then
            ' Per line, COSTE is used when it is positive. Otherwise quantity times PVP is divided
            ' by 1 + VVACASH/100. For example, 2 × 12.10 / 1.21 = 20. The ticket date and time are
            ' joined into one string and converted with CDate. Doubled quotes inside the VB string
            ' become literal quotes in the SQL.
            strs = "SELECT   Sum((CASE WHEN ISNULL(LIN_CIE_VENTAS.COSTE,0) > 0 THEN LIN_CIE_VENTAS.COSTE ELSE LIN_CIE_VENTAS.CANTIDAD_TOTAL*LIN_CIE_VENTAS.PVP/(1+LIN_CIE_VENTAS.VVACASH/100) END)) AS TotalBaseTarifa,Nombre, LIN_CIE_VENTAS.Cod_Caja FROM LIN_CIE_VENTAS INNER JOIN (AreaVenta, Socios) ON LIN_CIE_VENTAS.CodCliente = Socios.IdSocio WHERE (((LIN_CIE_VENTAS.Cod_Venta) Like 'VENTA%') AND ((CDate([LIN_CIE_VENTAS].[FECHA_TICKET] & "" "" & Format([LIN_CIE_VENTAS].[HORA_TICKET], ""Medium Time""))) Between #" & Format(desde, formatoFecha) & "# And #" & Format(hasta, formatoFecha) & "#) AND ((LIN_CIE_VENTAS.IdEmpleado)=" & codEmpleado
            If tiendaSel <> "" Then
                ' The store filter requires both Cod_Tienda and Codigo_Tienda to equal the code.
                ' The register must also belong to a Cajas row whose ModoVentas equals it.
                strs &= " AND (LIN_CIE_VENTAS.Cod_Tienda)='" & tiendaSql & "' AND (LIN_CIE_VENTAS.Codigo_Tienda)='" & tiendaSql & "' AND (LIN_CIE_VENTAS.Cod_Caja IN (SELECT Codigo_Caja FROM Cajas WHERE ModoVentas='" & tiendaSql & "'))"
            End If
            ' Closes the open WHERE groups and then groups the summed cost by Nombre and Cod_Caja.
            ' This gives one result row per name and register.
            strs &= ")) GROUP BY [Nombre], [Cod_Caja];"

            TReader = bd.ConsultaBD_DataTableReader(strs)
            Dim dp As DataRow
            While TReader.Read
                dp = TD_Trabajo.NewRow
                dp("Vendedor") = nombreEmpleado
                dp("Fecha_Hora") = TReader.Item("fecha_posterior")
                ' Labels every row in this block with a "Ventas desde Mobil..." prefix, unless the
                ' Destino checks below overwrite it.
                dp("Descripcion") = "Ventas desde Mobil..." & TReader.Item("DESCRIPCION1")
                If TReader.Item("Destino") = "ASC" Then dp("Descripcion") = "Traspaso: " & TReader.Item("DESCRIPCION1")
                If TReader.Item("Destino") = "COM" Then dp("Descripcion") = "Comision: " & TReader.Item("DESCRIPCION1")
                dp("Descripcion1") = TReader.Item("Empleado")
                dp("Cantidad") = TReader.Item("UNIDADES")

                If TReader.Item("Zona") <> 4 Then
                    If impuestoincluido = True Then
                        dp.Item("Descuento") = TReader.Item("TOTALPVPARTICULO") - (TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto"))
                        dp.Item("Total") = TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto")
                        dp.Item("SubTotal") = TReader.Item("TOTALPVPARTICULO")
                    Else
                        dp.Item("Descuento") = TReader.Item("TOTALPVPARTICULO")
                        dp.Item("Total") = TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto")
                        dp.Item("SubTotal") = TReader.Item("TOTALPVPARTICULO") + (TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto"))
                    End If
                End If
                TD_Trabajo.Rows.Add(dp)
            End While
            ' This is the one place where the reader is closed explicitly before TReader is
            ' reassigned.
            TReader.Close()
        End If

        ' Transfer lines are added only for the complete listing. When List_Completo is False,
        ' this whole query is skipped.
        If List_Completo = True Then
            'mira si hay traspasos
            strs = "SELECT RESUMEN_CIERRE_Venta.fecha_posterior, LIN_CIE_VENTAS.N_TICKET, LIN_CIE_VENTAS.IdEmpleado, LIN_CIE_VENTAS.Codigo_Tienda, LIN_CIE_VENTAS.Destino,  LIN_CIE_VENTAS.Descripcion,  LIN_CIE_VENTAS.Cantidad_Total*LIN_CIE_VENTAS.PVP as Valor FROM (RESUMEN_CIERRE_Venta INNER JOIN LIN_CIE_VENTAS ON (RESUMEN_CIERRE_Venta.ID_CIERRE = LIN_CIE_VENTAS.ID_CIERRE) AND (RESUMEN_CIERRE_Venta.CODIGOCAJA = LIN_CIE_VENTAS.Cod_Caja)) LEFT JOIN ALBARANES ON LIN_CIE_VENTAS.IdAlbaran = ALBARANES.IdLinPedido WHERE (((RESUMEN_CIERRE_Venta.fecha_posterior) Between #" & Format(desde, formatoFecha) & "# And #" & Format(hasta, formatoFecha) & "#) AND ((LIN_CIE_VENTAS.Destino) Like 'ASC*') AND ((LIN_CIE_VENTAS.IdEmpleado)=" & codEmpleado
            If tiendaSel <> "" Then
                strs &= " AND (LIN_CIE_VENTAS.Codigo_Tienda)='" & tiendaSql & "' AND (LIN_CIE_VENTAS.Cod_Tienda)='" & tiendaSql & "'"
            End If
            strs &= "))"
            TReader = bd.ConsultaBD_DataTableReader(strs)
            Dim dx As DataRow
            While TReader.Read
                dx = TD_Trabajo.NewRow
                dx.Item("Vendedor") = nombreEmpleado
                dx.Item("Fecha_Hora") = TReader.Item("fecha_posterior")
                dx.Item("Descripcion") = TReader.Item("DESCRIPCION1")
                ' The wildcard query can return longer Destino values. Only an exact "ASC" gets
                ' the "Traspaso: " prefix, and others keep the plain description.
                If TReader.Item("Destino") = "ASC" Then dx.Item("Descripcion") = "Traspaso: " & TReader.Item("DESCRIPCION1")
                If TReader.Item("Destino") = "COM" Then dx.Item("Descripcion") = "Comision: " & TReader.Item("DESCRIPCION1")
                dx.Item("Descripcion1") = TReader.Item("Empleado")
                dx.Item("Cantidad") = TReader.Item("UNIDADES")
                If TReader.Item("Zona") <> 4 Then
                    If impuestoincluido = True Then
                        dx.Item("Descuento") = TReader.Item("TOTALPVPARTICULO") - (TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto"))
                        dx.Item("Total") = TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto")
                        dx.Item("SubTotal") = TReader.Item("TOTALPVPARTICULO")
                    Else
                        dx.Item("Descuento") = TReader.Item("TOTALPVPARTICULO")
                        dx.Item("Total") = TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto")
                        dx.Item("SubTotal") = TReader.Item("TOTALPVPARTICULO") + (TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto"))
                    End If
                End If
                TD_Trabajo.Rows.Add(dx)
            End While
        End If

        ' Selects sale lines whose Cod_Venta starts with VENT. It excludes ASC/COM destinations
        ' and COM worker reasons, so transfers and commissions are not repeated here.
        strs = "SELECT LIN_CIE_VENTAS.FECHA_TICKET, LIN_CIE_VENTAS.HORA_TICKET, LIN_CIE_VENTAS.DESCRIPCION, LIN_CIE_VENTAS.PVP, LIN_CIE_VENTAS.CANTIDAD_TOTAL,  LIN_CIE_VENTAS.N_TICKET FROM RESUMEN_CIERRE_Venta INNER JOIN LIN_CIE_VENTAS ON (RESUMEN_CIERRE_Venta.ID_CIERRE = LIN_CIE_VENTAS.ID_CIERRE) AND (RESUMEN_CIERRE_Venta.CODIGOCAJA = LIN_CIE_VENTAS.Cod_Caja) WHERE (((LIN_CIE_VENTAS.Cod_Venta) Like 'VENT%') AND ((RESUMEN_CIERRE_Venta.fecha_posterior) Between #" & Format(desde, formatoFecha) & "# And #" & Format(hasta, formatoFecha) & "#) AND ((LIN_CIE_VENTAS.IdEmpleado)=" & codEmpleado
        ' This appended group is balanced on its own. It sits inside the WHERE groups that the
        ' final "))" closes.
        strs &= " AND (((LIN_CIE_VENTAS.Destino) Not Like 'ASC*' And (LIN_CIE_VENTAS.Destino) Not Like 'COM*') AND ((LIN_CIE_VENTAS.motivoTrabajador) Not Like 'COM*'))"
        If tiendaSel <> "" Then
            strs &= " AND (LIN_CIE_VENTAS.Codigo_Tienda)='" & tiendaSql & "' AND (LIN_CIE_VENTAS.Codigo_Tienda)='" & tiendaSql & "' AND (LIN_CIE_VENTAS.Cod_Tienda)='" & tiendaSql & "'"
        End If
        strs &= "))"
        TReader = bd.ConsultaBD_DataTableReader(strs)
        Dim ee As DataRow
        Dim sDia As String
        While TReader.Read
            ee = TD_Trabajo.NewRow
            ' A null ticket date becomes an empty string, which then falls through to the ENTRADAS
            ' branch.
            sDia = IIf(IsDBNull(TReader.Item("FECHA_TICKET")) = True, "", TReader.Item("FECHA_TICKET"))
            ee("Vendedor") = nombreEmpleado
            ee("Fecha_Hora") = TReader.Item("fecha_posterior")
            ee.Item("Descripcion1") = TReader.Item("Empleado")
            ee.Item("Cantidad") = TReader.Item("UNIDADES")

            ' The ticket date text is compared with one fixed date string. Matching rows are
            ' labelled ENTREGAS and keep positive amounts. All other rows are labelled ENTRADAS
            ' and get negated amounts.
            If sDia = "01/01/10" Then
                ee.Item("Descripcion") = "ENTREGAS DE " & TReader.Item("DESCRIPCION1")
                If TReader.Item("Destino") = "ASC" Then ee.Item("Descripcion") = " - " & TReader.Item("DESCRIPCION1")
                If TReader.Item("Destino") = "COM" Then ee.Item("Descripcion") = "TIQUET: " & TReader.Item("DESCRIPCION1")

                If TReader.Item("Zona") <> 4 Then
                    If impuestoincluido = True Then
                        ' A negative base is taken as its absolute value and added. For example,
                        ' TOTALPVPARTICULO 10, BASETOTALARTICULO -5 and TotalPvpArticuloDto 2 give
                        ' 10 + 5 + 2 = 17, where the other formula would give 10 - (-5 + 2) = 13.
                        If TReader.Item("BASETOTALARTICULO") < 0 Then
                            ee("Descuento") = TReader.Item("TOTALPVPARTICULO") + (Math.Abs(TReader.Item("BASETOTALARTICULO")) + TReader.Item("TotalPvpArticuloDto"))
                        Else
                            ee("Descuento") = TReader.Item("TOTALPVPARTICULO") - (TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto"))
                        End If
                        ee("Total") = TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto")
                        ee("SubTotal") = TReader.Item("TOTALPVPARTICULO")
                    Else
                        ee("Descuento") = TReader.Item("TOTALPVPARTICULO")
                        ee("Total") = TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto")
                        ee("SubTotal") = TReader.Item("TOTALPVPARTICULO") + (TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto"))
                    End If
                End If
            Else
                ee.Item("Descripcion") = "ENTRADAS DE " & TReader.Item("DESCRIPCION1")
                If TReader.Item("Destino") = "ASC" Then ee.Item("Descripcion") = " - " & TReader.Item("DESCRIPCION1")
                If TReader.Item("Destino") = "COM" Then ee.Item("Descripcion") = "TIQUET: " & TReader.Item("DESCRIPCION1")

                If TReader.Item("Zona") <> 4 Then
                    If impuestoincluido = True Then
                        ' These are the ENTREGAS formulas with the sign flipped. With 121/100/0
                        ' the row gets Descuento -21, Total -100 and SubTotal -121.
                        ee("Descuento") = -(TReader.Item("TOTALPVPARTICULO") - (TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto")))
                        ee("Total") = -(TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto"))
                        ee("SubTotal") = -TReader.Item("TOTALPVPARTICULO")
                    Else
                        ee("Descuento") = -TReader.Item("TOTALPVPARTICULO")
                        ee("Total") = -TReader.Item("BASETOTALARTICULO") - TReader.Item("TotalPvpArticuloDto")
                        ee("SubTotal") = -TReader.Item("TOTALPVPARTICULO") - (TReader.Item("BASETOTALARTICULO") + TReader.Item("TotalPvpArticuloDto"))
                    End If
                End If
            End If

            TD_Trabajo.Rows.Add(ee)
        End While

        Dim es As DataRow
        '---------------------------------cobros
        strs = "SELECT Sum(LIN_CIE_VENTAS.PVP) AS [Suma], Max(RESUMEN_CIERRE_Venta.fecha_posterior) AS Fecha FROM RESUMEN_CIERRE_Venta INNER JOIN LIN_CIE_VENTAS ON (RESUMEN_CIERRE_Venta.ID_CIERRE = LIN_CIE_VENTAS.ID_CIERRE) AND (RESUMEN_CIERRE_Venta.CODIGOCAJA = LIN_CIE_VENTAS.Cod_Caja) WHERE ((RESUMEN_CIERRE_Venta.fecha_posterior) Between #" & Format(desde, formatoFecha) & "# And #" & Format(hasta, formatoFecha) & "#) AND (RESUMEN_CIERRE_Venta.IDEMPLEADO)=" & codEmpleado
        If tiendaSel <> "" Then
            strs &= " AND (RESUMEN_CIERRE_Venta.CODIGOCAJA IN (SELECT Codigo_Caja FROM Cajas WHERE Codigo_Tienda='" & tiendaSql & "'))"
        End If
        TReader = bd.ConsultaBD_DataTableReader(strs)
        While TReader.Read
            es = TD_Trabajo.NewRow
            es.Item("Vendedor") = nombreEmpleado
            es.Item("Fecha_Hora") = TReader.Item("Fecha")
            es.Item("Descripcion") = "Total Cobros"
            ' The collected total is stored negated in SubTotal, with Total and Descuento set to
            ' 0. For example, Suma 300 gives a SubTotal of -300.
            es.Item("SubTotal") = -TReader.Item("Suma")
            es.Item("Total") = 0
            es.Item("Descuento") = 0
            TD_Trabajo.Rows.Add(es)
        End While

        '----devoluciones----
        strs = "SELECT Sum(CIERRE_VENTA.TOTALPVPARTICULO) AS [Suma], Sum(CIERRE_VENTA.UNIDADES) AS CANTIDAD, Sum(CIERRE_VENTA.BASETOTALARTICULO) AS [SUBTOTAL], Max(RESUMEN_CIERRE_Venta.fecha_posterior) AS Fecha FROM CIERRE_VENTA INNER JOIN RESUMEN_CIERRE_Venta ON CIERRE_VENTA.ID_CIERRE = RESUMEN_CIERRE_Venta.ID_CIERRE WHERE CIERRE_VENTA.UNIDADES<=0 AND ((RESUMEN_CIERRE_Venta.fecha_posterior) Between #" & Format(desde, formatoFecha) & "# And #" & Format(hasta, formatoFecha) & "#) AND (RESUMEN_CIERRE_Venta.IDEMPLEADO)=" & codEmpleado
        If tiendaSel <> "" Then
            strs &= " AND (RESUMEN_CIERRE_Venta.CODIGOCAJA IN (SELECT Codigo_Caja FROM Cajas WHERE Codigo_Tienda='" & tiendaSql & "'))"
        End If
        TReader = bd.ConsultaBD_DataTableReader(strs)
        Dim ev As DataRow
        While TReader.Read
            ev = TD_Trabajo.NewRow
            ev.Item("Vendedor") = nombreEmpleado
            ev.Item("Fecha_Hora") = TReader.Item("Fecha")
            ' The summed base is appended to the label as text, and the summed units go into
            ' Descripcion1 rather than Cantidad. Suma fills both SubTotal and Descuento, without
            ' negation.
            ev.Item("Descripcion") = "Total Devoluciones " & TReader.Item("SUBTOTAL")
            ev.Item("Descripcion1") = TReader.Item("CANTIDAD")
            ev.Item("SubTotal") = TReader.Item("Suma")
            ev.Item("Total") = 0
            ev.Item("Descuento") = TReader.Item("Suma")
            TD_Trabajo.Rows.Add(ev)
        End While

        ' Grouping by CODIGOCAJA yields one "Total Ventas" row per register. Each row carries that
        ' register's summed price, units and latest closing date.
        strs = "SELECT Sum(CIERRE_VENTA.TOTALPVPARTICULO) AS [Suma], Max(RESUMEN_CIERRE_Venta.fecha_posterior) AS Fecha, RESUMEN_CIERRE_Venta.CODIGOCAJA AS Cod_Caja, Sum(CIERRE_VENTA.UNIDADES) AS CANTIDAD FROM CIERRE_VENTA INNER JOIN RESUMEN_CIERRE_Venta ON CIERRE_VENTA.ID_CIERRE = RESUMEN_CIERRE_Venta.ID_CIERRE WHERE ((RESUMEN_CIERRE_Venta.fecha_posterior) Between #" & Format(desde, formatoFecha) & "# And #" & Format(hasta, formatoFecha) & "#) AND (RESUMEN_CIERRE_Venta.IDEMPLEADO)=" & codEmpleado
        If tiendaSel <> "" Then
            strs &= " AND (RESUMEN_CIERRE_Venta.CODIGOCAJA IN (SELECT Codigo_Caja FROM Cajas WHERE Codigo_Tienda='" & tiendaSql & "'))"
        End If
        strs &= " GROUP BY RESUMEN_CIERRE_Venta.CODIGOCAJA"
        TReader = bd.ConsultaBD_DataTableReader(strs)
        Dim ey As DataRow
        While TReader.Read
            ey = TD_Trabajo.NewRow
            ey.Item("Vendedor") = nombreEmpleado
            ey.Item("Fecha_Hora") = TReader.Item("Fecha")
            ey.Item("Descripcion") = "Total Ventas " & TReader.Item("Cod_Caja")
            ' The register's total is negated into Descuento and SubTotal, with Total set to 0.
            ' For example, Suma 500 gives -500 in both columns.
            ey.Item("Descuento") = -TReader.Item("Suma")
            ey.Item("Total") = 0
            ey.Item("SubTotal") = -TReader.Item("Suma")
            ey.Item("Cantidad") = TReader.Item("CANTIDAD")
            TD_Trabajo.Rows.Add(ey)
        End While

        ' Inserts every row added since Fill through the insert command, in one call. Update
        ' returns the number of rows affected, which is assigned to TotalF.
        Dim TotalF As Integer = ADT_Trabajo.Update(TD_Trabajo)
    End Sub

End Class
