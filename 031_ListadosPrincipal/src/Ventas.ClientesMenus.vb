' Builds report rows in the informes table of the reports database: sales per client from invoice
' headers, and menu sales from invoice and receipt detail lines. Each builder empties informes and
' lets a Listados_Caja_Ventas.Ventas object cover the migrated part of the range. It then reloads
' informes into a DataTable, appends its own rows and inserts them through the adapter. Finally it
' stamps company data and column labels on every row with UPDATE statements. The overloads taking
' two dates run a parameterless builder on a fresh Ventas instance in a worker thread, keeping the
' UI responsive behind a wait form until that thread ends, so they return only once the work is
' finished.
Imports System.Data.OleDb
Imports System.Threading

Partial Public Class Ventas


    ''' <summary>
    ''' Fills informes with one row per invoice header in desde..hasta that is not flagged in
    ''' Borrar, optionally limited to one client, and derives the net and gross amounts from the
    ''' tax-included flag.
    ''' </summary>
    Public Sub crearInformeVentasXCliente()
        Dim rs As DataTableReader
        Dim sql As String
        Dim i As Integer
        Dim nom As String

        If codCliente = -1 Then
            nom = "Todos"
        Else
            nom = nombreCliente
        End If


        ' Emptying the table first keeps rows from an earlier report out of this one; it must
        ' happen before the archived pass and before the Fill below.
        bdInformes.GrabacionBD("Delete from informes")

        If HaMigrado = True Then
            ' Archived sales are only read when the range starts on or before three months before
            ' the migration date. That call ends at that cutoff, or at hasta when hasta is earlier. A
            ' migration on the 15th gives a cutoff on the 15th three months earlier.
            If desde <= fechaMigracion.AddMonths(-3) Then
                ' The client code and name are passed on, so the archived part applies the same
                ' client filter as the live query.
                Dim mVentasHasta As New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, -1, "", codCliente, nombreCliente, False, False, False, False, -1, -1)
                ' When continuar is False the archived part is skipped and only the live query
                ' below feeds the report.
                If mVentasHasta.continuar Then
                    mVentasHasta.crearInformeVentasXCliente()
                End If
            End If
        End If


        ' The table is loaded with whatever informes holds after the archived pass. Rows loaded by
        ' Fill are Unchanged, so da.Update later inserts only the rows added in the loop.
        Dim ds As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim cb1 As New OleDbCommandBuilder(da)
        ' Only an insert command is generated because this method only appends rows; True makes
        ' the parameter names follow the column names.
        da.InsertCommand = cb1.GetInsertCommand(True)
        da.Fill(ds)

        ' The LEFT JOIN keeps headers with no matching table row, and their NumMesa comes back
        ' null. When codCliente is -1 the cliente clause is omitted entirely, leaving only the
        ' date and Borrar conditions.
        sql = "SELECT cabecera_factura.Numero, " &
        "       cabecera_factura.Fecha, " &
        "       cabecera_factura.Cliente, " &
        "       cabecera_factura.Zona_Venta, " &
        "       cabecera_factura.modoVenta, " &
        "       cabecera_factura.Total, " &
        "       cabecera_factura.Pago, " &
        "       cabecera_factura.Descuento, " &
        "       cabecera_factura.Hora, " &
        "       cabecera_factura.Codigo_Camarero, " &
        "       cabecera_factura.Hora_Inicio, " &
        "       cabecera_factura.Borrar, " &
        "       cabecera_factura.Impuesto, " &
        "       cabecera_factura.recargo, " &
        "       cabecera_factura.impuestoincluido, " &
        "       cabecera_factura.efectivo, " &
        "       cabecera_factura.tarjeta, " &
        "       cabecera_factura.fechaventa, " &
        "       mesas.NumMesa  " &
        " FROM cabecera_factura LEFT JOIN mesas ON cabecera_factura.Mesa = mesas.codigo " &
        " where " & If(codCliente = -1, "", "cliente = " & codCliente & " and ") & "fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) &
        "#  and cabecera_factura.borrar=0 order by cabecera_factura.numero asc"


        rs = bd.ConsultaBD_DataTableReader(sql)
        i = 0
        Do While rs.Read()
            Dim row As DataRow = ds.NewRow()

            ' A null tax is stored as 0, so the amount formulas below that read Numerico1 never
            ' add or subtract DBNull.
            If IsDBNull(rs.Item("impuesto")) Then
                row.Item("Numerico1") = 0
            Else
                row.Item("Numerico1") = rs.Item("impuesto")
            End If
            row.Item("numerico20") = rs.Item("cliente")
            row.Item("Texto21") = nom

            row.Item("numerico10") = rs.Item("Numero")
            ' In modoCaja 1 the sale mode picks the place label. Only mode 4 uses the table number
            ' and zone name, and a mode outside 0 to 4 leaves texto11 and texto20 empty.
            If modoCaja = 1 Then
                Select Case rs.Item("modoventa")
                    Case 0
                        row.Item("texto11") = "Local"
                    Case 1
                        row.Item("texto11") = "Llevar"
                    Case 2
                        row.Item("texto11") = "Recogida"
                    Case 3
                        row.Item("texto11") = "A Domicilio"
                    Case 4
                        row.Item("texto11") = rs.Item("nummesa")
                        row.Item("texto20") = obtenerNombreZona(bd, rs.Item("Zona_Venta"))
                End Select
            Else
                ' A null nummesa comes from the LEFT JOIN finding no table. Zone 100 is then
                ' labelled "P. Telef." and any other zone "Barra", and the zone name is filled in
                ' for every row in this branch.
                If IsDBNull(rs.Item("nummesa")) Then
                    If rs.Item("Zona_Venta") = 100 Then
                        row.Item("texto11") = "P. Telef."
                    Else
                        row.Item("texto11") = "Barra"
                    End If
                Else
                    row.Item("texto11") = rs.Item("nummesa")
                End If
                row.Item("texto20") = obtenerNombreZona(bd, rs.Item("Zona_Venta"))
            End If

            row.Item("FECHA3") = rs.Item("hora")
            row.Item("Numerico4") = rs.Item("descuento")
            row.Item("fecha4") = rs.Item("Hora_Inicio")
            ' The payment method name is looked up from pago only when both split amounts are
            ' zero; any nonzero card or cash amount gives the combined label instead.
            If rs.Item("tarjeta") = 0 And rs.Item("efectivo") = 0 Then
                Dim form_pago As String = obtenerNomFormaPagoXCodigo(bd, rs.Item("pago"))
                row.Item("Texto4") = form_pago
            Else
                row.Item("Texto4") = "Tarjeta/Efectivo"
            End If
            row.Item("Texto5") = Format(rs.Item("fechaVenta"), "dd/MM/yyyy")

            ' Numerico2 holds the amount without tax and Numerico9 the amount with tax. Tax
            ' included with total 121 and tax 21 gives 100 and 121. Tax not included with total
            ' 100 and tax 21 gives the same 100 and 121.
            If rs.Item("impuestoIncluido") = False Then
                row.Item("Numerico2") = rs.Item("total")
                row.Item("Numerico3") = rs.Item("recargo")
                row.Item("Numerico9") = rs.Item("total") + row.Item("Numerico1")
            Else
                row.Item("Numerico2") = rs.Item("total") - row.Item("Numerico1")
                row.Item("Numerico3") = rs.Item("recargo")
                row.Item("Numerico9") = rs.Item("total")
            End If

            ds.Rows.Add(row)

        Loop
        rs.Close()

        ' Only the rows added in the loop are in the Added state, so they are the only ones
        ' inserted.
        da.Update(ds)

        ' With no WHERE clause these values land on every row in informes. Quotes are doubled for
        ' the SQL literal, and the dates use MM/dd/yyyy in the invariant culture to fit the # date
        ' literals.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " &
                                "                    TEXTO34= '" & Replace(Emp_Dir, "'", "''") & "', " &
                           "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " &
                                "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")


        ' Labels are stored as column values on every row, so a run that produces no rows leaves
        ' no labels anywhere. Translated texts have their quotes doubled before being embedded.
        If idiomaTrad.ToUpper <> "CASTELLANO" Then

            bdInformes.GrabacionBD("update informes set texto26='" & Replace(traducirTexto(bd, "Fecha"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto25='" & Replace(traducirTexto(bd, "Numero"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto22='" & Replace(traducirTexto(bd, "Mesa"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto27='" & Replace(traducirTexto(bd, "Hora Ap."), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto28='" & Replace(traducirTexto(bd, "Hora Cierre"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto29='" & Replace(traducirTexto(bd, "F. Pago"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto30='" & Replace(traducirTexto(bd, "Importe"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto31='" & Replace(traducirTexto(bd, "Impuesto"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto32='" & Replace(traducirTexto(bd, "Total"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto2='" & Replace(traducirTexto(bd, "Zona"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto23='" & Replace(traducirTexto(bd, "Descuento"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto24='" & Replace(traducirTexto(bd, "Recargo"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto13='" & Replace(traducirTexto(bd, "Totalizado por Forma de Pago"), "'", "''") & "'")
            ' ToShortDateString formats the range dates with the current culture, unlike the fixed
            ' format used for fecha1 and fecha2 above.
            bdInformes.GrabacionBD("update informes set texto14='" & Replace(traducirTexto(bd, "Desde"), "'", "''") & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & Replace(traducirTexto(bd, "Hasta"), "'", "''") & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & Replace(traducirTexto(bd, "Cantidad"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & Replace(traducirTexto(bd, "Ventas por Cliente"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto18='" & Replace(traducirTexto(bd, "Total Descuentos"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto19='" & Replace(traducirTexto(bd, "Total Recargos"), "'", "''") & "'")
            ' This second texto16 update replaces the "Cantidad" text written earlier, so texto16
            ' ends up holding the expenses label, as in the Castellano branch.
            bdInformes.GrabacionBD("update informes set texto16='" & Replace(traducirTexto(bd, "Total Gastos"), "'", "''") & "'")
        Else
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
            bdInformes.GrabacionBD("update informes set texto23='Descuento'")
            bdInformes.GrabacionBD("update informes set texto24='Recargo'")
            bdInformes.GrabacionBD("update informes set texto13='Totalizado por Forma de Pago'")
            bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='Ventas por Cliente'")
            bdInformes.GrabacionBD("update informes set texto18='Total Descuentos'")
            bdInformes.GrabacionBD("update informes set texto19='Total Recargos'")
            bdInformes.GrabacionBD("update informes set texto16='Total Gastos'")
        End If

    End Sub

    ''' <summary>
    ''' Runs the parameterless menu builder on a separate Ventas instance in a worker thread and
    ''' returns only after that thread has finished.
    ''' </summary>
    Public Sub crearInformeVentasMenus(ByVal _desde As Date, ByVal _hasta As Date)

        ' A new instance gives the worker its own desde, hasta and tiendaSel, so the caller's
        ' fields are not changed while the thread runs.
        mCargarDatos = New Ventas(bd, bdInformes, col, tamEspera, idiomaTrad, tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel
        ' AddressOf picks the parameterless overload, because Thread needs a delegate with no
        ' arguments.
        mThreadCarga = New Thread(AddressOf mCargarDatos.crearInformeVentasMenus)
        mThreadCarga.Start()

        Dim miEspera As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        miEspera.Show()

        ' The loop polls IsAlive and pumps messages with DoEvents, so the wait form keeps painting
        ' while the worker runs.
        Dim enc As Boolean = True
        Do
            enc = mThreadCarga.IsAlive
            Application.DoEvents()
            ' The form is closed on the pass that first sees the thread ended, and the loop exits
            ' right after.
            If enc = False Then miEspera.Cerrar()
        Loop While enc = True

    End Sub

    ''' <summary>
    ''' Fills informes with grouped menu lines from both invoice and receipt tables in desde..hasta,
    ''' keeping only lines marked as menus.
    ''' </summary>
    Public Sub crearInformeVentasMenus()

        bdInformes.GrabacionBD("Delete from informes")


        If HaMigrado = True Then
            If desde <= fechaMigracion.AddMonths(-3) Then
                ' Client -1 with an empty name asks the archived part for every client, matching
                ' the live queries below, which have no client filter.
                Dim mVentasHasta As New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                If mVentasHasta.continuar Then
                    mVentasHasta.crearInformeVentasMenus()
                End If
            End If
        End If


        ' Rows already in informes, including any written by the archived pass, load as Unchanged
        ' and are not inserted again by da.Update.
        Dim ds As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim cb1 As New OleDbCommandBuilder(da)
        da.InsertCommand = cb1.GetInsertCommand(True)
        da.Fill(ds)

        Dim rs_gastos, rs As DataTableReader
        Dim sql As String
        Dim sql_gastos As String
        Dim gastos As Double

        gastos = 0
        On Error Resume Next
        sql_gastos = "Select sum(importe) as valor from gastos where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        rs_gastos = bd.ConsultaBD_DataTableReader(sql_gastos)

        If rs_gastos.Read() Then
            gastos = IIf(IsDBNull(rs_gastos.Item("valor")), 0, rs_gastos.Item("valor"))
        End If
        rs_gastos.Close()
        On Error GoTo 0

        ' Grouping includes the detail indice, so each detail line stays its own group and the
        ' sums add up only rows that share every grouped key. Lines flagged only as productodemenu
        ' are fetched here but dropped by the Menu check in the loop.
        sql = "SELECT cabecera_factura.fechaventa,Detalle_factura.menu,Detalle_factura.orden,Detalle_factura.producto,Detalle_factura.codigo, " &
        " sum(Detalle_factura.precio) as precio, sum(Detalle_factura.recargo) as recargo, sum(Detalle_factura.impuesto) as impuesto, sum(Detalle_factura.descuento) as descuento, sum(Detalle_factura.unidades) as unidades  " &
        " FROM Cabecera_Factura, Detalle_Factura " &
        " where cabecera_factura.numero = detalle_factura.num_factura   " &
        " and Cabecera_Factura.Fechaventa Between #" & Format(desde, formatoFecha) & "# And #" & Format(hasta, formatoFecha) & "#   " &
        " and (productodemenu=TRUE or menu=TRUE)" &
        " group by Detalle_factura.producto, Detalle_factura.codigo,cabecera_factura.fechaventa,detalle_factura.indice,Detalle_factura.menu,Detalle_factura.orden "
        rs = bd.ConsultaBD_DataTableReader(sql)
        Do While rs.Read()
            ' And evaluates both IsDBNull calls, which is harmless here. The Menu = True
            ' comparison sits in a nested If, so it only runs once Menu is known not to be null.
            If Not IsDBNull(rs.Item("orden")) And Not IsDBNull(rs.Item("Menu")) Then
                If rs.Item("Menu") = True Then
                    Dim row As DataRow = ds.NewRow()
                    row.Item("texto21") = rs.Item("codigo")
                    row.Item("texto25") = rs.Item("producto")
                    row.Item("fecha3") = rs.Item("fechaVenta")
                    ' doble2 is the amount without tax and Numerico5 the amount with tax: precio
                    ' 20, recargo 2, descuento 1 and impuesto 3 give 18 and 21.
                    row.Item("doble2") = rs.Item("precio") + rs.Item("recargo") - rs.Item("descuento") - rs.Item("impuesto")
                    row.Item("Numerico3") = rs.Item("recargo")
                    row.Item("doble1") = rs.Item("impuesto")

                    Dim gastosproductos As Double = 0
                    ' For code -99 the absolute price is added to the discount column: precio -5
                    ' with descuento 0 gives Numerico4 = 5.
                    If rs.Item("codigo") = -99 Then
                        gastosproductos = Math.Abs(rs.Item("precio"))
                    End If


                    row.Item("Numerico4") = rs.Item("descuento") + gastosproductos
                    row.Item("Numerico1") = rs.Item("unidades")
                    row.Item("Numerico5") = rs.Item("precio") + rs.Item("recargo") - rs.Item("descuento")
                    ds.Rows.Add(row)

                End If
            End If

        Loop
        rs.Close()

        ' Receipt lines go through the same filter and formulas and are appended to the same
        ' table, so the report mixes invoice and receipt menus. The join uses
        ' detail_boleta.num_factura against cabecera_boleta.numero.
        sql = "SELECT cabecera_boleta.fechaventa,detalle_boleta.menu,detalle_boleta.orden,detalle_boleta.producto,detalle_boleta.codigo, " &
        " sum(detalle_boleta.precio) as precio, sum(detalle_boleta.recargo) as recargo, sum(detalle_boleta.impuesto) as impuesto, sum(detalle_boleta.descuento) as descuento, sum(detalle_boleta.unidades) as unidades  " &
        " FROM cabecera_boleta, detalle_boleta " &
        " where cabecera_boleta.numero = detalle_boleta.num_factura   " &
        " and cabecera_boleta.Fechaventa Between #" & Format(desde, formatoFecha) & "# And #" & Format(hasta, formatoFecha) & "#   " &
        " and (productodemenu=TRUE or menu=TRUE)" &
        " group by detalle_boleta.producto, detalle_boleta.codigo,cabecera_boleta.fechaventa,detalle_boleta.indice,detalle_boleta.menu,detalle_boleta.orden "
        rs = bd.ConsultaBD_DataTableReader(sql)
        Do While rs.Read()
            If Not IsDBNull(rs.Item("orden")) And Not IsDBNull(rs.Item("Menu")) Then
                If rs.Item("Menu") = True Then
                    Dim row As DataRow = ds.NewRow()
                    row.Item("texto21") = rs.Item("codigo")
                    row.Item("texto25") = rs.Item("producto")
                    row.Item("fecha3") = rs.Item("fechaVenta")
                    row.Item("doble2") = rs.Item("precio") + rs.Item("recargo") - rs.Item("descuento") - rs.Item("impuesto")
                    row.Item("Numerico3") = rs.Item("recargo")
                    row.Item("doble1") = rs.Item("impuesto")

                    Dim gastosproductos As Double = 0
                    If rs.Item("codigo") = -99 Then
                        gastosproductos = Math.Abs(rs.Item("precio"))
                    End If


                    row.Item("Numerico4") = rs.Item("descuento") + gastosproductos
                    row.Item("Numerico1") = rs.Item("unidades")
                    row.Item("Numerico5") = rs.Item("precio") + rs.Item("recargo") - rs.Item("descuento")
                    ds.Rows.Add(row)
                End If
            End If

        Loop
        rs.Close()


        ' One Update inserts the added rows from both the invoice pass and the receipt pass.
        da.Update(ds)


        ' The company data goes onto every row in informes. This report stores no fecha1 or
        ' fecha2; the range only appears in the texto14 and texto15 labels.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " &
                                "                    TEXTO34= '" & Replace(Emp_Dir, "'", "''") & "'")

        ' Only four labels are set here, with translated texts quote-escaped and the dates in the
        ' current culture's short format.
        If idiomaTrad.ToUpper <> "CASTELLANO" Then
            bdInformes.GrabacionBD("update informes set texto14='" & Replace(traducirTexto(bd, "Desde"), "'", "''") & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & Replace(traducirTexto(bd, "Hasta"), "'", "''") & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & Replace(traducirTexto(bd, "Cantidad"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & Replace(traducirTexto(bd, "VENTA DE MENUS"), "'", "''") & "'")
        Else
            bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto16='Cantidad'")
            bdInformes.GrabacionBD("update informes set texto17='VENTA DE MENUS'")
        End If

    End Sub

    ''' <summary>
    ''' Runs the parameterless overload of this report on a fresh Ventas instance in a worker
    ''' thread, using the same wait form and polling loop as the menu report, and returns only once
    ''' the thread has ended.
    ''' </summary>
    Public Sub crearInformeResumenVentasTotalesTelefonicas(ByVal _desde As Date, ByVal _hasta As Date)

        mCargarDatos = New Ventas(bd, bdInformes, col, tamEspera, idiomaTrad, tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel
        ' AddressOf resolves to the parameterless overload of the new instance, which Thread can
        ' start without arguments.
        mThreadCarga = New Thread(AddressOf mCargarDatos.crearInformeResumenVentasTotalesTelefonicas)
        mThreadCarga.Start()

        Dim miEspera As New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        miEspera.Show()

        ' The loop polls IsAlive with DoEvents so the wait form stays responsive, then closes the
        ' form on the pass that sees the thread has finished.
        Dim enc As Boolean = True
        Do
            enc = mThreadCarga.IsAlive
            Application.DoEvents()
            If enc = False Then miEspera.Cerrar()
        Loop While enc = True

    End Sub

End Class
