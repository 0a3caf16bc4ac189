' Builds a per-product sales listing in the reports database. When data was migrated and Desde is
' on or before the migration date, the historical listing runs first. Existing TempInforme rows
' are then loaded into a DataTable through an OleDb adapter. Several queries against bd add one
' DataRow per service, return or sale line, while running totals (sales with tax, cost, negative
' sales, discounts, single-day figures) build up in locals. One adapter Update inserts the new
' rows. The totals, a derived difference, optional work-order rows and translated captions are
' then written through bdInformes.GrabacionBD, in that order.
Imports System.Data.SqlClient
Imports Utilidades.Funciones
Imports Listados_Caja_Ventas_Tpv.Listados_Ventas

Partial Public Class Listados_Ventas
    ''' <summary>
    ''' Takes no parameters, so Desde, Hasta, tiendaSel, List_Completo, tipo_Programa, migracion and
    ''' impuestoincluido must already be set on the instance before it runs.
    ''' </summary>
    Private Sub CrearListadoVentasxProductos()
        Dim cadena As String = ""
        Dim consulta As DataTableReader
        Dim fila As DataRow
        ' Filled only when Desde equals Hasta. For any longer period it stays 0, so it adds
        ' nothing to diferencia and its conditional write near the end is skipped.
        Dim unidades As Double = 0
        ' Sums up to three counts from separate queries. A NULL count is turned into 0 before each
        ' addition.
        Dim totUnidades As Long = 0
        ' Each line amount is added here. The last loop subtracts it instead when the line's
        ' tipoLinea is not empty.
        Dim total_Venta_Con_IVA As Double = 0
        ' Set only from the single-value query near the end. It enters diferencia with a negative
        ' sign and is written only when positive.
        Dim total_devoluciones_Con_IVA As Double = 0
        Dim total_ventas_coste As Double = 0
        Dim total_devoluciones_coste As Double = 0
        ' Collects a row value from every line whose a_stockea is 4. It is later written negated
        ' and subtracted in diferencia.
        Dim VentNeg As Double = 0
        ' Read only for a single-day report, from a sum over albventa for that day. NULL becomes
        ' 0.
        Dim Serv_Serv As Double = 0
        ' Sum of bi over facturascabverano for the period, with NULL turned into 0. It is
        ' subtracted in diferencia and written only when positive.
        Dim DtoCam As Double = 0
        ' Taken from the first row of its query, with NULL read as 0. It is added in diferencia.
        Dim dtoVentas As Double = 0

        ' The first write of the method, made before the historical step and before the adapter
        ' reads the table.
        bdInformes.GrabacionBD("truncate materiales.tempinforme;")

        ' Becomes True only when the historical listing really ran. It chooses which of the two
        ' branches writes the totals near the end.
        Dim sw_migracion As Boolean = False
        If HaMigrado Then
            ' The comparison is inclusive. With a migration date of 1 March, a Desde of 1 March
            ' runs the historical listing and a Desde of 2 March skips it.
            If Desde <= fechaMigracion Then
                ' Gets the same period, shop and List_Completo as this instance. Its continuar
                ' flag decides whether its own listing is called at all.
                Dim crear_listado As New Listados_Caja_Ventas_Tpv.Listados_Ventas(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, Desde, Hasta, List_Completo, tiendaSel, "", -1, -1, "", False, -1)
                If crear_listado.continuar Then
                    crear_listado.CrearListadoVentasxProductos()
                    sw_migracion = True
                End If
            End If
        End If


        ' Rows appended to this table below reach the database only through the single Update
        ' after all the loops.
        Dim tmp_materiales As New DataTable
        Dim DtA_tmp_materiales As New OleDb.OleDbDataAdapter("select * from TempInforme;", conexionInformes)
        Dim DtCb_tmp_materiales As New OleDb.OleDbCommandBuilder(DtA_tmp_materiales)
        ' Only an insert command is generated. Update therefore sends INSERTs for the Added rows,
        ' and rows loaded by Fill come in Unchanged and are not rewritten. Passing True makes the
        ' builder name parameters after the columns.
        DtA_tmp_materiales.InsertCommand = DtCb_tmp_materiales.GetInsertCommand(True)
        Dim filas_agregadasDtA_tmp_materiales As Integer = DtA_tmp_materiales.Fill(tmp_materiales)


        ' Single-day case only. The count is read from the first row, and if Read returns no row,
        ' unidades keeps 0.
        If Desde = Hasta Then
            cadena = "select count(id) as totUnd from albventa inner join lineasalbventa on lineasalbventa.idAlbVenta = albventa.cod " _
                & "where fecha = " & Format(Desde, FormatoFecha) & " and formapago<>'Devolución automática' and tienda='" & tiendaSel & "';"
            consulta = bd.ConsultaBD_DataTableReader(cadena)
            If consulta.Read Then
                unidades = consulta("totUnd")
            End If
        End If

        ' Ventas negativas
        cadena = "select count(lineasalbventa.id) as totUnd from albventa inner join lineasalbventa on lineasalbventa.idAlbVenta = albventa.cod " _
              & "where devuelto=0 and fecha between " & Format(Desde, FormatoFecha) & " and " & Format(Hasta, FormatoFecha) & " and formapago='Devolución automática'"

        ' The shop condition is appended only when a shop is selected. Otherwise the count covers
        ' every shop.
        If tiendaSel <> "" Then
            cadena &= " and albventa.tienda='" & tiendaSel & "'"
        End If

        consulta = bd.ConsultaBD_DataTableReader(cadena)
        ' NULL counts add 0. With List_Completo, three counts of 3, 5 and 2 give totUnidades = 10.
        ' Without it, only the first two are added, giving 8.
        If consulta.Read Then totUnidades += IIf(IsDBNull(consulta("totUnd")), 0, consulta("totUnd"))
        ' The reader is closed before the same variable takes the next query's reader.
        consulta.Close()

        ' Ventas normales
        cadena = "select count(facturasruben.idAlbVenta) as totUnd from facturasruben where fecha between " & Format(Desde, FormatoFecha) & " and " & Format(Hasta, FormatoFecha) & " and formapago='Devolución automática'"
        If tiendaSel <> "" Then
            cadena &= " and facturasruben.tienda='" & tiendaSel & "'"
        End If
        consulta = bd.ConsultaBD_DataTableReader(cadena)
        If consulta.Read Then totUnidades += IIf(IsDBNull(consulta("totUnd")), 0, consulta("totUnd"))
        consulta.Close()

        ' Ventas negativas tickets agrupadas
        If List_Completo Then
            ' This third count runs only for the complete listing, so totUnidades differs between
            ' the complete and short listings.
            cadena = "select count(facturasruben.idAlbVenta) as totUnd from facturasruben where formpago like '%Devoluci%' and fecha between " & Format(Desde, FormatoFecha) & " and " & Format(Hasta, FormatoFecha) & " and formapago='Devolución automática'"
            If tiendaSel <> "" Then
                cadena &= " and facturasruben.tienda='" & tiendaSel & "'"
            End If
            consulta = bd.ConsultaBD_DataTableReader(cadena)
            If consulta.Read Then totUnidades += IIf(IsDBNull(consulta("totUnd")), 0, consulta("totUnd"))
            consulta.Close()
        End If

        'Servicios
        cadena = "select lineaspedidovel.id as totUnd"
        If tipo_Programa.Contains("_Rep") Or tipo_Programa.Contains("_Peleteria") Or tipo_Programa.Contains("_Taller") Or tipo_Programa.Contains("_Formacion") Then
            cadena &= ", (select IVA_Aplicado from lineaspedidovel lPedV2 where lPedV2.idPedido = lineaspedidovel.id and lPedV2.linea = 1) as IVA_Aplicado"
            cadena &= ", (select REQ_Aplicado from lineaspedidovel lPedV2 where lPedV2.idPedido = lineaspedidovel.id and lPedV2.linea = 1) as REQ_Aplicado"
            cadena &= ", (select fraOtTemp_2 from lineaspedidovel lPedV2 where lPedV2.idPedido = lineaspedidovel.id and lPedV2.linea = 1) as txIvaCategVariosVentas"
        End If

        cadena &= " from tbordenestrabajo inner join lineaspedidovel on lineaspedidovel.idOrdenTrabajo = tbordenestrabajo.roST " _
              & "where enviado=1 and categoria<>8 and fechaEntrega between " & Format(Desde, FormatoFecha) & " and " & Format(Hasta, FormatoFecha) & ""
        If tiendaSel <> "" Then cadena &= " and lineaspedidovel.idTienda='" & tiendaSel & "" & tiendaSel & "" & tiendaSel & "'"
        ' Sorting by codigo appends the rows in product-code order.
        cadena &= " order by codigo"
        consulta = bd.ConsultaBD_DataTableReader(cadena)

        ' Both are reset to -1 right before every ObtenerDescTallaColor call, so each line starts
        ' from the same values.
        Dim talla, color As Integer
        Dim desc As String

        ' One DataRow per result row. Rows exist only in tmp_materiales until the batch Update.
        While consulta.Read
            fila = tmp_materiales.NewRow
            fila.Item("Articulo") = consulta("codigo")
            fila.Item("Descripcion") = consulta("descripcion")
            fila.Item("Descripcion") = consulta("descripcion")
            If FacturasPeruChile Or Doblenumeracion Then
                fila.Item("Descripcion") &= ""
            End If
            fila.Item("Tipos") = consulta("codigo")
            fila.Item("Linea") = consulta("productos")
            fila.Item("Cantidad") = consulta("codigo")

            ' The four-suffix program types take IdLinea from fraOtTemp_2 and TC from a
            ' size/colour description. The other types take TC from impreso, or fill
            ' ReferenciaProv from a bar-code fallback.
            If tipo_Programa.Contains("_Rep") Or tipo_Programa.Contains("_Peleteria") Or tipo_Programa.Contains("_Taller") Or tipo_Programa.Contains("_Formacion") Then
                fila.Item("IdLinea") = consulta("fraOtTemp_2")
                ' The null test is nested rather than joined with And. VB's And evaluates both
                ' sides, and comparing a DBNull with a string raises an error.
                If Not IsDBNull(consulta("fraOtTemp_2")) Then
                    If consulta("fraOtTemp_2") <> "" Then
                        talla = -1
                        color = -1

                        fila.Item("TC") = Principal.ObtenerDescTallaColor(bd, consulta("codigo"), consulta("fraOtTemp_2"), talla, color)
                    End If
                End If
            Else
                ' Fallback chain: impreso, then the product bar code from
                ' ObtenerCodBarrasProdXCodigo, then codBarrasAux, with NULL read as empty. A
                ' non-empty impreso goes to TC, and every other case goes to ReferenciaProv, even
                ' when it ends up empty.
                desc = IIf(IsDBNull(consulta("impreso")), "", consulta("impreso"))
                If desc.Length = 0 Then
                    desc = Principal.ObtenerCodBarrasProdXCodigo(bd, consulta("codigo"))
                    If desc.Length > 0 Then
                        fila.Item("ReferenciaProv") = desc
                    Else
                        desc = IIf(IsDBNull(consulta("codBarrasAux")), "", consulta("codBarrasAux"))
                        fila.Item("ReferenciaProv") = desc
                    End If
                Else
                    fila.Item("TC") = consulta("impreso")
                End If

            End If


            fila.Item("vReferencia") = consulta("")
            fila.Item("Fecha") = consulta("codigo")
            fila.Item("Precio") = consulta("")
            ' impto starts at 0 and stays 0 for a NULL value. Precio is then left as read from the
            ' row.
            Dim impto As Double = 0
            If Not IsDBNull(consulta("txIvaCategVariosVentas")) Then
                impto = consulta("txIvaCategVariosVentas")
            End If
            ' Precio is replaced only when impto is positive and a_stockea is above -1. Whether
            ' impto equals fraOtTemp_2 picks one of two fixed texts.
            If impto > 0 And consulta("a_stockea") > -1 Then
                If impto = consulta("fraOtTemp_2") Then
                    fila.Item("Precio") = "1003"
                Else
                    fila.Item("Precio") = "E%"
                End If
            End If
            fila.Item("") = consulta("a_stockea")
            fila.Item("") = consulta("")
            fila.Item("") = consulta("")
            ' With tax included, the total is split into its parts. For example, a total of 121
            ' with tax parts 21 and 0 stores 121 − (21 + 0) = 100, then 21, then 121. Without it,
            ' 100 is stored, then 21, then 100 + 21 = 121.
            If impuestoincluido Then
                fila.Item("") = consulta("") - (consulta("") + consulta(""))
                fila.Item("") = consulta("") + consulta("")
                fila.Item("") = consulta("")
            Else
                fila.Item("") = consulta("")
                fila.Item("") = consulta("") + consulta("")
                fila.Item("") = consulta("") + (consulta("") + consulta(""))
            End If
            ' Every line is added to the sales total, whatever its a_stockea.
            total_Venta_Con_IVA += consulta("")
            If tipo_Programa.Contains("_Rep") Or tipo_Programa.Contains("_Peleteria") Or tipo_Programa.Contains("_Taller") Or tipo_Programa.Contains("_Formacion") Then
                ' The cost comes from the textile cost lookup by code and fraOtTemp_2, with NULL
                ' passed as an empty string, times a row quantity. A unit cost of 4.5 for 3 units
                ' adds 13.5.
                total_ventas_coste += Principal.obtenerCosteProdxCodigo_textil(bd, consulta("codigo"), IIf(IsDBNull(consulta("fraOtTemp_2")), "", consulta("fraOtTemp_2"))) * consulta("")
            Else
                ' The other program types multiply two values from the row directly, with no cost
                ' lookup.
                total_ventas_coste += consulta("") * consulta("")
            End If
            fila.Item("") = ""
            fila.Item("") = ""
            ' Lines with a_stockea 4 get a prefixed Tipos, and one of the row's values is added to
            ' VentNeg.
            If consulta("a_stockea") = 4 Then
                fila.Item("Tipos") = "" & consulta("codigo")
                VentNeg += fila.Item("")
            End If
            ' Rows added here are in the Added state, so Update turns each one into an INSERT.
            tmp_materiales.Rows.Add(fila)
        End While
        consulta.Close()

        ' Servicios
        cadena = "select productos.codigo, productos.descripcion, 0 as cantidad"
        If tipo_Programa.Contains("_Rep") Or tipo_Programa.Contains("_Peleteria") Or tipo_Programa.Contains("_Taller") Or tipo_Programa.Contains("_Formacion") Then
            cadena &= ", (select IVA_Aplicado from lineaspedidovel lPedV2 where lPedV2.idPedido = lineaspedidovel.id and lPedV2.linea = 1) as IVA_Aplicado"
            cadena &= ", (select REQ_Aplicado from lineaspedidovel lPedV2 where lPedV2.idPedido = lineaspedidovel.id and lPedV2.linea = 1) as REQ_Aplicado"
            ' These extra columns are selected only for the four-suffix program types.
            cadena &= ", fraOtTemp_2, impreso, idtienda, lineaspedidovel.idArticulo"
            cadena &= ", (select fraOtTemp_2 from lineaspedidovel lPedV2 where lPedV2.idPedido = lineaspedidovel.id and lPedV2.linea = 1) as txIvaCategVariosVentas"
        End If
        cadena &= " from  tbordenestrabajo inner join lineaspedidovel on lineaspedidovel.idOrdenTrabajo = tbordenestrabajo.roST inner join productos " _
            & "on lineaspedidovel.idArticulo = productos.codigo where enviado=1 and categoria<>8 and fechaEntrega " _
            & "between " & Format(Desde, FormatoFecha) & " and " & Format(Hasta, FormatoFecha) & ""
        If tiendaSel <> "" Then cadena &= " and lineaspedidovel.idTienda='" & tiendaSel & "" & tiendaSel & "" & tiendaSel & "'"
        cadena &= " order by codigo"
        consulta = bd.ConsultaBD_DataTableReader(cadena)

        While consulta.Read
            fila = tmp_materiales.NewRow
            fila.Item("Articulo") = consulta("codigo")
            fila.Item("Descripcion") = consulta("descripcion")
            fila.Item("Descripcion") = consulta("descripcion")
            If FacturasPeruChile Or Doblenumeracion Then
                fila.Item("Descripcion") &= IIf(FacturasPeruChile, "", "")
            End If
            fila.Item("Tipos") = consulta("codigo")
            fila.Item("Linea") = consulta("productos")
            fila.Item("Cantidad") = consulta("codigo")

            If tipo_Programa.Contains("_Rep") Or tipo_Programa.Contains("_Peleteria") Or tipo_Programa.Contains("_Taller") Or tipo_Programa.Contains("_Formacion") Then
                fila.Item("IdLinea") = consulta("fraOtTemp_2")
                If Not IsDBNull(consulta("fraOtTemp_2")) Then
                    If consulta("fraOtTemp_2") <> "" Then
                        talla = -1
                        color = -1

                        fila.Item("TC") = Principal.ObtenerDescTallaColor(bd, consulta("codigo"), consulta("fraOtTemp_2"), talla, color)
                    End If
                End If
            Else
                desc = IIf(IsDBNull(consulta("impreso")), "", consulta("impreso"))
                If desc.Length = 0 Then
                    desc = Principal.ObtenerCodBarrasProdXCodigo(bd, consulta("codigo"))
                    If desc.Length > 0 Then
                        fila.Item("ReferenciaProv") = desc
                    Else
                        desc = IIf(IsDBNull(consulta("codBarrasAux")), "", consulta("codBarrasAux"))
                        fila.Item("ReferenciaProv") = desc
                    End If
                Else
                    fila.Item("TC") = consulta("impreso")
                End If
            End If

            fila.Item("vReferencia") = consulta("")
            fila.Item("Fecha") = consulta("codigo")
            fila.Item("Precio") = consulta("")
            Dim impto As Double = 0
            If Not IsDBNull(consulta("txIvaCategVariosVentas")) Then
                impto = consulta("txIvaCategVariosVentas")
            End If
            If impto > 0 And consulta("a_stockea") > -1 Then
                If impto = consulta("fraOtTemp_2") Then
                    fila.Item("Precio") = "1003"
                Else
                    fila.Item("Precio") = "E%"
                End If
            End If
            fila.Item("") = consulta("a_stockea")
            fila.Item("") = consulta("")
            fila.Item("") = consulta("")
            If impuestoincluido Then
                fila.Item("") = consulta("") - (consulta("") + consulta(""))
                fila.Item("") = consulta("") + consulta("")
                fila.Item("") = consulta("")
            Else
                fila.Item("") = consulta("")
                fila.Item("") = consulta("") + consulta("")
                fila.Item("") = consulta("") + (consulta("") + consulta(""))
            End If
            total_Venta_Con_IVA += consulta("")
            If tipo_Programa.Contains("_Rep") Or tipo_Programa.Contains("_Peleteria") Or tipo_Programa.Contains("_Taller") Or tipo_Programa.Contains("_Formacion") Then
                total_ventas_coste += Principal.obtenerCosteProdxCodigo_textil(bd, consulta("codigo"), IIf(IsDBNull(consulta("fraOtTemp_2")), "", consulta("fraOtTemp_2"))) * consulta("")
            Else
                total_ventas_coste += consulta("") * consulta("")
            End If
            fila.Item("") = ""
            fila.Item("") = ""
            If consulta("a_stockea") = 4 Then
                fila.Item("Tipos") = "" & consulta("codigo")
                VentNeg += fila.Item("")
            End If
            tmp_materiales.Rows.Add(fila)
        End While
        consulta.Close()

        ' Complete listing only: invoice lines from facturasruben joined with their detail lines
        ' and products. These rows skip the size/colour step, and the bar-code fallback runs after
        ' the amounts.
        If List_Completo Then
            cadena = "select productos.codigo, productos.descripcion, 0 as cantidad"
            If tipo_Programa.Contains("_Rep") Or tipo_Programa.Contains("_Peleteria") Or tipo_Programa.Contains("_Taller") Or tipo_Programa.Contains("_Formacion") Then
                ' VENTA DE SERVICIOS + Clientes con 2 tipos IVA
                cadena &= ", fraOtTemp_2, impreso, idtienda"
            End If
            cadena &= " from facturasruben inner join lineasfacturasruben " _
                & "on lineasfacturasruben.cod_linea_Tabla = facturasruben.idAlbventa  inner join productos on lineasfacturasruben.codArticulo " _
                & "= productos.codigo where formpago like '%Devoluci%' and fecha between " & Format(Desde, FormatoFecha) & " and " & Format(Hasta, FormatoFecha) & ""

            If tiendaSel <> "" Then cadena &= " and facturasruben.tienda='" & tiendaSel & "" & tiendaSel & "" & tiendaSel & "';"
            cadena &= " order by codigo"
            consulta = bd.ConsultaBD_DataTableReader(cadena)

            While consulta.Read
                fila = tmp_materiales.NewRow
                fila.Item("Articulo") = consulta("codigo")
                fila.Item("Descripcion") = consulta("descripcion")
                fila.Item("Descripcion") = consulta("descripcion")
                fila.Item("Linea") = consulta("productos")
                fila.Item("Cantidad") = consulta("codigo")
                fila.Item("vReferencia") = consulta("")
                fila.Item("Tipos") = consulta("codigo")
                fila.Item("Fecha") = consulta("codigo")
                fila.Item("Precio") = consulta("")
                fila.Item("") = consulta("a_stockea")
                fila.Item("") = consulta("")
                fila.Item("") = consulta("")
                If impuestoincluido Then
                    fila.Item("") = consulta("") - (consulta("") + consulta(""))
                    fila.Item("") = consulta("") + consulta("")
                    fila.Item("") = consulta("")
                Else
                    fila.Item("") = consulta("")
                    fila.Item("") = consulta("") + consulta("")
                    fila.Item("") = consulta("") + (consulta("") + consulta(""))
                End If

                desc = IIf(IsDBNull(consulta("impreso")), "", consulta("impreso"))
                If desc.Length = 0 Then
                    desc = Principal.ObtenerCodBarrasProdXCodigo(bd, consulta("codigo"))
                    If desc.Length > 0 Then
                        fila.Item("ReferenciaProv") = desc
                    Else
                        desc = IIf(IsDBNull(consulta("codBarrasAux")), "", consulta("codBarrasAux"))
                        fila.Item("ReferenciaProv") = desc
                    End If
                Else
                    fila.Item("TC") = consulta("impreso")
                End If

                ' Adds to the same sales and cost totals as the service loops, so the complete
                ' listing raises both totals.
                total_Venta_Con_IVA += consulta("")
                If tipo_Programa.Contains("_Rep") Or tipo_Programa.Contains("_Peleteria") Or tipo_Programa.Contains("_Taller") Or tipo_Programa.Contains("_Formacion") Then
                    total_ventas_coste += Principal.obtenerCosteProdxCodigo_textil(bd, consulta("codigo"), IIf(IsDBNull(consulta("fraOtTemp_2")), "", consulta("fraOtTemp_2"))) * consulta("")
                Else
                    total_ventas_coste += consulta("") * consulta("")
                End If
                ' The same a_stockea 4 rule as the earlier loops, applied before the two blank
                ' columns are set.
                If consulta("a_stockea") = 4 Then
                    fila.Item("Tipos") = "" & consulta("codigo")
                    VentNeg += fila.Item("")
                End If
                fila.Item("") = ""
                fila.Item("") = ""
                tmp_materiales.Rows.Add(fila)
            End While
            consulta.Close()
        End If

        ' Ventas negativas
        cadena = "select productos.codigo, productos.descripcion, 0 as cantidad from albventa inner join lineasalbventa on lineasalbventa.idAlbVenta = albventa.cod " _
            & "inner join productos on lineasalbventa.codArticulo = productos.codigo where albventa.devuelto=0 and albventa.fecha between " & Format(Desde, FormatoFecha) & " and " & Format(Hasta, FormatoFecha) _
            & " and albventa.formapago='Devolución automática'"
        ' Here the shop filter needs migracion as well as a selected shop. Without migracion, rows
        ' from every shop are read.
        If migracion And tiendaSel <> "" Then
            cadena &= " and albventa.tienda='" & tiendaSel & "';"
        End If
        cadena &= " order by codigo"
        consulta = bd.ConsultaBD_DataTableReader(cadena)

        ' Return lines are stored with a fixed -1 and negated amounts, so an amount of 30 becomes
        ' -30. This loop changes no running total.
        While consulta.Read
            fila = tmp_materiales.NewRow
            fila.Item("Articulo") = consulta("codigo")
            fila.Item("Descripcion") = consulta("descripcion")
            fila.Item("Descripcion") = consulta("descripcion")
            fila.Item("TC") = ""
            fila.Item("Tipos") = ""
            fila.Item("Fecha") = consulta("")
            fila.Item("Precio") = ""
            fila.Item("") = -1
            fila.Item("") = -consulta("")
            fila.Item("") = 0
            fila.Item("") = -consulta("")
            fila.Item("") = ""
            fila.Item("") = ""
            tmp_materiales.Rows.Add(fila)
        End While

        cadena = "" & Format(Desde, FormatoFecha) & " and " & Format(Hasta, FormatoFecha) & ""
        If tiendaSel <> "" Then
            cadena &= "" & tiendaSel & "';"
        End If
        ' Only the first row is read. A NULL value leaves dtoVentas at 0.
        consulta = bd.ConsultaBD_DataTableReader(cadena)
        If consulta.Read Then
            dtoVentas = IIf(IsDBNull(consulta("dtoC")), 0, consulta("dtoC"))
        End If

        ' In this last block, each line's tipoLinea decides its sign. An empty tipoLinea is booked
        ' as a sale, and any other value is booked as a reversal.
        cadena = "select productos.codigo, productos.descripcion, 0 as cantidad"
        If tipo_Programa.Contains("_Rep") Or tipo_Programa.Contains("_Peleteria") Or tipo_Programa.Contains("_Taller") Or tipo_Programa.Contains("_Formacion") Then
            ' VENTA DE SERVICIOS + Clientes con 2 tipos IVA
            cadena &= ", fraOtTemp_2, impreso, idtienda"
        End If

        cadena &= " from tbordenestrabajo inner join lineaspedidovel " _
              & "on lineaspedidovel.idOrdenTrabajo = tbordenestrabajo.roST inner join productos on lineaspedidovel.idArticulo = productos.codigo " _
              & "where enviado=1 and categoria<>8 and fechaEntrega between " & Format(Desde, FormatoFecha) & " and " & Format(Hasta, FormatoFecha) & ""
        If tiendaSel <> "" Then cadena &= " and lineaspedidovel.idTienda='" & tiendaSel & "" & tiendaSel & "" & tiendaSel & "';"
        cadena &= ""
        cadena &= " order by codigo"
        consulta = bd.ConsultaBD_DataTableReader(cadena)

        Dim impuesto1, impuesto2, totalLinea As Double

        While consulta.Read
            fila = tmp_materiales.NewRow
            ' NULL is read as empty, so NULL and empty take the same branches below.
            Dim tipoLinea As String = IIf(IsDBNull(consulta("")), "", consulta(""))
            fila.Item("Articulo") = consulta("codigo")
            fila.Item("Descripcion") = consulta("descripcion")
            fila.Item("Descripcion") = consulta("descripcion") & "" & consulta("")
            If FacturasPeruChile Or Doblenumeracion Then
                If consulta("") = False Then
                    fila.Item("Descripcion") &= ""
                Else
                    fila.Item("Descripcion") &= IIf(FacturasPeruChile, "", "")
                End If
            End If

            desc = IIf(IsDBNull(consulta("impreso")), "", consulta("impreso"))
            If desc.Length = 0 Then
                desc = Principal.ObtenerCodBarrasProdXCodigo(bd, consulta("codigo"))
                If desc.Length > 0 Then
                    fila.Item("ReferenciaProv") = desc
                Else
                    desc = IIf(IsDBNull(consulta("codBarrasAux")), "", consulta("codBarrasAux"))
                    fila.Item("ReferenciaProv") = desc
                End If
            Else
                fila.Item("TC") = consulta("impreso")
            End If

            fila.Item("Linea") = consulta("productos")
            fila.Item("Cantidad") = consulta("codigo")
            ' vReferencia always stores the negated value, whatever tipoLinea is.
            fila.Item("vReferencia") = -consulta("")
            If tipoLinea = "" Then
                fila.Item("Tipos") = "" & consulta("codigo")
            Else
                fila.Item("Tipos") = "" & consulta("codigo")
            End If

            If tipo_Programa.Contains("_Rep") Or tipo_Programa.Contains("_Peleteria") Or tipo_Programa.Contains("_Taller") Or tipo_Programa.Contains("_Formacion") Then
                If Not IsDBNull(consulta("fraOtTemp_2")) Then
                    If consulta("fraOtTemp_2") <> "" Then
                        talla = -1
                        color = -1
                        ' For the four-suffix program types, the size/colour description is
                        ' appended to Tipos here rather than written to TC.
                        fila.Item("Tipos") = fila.Item("Tipos") & "" & Principal.ObtenerDescTallaColor(bd, consulta("codigo"), consulta("fraOtTemp_2"), talla, color)
                    End If
                End If
            End If

            fila.Item("Fecha") = consulta("codigo")
            fila.Item("Precio") = consulta("")
            fila.Item("") = consulta("a_stockea")
            ' All three start as absolute values. The empty-tipoLinea branches replace some of
            ' them with the raw signed values, and the other branches keep the absolutes and flip
            ' the taxes to negative.
            impuesto1 = Math.Abs(consulta(""))
            impuesto2 = Math.Abs(consulta(""))
            totalLinea = Math.Abs(consulta(""))
            If impuestoincluido Then
                If tipoLinea = "" Then
                    impuesto1 = consulta("")
                    impuesto2 = consulta("")
                    totalLinea = consulta("")
                    fila.Item("") = consulta("")
                    fila.Item("") = consulta("")
                    ' Tax included, sale line: a total of 121 with taxes 21 and 0 stores 100, 21
                    ' and 121. A total of -121 with taxes -21 and 0 stores -121 + 21 = -100, then
                    ' -21, then -121. Base plus tax equals the total in both cases.
                    If totalLinea > 0 Then
                        fila.Item("") = totalLinea - impuesto1 - impuesto2
                        fila.Item("") = impuesto1 + impuesto2
                        fila.Item("") = totalLinea
                    Else
                        fila.Item("") = totalLinea + Math.Abs(impuesto1) + impuesto2
                        fila.Item("") = -Math.Abs(impuesto1) - impuesto2
                        fila.Item("") = totalLinea
                    End If
                Else
                    ' Tax included, reversal line: totalLinea is absolute, so 121 with taxes 21
                    ' and 0 stores -121 + 21 = -100, then -21, then -121. The result is always
                    ' negative whatever the source sign.
                    fila.Item("") = -totalLinea + impuesto1 + impuesto2
                    impuesto1 *= -1
                    impuesto2 *= -1
                    fila.Item("") = impuesto1 + impuesto2
                    fila.Item("") = -totalLinea
                    fila.Item("") = -consulta("")
                    fila.Item("") = consulta("")
                End If
            Else
                If tipoLinea = "" Then
                    impuesto1 = Math.Abs(consulta(""))
                    impuesto2 = Math.Abs(consulta(""))
                    totalLinea = consulta("")
                    fila.Item("") = consulta("")
                    fila.Item("") = consulta("")
                    ' Tax excluded, sale line: a base of 100 with taxes 21 and 0 stores 100, 21
                    ' and 121. A base of -100 stores -100, -21 and -121.
                    If totalLinea > 0 Then
                        fila.Item("") = totalLinea
                        fila.Item("") = impuesto1 + impuesto2
                        fila.Item("") = totalLinea + impuesto1 + impuesto2
                    Else
                        fila.Item("") = totalLinea
                        fila.Item("") = -impuesto1 - impuesto2
                        fila.Item("") = totalLinea - impuesto1 - impuesto2
                    End If
                Else
                    ' Tax excluded, reversal line: an absolute base of 100 stores -100, -21 and
                    ' -121.
                    fila.Item("") = -totalLinea
                    impuesto1 *= -1
                    impuesto2 *= -1
                    fila.Item("") = impuesto1 + impuesto2
                    fila.Item("") = -totalLinea + impuesto1 + impuesto2
                    fila.Item("") = -consulta("")
                    fila.Item("") = consulta("")
                End If
            End If

            ' The sales total follows the same sign rule: sale lines add and reversal lines
            ' subtract.
            If tipoLinea = "" Then
                total_Venta_Con_IVA += consulta("")
            Else
                total_Venta_Con_IVA -= consulta("")
            End If

            ' The cost total uses the same sign rule, with the same split between textile lookup
            ' and direct multiplication as the earlier loops.
            If tipo_Programa.Contains("_Rep") Or tipo_Programa.Contains("_Peleteria") Or tipo_Programa.Contains("_Taller") Or tipo_Programa.Contains("_Formacion") Then
                If tipoLinea = "" Then
                    total_ventas_coste += Principal.obtenerCosteProdxCodigo_textil(bd, consulta("codigo"), IIf(IsDBNull(consulta("fraOtTemp_2")), "", consulta("fraOtTemp_2"))) * consulta("")
                Else
                    total_ventas_coste -= Principal.obtenerCosteProdxCodigo_textil(bd, consulta("codigo"), IIf(IsDBNull(consulta("fraOtTemp_2")), "", consulta("fraOtTemp_2"))) * consulta("")
                End If
            Else
                If tipoLinea = "" Then
                    total_ventas_coste += consulta("") * consulta("")
                Else
                    total_ventas_coste -= consulta("") * consulta("")
                End If
            End If
            fila.Item("") = ""
            fila.Item("") = ""
            tmp_materiales.Rows.Add(fila)
        End While
        consulta.Close()

        ' Sums bi for the whole period. NULL becomes 0.
        cadena = "select sum(bi) as dtoC from facturascabverano where fecha between " & Format(Desde, FormatoFecha) & " and " & Format(Hasta, FormatoFecha) & " and formapago='Devolución automática'"
        If tiendaSel <> "" Then
            cadena &= " and tienda='" & tiendaSel & "';"
        End If
        consulta = bd.ConsultaBD_DataTableReader(cadena)
        If consulta.Read Then
            DtoCam = IIf(IsDBNull(consulta("dtoC")), 0, consulta("dtoC"))
        End If

        ' Single-day only. For a range, Serv_Serv stays 0 and is neither written nor counted in
        ' diferencia.
        If Desde = Hasta Then
            cadena = "select sum(importeTotalVenta) as totUnd from albventa " _
                & "where albventa.devuelto=0 and albventa.fecha = " & Format(Desde, FormatoFecha) & " and formapago='Devolución automática'"

            If tiendaSel <> "" Then
                cadena &= " and albventa.tienda='" & tiendaSel & "';"
            End If

            consulta = bd.ConsultaBD_DataTableReader(cadena)
            If consulta.Read Then
                Serv_Serv = IIf(IsDBNull(consulta("totUnd")), 0, consulta("totUnd"))
            End If
        End If

        ' Sends every row added above as INSERTs in one batch, after all reading and before the
        ' totals are written.
        DtA_tmp_materiales.Update(tmp_materiales)

        ' Both branches write the same figures. Each Double is turned into text with Replace of
        ' comma by point, so a value shown as 1234,5 under the current culture goes into the SQL
        ' as 1234.5.
        If sw_migracion Then
            Dim Num_registro1 As Integer = bdInformes.GrabacionBD("" & Replace(total_Venta_Con_IVA, ",", "."))
            Dim Num_registro2 As Integer = bdInformes.GrabacionBD("" & Replace(unidades, ",", "."))
            Dim Num_registro3 As Integer = bdInformes.GrabacionBD("" & Replace(totUnidades, ",", "."))
            Dim Num_registro4 As Integer = bdInformes.GrabacionBD("" & Replace(DtoCam, ",", "."))
            bdInformes.GrabacionBD("" & Replace(total_ventas_coste, ",", "."))
            Dim Num_registro5 As Integer = bdInformes.GrabacionBD("" & Replace(dtoVentas, ",", "."))
            ' The dates come from ToShortDateString, so their format follows the machine's
            ' culture.
            Dim Num_registro6 As Integer = bdInformes.GrabacionBD("Update LIBREINFORMES set Nombre='" & Emp_Nombre & "', Valores=" & espacio & " & " & Desde.ToShortDateString & "" & Hasta.ToShortDateString & " and formapago='Devolución automática'")
            Dim Num_registro7 As Integer = bdInformes.GrabacionBD("" & Replace(-VentNeg, ",", "."))
        Else
            Dim Num_registro8 As Integer = bdInformes.GrabacionBD("" & Replace(total_Venta_Con_IVA, ",", "."))
            Dim Num_registro9 As Integer = bdInformes.GrabacionBD("" & Replace(unidades, ",", "."))
            bdInformes.GrabacionBD("" & Replace(totUnidades, ",", "."))
            bdInformes.GrabacionBD("" & Replace(DtoCam, ",", "."))
            bdInformes.GrabacionBD("" & Replace(total_ventas_coste, ",", "."))
            Dim Num_registro10 As Integer = bdInformes.GrabacionBD("" & Replace(dtoVentas, ",", "."))
            Dim Num_registro11 As Integer = bdInformes.GrabacionBD("Update LIBREINFORMES set Nombre='" & Emp_Nombre & "', Valores=" & espacio & " & " & Desde.ToShortDateString & "" & Hasta.ToShortDateString & " and formapago='Devolución automática'")
            bdInformes.GrabacionBD("" & Replace(-VentNeg, ",", "."))
        End If
        ' The extra write that includes the shop code runs only with migracion.
        If migracion Then
            bdInformes.GrabacionBD("" & tiendaSel & "';")
        End If
        bdInformes.GrabacionBD("")

        ' The work-order section runs only for the program types listed in this condition.
        If tipo_Programa = "Elvevo_F_Dinamo" Or tipo_Programa = "CMS_F_Dinamo" Or tipo_Programa.Contains("TordaTra") Or tipo_Programa.Contains("") _
            Or tipo_Programa.Contains("_Rep") Or tipo_Programa.Contains("_Peleteria") Or tipo_Programa.Contains("_Peluquería") Or tipo_Programa.Contains("_Taller") Then
            ' Work orders are picked by delivery date only. No shop condition is added to this
            ' query.
            cadena = "select ordenestrabajo.* from ordenestrabajo where  fechaentregast between " & Format(Desde, FormatoFecha) & " and " & Format(Hasta, FormatoFecha) & ""
            consulta = bd.ConsultaBD_DataTableReader(cadena)
            While consulta.Read
                Dim mecanicoLinea As String = ""
                ' Written as nested single-line Ifs so that a NULL is never compared with -1.
                ' Observaciones, when present, replaces the mechanic id. For example, id 7 with
                ' Observaciones x gives " , x".
                If Not IsDBNull(consulta("idmecanicoproductiv")) Then If consulta("idmecanicoproductiv") > -1 Then mecanicoLinea = " , " & consulta("idmecanicoproductiv")
                If Not IsDBNull(consulta("Observaciones")) Then mecanicoLinea = " , " & consulta("Observaciones")
                Dim tecnico As String = consulta("") & "" & consulta("")
                ' A technician string made only of spaces is replaced before it goes into the
                ' insert.
                If Trim(tecnico) = "" Then tecnico = ""
                ' One insert per work order, built by concatenating the row values into the
                ' statement text.
                bdInformes.GrabacionBD("insert into servsaliente (Numero,Cliente,idTecnico,articulo,descripcion,serie,tiendaOrigen,ST) values (" _
                & consulta("id") & ",'" & consulta("idcliente") & "'," & tecnico & "," & consulta("idarticulo") & ",'" _
                & consulta("") & ",'" & consulta("") & ",'" & mecanicoLinea & ",'" & "" & ");")
            End While

            cadena = "" & Format(Desde, FormatoFecha) & " and " & Format(Hasta, FormatoFecha) & ""
            consulta = bd.ConsultaBD_DataTableReader(cadena)
            While consulta.Read
                Dim mecanicoLinea As String = ""
                If Not IsDBNull(consulta("idmecanicoproductiv")) Then If consulta("idmecanicoproductiv") > -1 Then mecanicoLinea = " , " & consulta("idmecanicoproductiv")
                If Not IsDBNull(consulta("Observaciones")) Then mecanicoLinea = " , " & consulta("Observaciones")
                Dim tecnico As String = consulta("") & "" & consulta("")
                If Trim(tecnico) = "" Then tecnico = ""
                Dim Num_registro12 As Integer = bdInformes.GrabacionBD("insert into servsaliente (Numero,Cliente,idTecnico,articulo,descripcion,serie,tiendaOrigen,ST) values (" _
                & consulta("id") & ",'" & consulta("idcliente") & "'," & tecnico & "," & consulta("idarticulo") & ",'" _
                & consulta("") & ",'" & consulta("") & ",'" & mecanicoLinea & ",'" & "" & ");")
            End While

            cadena = "" & Format(Desde, FormatoFecha) & " and " & Format(Hasta, FormatoFecha) & " and formapago='Devolución automática'"
            consulta = bd.ConsultaBD_DataTableReader(cadena)
            While consulta.Read
                Dim mecanicoLinea As String = ""
                ' This loop takes the mechanic id whenever it is not NULL, with no -1 check and no
                ' Observaciones override.
                If Not IsDBNull(consulta("idmecanicoproductiv")) Then mecanicoLinea = " , " & consulta("idmecanicoproductiv")
                Dim tecnico As String = consulta("") & "" & consulta("")
                If Trim(tecnico) = "" Then tecnico = ""
                Dim Num_registro13 As Integer = bdInformes.GrabacionBD("" & consulta("id") & "" & consulta("") & "" & tecnico & "" _
                & consulta("") & ",'" & consulta("") & ",'" & consulta("") & ",'" & mecanicoLinea & ");")
            End While
        End If

        cadena = "" & Format(Desde, FormatoFecha) & " and " & Format(Hasta, FormatoFecha) & ""
        If tiendaSel <> "" Then
            cadena &= "" & tiendaSel & "" & tiendaSel & "';"
        End If
        consulta = bd.ConsultaBD_DataTableReader(cadena)
        ' Only the first row is read. NULL gives 0.
        If consulta.Read Then
            total_devoluciones_Con_IVA = IIf(IsDBNull(consulta("")), 0, consulta(""))
        End If

        ' Example: returns 50, DtoCam 10, unidades 0, returns cost 0, Serv_Serv 0, dtoVentas 5 and
        ' VentNeg 20 give -50 - 10 + 0 + 0 - 0 + 5 - 20 = -75.
        Dim diferencia As Double = -total_devoluciones_Con_IVA - DtoCam + unidades + total_devoluciones_coste - Serv_Serv + dtoVentas - VentNeg

        ' Each figure below is written only when it is positive. Zero or negative values leave
        ' their row untouched.
        If total_devoluciones_coste > 0 Then bdInformes.GrabacionBD("" & Replace(total_devoluciones_coste, ",", ".") & "")
        If total_devoluciones_Con_IVA > 0 Then
            Dim Num_registro14 As Integer = bdInformes.GrabacionBD("" & Replace(total_devoluciones_Con_IVA, ",", ".") & "")
        End If
        If DtoCam > 0 Then
            Dim Num_registro15 As Integer = bdInformes.GrabacionBD("" & Replace(DtoCam, ",", ".") & "")
        End If
        If dtoVentas > 0 Then bdInformes.GrabacionBD("" & Replace(dtoVentas, ",", ".") & "")
        If unidades > 0 Then
            Dim Num_registro16 As Integer = bdInformes.GrabacionBD("" & Replace(unidades, ",", ".") & "")
        End If
        If Serv_Serv > 0 Then
            Dim Num_registro17 As Integer = bdInformes.GrabacionBD("" & Replace(Serv_Serv, ",", ".") & "")
        End If
        If VentNeg > 0 Then
            Dim Num_registro18 As Integer = bdInformes.GrabacionBD("" & Replace(VentNeg, ",", ".") & "")
        End If
        ' Unlike the figures above, diferencia is always written, even when it is zero or
        ' negative.
        Dim Num_registro19 As Integer = bdInformes.GrabacionBD("" & Replace(diferencia, ",", "."))

        ' Caption writes run for any language code that is not empty, so a Spanish run is
        ' translated too.
        If idiomaTrad <> "" Then
            Dim Num_registro20 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            Dim Num_registro21 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "descripcion") & "';")
            ' The caption written here depends on the same four-suffix program-type test used for
            ' the line loops.
            If tipo_Programa.Contains("_Rep") Or tipo_Programa.Contains("_Peleteria") Or tipo_Programa.Contains("_Taller") Or tipo_Programa.Contains("_Formacion") Then
                Dim Num_registro22 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            Else
                Dim Num_registro23 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            End If
            Dim Num_registro24 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            Dim Num_registro25 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            Dim Num_registro26 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            Dim Num_registro27 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            Dim Num_registro28 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            Dim Num_registro29 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            Dim Num_registro30 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            Dim Num_registro31 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            Dim Num_registro32 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            Dim Num_registro33 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            ' The period start is appended as a short date, so its format follows the current
            ' culture.
            Dim Num_registro34 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "id") & "" & Desde.ToShortDateString & "';")
            ' The period end is added the same way, in the current culture's short-date format.
            Dim Num_registro35 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "" & Hasta.ToShortDateString & "';")
            bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            Dim Num_registro36 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            Dim Num_registro37 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            Dim Num_registro38 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
            Dim Num_registro39 As Integer = bdInformes.GrabacionBD("" & Principal.traducirTexto(bd, "") & "';")
        End If

    End Sub

End Class
