' Builds the sales-by-season listing for the range Desde to Hasta and the selected store. It
' writes detail rows into the report table listadosVentas and summary figures into Entradas_Ivas.
' Movements from movimientosTpv are read oldest first; for each one, the matching Ventas lines
' (left-joined to articulos) are looked up by item, date and concept, turned into DataRows and
' summed into running totals. The rows stay in an in-memory DataTable until one adapter Update
' writes them, so the later deletes and caption updates on listadosVentas act on them only after
' that. Aggregate queries for arqueos, payments and discount vouchers then feed the Entradas_Ivas
' updates and concept rows.
Imports Utilidades.BaseDatos
Imports Utilidades.Strings
Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Works from form-level state (Desde, Hasta, tiendaSel, List_Completo, impuestoincluido,
    ''' tipo_Programa, migracion, idiomaTrad) and from two connections: bd for the sales data, and
    ''' bdInformes/conexionInformes for the report tables. It returns nothing; its result is what
    ''' listadosVentas and Entradas_Ivas hold when it ends.
    ''' </summary>
    Private Sub CrearListadoVentasXTemporadas()


        Dim consulta As String = ""
        ' TblRes is the outer reader, over movements or over a single aggregate result; TblRes2 is
        ' the inner reader over the Ventas lines of the current movement. Both are reassigned by
        ' each pass.
        Dim TblRes As DataTableReader
        Dim TblRes2 As DataTableReader
        ' Sum of Ventas.cantidad for the day when Desde equals Hasta. It stays 0 for a longer
        ' range, so the 'VENTAS DIA ANTERIOR' row is skipped and it adds nothing to
        ' totalTransacciones.
        Dim VentasDesde As Double = 0
        ' Adds one per movement read in each movement pass: the first, the second and, with
        ' List_Completo, the full one. It is written to NumMovimientos.
        Dim contador As Int64 = 0
        ' Sum of importe for movement types from ARQPRO to ARRPRO; subtracted in
        ' totalTransacciones and written to ArqueoProveedores.
        Dim arqueo_prov_proveedores As Double = 0
        ' Sum of importe for MOV_ARQCLIENTE, MOV_DEVCLI and MOV_ARQPROVE movements; added in
        ' totalTransacciones.
        Dim arqueo_cliente_prov_alumnos As Double = 0
        ' Pagos_Periodo covers the whole range (MOV_GASTOS_GRALES). Pagos_Dia covers only a
        ' single-day listing (MOV_QUIEBRE_CLIENTE) and stays 0 otherwise.
        Dim Pagos_Periodo As Double = 0
        Dim Pagos_Dia As Double = 0
        ' Price of sale lines with item 2 and concept "6". These lines are summed here instead of
        ' getting a detail row.
        Dim Paquetes_Remunerados As Double = 0

        ' Total_Ventas_Articulos sums precio of concepts "6", PagoBono and "2", leaving out item 2
        ' and tipo 4 movements. Total_Ventas_MenosTara sums their cantidad.
        Dim Total_Ventas_Articulos As Double = 0
        Dim Total_Ventas_MenosTara As Double = 0


        ' Devoluciones_entradas comes from concept "5" and Devoluciones_salidas from "7", "3" and
        ' "12". Garantias comes from "13", or from "10" in the señas pass. Total_A_Pagar is unit
        ' cost times cantidad for concept "5". The señas pass adds or subtracts according to the
        ' direction of each seña.
        Dim Devoluciones_entradas As Double = 0
        Dim Total_A_Pagar As Double = 0
        Dim Devoluciones_salidas As Double = 0
        Dim Garantias As Double = 0

        ' Single quotes are doubled so the store name can sit inside the quoted SQL literals built
        ' below. When tiendaSel is empty, the movement and aggregate queries get no store
        ' condition.
        Dim tiendaSql As String = Replace(tiendaSel, "'", "''")

        ' Defines every column the rows below fill, including the Txt_ caption columns set at the
        ' end. The adapter's SELECT * takes its schema from this table.
        bdInformes.GrabacionBD("CREATE TABLE listadosVentas (NombreEmpresa Varchar(100), espacio Varchar(100),TiendaP Varchar(100), FechaDesde datetime, FechaHasta datetime,temporada Varchar(100),coleccion Varchar(100),articulo  Varchar(100), item  Varchar(100),referencia  Varchar(100),descripcion  Varchar(255),clientePr  Varchar(100), fecha  datetime,TipoMovimiento  Varchar(100),grupo  Varchar(100),Importe Double Null, impBase Double Null, iva Double Null,recargo Double Null, irpf Double Null, comision Double Null,Kilos Double Null,Txt_Articulo Varchar(100),Txt_Item Varchar(100),Txt_TipoMovimiento Varchar(100),Txt_Alquiler Varchar(100),Txt_Codigo Varchar(100),Txt_Devoluciones Varchar(100),Txt_Cobros Varchar(100),Txt_Pagos Varchar(100),Txt_Salidas Varchar(100),Txt_Entradas Varchar(100),Txt_Bonos Varchar(100),Txt_Ventas Varchar(100),Txt_Temporada Varchar(100),Txt_Desde Varchar(100),Txt_Hasta Varchar(100))")
        ' The table stays from the last listing: its rows are deleted, so this one lists only its own.
        bdInformes.GrabacionBD("DELETE * FROM listadosVentas")
        ' Abrimos la tabla de Listados de Caja Ventas

        Dim TablaVentasTemporada As New DataTable
        ' The command builder derives the INSERT from SELECT * over listadosVentas, and True names
        ' its parameters after the columns. Only inserts are needed, since rows are only ever
        ' added.
        Dim dataAdapterVT As New OleDb.OleDbDataAdapter("SELECT  * FROM listadosVentas", conexionInformes)
        Dim cb As New OleDb.OleDbCommandBuilder(dataAdapterVT)
        dataAdapterVT.InsertCommand = cb.GetInsertCommand(True)
        ' Fill loads the table schema of the emptied table; Update sends only the rows added below.
        Dim K As Integer = dataAdapterVT.Fill(TablaVentasTemporada)

        ' Ventas del dia anterior----------------------------------------------------
        If Desde = Hasta Then
            ' One-day listing only: sums every Ventas line of that date and store. A NULL sum,
            ' when there are no lines, is read as 0.
            consulta = "SELECT SUM(cantidad) FROM ventas WHERE fecha=#" & Format(Desde, formatoFecha) & "# AND tienda='" & tiendaSql & "'"
            TblRes = bd.ConsultaBD_DataTableReader(consulta)
            If TblRes.Read Then VentasDesde = IIf(IsDBNull(TblRes.Item(0)), 0, TblRes.Item(0))
        End If
        ' ------------------------------------------------------------------------------------
        ' Proceso
        consulta = "SELECT fecha,tipo,item,id_articulo,id_proveedor FROM movimientosTpv WHERE  fecha>=#" & Format(Desde, formatoFecha) & "# AND fecha<=#" & Format(Hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then
            consulta += " AND Tienda='" & tiendaSql & "' AND TiendaCaja='" & tiendaSql & "' AND TiendaVenta='" & tiendaSql & "'"
        End If

        consulta += " ORDER BY fecha ASC"
        TblRes = bd.ConsultaBD_DataTableReader(consulta)
        ' Each movement may yield zero, one or several sale lines below.
        While TblRes.Read
            contador = contador + 1
            ' The movement's sale lines: those of its item on its date with a concept equal to its
            ' tipo and, when a store is selected, of that store; each with its own article.
            consulta = "SELECT Ventas.item,Ventas.precio,Ventas.Kilos,Ventas.cantidad,Ventas.iva,Ventas.recargo,Ventas.descripcion,Ventas.fecha_hora_Ent,ventas.fecha,ventas.id_concepto,articulos.Cod_Temporada,articulos.Cod_Coleccion  FROM Ventas LEFT JOIN articulos ON Ventas.item = articulos.IdArticulo WHERE Ventas.item = ? AND Ventas.fecha = ? AND id_concepto = " & TblRes.Item("Tipo")


            If tiendaSel <> "" Then
                consulta += " AND tienda = '" & tiendaSql & "'"
            End If
            TblRes2 = bd.ConsultaBD_DataTableReader(consulta, {New Utilidades.ClaveValor With {.clave = "item", .valor = TblRes.Item("item")}, New Utilidades.ClaveValor With {.clave = "fecha", .valor = TblRes.Item("fecha")}})

            While TblRes2.Read
                ' Item 2 lines with concept "6" only add to Paquetes_Remunerados, which later
                ' becomes a 'VENTAS' entry in Entradas_Ivas. Every other line becomes a detail
                ' row.
                If TblRes2.Item("item") = 2 And TblRes2.Item("id_concepto") = "6" Then
                    Paquetes_Remunerados += TblRes2.Item("precio")
                Else

                    Dim row1 As DataRow = TablaVentasTemporada.NewRow

                    row1("NombreEmpresa") = Emp_Nombre
                    row1("espacio") = espacio
                    ' TiendaP is filled only in migracion mode; otherwise the column is left
                    ' unset.
                    If migracion = True Then
                        row1("TiendaP") = "TIENDA : " + tiendaSel
                    End If

                    row1("fechaDesde") = Desde
                    row1("fechaHasta") = Hasta
                    ' articulo, item and referencia come from the movement. descripcion and
                    ' coleccion come from the sale line and its joined article, which the LEFT
                    ' JOIN leaves null when no article matches.
                    row1("articulo") = TblRes.Item("id_articulo")
                    row1("item") = TblRes.Item("Item")
                    row1("referencia") = TblRes.Item("Item")
                    row1("fecha") = TblRes.Item("fecha")
                    row1("descripcion") = TblRes2.Item("descripcion")
                    row1("coleccion") = TblRes2.Item("Cod_Coleccion")
                    row1("ClientePr") = TblRes.Item("id_proveedor")
                    ' The season is looked up per line from item and concept. For some program
                    ' types, the concept switch below replaces it with "COSTE".
                    row1("temporada") = Principal.ObtenerTemporadaxItem(bd, TblRes2.Item("item"), TblRes2.Item("id_concepto"))
                    ' Importe holds the tax and the iva column holds the gross amount. With tax
                    ' included, precio 121, iva 21, recargo 0 gives impbase 100, Importe 21, iva
                    ' 121. Without it, precio 100 with the same tax gives the same three values.
                    If impuestoincluido = True Then
                        row1("impbase") = TblRes2.Item("precio") - (TblRes2.Item("iva") + TblRes2.Item("recargo"))
                        row1("Importe") = TblRes2.Item("iva") + TblRes2.Item("recargo")
                        row1("iva") = TblRes2.Item("precio")

                    Else
                        row1("impbase") = TblRes2.Item("precio")
                        row1("Importe") = TblRes2.Item("iva") + TblRes2.Item("recargo")
                        row1("iva") = TblRes2.Item("precio") + (TblRes2.Item("iva") + TblRes2.Item("recargo"))

                    End If
                    ' Feeds the running totals. Lines of tipo 4 movements add no price to any
                    ' total, but their units and costs are still counted.
                    Select Case TblRes2.Item("id_concepto")

                        Case "6", PagoBono, "2"
                            If TblRes2.Item("item") <> 2 Then
                                ' Only the price depends on tipo; cantidad is added to
                                ' Total_Ventas_MenosTara for tipo 4 movements too.
                                If TblRes.Item("tipo") <> 4 Then Total_Ventas_Articulos += TblRes2.Item("precio")
                                Total_Ventas_MenosTara += 1 * (TblRes2.Item("cantidad"))
                            End If
                            ' Matches when tipo_Programa contains any one of the four program
                            ' flags.
                            If tipo_Programa.Contains(TEXTIL) Or tipo_Programa.Contains(TPV_TXT) Or tipo_Programa.Contains(CONFITERIA) Or tipo_Programa.Contains(ZAPATERIAS) Then
                                row1("temporada") = "COSTE"
                            End If
                        Case "5"
                            If TblRes.Item("tipo") <> 4 Then Devoluciones_entradas += TblRes2.Item("precio")
                            If tipo_Programa.Contains(TEXTIL) Or tipo_Programa.Contains(TPV_TXT) Or tipo_Programa.Contains(CONFITERIA) Or tipo_Programa.Contains(ZAPATERIAS) Then
                                ' Cost per unit times cantidad. For these program types the cost
                                ' also depends on the entry date, and "0" is passed when
                                ' fecha_hora_Ent is null.
                                Total_A_Pagar = Total_A_Pagar + Principal.obtenerCosteProdxCodigo_textil(bd, TblRes2.Item("item"), IIf(IsDBNull(TblRes2.Item("fecha_hora_Ent")), "0", TblRes2.Item("fecha_hora_Ent"))) * TblRes2.Item("cantidad")
                            Else
                                Total_A_Pagar = Total_A_Pagar + Principal.ObtenerCosteProdXCodigo(bd, TblRes2.Item("item")) * TblRes2.Item("cantidad")
                            End If
                        Case "7", "3", "12"
                            If TblRes.Item("tipo") <> 4 Then Devoluciones_salidas += TblRes2.Item("precio")
                        Case "13"
                            If TblRes.Item("tipo") <> 4 Then Garantias += TblRes2.Item("precio")

                    End Select
                    ' Sets the group and decorates the description by concept. Concepts in neither
                    ' list leave TipoMovimiento and grupo unset.
                    Select Case TblRes2.Item("id_concepto")
                        Case "5", "7", "6", "2", "12", "14", "13", ALQUILER
                            row1("TipoMovimiento") = MOV_VENTAS
                            row1("grupo") = "VENTAS"
                            ' Example: cantidad 3 and descripcion CAMISA give "3 x CAMISA";
                            ' concept "14" would give "3 uds CAMISA".
                            If TblRes2.Item("id_concepto") = "2" Or TblRes2.Item("id_concepto") = "12" Then row1("descripcion") = TblRes2.Item("cantidad") & " " & "x " & TblRes2.Item("descripcion")
                            If TblRes2.Item("id_concepto") = "14" Then row1("descripcion") = TblRes2.Item("cantidad") & " " & "uds " & TblRes2.Item("descripcion")
                            If TblRes2.Item("id_concepto") = "13" Then row1("descripcion") = "DEV. " & TblRes2.Item("descripcion")
                            If TblRes2.Item("id_concepto") = ALQUILER Then row1("descripcion") = "ALQ. " & TblRes2.Item("descripcion")
                        Case PagoBono, "3"
                            row1("TipoMovimiento") = MOV_BONO
                            row1("grupo") = "BONOS"
                            ' Leads with the session count of the movement's item: 10 sessions
                            ' give "10 SES. " followed by the line description.
                            row1("descripcion") = Principal.ObtenerNumSesionesBono(bd, TblRes.Item("Item")) & " SES. " & TblRes2.Item("descripcion")
                    End Select
                    ' Replaces the description, dropping any prefix set above, and zeroes the
                    ' three amount columns, so the row is listed but carries no money.
                    If TblRes.Item("tipo") = 4 Then
                        row1("descripcion") = "ANULADO " & TblRes2.Item("descripcion")
                        row1("impbase") = 0
                        row1("Importe") = 0
                        row1("iva") = 0
                    End If

                    ' Added only in memory; the adapter Update after all passes writes it.
                    TablaVentasTemporada.Rows.Add(row1)


                End If
            End While
        End While


        '---------- Movimientos del dia -------------------------------

        consulta = "SELECT Fecha,tipo,id_proveedor,id_articulo,item,Kilos FROM movimientosTpv WHERE  Fecha>=#" & Format(Desde, formatoFecha) & "# AND fecha<=#" & Format(Hasta, formatoFecha) & "#"

        If tiendaSel <> "" Then
            consulta += " AND tienda='" & tiendaSql & "' AND TiendaCaja='" & tiendaSql & "' AND TiendaVenta='" & tiendaSql & "'"
        End If
        consulta += " ORDER BY Fecha ASC"
        TblRes = bd.ConsultaBD_DataTableReader(consulta)

        While TblRes.Read
            contador = contador + 1
            ' Same sale-line lookup as the first pass, with id_concepto and tienda qualified by
            ' table name.
            consulta = "SELECT Ventas.item,Ventas.precio,Ventas.Kilos,Ventas.cantidad,Ventas.iva,Ventas.recargo,Ventas.descripcion,Ventas.fecha_hora_Ent,ventas.fecha,ventas.id_concepto,articulos.Cod_Temporada,articulos.Cod_Coleccion  FROM Ventas LEFT JOIN articulos ON Ventas.item = articulos.IdArticulo WHERE Ventas.item = ? AND Ventas.fecha = ? AND ventas.id_concepto = " & TblRes.Item("Tipo")

            If tiendaSel <> "" Then
                consulta += " AND ventas.tienda='" & tiendaSql & "'"
            End If

            TblRes2 = bd.ConsultaBD_DataTableReader(consulta, {New Utilidades.ClaveValor With {.clave = "item", .valor = TblRes.Item("item")}, New Utilidades.ClaveValor With {.clave = "fecha", .valor = TblRes.Item("fecha")}})

            While TblRes2.Read
                ' Same split as the first pass: these lines feed Paquetes_Remunerados and produce
                ' no row.
                If TblRes2.Item("item") = 2 And TblRes2.Item("id_concepto") = "6" Then
                    Paquetes_Remunerados += TblRes2.Item("precio")
                Else
                    Dim row1 As DataRow = TablaVentasTemporada.NewRow
                    row1("NombreEmpresa") = Emp_Nombre
                    row1("espacio") = espacio
                    If migracion = True Then
                        row1("TiendaP") = "TIENDA : " + tiendaSel
                    End If

                    row1("fechaDesde") = Desde
                    row1("fechaHasta") = Hasta
                    row1("articulo") = TblRes.Item("id_articulo")
                    row1("item") = TblRes.Item("Item")
                    row1("referencia") = TblRes.Item("Item")
                    row1("fecha") = TblRes.Item("fecha")
                    row1("descripcion") = TblRes2.Item("descripcion")
                    row1("coleccion") = TblRes2.Item("Cod_Coleccion")
                    row1("ClientePr") = TblRes.Item("id_proveedor")
                    row1("temporada") = Principal.ObtenerTemporadaxItem(bd, TblRes2.Item("item"), TblRes2.Item("id_concepto"))
                    If impuestoincluido = True Then
                        row1("impbase") = TblRes2.Item("precio") - (TblRes2.Item("iva") + TblRes2.Item("recargo"))
                        row1("Importe") = TblRes2.Item("iva") + TblRes2.Item("recargo")
                        row1("iva") = TblRes2.Item("precio")

                    Else
                        row1("impbase") = TblRes2.Item("precio")
                        row1("Importe") = TblRes2.Item("iva") + TblRes2.Item("recargo")
                        row1("iva") = TblRes2.Item("precio") + (TblRes2.Item("iva") + TblRes2.Item("recargo"))

                    End If
                    Select Case TblRes2.Item("id_concepto")

                        ' Same accumulation rules as the first pass: the price is skipped for tipo
                        ' 4, while cantidad and cost are not.
                        Case "6", PagoBono, "2"
                            If TblRes2.Item("item") <> 2 Then
                                If TblRes.Item("tipo") <> 4 Then Total_Ventas_Articulos += TblRes2.Item("precio")
                                Total_Ventas_MenosTara += 1 * (TblRes2.Item("cantidad"))
                            End If
                            If tipo_Programa.Contains(TEXTIL) Or tipo_Programa.Contains(TPV_TXT) Or tipo_Programa.Contains(CONFITERIA) Or tipo_Programa.Contains(ZAPATERIAS) Then
                                row1("temporada") = "COSTE"
                            End If

                        Case "5"
                            If TblRes.Item("tipo") <> 4 Then Devoluciones_entradas += TblRes2.Item("precio")
                            If tipo_Programa.Contains(TEXTIL) Or tipo_Programa.Contains(TPV_TXT) Or tipo_Programa.Contains(CONFITERIA) Or tipo_Programa.Contains(ZAPATERIAS) Then
                                Total_A_Pagar = Total_A_Pagar + Principal.obtenerCosteProdxCodigo_textil(bd, TblRes2.Item("item"), IIf(IsDBNull(TblRes2.Item("fecha_hora_Ent")), "0", TblRes2.Item("fecha_hora_Ent"))) * TblRes2.Item("cantidad")
                            Else
                                Total_A_Pagar = Total_A_Pagar + Principal.ObtenerCosteProdXCodigo(bd, TblRes2.Item("item")) * TblRes2.Item("cantidad")
                            End If

                        Case "7", "3", "12"
                            If TblRes.Item("tipo") <> 4 Then Devoluciones_salidas += TblRes2.Item("precio")

                        Case "13"
                            If TblRes.Item("tipo") <> 4 Then Garantias += TblRes2.Item("precio")

                    End Select
                    Select Case TblRes2.Item("id_concepto")
                        Case "5", "7", "6", "2", "12", "14", "13", ALQUILER
                            row1("TipoMovimiento") = MOV_VENTAS
                            row1("grupo") = "VENTAS"
                            If TblRes2.Item("id_concepto") = "2" Or TblRes2.Item("id_concepto") = "12" Then row1("descripcion") = TblRes2.Item("cantidad") & " " & "x " & TblRes2.Item("descripcion")
                            If TblRes2.Item("id_concepto") = "14" Then row1("descripcion") = TblRes2.Item("cantidad") & " " & "uds " & TblRes2.Item("descripcion")
                            If TblRes2.Item("id_concepto") = "13" Then row1("descripcion") = "DEV. " & TblRes2.Item("descripcion")
                            If TblRes2.Item("id_concepto") = ALQUILER Then row1("descripcion") = "ALQ. " & TblRes2.Item("descripcion")
                        Case PagoBono, "3"
                            row1("TipoMovimiento") = MOV_BONO
                            row1("grupo") = "BONOS"
                            row1("descripcion") = Principal.ObtenerNumSesionesBono(bd, TblRes.Item("Item")) & " SES. " & TblRes2.Item("descripcion")
                    End Select
                    If TblRes.Item("tipo") = 4 Then
                        row1("descripcion") = "ANULADO " & TblRes2.Item("descripcion")
                        row1("impbase") = 0
                        row1("Importe") = 0
                        row1("iva") = 0
                    End If

                    TablaVentasTemporada.Rows.Add(row1)
                End If

            End While
        End While
        '----------------------- Listado completo -----------------------------------
        If List_Completo = True Then
            consulta = "SELECT Fecha,tipo,id_proveedor,id_articulo,item FROM movimientosTpv WHERE  fecha>=#" & Format(Desde, formatoFecha) & "# AND fecha<=#" & Format(Hasta, formatoFecha) & "#"

            If tiendaSel <> "" Then
                consulta += " AND Tienda = '" & tiendaSql & "' AND TiendaCaja='" & tiendaSql & "' AND TiendaVenta='" & tiendaSql & "'"
            End If
            consulta += " ORDER BY Fecha"


            TblRes = bd.ConsultaBD_DataTableReader(consulta)


            While TblRes.Read
                contador = contador + 1
                consulta = "SELECT Ventas.item,Ventas.precio,Ventas.Kilos,Ventas.cantidad,Ventas.iva,Ventas.recargo,Ventas.descripcion,Ventas.fecha_hora_Ent,ventas.fecha,ventas.id_concepto,articulos.Cod_Temporada,articulos.Cod_Coleccion FROM Ventas LEFT JOIN articulos ON Ventas.item = articulos.IdArticulo WHERE Ventas.item = ? AND Ventas.fecha = ? AND id_concepto = " & TblRes.Item("Tipo")

                If tiendaSel <> "" Then
                    consulta += " AND Ventas.tienda='" & tiendaSql & "'"
                End If

                TblRes2 = bd.ConsultaBD_DataTableReader(consulta, {New Utilidades.ClaveValor With {.clave = "item", .valor = TblRes.Item("item")}, New Utilidades.ClaveValor With {.clave = "fecha", .valor = TblRes.Item("fecha")}})

                While TblRes2.Read
                    ' The summary totals were summed by the passes above: this pass only adds the rows.
                    If Not (TblRes2.Item("item") = 2 And TblRes2.Item("id_concepto") = "6") Then
                        Dim row1 As DataRow = TablaVentasTemporada.NewRow

                        row1("NombreEmpresa") = Emp_Nombre
                        row1("espacio") = espacio
                        If migracion = True Then
                            row1("TiendaP") = "TIENDA : " + tiendaSel
                        End If

                        row1("fechaDesde") = Desde
                        row1("fechaHasta") = Hasta
                        row1("articulo") = TblRes.Item("id_articulo")
                        row1("item") = TblRes.Item("Item")
                        row1("referencia") = TblRes.Item("Item")
                        row1("fecha") = TblRes.Item("fecha")
                        row1("descripcion") = TblRes2.Item("descripcion")
                        row1("coleccion") = TblRes2.Item("Cod_Coleccion")
                        row1("ClientePr") = TblRes.Item("id_proveedor")
                        row1("temporada") = Principal.ObtenerTemporadaxItem(bd, TblRes2.Item("item"), TblRes2.Item("id_concepto"))
                        If impuestoincluido = True Then
                            row1("impbase") = TblRes2.Item("precio") - (TblRes2.Item("iva") + TblRes2.Item("recargo"))
                            row1("Importe") = TblRes2.Item("iva") + TblRes2.Item("recargo")
                            row1("iva") = TblRes2.Item("precio")

                        Else
                            row1("impbase") = TblRes2.Item("precio")
                            row1("Importe") = TblRes2.Item("iva") + TblRes2.Item("recargo")
                            row1("iva") = TblRes2.Item("precio") + (TblRes2.Item("iva") + TblRes2.Item("recargo"))

                        End If
                        Select Case TblRes2.Item("id_concepto")

                            Case "6", PagoBono, "2"
                                ' Of the first pass's concept switch, only the COSTE override is
                                ' kept.
                                If tipo_Programa.Contains(TEXTIL) Or tipo_Programa.Contains(TPV_TXT) Or tipo_Programa.Contains(CONFITERIA) Or tipo_Programa.Contains(ZAPATERIAS) Then
                                    row1("temporada") = "COSTE"
                                End If
                        End Select
                        ' Decorates descriptions as the first pass does; TipoMovimiento and grupo
                        ' are set afterwards for every row.
                        Select Case TblRes2.Item("id_concepto")
                            Case "5", "7", "6", "2", "12", "14", "13", ALQUILER
                                If TblRes2.Item("id_concepto") = "2" Or TblRes2.Item("id_concepto") = "12" Then row1("descripcion") = TblRes2.Item("cantidad") & " " & "x " & TblRes2.Item("descripcion")
                                If TblRes2.Item("id_concepto") = "14" Then row1("descripcion") = TblRes2.Item("cantidad") & " " & "uds " & TblRes2.Item("descripcion")
                                If TblRes2.Item("id_concepto") = "13" Then row1("descripcion") = "DEV. " & TblRes2.Item("descripcion")
                                If TblRes2.Item("id_concepto") = ALQUILER Then row1("descripcion") = "ALQ. " & TblRes2.Item("descripcion")
                            Case PagoBono, "3"
                                row1("descripcion") = Principal.ObtenerNumSesionesBono(bd, TblRes.Item("Item")) & " SES. " & TblRes2.Item("descripcion")
                        End Select
                        If TblRes.Item("tipo") = 4 Then
                            row1("descripcion") = "ANULADO " & TblRes2.Item("descripcion")
                            row1("impbase") = 0
                            row1("Importe") = 0
                            row1("iva") = 0
                        End If
                        ' Set after the tipo 4 step, so every row of this pass carries the
                        ' LC/COMPLETO tags whatever its concept.
                        row1("TipoMovimiento") = "LC"
                        row1("grupo") = "COMPLETO"

                        TablaVentasTemporada.Rows.Add(row1)
                    End If

                End While
            End While
        End If


        ' Arqueos ----------------------------------------------------------
        consulta = "SELECT SUM(importe) AS TOTAL FROM movimientosTpv WHERE tipo <> " & MOV_FACTURAS & " AND (tipo >= " & ARQPRO & " AND tipo<= " & ARRPRO & ") AND fecha>=#" & Format(Desde, formatoFecha) & "# AND fecha<=#" & Format(Hasta, formatoFecha) & "#"

        If tiendaSel <> "" Then consulta += " AND tienda ='" & tiendaSql & "' AND tiendaCaja='" & tiendaSql & "'"

        TblRes = bd.ConsultaBD_DataTableReader(consulta)
        ' SUM gives NULL when no movement matches, and that is read as 0.
        If TblRes.Read Then arqueo_prov_proveedores = IIf(IsDBNull(TblRes.Item("TOTAL")), 0, TblRes.Item("TOTAL"))
        ' The store condition on this customer arqueo sum checks tienda only.
        consulta = "SELECT SUM(importe) AS Total FROM movimientosTpv WHERE tipo <> " & MOV_FACTURAS & " AND  ( tipo = " & MOV_ARQCLIENTE & " OR tipo =" & MOV_DEVCLI & " OR tipo = " & MOV_ARQPROVE & ") AND fecha>=#" & Format(Desde, formatoFecha) & "# AND fecha<=#" & Format(Hasta, formatoFecha) & "#"

        If tiendaSel <> "" Then consulta += " AND tienda= '" & tiendaSql & "'"

        TblRes = bd.ConsultaBD_DataTableReader(consulta)
        If TblRes.Read Then arqueo_cliente_prov_alumnos = IIf(IsDBNull(TblRes.Item("Total")), 0, TblRes.Item("Total"))
        ' --------------------------------------------------------------------------------------------------
        ' Señas de clientes
        consulta = "SELECT Fecha,tipo,id_proveedor,id_articulo,item,kilos,sentido FROM movimientosTpv WHERE (tipo = " & MOV_SENA_CLIENTES & ") AND  Fecha>=#" & Format(Desde, formatoFecha) & "# AND fecha<=#" & Format(Hasta, formatoFecha) & "#"


        If tiendaSel <> "" Then
            consulta += " AND  Tienda='" & tiendaSql & "' AND TiendaVenta='" & tiendaSql & "' AND TiendaCaja='" & tiendaSql & "'"
        End If
        consulta += " ORDER BY "
        consulta += "fecha"
        TblRes = bd.ConsultaBD_DataTableReader(consulta)

        While TblRes.Read
            ' Same lookup shape as the earlier passes: item and date as parameters, concept taken
            ' from the movement's tipo.
            consulta = "SELECT  ventas.item, ventas.fecha,ventas.id_concepto,ventas.importe,ventas.precio,ventas.iva,ventas.recargo,ventas.cantidad,ventas.descripcion,ventas.fecha_hora_Ent,articulos.Cod_Temporada,articulos.Cod_Coleccion  FROM Ventas LEFT JOIN articulos ON Ventas.item = articulos.IdArticulo WHERE Ventas.item = ? AND Ventas.fecha = ? AND id_concepto = " & TblRes.Item("Tipo")
            If tiendaSel <> "" Then consulta += " AND ventas.tienda = '" & tiendaSql & "'"
            TblRes2 = bd.ConsultaBD_DataTableReader(consulta, {New Utilidades.ClaveValor With {.clave = "item", .valor = TblRes.Item("item")}, New Utilidades.ClaveValor With {.clave = "fecha", .valor = TblRes.Item("fecha")}})
            While TblRes2.Read
                Dim row1 As DataRow = TablaVentasTemporada.NewRow
                ' A null sentido counts as SalidaSenya, so only rows marked Entrada_Senya take the
                ' entry branch.
                Dim sentido As String = IIf(IsDBNull(TblRes.Item("sentido")), SalidaSenya, TblRes.Item("sentido"))
                row1("NombreEmpresa") = Emp_Nombre
                row1("espacio") = espacio
                If migracion = True Then
                    row1("TiendaP") = "TIENDA : " + tiendaSel
                End If

                row1("fechaDesde") = Desde
                row1("fechaHasta") = Hasta
                row1("articulo") = TblRes.Item("id_articulo")
                row1("item") = TblRes.Item("Item")
                ' Joins the movement item and its kilos with a dash: item 1500 with kilos 3 gives
                ' "1500-3".
                row1("referencia") = TblRes.Item("Item") & "-" & TblRes.Item("kilos")
                row1("fecha") = TblRes.Item("Fecha")
                row1("coleccion") = TblRes2.Item("Cod_Coleccion")
                row1("ClientePr") = TblRes.Item("id_proveedor")
                row1("temporada") = Principal.ObtenerTemporadaxItem(bd, TblRes2.Item("item"), TblRes2.Item("id_concepto"))
                ' Incoming seña. A null recargo counts as 0, and iva is rounded in the amounts but
                ' not in Importe. The sign of precio decides whether the tax is subtracted from it
                ' or added to it.
                If sentido = Entrada_Senya Then
                    row1("descripcion") = TXT_CONCEPTO_17 & TblRes2.Item("descripcion")
                    ' With tax included, precio 121, iva 20.6 and no recargo give impbase 100 (21
                    ' after rounding), Importe 20.6 and iva 121. precio -121 with iva 21 gives
                    ' impbase -100.
                    If impuestoincluido = True Then
                        If TblRes2.Item("precio") >= 0 Then
                            row1("impbase") = TblRes2.Item("precio") - (Math.Round(TblRes2.Item("iva")) + IIf(IsDBNull(TblRes2.Item("recargo")), 0, TblRes2.Item("recargo")))
                        Else
                            row1("impbase") = TblRes2.Item("precio") + (Math.Round(TblRes2.Item("iva")) + IIf(IsDBNull(TblRes2.Item("recargo")), 0, TblRes2.Item("recargo")))
                        End If
                        row1("Importe") = TblRes2.Item("iva") + IIf(IsDBNull(TblRes2.Item("recargo")), 0, TblRes2.Item("recargo"))
                        row1("iva") = TblRes2.Item("precio")
                    Else
                        ' Without tax included, a negative precio makes the tax negative: precio
                        ' -100 with iva 21 gives impbase -100, Importe -21 and iva -121.
                        If TblRes2.Item("precio") >= 0 Then
                            row1("impbase") = TblRes2.Item("precio")
                            row1("Importe") = TblRes2.Item("iva") + IIf(IsDBNull(TblRes2.Item("recargo")), 0, TblRes2.Item("recargo"))
                            row1("iva") = TblRes2.Item("precio") + (Math.Round(TblRes2.Item("iva")) + IIf(IsDBNull(TblRes2.Item("recargo")), 0, TblRes2.Item("recargo")))
                        Else
                            row1("impbase") = TblRes2.Item("precio")
                            row1("Importe") = -(Math.Round(TblRes2.Item("iva")) + IIf(IsDBNull(TblRes2.Item("recargo")), 0, TblRes2.Item("recargo")))
                            row1("iva") = TblRes2.Item("precio") - (Math.Round(TblRes2.Item("iva")) + IIf(IsDBNull(TblRes2.Item("recargo")), 0, TblRes2.Item("recargo")))
                        End If
                    End If

                    ' Adds to the totals by concept, with no item-2 exclusion, and for sales with
                    ' no tipo 4 check.
                    If TblRes2.Item("id_concepto") = "6" Or TblRes2.Item("id_concepto") = PagoBono Or TblRes2.Item("id_concepto") = "2" Then
                        Total_Ventas_Articulos += TblRes2.Item("precio")
                        Total_Ventas_MenosTara += TblRes2.Item("cantidad")
                    End If
                    ' For concept "5" the cost is subtracted in both directions. ZAPATERIAS is not
                    ' in this program-type list, so it falls to the per-item cost.
                    If TblRes2.Item("id_concepto") = "5" Then
                        If TblRes.Item("tipo") <> 4 Then Devoluciones_entradas += TblRes2.Item("precio")
                        If tipo_Programa.Contains(TEXTIL) Or tipo_Programa.Contains(TPV_TXT) Or tipo_Programa.Contains(CONFITERIA) Then
                            Total_A_Pagar = Total_A_Pagar - Principal.obtenerCosteProdxCodigo_textil(bd, TblRes2.Item("item"), IIf(IsDBNull(TblRes2.Item("fecha_hora_Ent")), "0", TblRes2.Item("fecha_hora_Ent"))) * TblRes2.Item("cantidad")
                        Else
                            Total_A_Pagar = Total_A_Pagar - Principal.ObtenerCosteProdXCodigo(bd, TblRes2.Item("item")) * TblRes2.Item("cantidad")
                        End If
                    End If
                    If TblRes2.Item("id_concepto") = "7" Or TblRes2.Item("id_concepto") = "3" Or TblRes2.Item("id_concepto") = "12" Then Devoluciones_salidas += TblRes2.Item("precio")
                    ' In this pass, garantías come from concept "10".
                    If TblRes2.Item("id_concepto") = "10" Then Garantias += TblRes2.Item("precio")
                Else
                    ' Outgoing seña. impbase is minus the gross amount, the tax stays positive,
                    ' and the iva column holds minus precio. For example, precio 100, iva 21 and
                    ' no recargo give impbase -121, Importe 21 and iva -100.
                    row1("descripcion") = TXT_CONCEPTO_18 & TblRes2.Item("descripcion")
                    row1("impbase") = -(TblRes2.Item("precio") + (TblRes2.Item("iva") + IIf(IsDBNull(TblRes2.Item("recargo")), 0, TblRes2.Item("recargo"))))
                    row1("Importe") = TblRes2.Item("iva") + IIf(IsDBNull(TblRes2.Item("recargo")), 0, TblRes2.Item("recargo"))
                    row1("iva") = -TblRes2.Item("precio")

                    ' Mirrors the entry branch with subtraction. An incoming and an outgoing seña
                    ' for equal lines cancel out in the sales, unit, devolution and garantía
                    ' totals.
                    If TblRes2.Item("id_concepto") = "6" Or TblRes2.Item("id_concepto") = PagoBono Or TblRes2.Item("id_concepto") = "2" Then
                        Total_Ventas_Articulos -= TblRes2.Item("precio")
                        Total_Ventas_MenosTara -= 1 * (TblRes2.Item("cantidad"))
                    End If
                    If TblRes2.Item("id_concepto") = "5" Then
                        If TblRes.Item("tipo") <> 4 Then Devoluciones_entradas -= TblRes2.Item("precio")
                        If tipo_Programa.Contains(TEXTIL) Or tipo_Programa.Contains(TPV_TXT) Or tipo_Programa.Contains(CONFITERIA) Then
                            Total_A_Pagar = Total_A_Pagar - Principal.obtenerCosteProdxCodigo_textil(bd, TblRes2.Item("item"), IIf(IsDBNull(TblRes2.Item("fecha_hora_Ent")), "0", TblRes2.Item("fecha_hora_Ent"))) * TblRes2.Item("cantidad")
                        Else
                            Total_A_Pagar = Total_A_Pagar - Principal.ObtenerCosteProdXCodigo(bd, TblRes2.Item("item")) * TblRes2.Item("cantidad")
                        End If
                    End If
                    If TblRes2.Item("id_concepto") = "7" Or TblRes2.Item("id_concepto") = "3" Or TblRes2.Item("id_concepto") = "12" Then Devoluciones_salidas -= TblRes2.Item("precio")
                    If TblRes2.Item("id_concepto") = "10" Then Garantias -= TblRes2.Item("precio")
                End If
                ' Set for both directions, after the branch.
                row1("TipoMovimiento") = "SE"
                row1("grupo") = "SEÑAS"

                TablaVentasTemporada.Rows.Add(row1)
            End While

        End While

        ' Pagos del periodo
        consulta = "SELECT SUM(importe) AS Total FROM movimientosTpv WHERE tipo = " & MOV_GASTOS_GRALES & " AND fecha>=#" & Format(Desde, formatoFecha) & "# AND fecha<=#" & Format(Hasta, formatoFecha) & "#"

        If tiendaSel <> "" Then consulta += " AND Tienda ='" & tiendaSql & "'"

        TblRes = bd.ConsultaBD_DataTableReader(consulta)
        If TblRes.Read Then Pagos_Periodo = IIf(IsDBNull(TblRes.Item("Total")), 0, TblRes.Item("Total"))

        ' Single-day listing only: MOV_QUIEBRE_CLIENTE movements on that date.
        If Desde = Hasta Then
            consulta = "SELECT SUM(importe) AS Total FROM movimientosTpv WHERE tipo = " & MOV_QUIEBRE_CLIENTE & " AND fecha=#" & Format(Desde, formatoFecha) & "#"
            If tiendaSel <> "" Then consulta += " AND Tienda= '" & tiendaSql & "'"
            TblRes = bd.ConsultaBD_DataTableReader(consulta)
            If TblRes.Read Then Pagos_Dia = IIf(IsDBNull(TblRes.Item("Total")), 0, TblRes.Item("Total"))
        End If

        ' Writes every row added by all passes through the generated INSERT. The DELETE and the
        ' caption UPDATEs on listadosVentas below act on stored rows, so they must follow this
        ' call.
        dataAdapterVT.Update(TablaVentasTemporada)

        ' Outgoing devolutions and garantías are folded into Ventas: sales 500, salidas 20 and
        ' garantías 5 give Ventas 525.
        Total_Ventas_Articulos = Total_Ventas_Articulos + Devoluciones_salidas + Garantias
        ' With no WHERE clause, each UPDATE sets the field on every existing Entradas_Ivas row.
        ' Replace swaps the decimal comma that the current culture may give a number for the dot
        ' SQL expects, so 1234,5 becomes 1234.5.
        Dim indice_ As Integer = bdInformes.GrabacionBD("UPDATE Entradas_Ivas SET Ventas=" & Replace(Total_Ventas_Articulos, ",", "."))
        bdInformes.GrabacionBD("UPDATE Entradas_Ivas SET Devoluciones=" & Replace(Devoluciones_entradas, ",", "."))
        bdInformes.GrabacionBD("UPDATE Entradas_Ivas SET Coste=" & Replace(Total_A_Pagar, ",", "."))
        Dim indice_2 As Integer = bdInformes.GrabacionBD("UPDATE Entradas_Ivas SET Unidades=" & Replace(Total_Ventas_MenosTara, ",", "."))
        Dim indice_3 As Integer = bdInformes.GrabacionBD("UPDATE Entradas_Ivas SET VentasDia=" & Replace(VentasDesde, ",", "."))
        Dim indice_4 As Integer = bdInformes.GrabacionBD("UPDATE Entradas_Ivas SET NumMovimientos=" & Replace(contador, ",", "."))
        Dim indice_7 As Integer = bdInformes.GrabacionBD("UPDATE Entradas_Ivas SET Pagos=" & Replace(Pagos_Periodo, ",", "."))
        bdInformes.GrabacionBD("UPDATE Entradas_Ivas SET ArqueoProveedores=" & Replace(arqueo_prov_proveedores, ",", "."))

        Dim indice_5 As Double = 0
        ' Discount-voucher collections for the range and store. They are subtracted from
        ' totalTransacciones and listed as a salida when positive.
        indice_5 = Principal.ObtenerTotalCobrosValesDescuento(bd, Desde, Hasta, -1, tiendaSel)
        ' Removes from the stored listing the rows whose ClientePr is ALQUILER enclosed in
        ' holder3.
        bdInformes.GrabacionBD("DELETE * FROM listadosVentas WHERE ClientePr = " & holder3 & "ALQUILER" & holder3)
        ' Example: arqueo proveedores 50, pagos 30, ventas del día 200, paquetes 10, pagos del día
        ' 5 and arqueo clientes 40 give 165; vouchers of 15 leave 150.
        Dim totalTransacciones As Double = -arqueo_prov_proveedores - Pagos_Periodo + VentasDesde + Paquetes_Remunerados - Pagos_Dia + arqueo_cliente_prov_alumnos
        totalTransacciones = totalTransacciones - indice_5
        ' Each INSERT adds a new Entradas_Ivas row, only when its amount is positive. These rows
        ' come after the field UPDATEs above, so they get none of Ventas, Coste and the rest.
        If indice_5 > 0 = True Then
            bdInformes.GrabacionBD("INSERT INTO Entradas_Ivas (Salidas,Concepto) VALUES (" & Replace(indice_5, ",", ".") & ",'VALES DESCUENTO')")

        End If

        If Paquetes_Remunerados > 0 Then
            Dim indice_8 As Integer = bdInformes.GrabacionBD("INSERT INTO Entradas_Ivas (Entradas,Concepto) VALUES (" & Replace(Paquetes_Remunerados, ",", ".") & ",'VENTAS')")
        End If

        If arqueo_prov_proveedores > 0 Then
            Dim indice_9 As Integer = bdInformes.GrabacionBD("INSERT INTO Entradas_Ivas (Salidas,Concepto) VALUES (" & Replace(arqueo_prov_proveedores, ",", ".") & ",'ARQUEO PROVEEDORES')")
        End If
        If Pagos_Periodo > 0 Then
            Dim indice_10 As Integer = bdInformes.GrabacionBD("INSERT INTO Entradas_Ivas (Salidas,Concepto) VALUES (" & Replace(Pagos_Periodo, ",", ".") & ",'PAGOS')")

        End If

        If arqueo_cliente_prov_alumnos > 0 Then bdInformes.GrabacionBD("INSERT INTO Entradas_Ivas (Entradas,Concepto) VALUES (" & Replace(arqueo_cliente_prov_alumnos, ",", ".") & ",'ARQUEO CLIENTES')")

        ' Only a single-day listing can give VentasDesde above 0.
        If VentasDesde > 0 Then bdInformes.GrabacionBD("INSERT INTO Entradas_Ivas (Entradas,Concepto) VALUES (" & Replace(VentasDesde, ",", ".") & ",'VENTAS DIA ANTERIOR')")

        If Pagos_Dia > 0 Then
            Dim indice_11 As Integer = bdInformes.GrabacionBD("INSERT INTO Entradas_Ivas (Salidas,Concepto) VALUES (" & Replace(Pagos_Dia, ",", ".") & ",'PAGOS DEL DIA')")
        End If

        ' Runs after the inserts, so every Entradas_Ivas row, the new concept rows included,
        ' carries the same total.
        Dim indice_12 As Integer = bdInformes.GrabacionBD("UPDATE Entradas_Ivas SET TotalTransacciones=" & Replace(totalTransacciones, ",", "."))

        ' Captions are translated only when idiomaTrad differs from Idioma_alterno; otherwise the
        ' Txt_ columns stay as inserted, and no row sets them.
        If idiomaTrad <> Idioma_alterno Then
            ' No WHERE clause, so every row of the listing gets the same caption. Quotes in the
            ' translation are doubled for the SQL literal.
            bdInformes.GrabacionBD("UPDATE listadosVentas SET Txt_Articulo='" & Replace(Principal.traducirTexto(bd, "ARTICULO"), "'", "''") & "'")
            Dim indice_21 As Integer = bdInformes.GrabacionBD("UPDATE listadosVentas SET Txt_Item='" & Replace(Principal.traducirTexto(bd, "Item"), "'", "''") & "'")
            bdInformes.GrabacionBD("UPDATE listadosVentas SET Txt_TipoMovimiento='" & Replace(Principal.traducirTexto(bd, "TIPO MOVIMIENTO"), "'", "''") & "'")
            Dim indice_22 As Integer = bdInformes.GrabacionBD("UPDATE listadosVentas SET Txt_Alquiler='" & Replace(Principal.traducirTexto(bd, "ALQUILER"), "'", "''") & "'")
            Dim indice_23 As Integer = bdInformes.GrabacionBD("UPDATE listadosVentas SET Txt_Codigo='" & Replace(Principal.traducirTexto(bd, "COD."), "'", "''") & "'")
            Dim indice_24 As Integer = bdInformes.GrabacionBD("UPDATE listadosVentas SET Txt_Devoluciones='" & Replace(Principal.traducirTexto(bd, "DEVOLUCIONES"), "'", "''") & "'")
            bdInformes.GrabacionBD("UPDATE listadosVentas SET Txt_Cobros='" & Replace(Principal.traducirTexto(bd, "COBROS"), "'", "''") & "'")
            bdInformes.GrabacionBD("UPDATE listadosVentas SET Txt_Pagos='" & Replace(Principal.traducirTexto(bd, "PAGOS"), "'", "''") & "'")
            bdInformes.GrabacionBD("UPDATE listadosVentas SET Txt_Salidas='" & Replace(Principal.traducirTexto(bd, "SALIDAS"), "'", "''") & "'")
            Dim indice_25 As Integer = bdInformes.GrabacionBD("UPDATE listadosVentas SET Txt_Entradas='" & Replace(Principal.traducirTexto(bd, "ENTRADAS"), "'", "''") & "'")
            Dim indice_26 As Integer = bdInformes.GrabacionBD("UPDATE listadosVentas SET Txt_Bonos='" & Replace(Principal.traducirTexto(bd, "BONOS"), "'", "''") & "'")
            bdInformes.GrabacionBD("UPDATE listadosVentas SET Txt_Ventas='" & Replace(Principal.traducirTexto(bd, "VENTAS"), "'", "''") & "'")
            bdInformes.GrabacionBD("UPDATE listadosVentas SET Txt_Temporada='" & Replace(Principal.traducirTexto(bd, "TEMPORADA"), "'", "''") & "'")
            ' Appends the date in the current culture's short date format after the translated
            ' DESDE and a colon.
            bdInformes.GrabacionBD("UPDATE listadosVentas SET Txt_Desde='" & Replace(Principal.traducirTexto(bd, "DESDE"), "'", "''") & ": " & Desde.ToShortDateString & "'")
            Dim indice_41 As Integer = bdInformes.GrabacionBD("UPDATE listadosVentas SET Txt_Hasta='" & Replace(Principal.traducirTexto(bd, "HASTA"), "'", "''") & ": " & Hasta.ToShortDateString & "'")
        End If

    End Sub



End Class
