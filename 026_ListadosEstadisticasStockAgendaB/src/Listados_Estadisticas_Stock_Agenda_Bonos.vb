' Builds profit listings by filling the reporting table "informes" and then showing an embedded
' report over it. Each worker clears the table and runs three queries: one on the invoice tables,
' one on their "_1" copies and one on the abono tables. It maps every row into the table's generic
' texto/numerico columns, inserts the rows with a data adapter, then stamps shared header values
' on every row. The public launchers copy their arguments into a fresh Listados_Estadisticas and
' run its parameterless worker on a background thread. Meanwhile a wait form stays up and the UI
' keeps pumping messages, and the report is shown only after the thread ends.
Imports System.Data.OleDb
Imports Utilidades.Funciones
Imports System.Threading
Imports Utilidades
Imports System.Windows.Forms
Imports System.Drawing
Imports Utilidades.TratarNumeros

Partial Public Class Listados_Estadisticas
#Region "Declaraciones"




#End Region

#Region "Listados Servicios"
    ''' <summary>
    ''' Worker for the services listing, reading desde, hasta and tiendaSel from this instance, so a
    ''' launcher must set them before starting the thread. Only abono rows can come out negative,
    ''' and only when their CaracteristicaVenta is anything other than "MV".
    ''' </summary>
    Private Sub CrearListadoBeneficiosServicios()

        '*************************************************************************************************
        '****************SERVICIOS ****
        '*************************************************************************************************


        bdInformes.GrabacionBD("Delete from informes")


        ' The table was just emptied, so Fill gives dt the schema of informes with no rows, and
        ' NewRow then offers the texto and numerico columns used below.
        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", conexionInformes)
        ' The builder derives the insert from "Select * from informes", and passing True makes it
        ' use column names as parameter names. Only an insert command is set, which is enough
        ' because every row in dt is newly added.
        Dim cm1 As New OleDb.OleDbCommandBuilder(da)
        da.InsertCommand = cm1.GetInsertCommand(True)

        da.Fill(dt)

        Dim texto As String = ""
        Dim dr As DataTableReader
        ' Single quotes are doubled so the store name can sit inside the SQL string literals
        ' below; for example A'B becomes A''B.
        Dim tiendaSQL As String = Replace(tiendaSel, "'", "''")

        ' Invoice header, detail, service and section are joined, keeping rows whose sale date
        ' lies in the range, with both ends inclusive, and whose tipo_venta is 'S'. The dates use
        ' formatoFecha between # marks.
        texto = "Select servicios.codigo as codserv, " &
            "      servicios.nombre as nomserv, " &
            "      servicios.codigocliente, " &
            "      servicios.MargenComercial as MargenActual,  " &
            "      detalle_factura.precio as precioventa,  " &
            "      detalle_factura.unidades,  " &
            "      detalle_factura.MargenComercial,  " &
            "      seccion.codigo as codseccion,  " &
            "      seccion.nombre as nomseccion " &
            "  from cabecera_factura inner join (detalle_factura inner join (servicios inner join seccion on servicios.seccion = seccion.codigo) on detalle_Factura.codigo = servicios.codigo) on detalle_factura.num_factura = cabecera_factura.numero " &
            " where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#" &
            " and tipo_venta='S'"

        ' An empty tiendaSel adds no store filter. Otherwise like '%X' keeps values that end with
        ' the store name, tested on all four joined tables.
        If tiendaSel <> "" Then
            texto += " and cabecera_factura.tienda like '%" & tiendaSQL & "'" &
                            " and detalle_factura.tienda like '%" & tiendaSQL & "'" &
                            " and servicios.tienda like '%" & tiendaSQL & "'" &
                            " and seccion.tienda like '%" & tiendaSQL & "'"
        End If

        dr = DataConnection.ConsultaBD_DataTableReader(texto)
        While dr.Read

            Dim dw As DataRow = dt.NewRow
            ' Column mapping shared by all three passes: texto1 is the customer code, texto2 the
            ' service name, texto3 and numerico1 the section, numerico2 the units, numerico4 the
            ' price, and numerico5 and texto5 the service code.
            dw("texto1") = dr("codigocliente")
            dw("texto2") = dr("nomserv")
            dw("texto3") = dr("nomseccion")
            dw("numerico1") = dr("codseccion")
            dw("numerico2") = dr("unidades")
            ' The margin comes from the invoice line when it has one, otherwise from the service's
            ' current margin, otherwise 0. For example, a null line margin and a service margin of
            ' 30 give 30.
            If Not IsDBNull(dr("margencomercial")) Then
                dw("numerico3") = IIf(IsDBNull(dr("margencomercial")), 0, dr("margencomercial"))
            Else
                dw("numerico3") = IIf(IsDBNull(dr("margenactual")), 0, dr("margenactual"))
            End If
            dw("numerico4") = dr("precioventa")
            dw("numerico5") = dr("codserv")
            dw("texto5") = dr("codserv")
            dt.Rows.Add(dw)
        End While
        ' The reader is closed before dr is reused for the next query.
        dr.Close()

        ' Same query, mapping and store filter as above, run on the cabecera_factura_1 and
        ' detalle_factura_1 tables, so rows from both invoice sets end up in one listing.
        texto = "Select servicios.codigo as codserv, " &
            "      servicios.nombre as nomserv, " &
            "      servicios.codigocliente, " &
            "      servicios.MargenComercial as MargenActual,  " &
            "      detalle_factura_1.precio as precioventa,  " &
            "      detalle_factura_1.unidades,  " &
            "      detalle_factura_1.MargenComercial,  " &
            "      seccion.codigo as codseccion,  " &
            "      seccion.nombre as nomseccion " &
            "  from cabecera_factura_1 inner join (detalle_factura_1 inner join (servicios inner join seccion on servicios.seccion = seccion.codigo) on detalle_factura_1.codigo = servicios.codigo) on detalle_factura_1.num_factura = cabecera_factura_1.numero " &
            " where cabecera_factura_1.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#" &
            " and tipo_venta='S'"

        If tiendaSel <> "" Then
            texto += " and cabecera_factura_1.tienda like '%" & tiendaSQL & "'" &
                    " and detalle_factura_1.tienda like '%" & tiendaSQL & "'" &
                    " and servicios.tienda like '%" & tiendaSQL & "'" &
                    " and seccion.tienda like '%" & tiendaSQL & "'"
        End If

        dr = DataConnection.ConsultaBD_DataTableReader(texto)
        While dr.Read

            Dim dw As DataRow = dt.NewRow
            dw("texto1") = dr("codigocliente")
            dw("texto2") = dr("nomserv")
            dw("texto3") = dr("nomseccion")
            dw("numerico1") = dr("codseccion")
            dw("numerico2") = dr("unidades")
            If Not IsDBNull(dr("margencomercial")) Then
                dw("numerico3") = IIf(IsDBNull(dr("margencomercial")), 0, dr("margencomercial"))
            Else
                dw("numerico3") = IIf(IsDBNull(dr("margenactual")), 0, dr("margenactual"))
            End If
            dw("numerico4") = dr("precioventa")
            dw("numerico5") = dr("codserv")
            dw("texto5") = dr("codserv")
            dt.Rows.Add(dw)
        End While
        dr.Close()


        ' Abono pass; it also reads CaracteristicaVenta from the abono header to decide the sign
        ' of each row.
        texto = "Select servicios.codigo as codserv, " &
            "      servicios.nombre as nomserv, " &
            "      servicios.codigocliente, " &
            "      servicios.MargenComercial as MargenActual,  " &
            "      detalle_abono.precio as precioventa,  " &
            "      detalle_abono.unidades,  " &
            "      cabecera_abono.CaracteristicaVenta, " &
            "      detalle_abono.MargenComercial,  " &
            "      seccion.codigo as codseccion,  " &
            "      seccion.nombre as nomseccion " &
            "  from cabecera_abono inner join (detalle_abono inner join (servicios inner join seccion on servicios.seccion = seccion.codigo) on detalle_abono.codigo = servicios.codigo) on detalle_abono.num_abono = cabecera_abono.numero " &
            " where cabecera_abono.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#" &
            " and tipo_venta='S'"

        If tiendaSel <> "" Then
            texto += " and cabecera_abono.tienda like '%" & tiendaSQL & "'" &
                            " and detalle_abono.tienda like '%" & tiendaSQL & "'" &
                            " and servicios.tienda like '%" & tiendaSQL & "'" &
                            " and seccion.tienda like '%" & tiendaSQL & "'"
        End If


        dr = DataConnection.ConsultaBD_DataTableReader(texto)
        While dr.Read

            Dim dw As DataRow = dt.NewRow

            Dim caract As String
            ' A null CaracteristicaVenta counts as "MV", so such rows keep their positive sign.
            caract = IIf(IsDBNull(dr("CaracteristicaVenta")), "MV", dr("CaracteristicaVenta"))
            dw("texto1") = dr("codigocliente")
            dw("texto2") = dr("nomserv")
            dw("texto3") = dr("nomseccion")
            dw("numerico1") = dr("codseccion")
            ' "MV" rows keep units and price as stored. Any other value negates both, so 2 units
            ' at 15 become -2 and -15, while the margin is taken the same way in both branches.
            If caract = "MV" Then
                dw("numerico2") = dr("unidades")
                If Not IsDBNull(dr("margencomercial")) Then
                    dw("numerico3") = IIf(IsDBNull(dr("margencomercial")), 0, dr("margencomercial"))
                Else
                    dw("numerico3") = IIf(IsDBNull(dr("margenactual")), 0, dr("margenactual"))
                End If

                dw("numerico4") = dr("precioventa")
            Else
                dw("numerico2") = -dr("unidades")
                If Not IsDBNull(dr("margencomercial")) Then
                    dw("numerico3") = IIf(IsDBNull(dr("margencomercial")), 0, dr("margencomercial"))
                Else
                    dw("numerico3") = IIf(IsDBNull(dr("margenactual")), 0, dr("margenactual"))
                End If

                dw("numerico4") = -dr("precioventa")
            End If
            dw("numerico5") = dr("codserv")
            dw("texto5") = dr("codserv")
            dt.Rows.Add(dw)
        End While
        dr.Close()

        '*********************************************************************
        da.Update(dt)

        ' These UPDATEs have no WHERE, so they stamp every row in informes. They must run after
        ' da.Update, when the rows exist: texto35 gets the company name and texto34 the espacio
        ' value.
        bdInformes.GrabacionBD("update informes set texto35='" & Replace(Emp_Nombre, "'", "''") & "', texto34='" & Replace(espacio, "'", "''") & "'")
        ' The store label goes into texto33 only when migracion is set.
        If migracion Then
            bdInformes.GrabacionBD("update informes set texto33='Tienda = " & tiendaSQL & "'")
        End If

        ' Dates are written month first with the invariant culture for the # literals, so the
        ' result does not depend on the machine's regional settings.
        bdInformes.GrabacionBD("update informes set fecha1= #" & desde.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#, " & "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#")

    End Sub

#End Region

#Region "Listados Autores"
    ''' <summary>
    ''' Launcher for the authors listing. Any autor below 0 adds no author filter in the worker,
    ''' since that filter is added only when codAutor &gt; -1.
    ''' </summary>
    Sub CrearListadoBeneficiosAutores(ByVal desde As Date, ByVal hasta As Date, ByVal autor As Long, ByVal tiendaSel As String)
        ' A separate instance holds the parameters, so the background thread works on its own
        ' desde, hasta, tiendaSel and codAutor fields.
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta

        mCargarDatos.codAutor = autor

        ' The thread runs the parameterless overload on mCargarDatos, which writes informes
        ' through that instance's connections.
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoBeneficiosAutores)
        mThreadCarga.Start()
        Dim f As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        f.Show()

        ' Polls IsAlive while DoEvents keeps the wait form painting. Once the thread has ended,
        ' the form is closed and the loop exits after that pass.
        Dim estado As Boolean = True
        Do
            estado = mThreadCarga.IsAlive
            Application.DoEvents()
            If estado = False Then
                f.Cerrar()
            End If
        Loop While estado

        ' Runs only after the worker has finished, so the report reads a complete informes table.
        MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.BeneficiosAutores.rdlc")
    End Sub
    ''' <summary>
    ''' Worker for the authors listing: book products (eslibro=true) sold in the range, from the
    ''' same three sources as the services listing. Abono rows are always negated here. In the
    ''' TALLACOLOR and ZAPATERIA program types, each row is split per variant and may carry the
    ''' variant's cost.
    ''' </summary>
    Private Sub CrearListadoBeneficiosAutores()

        '*************************************************************************************************
        '*************************************************************************************************


        bdInformes.GrabacionBD("Delete from informes")

        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cm1 As New OleDb.OleDbCommandBuilder(da)
        da.InsertCommand = cm1.GetInsertCommand(True)

        da.Fill(dt)


        Dim dr As DataTableReader
        Dim texto As String = ""
        Dim tiendaSQL As String = Replace(tiendaSel, "'", "''")

        ' Joins invoice header, detail, product and author; the author name is first name and
        ' surname joined with a space.
        texto = "Select productos.codigo as codprod, " &
            "      productos.nombre as nomprod, " &
            "      productos.isbn, " &
            "      productos.codigocliente, " &
            "      detalle_factura.precio as precioventa,  " &
            "      detalle_factura.unidades,  " &
            "      productos.coste,  " &
            "      autor.codigo as codautor,  " &
            "      autor.nombre & ' ' & autor.apellidos as nomautor " &
            "  from cabecera_factura inner join (detalle_factura inner join (productos inner join autor on productos.autor = autor.codigo) on detalle_Factura.codigo = productos.codigo) on detalle_factura.num_factura = cabecera_factura.numero " &
            " where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"

        ' In the TALLACOLOR or ZAPATERIA program types the whole query is replaced by one that
        ' also returns codproductotextil. This must happen before the filters are appended, since
        ' it overwrites texto.
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
            texto = "Select productos.codigo as codprod, " &
            "      productos.nombre as nomprod, " &
            "      productos.isbn, " &
            "      productos.codigocliente, " &
            "      detalle_factura.precio as precioventa,  " &
            "      detalle_factura.unidades,  " &
            "      productos.coste,  " &
            "      autor.codigo as codautor,  " &
            "      autor.nombre & ' ' & autor.apellidos as nomautor, " &
            "      detalle_factura.codproductotextil " &
            "  from cabecera_factura inner join (detalle_factura inner join (productos inner join autor on productos.autor = autor.codigo) on detalle_Factura.codigo = productos.codigo) on detalle_factura.num_factura = cabecera_factura.numero " &
            " where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        End If
        ' The appended filters apply to whichever of the two queries was chosen.
        texto = texto & " and eslibro=true"
        ' With codAutor at -1 or below, every author is listed.
        If codAutor > -1 Then
            texto = texto & " and productos.autor = " & codAutor
        End If
        If tiendaSel <> "" Then
            texto += " and cabecera_factura.tienda like '%" & tiendaSQL & "'" &
                            " and detalle_factura.tienda like '%" & tiendaSQL & "'" &
                            " and productos.tienda like '%" & tiendaSQL & "'" &
                            " and autor.tienda like '%" & tiendaSQL & "'"
        End If

        dr = DataConnection.ConsultaBD_DataTableReader(texto)
        While dr.Read

            Dim dw As DataRow = dt.NewRow
            ' texto1 starts as the customer code and is replaced by the ISBN only when the ISBN is
            ' non-null and non-empty.
            dw("texto1") = dr("codigocliente")
            If Not IsDBNull(dr("isbn")) Then
                If dr("isbn").ToString.Length > 0 Then
                    dw("texto1") = dr("isbn")
                End If
            End If
            dw("texto2") = dr("nomprod")
            dw("texto3") = dr("nomautor")
            dw("numerico1") = dr("codautor")
            dw("numerico2") = dr("unidades")
            ' numerico3 holds the product's cost here, not a margin, unlike the services listing.
            dw("numerico3") = dr("coste")
            dw("numerico4") = dr("precioventa")
            dw("numerico5") = dr("codprod")
            dw("texto5") = dr("codprod")
            ' The variant description returned by the lookup is appended to the product name. The
            ' cost and key below are changed only in these program types.
            If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                Dim costeadicional As Double = 0
                Dim desc As String = Principal.ObtenerDescTallaColorXCodigoyCoste(DataConnection, dr("codprod"), dr("codproductotextil"), costeadicional)
                dw("texto2") = dr("nomprod") & " " & desc
                If Not IsDBNull(dr("codproductotextil")) Then
                    ' The variant cost replaces the product cost only when the variant code is
                    ' non-empty and not "-1". Otherwise the cost from productos stays.
                    ' costeadicional starts at 0 and is handed to the lookup above.
                    If dr("codproductotextil").ToString.Length > 0 And dr("codproductotextil") <> "-1" Then
                        dw("numerico3") = costeadicional
                    End If
                End If
                ' The key joins product code and variant code with a "|" between, so each
                ' variant gets its own key. For example, product 120 with variant "7" gives
                ' "120|7".
                dw("texto5") = dr("codprod") & "|" & dr("codproductotextil")
            End If
            dt.Rows.Add(dw)
        End While

        ' Same query, filters and mapping repeated on the cabecera_factura_1 and detalle_factura_1
        ' tables.
        texto = "Select productos.codigo as codprod, " &
            "      productos.nombre as nomprod, " &
            "      productos.isbn, " &
            "      productos.codigocliente, " &
            "      detalle_factura_1.precio as precioventa,  " &
            "      detalle_factura_1.unidades,  " &
            "      productos.coste,  " &
            "      autor.codigo as codautor,  " &
            "      autor.nombre & ' ' & autor.apellidos as nomautor " &
            "  from cabecera_factura_1 inner join (detalle_factura_1 inner join (productos inner join autor on productos.autor = autor.codigo) on detalle_factura_1.codigo = productos.codigo) on detalle_factura_1.num_factura = cabecera_factura_1.numero " &
            " where cabecera_factura_1.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        ' Same program-type switch as in the first pass, again made before the filters are
        ' appended.
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
            texto = "Select productos.codigo as codprod, " &
            "      productos.nombre as nomprod, " &
            "      productos.isbn, " &
            "      productos.codigocliente, " &
            "      detalle_factura_1.precio as precioventa,  " &
            "      detalle_factura_1.unidades,  " &
            "      productos.coste,  " &
            "      autor.codigo as codautor,  " &
            "      autor.nombre & ' ' & autor.apellidos as nomautor, " &
            "      detalle_factura_1.codproductotextil " &
            "  from cabecera_factura_1 inner join (detalle_factura_1 inner join (productos inner join autor on productos.autor = autor.codigo) on detalle_factura_1.codigo = productos.codigo) on detalle_factura_1.num_factura = cabecera_factura_1.numero " &
            " where cabecera_factura_1.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        End If
        texto = texto & " and eslibro=true"
        If codAutor > -1 Then
            texto = texto & " and productos.autor = " & codAutor
        End If
        If tiendaSel <> "" Then
            texto += " and cabecera_factura_1.tienda like '%" & tiendaSQL & "'" &
                            " and detalle_factura_1.tienda like '%" & tiendaSQL & "'" &
                            " and productos.tienda like '%" & tiendaSQL & "'" &
                            " and autor.tienda like '%" & tiendaSQL & "'"
        End If

        dr = DataConnection.ConsultaBD_DataTableReader(texto)
        While dr.Read

            Dim dw As DataRow = dt.NewRow
            dw("texto1") = dr("codigocliente")
            If Not IsDBNull(dr("isbn")) Then
                If dr("isbn").ToString.Length > 0 Then
                    dw("texto1") = dr("isbn")
                End If
            End If
            dw("texto2") = dr("nomprod")
            dw("texto3") = dr("nomautor")
            dw("numerico1") = dr("codautor")
            dw("numerico2") = dr("unidades")
            dw("numerico3") = dr("coste")
            dw("numerico4") = dr("precioventa")
            dw("numerico5") = dr("codprod")

            dw("texto5") = dr("codprod")
            If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                Dim costeadicional As Double = 0
                Dim desc As String = Principal.ObtenerDescTallaColorXCodigoyCoste(DataConnection, dr("codprod"), dr("codproductotextil"), costeadicional)
                dw("texto2") = dr("nomprod") & " " & desc
                If Not IsDBNull(dr("codproductotextil")) Then
                    If dr("codproductotextil").ToString.Length > 0 And dr("codproductotextil") <> "-1" Then
                        dw("numerico3") = costeadicional
                    End If
                End If
                dw("texto5") = dr("codprod") & "|" & dr("codproductotextil")
            End If
            dt.Rows.Add(dw)
        End While

        '*********************************************************************
        texto = "Select productos.codigo as codprod, " &
            "      productos.nombre as nomprod, " &
            "      productos.isbn, " &
            "      productos.codigocliente, " &
            "      detalle_abono.precio as precioventa,  " &
            "      detalle_abono.unidades,  " &
            "      productos.coste,  " &
            "      autor.codigo as codautor,  " &
            "      autor.nombre & ' ' & autor.apellidos as nomautor " &
            "  from cabecera_abono inner join (detalle_abono inner join (productos inner join autor on productos.autor = autor.codigo) on detalle_abono.codigo = productos.codigo) on detalle_abono.num_abono = cabecera_abono.numero " &
            " where cabecera_abono.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        ' Variant query for the abono tables, chosen by the same program-type test.
        If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
            texto = "Select productos.codigo as codprod, " &
            "      productos.nombre as nomprod, " &
            "      productos.isbn, " &
            "      productos.codigocliente, " &
            "      detalle_abono.precio as precioventa,  " &
            "      detalle_abono.unidades,  " &
            "      productos.coste,  " &
            "      autor.codigo as codautor,  " &
            "      autor.nombre & ' ' & autor.apellidos as nomautor, " &
            "      detalle_abono.codproductotextil " &
            "  from cabecera_abono inner join (detalle_abono inner join (productos inner join autor on productos.autor = autor.codigo) on detalle_abono.codigo = productos.codigo) on detalle_abono.num_abono = cabecera_abono.numero " &
            " where cabecera_abono.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        End If
        ' Book, author and store filters are appended exactly as in the two invoice passes.
        texto = texto & " and eslibro=true"
        If codAutor > -1 Then
            texto = texto & " and productos.autor = " & codAutor
        End If
        If tiendaSel <> "" Then
            texto += " and cabecera_abono.tienda like '%" & tiendaSQL & "'" &
                            " and detalle_abono.tienda like '%" & tiendaSQL & "'" &
                            " and productos.tienda like '%" & tiendaSQL & "'" &
                            " and autor.tienda like '%" & tiendaSQL & "'"
        End If

        dr = DataConnection.ConsultaBD_DataTableReader(texto)
        While dr.Read

            Dim dw As DataRow = dt.NewRow
            dw("texto1") = dr("codigocliente")
            If Not IsDBNull(dr("isbn")) Then
                If dr("isbn").ToString.Length > 0 Then
                    dw("texto1") = dr("isbn")
                End If
            End If
            dw("texto2") = dr("nomprod")
            dw("texto3") = dr("nomautor")
            dw("numerico1") = dr("codautor")
            ' Every abono row is negated here, with no CaracteristicaVenta check. A return of 1
            ' unit at 20 gives -1 and -20, while the cost keeps its sign.
            dw("numerico2") = -dr("unidades")
            dw("numerico3") = dr("coste")
            dw("numerico4") = -dr("precioventa")
            dw("numerico5") = dr("codprod")
            dw("texto5") = dr("codprod")
            ' The variant handling matches the invoice passes, so returned variants get the same
            ' keys as sold ones.
            If tipo_Programa.Contains("TALLACOLOR") Or tipo_Programa.Contains("ZAPATERIA") Then
                Dim costeadicional As Double = 0
                Dim desc As String = Principal.ObtenerDescTallaColorXCodigoyCoste(DataConnection, dr("codprod"), dr("codproductotextil"), costeadicional)
                dw("texto2") = dr("nomprod") & " " & desc
                If Not IsDBNull(dr("codproductotextil")) Then
                    If dr("codproductotextil").ToString.Length > 0 And dr("codproductotextil") <> "-1" Then
                        dw("numerico3") = costeadicional
                    End If
                End If
                dw("texto5") = dr("codprod") & "|" & dr("codproductotextil")
            End If
            dt.Rows.Add(dw)
        End While



        ' Inserts all rows gathered from the three passes into informes in one call.
        da.Update(dt)

        ' Header stamping as in the services listing: company name, espacio and, under migracion,
        ' the store label on every row.
        bdInformes.GrabacionBD("update informes set texto35='" & Replace(Emp_Nombre, "'", "''") & "', texto34='" & Replace(espacio, "'", "''") & "'")
        If migracion Then
            bdInformes.GrabacionBD("update informes set texto33='Tienda = " & tiendaSQL & "'")
        End If

        ' The date range is stored month first with the invariant culture, as in the services
        ' listing.
        bdInformes.GrabacionBD("update informes set fecha1= #" & desde.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#, " & "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#")
    End Sub
#End Region

#Region "Listados Marcas"
    ''' <summary>
    ''' Launcher for the brand listing. It follows the same pattern as the authors launcher, with
    ''' the brand code put in codMarca and the report BeneficiosXMarca.rdlc shown once the thread
    ''' ends.
    ''' </summary>
    Sub CrearListadoBeneficiosXMarca(ByVal desde As Date, ByVal hasta As Date, ByVal marca As Long, ByVal tiendaSel As String)
        mCargarDatos = New Listados_Estadisticas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta

        mCargarDatos.codMarca = marca

        ' The thread runs the parameterless CrearListadoBeneficiosXMarca on mCargarDatos, so
        ' codMarca and the other fields must be set before Start.
        mThreadCarga = New Thread(AddressOf mCargarDatos.CrearListadoBeneficiosXMarca)
        mThreadCarga.Start()
        Dim f As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, migracion)
        f.Show()

        ' Same wait loop as for authors: UI messages are pumped until the worker thread ends, then
        ' the wait form is closed.
        Dim estado As Boolean = True
        Do
            estado = mThreadCarga.IsAlive
            Application.DoEvents()
            If estado = False Then
                f.Cerrar()
            End If
        Loop While estado

        MostrarReport("Listados_Estadisticas_Stock_Agenda_Bonos.BeneficiosXMarca.rdlc")
    End Sub
#End Region

End Class
