' Builds the bond-consumption report by filling the temporary table TbTmpConsumoBono in the
' reports database and then showing it. The public CrearListadoConsumoBonos copies its arguments
' into a new Listados_Ventas instance and runs that instance's parameterless overload on a worker
' thread. Meanwhile it keeps a wait form alive and only shows the report once the thread has
' finished. The worker empties the table, appends rows per employee through
' CrearListadoConsumoBonoDetallado, and then stamps header and label columns onto every row.
' CrearListadoVentasxEmpleadoIndividualTotalizado_Compartidas appends sales lines to the same
' table. It filters on the instance fields Desde, Hasta and tiendaSel rather than on parameters.
Imports System.Data.OleDb
Imports System.Data
Imports Utilidades
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms

Partial Public Class Listados_Ventas

    Private Sub CrearListadoVentasxEmpleadoIndividualTotalizado_Compartidas(ByVal codEmpleado As Long)
        Dim SQL As String = ""
        Dim RsConsulta As DataTableReader
        Dim TbResultado As New DataTable
        ' Fill loads the rows already in the table as Unchanged, so the later Update sends only
        ' the rows added here, as inserts. GetInsertCommand(True) names the insert parameters
        ' after the columns.
        Dim Da_ResumenVentas As New OleDbDataAdapter("Select * From TbTmpConsumoBono", conexionInformes)
        Dim cb_ResumenVentas As New OleDbCommandBuilder(Da_ResumenVentas)
        Da_ResumenVentas.InsertCommand = cb_ResumenVentas.GetInsertCommand(True)
        Da_ResumenVentas.Fill(TbResultado)

        Dim filasRes As DataRow


        ' The dates go between # delimiters as Jet date literals. Lines whose barcode matches
        ' either bond code are left out, so only ordinary sales lines are read.
        SQL = "Select * from Tbvendedores_familias inner join TbLineasVentas on Familia_Venta_Familia = Familia_Linea_Ventas inner join TbVentas on Codigo_Venta_Linea_Ventas = Codigo_Venta and Tienda_Venta_Linea_Ventas = Tienda_Venta Where CBarras_Venta_Linea_Ventas <> Cod_BonoAcumulado and CBarras_Venta_Linea_Ventas <>Cod_Bono and Fecha_Venta_Linea_Ventas between #" & Format(Desde, formatoFecha) & "# And #" & Format(Hasta, formatoFecha) & "# "

        ' Any codEmpleado of -1 or lower skips this filter and keeps every employee.
        If codEmpleado > -1 Then
            SQL = SQL & " and Cod_Empleado_Venta_Linea_Ventas = " & codEmpleado
        End If
        ' An empty tiendaSel keeps all shops. Otherwise the same shop is required on the sale, the
        ' line and the seller-family row, with quotes doubled so the name stays inside its
        ' literal.
        If tiendaSel <> "" Then SQL = SQL & " and TbVentas.Tienda_Venta= '" & Replace(tiendaSel, "'", "''") & "' and Tienda_Venta_Linea_Ventas= '" & Replace(tiendaSel, "'", "''") & "' and Tbvendedores_familias.Tienda_Venta_Familia= '" & Replace(tiendaSel, "'", "''") & "'"
        RsConsulta = bd.ConsultaBD_DataTableReader(SQL)
        While RsConsulta.Read

            filasRes = TbResultado.NewRow
            filasRes("Nombre_Venta_Compartida") = ObtenerEmpleadosVentaCompartida(bd, RsConsulta("Codigo_Empleado_Venta_Linea_Ventas"), RsConsulta("codigo_Empleado"), RsConsulta("TiendaVenta"), False)
            ' The TiendaVenta code is compared as a string and picks the category label, so "4"
            ' gives Láser. A code outside 0–10 leaves Tipo_Linea at the column's default.
            Select Case RsConsulta("TiendaVenta")
                Case "0", "1", "2"
                    filasRes("Tipo_Linea") = "Recreativos"
                Case "3"
                    filasRes("Tipo_Linea") = "Cafetería"
                Case "4", "5", "6"
                    filasRes("Tipo_Linea") = "Láser"
                Case "7"
                    filasRes("Tipo_Linea") = "Eventos"
                Case "9"
                    filasRes("Tipo_Linea") = "Cajón"
                Case "8"
                    filasRes("Tipo_Linea") = "Dardos"
                Case "10"
                    filasRes("Tipo_Linea") = "Otros"
            End Select
            filasRes("Nombre_Articulo") = RsConsulta("Nombre_Linea_Ventas")
            ' Codes 2 and 1 also get a prefix on the article name, so the report can tell the two
            ' recreational groups apart.
            If RsConsulta("TiendaVenta") = "2" Then filasRes("Nombre_Articulo") = "Máquinas Recreativas - " & RsConsulta("Nombre_Linea_Ventas")
            If RsConsulta("TiendaVenta") = "1" Then filasRes("Nombre_Articulo") = "Recreativos - " & RsConsulta("Nombre_Linea_Ventas")

            filasRes("cantidad") = RsConsulta("Cantidad_Linea_Ventas")
            ' CDec keeps the cents of each part before adding, so a base of 10.40 and a tax
            ' of 2.18 give 12.58.
            If impuestoincluido Then
                ' With impuestoincluido set, only the base is stored. Otherwise the VAT quota is
                ' added to it.
                filasRes("importe") = RsConsulta("Base_Imponible_Linea_Ventas")
            Else
                filasRes("importe") = CDec(RsConsulta("Base_Imponible_Linea_Ventas")) + CDec(RsConsulta("Cuota_Iva_Linea_Ventas"))
            End If
            TbResultado.Rows.Add(filasRes)

        End While
        ' Writes only the rows added in the loop back to TbTmpConsumoBono.
        Da_ResumenVentas.Update(TbResultado)
    End Sub


    Public Sub CrearListadoConsumoBonos(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, tiendaSel As String, ByVal codEmpleado As Long, ByVal nombreEmpleado As String, ByVal totalizado As Boolean)

        ' A separate instance gets its own copies of the connections and filters, so the worker
        ' thread reads fields that this call does not touch afterwards.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.codEmpleado = codEmpleado
        mCargarDatos.nombreEmpleado = nombreEmpleado
        mCargarDatos.totalizado = totalizado
        mCargarDatos.tiendaSel = tiendaSel
        ' AddressOf resolves to the parameterless private overload, which reads the fields set
        ' just above.
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoConsumoBonos)

        mThreadCarga.Start()   ' Start the thread.

        Dim Msg_Bloqueo As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        Msg_Bloqueo.Show()

        Dim Seguir As Boolean = True
        ' This polls IsAlive and pumps messages with DoEvents so the wait form keeps repainting.
        ' It closes the form in the same pass that sees the thread end, so the report below only
        ' opens on a complete table.
        Do
            Seguir = mThreadCarga.IsAlive
            Application.DoEvents()
            If Not Seguir Then Msg_Bloqueo.Cerrar()
        Loop While Seguir

        MostrarReport("Listado_Consumo_Bonos", "")
    End Sub

    Private Sub CrearListadoConsumoBonos()
        ' The table is cleared first because every later step appends or updates all rows. Without
        ' this, a second run would mix in the previous listing.
        Dim res As Integer = bdInformes.GrabacionBD("DELETE * FROM TbTmpConsumoBono")  'borramos la tabla temporal de listados

        ' Each employee is visited in code order, and their bond rows are appended one employee
        ' after another.
        Dim rsEmpl As DataTableReader = bd.ConsultaBD_DataTableReader("Select * from Tbempleados order by codigo_Empleado")
        While rsEmpl.Read
            CrearListadoConsumoBonoDetallado(Desde, Hasta, List_Completo, tiendaSel, rsEmpl("codigo_Empleado"), rsEmpl("nombre_Empleado"))
        End While
        Dim Consultas As Integer
        ' The header values are written after all inserts, so every row carries them. The dates
        ' use a fixed month-first invariant format so the Jet literal reads the same whatever the
        ' machine's culture.
        Consultas = bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set Empresa='" & TextoSql(Emp_Nombre) & "',espacio= '" & TextoSql(espacio) & "',FechaDesde= #" & Desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,FechaHasta= #" & Hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")


        ' When migracion is set, the shop filter text is stored as the shop name on every row.
        If migracion Then
            Consultas = bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set NombreTienda = '" & Replace(tiendaSel, "'", "''") & "'")
        End If
        ' For any language other than Spanish, each label column is overwritten with
        ' traducirTexto's result, with quotes doubled. The two date labels join the translated
        ' word and the short date using Jet's + string concatenation.
        If idiomaTrad <> "es" Then
            bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set Cabecera = '" & Replace(traducirTexto(bd, "Consumo de Bonos"), "'", "''") & "'")
            Consultas = bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set TextoFechaDesde = '" & Replace(traducirTexto(bd, "Desde"), "'", "''") & "' + ' " & Desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set TextoFechaHasta = '" & Replace(traducirTexto(bd, "Hasta"), "'", "''") & "' + ' " & Hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set vendedor = '" & Replace(traducirTexto(bd, "Empleado"), "'", "''") & "'")
            Consultas = bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set TextoFechaV = '" & Replace(traducirTexto(bd, "Fecha Venta"), "'", "''") & "'")
            Consultas = bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set TextoFecha = '" & Replace(traducirTexto(bd, "Fecha"), "'", "''") & "'")
            bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set TextoPrecio = '" & Replace(traducirTexto(bd, "Precio"), "'", "''") & "'")
            bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set TextoImporte = '" & Replace(traducirTexto(bd, "Importe"), "'", "''") & "'")
            Consultas = bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set Descripcion = '" & Replace(traducirTexto(bd, "Concepto"), "'", "''") & "'")
            Consultas = bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set CodigoBono = '" & Replace(traducirTexto(bd, "Cod. Bono"), "'", "''") & "'")
            Consultas = bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set Pasado = '" & Replace(traducirTexto(bd, "Bono Pasado"), "'", "''") & "'")
            Consultas = bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set LineasPasado = '" & Replace(traducirTexto(bd, "Linea Pasada"), "'", "''") & "'")
            bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set PrecioNegativo = '" & Replace(traducirTexto(bd, "Precio"), "'", "''") & "'")
            Consultas = bdInformes.GrabacionBD("UPDATE TbTmpConsumoBono set Ticket = '" & Replace(traducirTexto(bd, "Ticket"), "'", "''") & "'")
        End If
    End Sub

    ''' <summary>
    ''' Appends one row per bond sale line for the given employee. Bond-seller rows are matched to
    ''' sales lines through the accumulated bond code, and the date range applies to the sales line
    ''' date.
    ''' </summary>
    Private Sub CrearListadoConsumoBonoDetallado(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal codEmpleado As Long, ByVal nombreEmpleado As String)
        Dim SQL As String = ""
        Dim RsConsulta As DataTableReader
        Dim TbResultado As New DataTable
        Dim Da_ResumenVentas As New OleDbDataAdapter("Select * From TbTmpConsumoBono", conexionInformes)
        Dim cb_ResumenVentas As New OleDbCommandBuilder(Da_ResumenVentas)
        Da_ResumenVentas.InsertCommand = cb_ResumenVentas.GetInsertCommand(True)
        Dim x As Integer = Da_ResumenVentas.Fill(TbResultado)

        ' codEmpleado is embedded as a bare number, so it must be a valid code. Unlike the
        ' shared-sales method, there is no "all employees" case here.
        SQL = "Select * from Tbvendedores_bonos inner join TbLineasVentas on Bono_Venta_Bono = Cod_BonoAcumulado where Fecha_Venta_Linea_Ventas between #" & Format(desde, formatoFecha) & "# And #" & Format(hasta, formatoFecha) & "# and Cod_Empleado_Venta_Bono = " & codEmpleado
        ' The shop filter applies to both the sales line and the bond-seller row. The results are
        ' ordered by bond sale date within the employee.
        If tiendaSel <> "" Then SQL = SQL & " and Tienda_Venta_Linea_Ventas= '" & TextoSql(tiendaSel) & "' and Tbvendedores_bonos.Tienda_Venta_Bono= '" & TextoSql(tiendaSel) & "'"
        SQL = SQL & " order by Cod_Empleado_Venta_Bono,fecha_Venta_Bono"

        RsConsulta = bd.ConsultaBD_DataTableReader(SQL)
        While RsConsulta.Read
            Dim filas As DataRow
            filas = TbResultado.NewRow
            filas("Nombre_Venta_Compartida") = nombreEmpleado
            filas("FechaV") = RsConsulta("Fecha_Venta_Bono")
            filas("Nombre_Articulo") = RsConsulta("Nombre_Linea_Ventas")
            ' Codes 7 and 9 prefix the article name with their category.
            If RsConsulta("TiendaVenta") = "7" Then filas("Nombre_Articulo") = "Eventos - " & RsConsulta("Nombre_Linea_Ventas")
            If RsConsulta("TiendaVenta") = "9" Then filas("Nombre_Articulo") = "Cajón - " & RsConsulta("Nombre_Linea_Ventas")
            filas("Precio") = RsConsulta("Precio_Linea_Ventas")
            ' A null line description becomes an empty string, so Tipo_Linea is always set for
            ' these rows.
            filas("Tipo_Linea") = IIf(IsDBNull(RsConsulta("descripcion_Linea_Ventas")), "", RsConsulta("descripcion_Linea_Ventas"))
            filas("Fecha") = RsConsulta("Fecha_Bono")
            filas("importe") = RsConsulta("Precio_Venta_Bono")
            filas("cantidad") = RsConsulta("Codigo_Empleado_Venta_Linea_Ventas")

            TbResultado.Rows.Add(filas)
        End While
        ' As in the shared-sales method, only the newly added rows are inserted.
        Da_ResumenVentas.Update(TbResultado)

    End Sub


End Class
