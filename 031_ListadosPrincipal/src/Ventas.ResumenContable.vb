' Builds an accounting summary report in the informes table and runs a second report on a
' background thread. The summary first empties informes and, when the period reaches back into
' migrated data, has a Listados_Caja_Ventas.Ventas instance produce that part. It then adds one
' row per invoice, boleta and credit-note detail line through an OleDb adapter. Finally, UPDATE
' statements without a WHERE clause stamp totals and header data onto every row. The second method
' hands its parameters to a fresh Ventas instance, starts a thread on it, and keeps a wait form
' open until that thread ends.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Threading
Imports UtilidadesNet
Partial Public Class Ventas

    Public Sub CrearInformeResumenContable()
        Dim numServicios As Integer = 0
        Dim Gastos2030 As Double = 0
        Dim ImporteRegalo As Double = 0
        Dim CosteVenta As Double = 0
        Dim PropinasT As Double = 0
        Dim Tarjetas As Double = 0
        Dim Efectivo As Double = 0
        Dim Servicios As Double = 0
        Dim totalMoney As Double = 0
        Dim sql As String
        ' Clearing comes first, so anything written later, including by the migrated-data report
        ' below, survives until the final UPDATEs stamp it.
        bdInformes.GrabacionBD("Delete from informes")
        'tema datos traspasados
        If HaMigrado Then
            ' The migrated part runs only when the report start lies at least three months before
            ' fechaMigracion. For example, a migration in month M qualifies a report starting in
            ' month M-3 or earlier. Its range ends at FinTramoMigrado().
            If desde <= fechaMigracion.AddMonths(-3) Then
                Dim c_ventas As Listados_Caja_Ventas.Ventas
                c_ventas = New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Emp_Nombre, Emp_Dir, idiomaTrad, tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                ' The nested report is generated only when continuar is true after construction.
                If c_ventas.continuar Then
                    c_ventas.CrearInformeResumenContable()
                End If
            End If
        End If
        'sacar las facturas A RESTADO LOS ABONOS Y AÑADIDO LAS RECTIFICATIVAS
        Dim DtInf As New DataTable
        ' The command builder derives the INSERT from the SELECT. GetInsertCommand(True) names
        ' parameters after the columns. Fill loads whatever rows informes already holds, so only
        ' rows added below are in the Added state that Update later inserts.
        Dim dAInf = New OleDb.OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim CBInf As New OleDb.OleDbCommandBuilder(dAInf)
        dAInf.InsertCommand = CBInf.GetInsertCommand(True)
        dAInf.Fill(DtInf)
        'facturas'
        Dim drInf As DataTableReader
        ' Counts invoice headers in the range. The store filter is LIKE '%x', so it matches any
        ' store whose name ends with tiendaSel, e.g. "Centro" matches "Tienda Centro". Quotes are
        ' doubled before concatenation.
        sql = "select count(*) as numero from cabecera_Factura " &
                " where cabecera_factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then sql = sql & " and cabecera_factura.tienda like '%" & Replace(tiendaSel, "'", "''") & "' "
        drInf = bd.ConsultaBD_DataTableReader(sql)
        If drInf.Read Then
            ' The invoice and boleta counts are summed into numServicios, which ends up in
            ' numerico17 on every row.
            numServicios = numServicios + IIf(IsDBNull(drInf("numero")), 0, drInf("numero"))
        End If
        drInf.Close()
        'boletas
        sql = "select count(*) as numero from cabecera_boleta " &
                " where cabecera_boleta.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then sql = sql & " and cabecera_boleta.tienda like '%" & TextoSQL(tiendaSel) & "' "
        drInf = bd.ConsultaBD_DataTableReader(sql)
        If drInf.Read Then
            numServicios = numServicios + IIf(IsDBNull(drInf("numero")), 0, drInf("numero"))
        End If
        drInf.Close()
        Dim nifFactura As String

        'facturas'
        sql = "Select cabecera_factura.Numero, " &
                " cabecera_factura.Pago, cabecera_factura.Cliente, cabecera_factura.FechaVenta, " &
                " cabecera_factura.impuestoincluido, " &
                " detalle_factura.nombreCamarero, " &
                " detalle_factura.producto, " &
                " detalle_factura.unidades, " &
                " detalle_factura.tipoimpuesto, " &
                " detalle_factura.precio as PrecioDet, " &
                " detalle_factura.impuesto as ImpuestoDet, " &
                " detalle_factura.unidades, " &
                " detalle_factura.recargo as RecargoDet, " &
                " detalle_factura.codigo, " &
                " detalle_factura.descuento as DescuentoDet " &
                " from cabecera_factura " &
                " inner join detalle_factura on cabecera_factura.numero = detalle_factura.num_factura " &
                " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        ' Zero-price detail lines are skipped for invoices (and for boletas below), but the
        ' credit-note query has no such filter.
        sql = sql & " and detalle_factura.Precio <> 0 "
        sql = sql & " order by numero"
        drInf = bd.ConsultaBD_DataTableReader(sql)
        Dim fila As DataRow
        Dim nomCliente As String
        Dim cpCliente As String
        Dim poblacion As String
        Dim nomPago As String
        Dim nomTienda As String
        While drInf.Read
            fila = DtInf.NewRow
            ' cpCliente, poblacion and nifFactura get values only through these lookup calls, and
            ' are then copied into the row.
            nomTienda = ObtenerNomTlfYPobxCodigo(bd, drInf("cliente"), cpCliente, poblacion)
            nomPago = obtenerNomFormaPagoXCodigo(bd, drInf("Pago"))
            nomCliente = ObtenerNomClienteYNIFxCodigo(bd, drInf("cliente"), nifFactura)
            fila("texto21") = "Facturas"
            fila("texto24") = nomTienda
            fila("texto25") = cpCliente
            fila("texto23") = poblacion
            fila("FECHA3") = Format(drInf("fechaVenta"), "dd/MM/yyyy")
            fila("Numerico1") = drInf("Numero")
            fila("texto10") = drInf("Numero")
            fila("Texto2") = nomCliente
            fila("texto30") = nifFactura
            fila("Texto3") = drInf("producto")
            fila("numerico10") = drInf("unidades")
            fila("texto7") = drInf("nombrecamarero")
            fila("Texto4") = nomPago
            fila("numerico11") = drInf("tipoimpuesto")
            fila("Numerico4") = drInf("descuentoDet")
            fila("Numerico3") = drInf("impuestoDet")
            ' When tax is not included in the price, doble1 is the gross and Numerico2 the net.
            ' With precio 100, recargo 5, descuento 10 and impuesto 21, doble1 is 116 and
            ' Numerico2 is 95. With tax included, doble1 is 95 and Numerico2 is 100-21+5-10 = 74.
            If drInf("impuestoIncluido") = False Then
                fila("doble1") = drInf("precioDet") + drInf("recargoDet") - drInf("descuentoDet") + drInf("impuestoDet")
                fila("Numerico2") = drInf("precioDet") + drInf("recargoDet") - drInf("descuentoDet")
            Else
                fila("doble1") = drInf("precioDet") + drInf("recargoDet") - drInf("descuentoDet")
                fila("Numerico2") = drInf("precioDet") - drInf("impuestoDet") + drInf("recargoDet") - drInf("descuentoDet")
            End If

            ' Sale cost is the product's unit cost times units, summed over every line read. It is
            ' written once to numerico9 on all rows.
            CosteVenta = CosteVenta + obtenerCosteProdxCodigo(bd, drInf("codigo")) * drInf("unidades")

            DtInf.Rows.Add(fila)
        End While
        drInf.Close()
        'boletas '
        sql = "Select cabecera_boleta.Numero, " &
                " cabecera_boleta.Pago, cabecera_boleta.Cliente, cabecera_boleta.FechaVenta, " &
                " cabecera_boleta.impuestoincluido, " &
                " detalle_boleta.tipoimpuesto, " &
                " detalle_boleta.nombreCamarero, " &
                " detalle_boleta.producto, " &
                " detalle_boleta.unidades, " &
                " detalle_boleta.precio as PrecioDet, " &
                " detalle_boleta.impuesto as ImpuestoDet, " &
                " detalle_boleta.unidades, " &
                " detalle_boleta.recargo as RecargoDet, " &
                " detalle_boleta.codigo, " &
                " detalle_boleta.descuento as DescuentoDet " &
                " from cabecera_boleta " &
                " inner join detalle_boleta on cabecera_boleta.numero = detalle_boleta.num_factura " &
                " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        sql = sql & " and detalle_boleta.Precio <> 0 "
        sql = sql & " order by numero"
        drInf = bd.ConsultaBD_DataTableReader(sql)
        While drInf.Read
            fila = DtInf.NewRow
            nomTienda = ObtenerNomTlfYPobxCodigo(bd, drInf("cliente"), cpCliente, poblacion)
            nomPago = obtenerNomFormaPagoXCodigo(bd, drInf("Pago"))
            nomCliente = ObtenerNomClienteYNIFxCodigo(bd, drInf("cliente"), nifFactura)
            ' Boletas carry the same "Facturas" label as invoices, so texto21 groups both sets of
            ' lines together.
            fila("texto21") = "Facturas"
            fila("texto24") = nomTienda
            fila("texto25") = cpCliente
            fila("texto23") = poblacion
            fila("FECHA3") = Format(drInf("fechaVenta"), "dd/MM/yyyy")
            fila("Numerico1") = drInf("Numero")
            fila("texto10") = drInf("Numero")
            fila("Texto2") = nomCliente
            fila("texto30") = nifFactura
            fila("Texto3") = drInf("producto")
            fila("numerico10") = drInf("unidades")
            fila("texto7") = drInf("nombrecamarero")
            fila("Texto4") = nomPago
            fila("numerico11") = drInf("tipoimpuesto")
            fila("Numerico4") = drInf("descuentoDet")
            fila("Numerico3") = drInf("impuestoDet")
            If drInf("impuestoIncluido") = False Then
                fila("doble1") = drInf("precioDet") + drInf("recargoDet") - drInf("descuentoDet") + drInf("impuestoDet")
                fila("Numerico2") = drInf("precioDet") + drInf("recargoDet") - drInf("descuentoDet")
            Else
                fila("doble1") = drInf("precioDet") + drInf("recargoDet") - drInf("descuentoDet")
                fila("Numerico2") = drInf("precioDet") - drInf("impuestoDet") + drInf("recargoDet") - drInf("descuentoDet")
            End If
            CosteVenta = CosteVenta + obtenerCosteProdxCodigo(bd, drInf("codigo")) * drInf("unidades")

            DtInf.Rows.Add(fila)
        End While
        drInf.Close()
        '-------------ABONOS--------------'
        sql = "Select cabecera_abono.Numero, " &
               " cabecera_abono.num_factura, cabecera_abono.Pago, cabecera_abono.Cliente, cabecera_abono.FechaVenta, " &
               " cabecera_abono.impuestoincluido, " &
               " detalle_abono.tipoimpuesto, " &
               " detalle_abono.nombreCamarero, " &
               " detalle_abono.producto, " &
              " detalle_abono.unidades, " &
              " detalle_abono.precio as PrecioDet, " &
              " detalle_abono.impuesto as ImpuestoDet, " &
                " detalle_abono.unidades, " &
               " detalle_abono.recargo as RecargoDet, " &
               " detalle_abono.codigo, " &
               " detalle_abono.descuento as DescuentoDet " &
               " from cabecera_abono " &
               " inner join detalle_abono on cabecera_abono.numero = detalle_abono.num_abono " &
               " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        ' Credit notes get no store filter and no zero-price filter. The lines are ordered by
        ' credit-note number.
        sql = sql & " order by numero"
        drInf = bd.ConsultaBD_DataTableReader(sql)
        While drInf.Read
            fila = DtInf.NewRow
            nomTienda = ObtenerNomTlfYPobxCodigo(bd, drInf("cliente"), cpCliente, poblacion)
            nomPago = obtenerNomFormaPagoXCodigo(bd, drInf("Pago"))
            nomCliente = ObtenerNomClienteYNIFxCodigo(bd, drInf("cliente"), nifFactura)
            fila("texto21") = "Facturas Rectificadas"
            fila("texto24") = nomTienda
            fila("texto25") = cpCliente
            fila("texto23") = poblacion
            fila("FECHA3") = Format(drInf("fechaVenta"), "dd/MM/yyyy")
            fila("Numerico1") = drInf("Numero")
            ' texto10 joins the credit-note number with the invoice it refers to, e.g. "12 / 345".
            ' Numerico1 keeps only the credit-note number.
            fila("texto10") = drInf("Numero") & " / " & drInf("num_factura")
            fila("Texto2") = nomCliente
            fila("texto30") = nifFactura
            fila("Texto3") = drInf("producto")
            fila("numerico10") = drInf("unidades")
            fila("texto7") = drInf("nombrecamarero")
            fila("Texto4") = nomPago
            fila("numerico11") = drInf("tipoimpuesto")
            ' Non-negative lines are handled exactly like invoice lines, and their cost is added.
            If drInf("precioDet") >= 0 Then
                fila("Numerico4") = drInf("descuentoDet")
                fila("Numerico3") = drInf("impuestoDet")
                If drInf("impuestoIncluido") = False Then
                    fila("doble1") = drInf("precioDet") + drInf("recargoDet") - drInf("descuentoDet") + drInf("impuestoDet")
                    fila("Numerico2") = drInf("precioDet") + drInf("recargoDet") - drInf("descuentoDet")
                Else
                    fila("doble1") = drInf("precioDet") + drInf("recargoDet") - drInf("descuentoDet")
                    fila("Numerico2") = drInf("precioDet") - drInf("impuestoDet") + drInf("recargoDet") - drInf("descuentoDet")
                End If
                CosteVenta = CosteVenta + obtenerCosteProdxCodigo(bd, drInf("codigo")) * drInf("unidades")
            Else
                fila("Numerico4") = drInf("descuentoDet")
                ' For negative-price lines, recargo, descuento and impuesto enter with the
                ' opposite sign. With precio -100, recargo 5, descuento 10, impuesto 21 and tax
                ' not included, doble1 is -100-5+10-21 = -116, Numerico2 is -95 and Numerico3 is
                ' -21. That mirrors the invoice figures when those fields are stored as positive
                ' amounts.
                fila("Numerico3") = -drInf("impuestoDet")
                'de negativo a positivo y de positivo a negativo
                If drInf("impuestoIncluido") = False Then
                    fila("doble1") = drInf("precioDet") - drInf("recargoDet") + drInf("descuentoDet") - drInf("impuestoDet")
                    fila("Numerico2") = drInf("precioDet") - drInf("recargoDet") + drInf("descuentoDet")
                Else
                    fila("doble1") = drInf("precioDet") - drInf("recargoDet") + drInf("descuentoDet")
                    fila("Numerico2") = drInf("precioDet") + drInf("impuestoDet") - drInf("recargoDet") + drInf("descuentoDet")
                End If

                ' The cost of negative lines is subtracted from CosteVenta, so returned goods
                ' reduce the total sale cost.
                CosteVenta = CosteVenta - obtenerCosteProdxCodigo(bd, drInf("codigo")) * drInf("unidades")
            End If

            DtInf.Rows.Add(fila)
        End While
        drInf.Close()
        ' All added rows are inserted in one call here. This must precede the UPDATE statements
        ' below, or those statements would not reach the detail rows.
        dAInf.Update(DtInf)
        'sumar GASTOS
        sql = "Select sum(importe) as valor from gastos where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        If tiendaSel <> "" Then
            ' Unlike the header counts, the expenses filter has no wildcard, so the store name
            ' must match tiendaSel exactly.
            sql = sql & " and gastos.tienda like '" & Replace(tiendaSel, "'", "''") & "'"
        End If

        drInf = bd.ConsultaBD_DataTableReader(sql)
        If drInf.Read Then
            ' SUM returns NULL when no expense falls in the range; that case becomes 0.
            Gastos2030 = IIf(IsDBNull(drInf("valor")), 0, drInf("valor"))
        End If
        drInf.Close()
        totalMoney = totalMoney + Tarjetas + Efectivo

        '--------------------------- grabacion de datos'
        bdInformes.GrabacionBD("update informes set numerico13 = " & Replace(totalMoney, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico14 = " & Replace(Servicios, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico9= " & Replace(CosteVenta, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico17= " & Replace(numServicios, ",", "."))
        ' Unlike the neighbouring statements, this one adds the expenses to the value already in
        ' numerico16 (NULL counts as 0) rather than overwriting it.
        bdInformes.GrabacionBD("update informes set numerico16=IIf(numerico16 Is Null, 0, numerico16) + " & Replace(Gastos2030, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico18= " & Replace(PropinasT, ",", "."))
        ' The value is written with a leading minus sign.
        bdInformes.GrabacionBD("update informes set numerico20 = - " & Replace(ImporteRegalo, ",", "."))

        ' Company name and address have their quotes doubled. The dates use MM/dd/yyyy with the
        ' invariant culture, so the #...# literal is read month-first whatever the machine's
        ' locale.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Emp_Nombre, "'", "''") & "', " &
                    "                    TEXTO34= '" & Replace(Emp_Dir, "'", "''") & "', " &
                    "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " &
                    "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")

        ' These captions use the current culture's short date format, because they are display
        ' text rather than query literals.
        bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
        bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
    End Sub

    Public Sub CrearInformeVentasXProductosEmpleados(_desde As Date, _hasta As Date, codEmpleado As Long)
        ' A separate Ventas instance carries the parameters, so the thread works on its own
        ' object. The mCargarDatos and mThreadCarga fields are replaced on each call.
        mCargarDatos = New Ventas(bd, bdInformes, col, tamEspera, idiomaTrad, tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.codEmpleado = codEmpleado
        mCargarDatos.tiendaSel = tiendaSel
        ' The thread runs the CrearInformeVentasXProductosEmpleados overload of the new instance
        ' that fits a thread-start delegate, using the fields set just above.
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearInformeVentasXProductosEmpleados)
        mThreadCarga.Start()
        ' The wait form is shown only after the thread has started. It stays open for as long as
        ' that thread is alive.
        Dim f = New frmEspera(con, posicionEspera, tamañoEspera, col, tam, idioma, False)
        f.Show()
        Dim threadVivo As Boolean = True
        ' The loop polls IsAlive and calls Application.DoEvents so the UI thread keeps processing
        ' messages. Once the thread has finished, the form is closed and the loop exits in the
        ' same pass, so the method returns only after the report thread is done.
        Do
            threadVivo = mThreadCarga.IsAlive
            Application.DoEvents()
            If Not threadVivo Then
                f.Cerrar()
            End If
        Loop While threadVivo
    End Sub
End Class
