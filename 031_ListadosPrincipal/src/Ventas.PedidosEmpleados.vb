' Fills the informes reporting table for a supplier-orders report, an employee sales-totals report
' and an employee expenses report, and starts a promotions sales report the same way. Each public
' method that takes two dates is a launcher. It copies the range into a fresh Ventas instance,
' runs that instance's parameterless method of the same name on a worker thread, and keeps a wait
' form open until the thread ends. Each worker first empties informes. When the range reaches back
' far enough, it lets Listados_Caja_Ventas.Ventas write the migrated segment next, then inserts
' its own rows through a DataAdapter. Finally it stamps company data and label texts onto every
' row with UPDATE statements that have no WHERE clause. All of these workers clear and rewrite the
' same informes table, so a report's rows only last until the next worker starts.
Imports System.Data.OleDb
Imports Listados_Caja_Ventas
Imports UtilidadesNet

Partial Public Class Ventas


    ''' <summary>
    ''' The launcher runs on the calling thread and returns only after the worker has finished, so
    ''' the caller can read informes as soon as this returns.
    ''' </summary>
    Public Sub CrearInformePedidosAProveedor(ByVal _desde As Date, ByVal _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        ' The range and tiendaSel are copied onto the new instance before Start, because the
        ' worker reads them from its own fields. Setting them after Start would race with the
        ' thread.
        mCargarDatos.tiendaSel = tiendaSel
        ' AddressOf binds to the parameterless overload on mCargarDatos, not on this instance, so
        ' the worker sees only the fields of the new object.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearInformePedidosAProveedor)
        mThreadCarga.Start()
        Dim frmE As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        frmE.Show()
        Dim mCorriendo As Boolean = True
        ' This loop busy-polls the thread while DoEvents keeps the wait form painting. The form is
        ' closed in the same pass that finds the thread dead, so Cerrar runs once, just before the
        ' loop exits.
        Do
            mCorriendo = mThreadCarga.IsAlive
            Application.DoEvents()
            If mCorriendo = False Then frmE.Cerrar()
        Loop While mCorriendo
    End Sub
    ''' <summary>
    ''' Worker for the supplier-orders report: it writes one informes row per PedidosDet line of
    ''' every pedidos record dated within desde..hasta, both ends inclusive.
    ''' </summary>
    Public Sub CrearInformePedidosAProveedor()
        ' creamos la tabla de informes
        bdInformes.GrabacionBD("Delete from informes")
        If HaMigrado Then
            ' The migrated segment is added only when desde is not later than three months before
            ' fechaMigracion. For example, desde four months before the migration passes this
            ' test, while desde one month before does not. That segment runs from desde to
            ' FinTramoMigrado(), and continuar decides whether its report method is called at all.
            If Not desde > fechaMigracion.AddMonths(-3) Then
                Dim vtasMigradas As Listados_Caja_Ventas.Ventas
                vtasMigradas = New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                If vtasMigradas.continuar Then
                    vtasMigradas.CrearInformePedidosAProveedor()
                End If
            End If
        End If
        Dim dtAlta As New DataTable
        Dim daAlta As New OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim cb As New OleDb.OleDbCommandBuilder(daAlta)
        daAlta.InsertCommand = cb.GetInsertCommand(True)
        ' Fill runs after the migrated segment, so any rows that segment wrote arrive as
        ' Unchanged, and Update later inserts only the rows added below. Only an insert command is
        ' built because nothing is edited or deleted through this adapter. GetInsertCommand(True)
        ' names the parameters after the columns.
        daAlta.Fill(dtAlta)
        Dim sql As String
        sql = "Select * from pedidos where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        Dim mNumReg As Integer
        mNumReg = 0
        Do While rs.Read()

            Dim rsDetalle As DataTableReader
            ' The order's cod is concatenated unquoted, so it is compared as a numeric key. An
            ' order with no detail lines adds no rows.
            rsDetalle = bd.ConsultaBD_DataTableReader("Select * from PedidosDet where pedido = " & rs("cod"))
            Do While rsDetalle.Read
                Dim nfila As DataRow = dtAlta.NewRow
                Dim rs1 As DataTableReader
                ' The supplier depends only on the order but is looked up again for each detail
                ' line. A supplier that is missing or flagged borrar gets the literal "Proveedor
                ' eliminado" instead of a blank name.
                rs1 = bd.ConsultaBD_DataTableReader("Select * from proveedores where codigo = '" & rs("Proveedor") & "' and borrar = false")
                If rs1.Read() Then
                    nfila("texto21") = rs1("nombre")
                Else
                    nfila("texto21") = "Proveedor eliminado"
                End If
                rs1.Close()
                nfila("Numerico1") = rsDetalle("coste")
                nfila("Numerico4") = rsDetalle("unidades")
                rs1 = bd.ConsultaBD_DataTableReader("Select Nombre,descripcion,iva,seccion from productos where codigo = '" & rsDetalle("producto") & "'")
                ' When the product code is not found, Texto2, Texto3, Numerico2 and texto8 stay
                ' unassigned on the row, while cost and units are still recorded.
                If rs1.Read Then
                    nfila("Texto2") = rs1("nombre")
                    nfila("Texto3") = rs1("Descripcion")
                    nfila("Numerico2") = rs1("iva")
                    nfila("texto8") = Principal.ObtenerSeccionxCodigo(bd, CLng(rs1("seccion")))
                End If

                dtAlta.Rows.Add(nfila)
            Loop
            rsDetalle.Close()
        Loop
        rs.Close()
        ' One Update call writes every row added above. The UPDATE statements that follow must run
        ' after it, or they would not reach these rows.
        daAlta.Update(dtAlta)
        ' This update has no filter, so company name, address and the date range go on every row,
        ' migrated ones included. Single quotes are doubled to keep the names valid SQL literals.
        ' The dates here are written month/day/year, the order Access reads between #.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Principal.Emp_Nombre, "'", "''") & "', " & _
                    "                    TEXTO34= '" & Replace(Principal.Emp_Dir, "'", "''") & "', " & _
                    "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " & _
                    "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")

        ' Any language other than CASTELLANO (the comparison is case-insensitive through ToUpper)
        ' sends each label through traducirTexto and then TextoSQL before embedding it. The
        ' CASTELLANO branch writes literals directly. Each statement touches every row, so the
        ' report pays one round trip per label.
        If Not idiomaTrad.ToUpper = "CASTELLANO" Then
            bdInformes.GrabacionBD("update informes set texto26='" & TextoSQL(Principal.traducirTexto(bd, "Fecha")) & "'")
            bdInformes.GrabacionBD("update informes set texto25='" & TextoSQL(Principal.traducirTexto(bd, "Numero")) & "'")
            bdInformes.GrabacionBD("update informes set texto22='" & TextoSQL(Principal.traducirTexto(bd, "Mesa")) & "'")
            bdInformes.GrabacionBD("update informes set texto27='" & TextoSQL(Principal.traducirTexto(bd, "Hora Ap.")) & "'")
            bdInformes.GrabacionBD("update informes set texto28='" & TextoSQL(Principal.traducirTexto(bd, "Hora Cierre")) & "'")
            bdInformes.GrabacionBD("update informes set texto29='" & TextoSQL(Principal.traducirTexto(bd, "F. Pago")) & "'")
            bdInformes.GrabacionBD("update informes set texto30='" & TextoSQL(Principal.traducirTexto(bd, "Importe")) & "'")
            bdInformes.GrabacionBD("update informes set texto31='" & TextoSQL(Principal.traducirTexto(bd, "Impuesto")) & "'")
            bdInformes.GrabacionBD("update informes set texto32='" & TextoSQL(Principal.traducirTexto(bd, "Total")) & "'")
            bdInformes.GrabacionBD("update informes set texto2='" & TextoSQL(Principal.traducirTexto(bd, "Zona")) & "'")
            bdInformes.GrabacionBD("update informes set texto23='" & TextoSQL(Principal.traducirTexto(bd, "Descuento")) & "'")
            bdInformes.GrabacionBD("update informes set texto24='" & TextoSQL(Principal.traducirTexto(bd, "Recargo")) & "'")
            bdInformes.GrabacionBD("update informes set texto13='" & TextoSQL(Principal.traducirTexto(bd, "Totalizado por Forma de Pago")) & "'")
            ' The date part uses ToShortDateString, so it follows the current culture, unlike the
            ' invariant fecha1 and fecha2 values stamped above.
            bdInformes.GrabacionBD("update informes set texto14='" & TextoSQL(Principal.traducirTexto(bd, "Desde")) & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & TextoSQL(Principal.traducirTexto(bd, "Hasta")) & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & TextoSQL(Principal.traducirTexto(bd, "Cantidad")) & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & TextoSQL(Principal.traducirTexto(bd, "Ventas Detalladas por Empleados")) & "'")
            bdInformes.GrabacionBD("update informes set texto18='" & TextoSQL(Principal.traducirTexto(bd, "Total Descuentos")) & "'")
            bdInformes.GrabacionBD("update informes set texto19='" & TextoSQL(Principal.traducirTexto(bd, "Total Recargos")) & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & TextoSQL(Principal.traducirTexto(bd, "Total Gastos")) & "'")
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
            bdInformes.GrabacionBD("update informes set texto17='RESUMEN DE VENTAS TOTALES POR EMPLEADO'")
            bdInformes.GrabacionBD("update informes set texto18='Total Descuentos'")
            bdInformes.GrabacionBD("update informes set texto19='Total Recargos'")
            bdInformes.GrabacionBD("update informes set texto16='Total Gastos'")
        End If
    End Sub
    Public Sub CrearInformeEmpleadodelMes(ByVal _desde As Date, ByVal _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearInformeEmpleadodelMes)
        mThreadCarga.Start()
        Dim frmE As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        frmE.Show()
        Dim mCorriendo As Boolean = True
        Do
            mCorriendo = mThreadCarga.IsAlive
            Application.DoEvents()
            If mCorriendo = False Then frmE.Cerrar()
        Loop While mCorriendo
    End Sub
    ''' <summary>
    ''' Worker for the employee-of-the-month report: it sums detalle_factura, detalle_boleta and
    ''' detalle_abono lines per codcamarero within desde..hasta. Each query group becomes one row,
    ''' with the net amount in Numerico2 and the gross amount in Numerico6.
    ''' </summary>
    Public Sub CrearInformeEmpleadodelMes()
        ' creamos la tabla de informes
        bdInformes.GrabacionBD("Delete from informes")
        If HaMigrado Then
            If Not desde > fechaMigracion.AddMonths(-3) Then
                Dim vtamigradas As Listados_Caja_Ventas.Ventas
                vtamigradas = New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                If vtamigradas.continuar Then
                    vtamigradas.CrearInformeEmpleadodelMes()
                End If
            End If
        End If
        Dim dtAlta As New DataTable
        Dim daAlta As New OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim cb As New OleDb.OleDbCommandBuilder(daAlta)
        daAlta.InsertCommand = cb.GetInsertCommand(True)
        daAlta.Fill(dtAlta)
        Dim sql As String
        ' The query also groups by impuestoincluido, so one employee can yield two rows here, one
        ' for tax-included headers and one for tax-excluded. Rows are not merged per employee at
        ' this point. Only headers with borrar false count.
        sql = "Select sum(detalle_factura.precio) as prec,
                sum(detalle_factura.impuesto) as imp,
                sum(detalle_factura.descuento) as dcto,
                sum(detalle_factura.recargo) as rec,
                impuestoincluido,
                codcamarero,
                nombrecamarero 
                from detalle_factura,
                cabecera_factura 
                where num_factura =cabecera_factura.numero  
                and cabecera_Factura.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# 
                and cabecera_factura.borrar = false 
                group by codcamarero,nombrecamarero , impuestoincluido"
        Dim rs As DataTableReader
        rs = bd.ConsultaBD_DataTableReader(sql)
        Do While rs.Read()
            Dim nfila As DataRow = dtAlta.NewRow
            nfila("texto22") = rs("NombreCamarero")
            ' CDbl is applied to the sums, so every group is expected to sum to non-null values in
            ' these columns.
            nfila("Numerico5") = CDbl(rs("imp"))
            nfila("Numerico3") = (rs("rec"))
            nfila("Numerico4") = (rs("dcto"))
            ' Worked example: prec 100, rec 5, dcto 10, imp 21. With impuestoincluido false, the
            ' net is 100+5-10 = 95 and the gross adds the tax, giving 116. With it true, the
            ' prices already hold the tax, so the net is 95-21 = 74 and the gross is 95.
            If rs("impuestoIncluido") = False Then
                nfila("Numerico2") = CDbl(rs("prec")) + CDbl(rs("rec")) - CDbl(rs("dcto"))
                nfila("Numerico6") = CDbl(rs("prec")) + CDbl(rs("rec")) - CDbl(rs("dcto")) + CDbl(rs("imp"))
            Else
                nfila("Numerico2") = CDbl(rs("prec")) + CDbl(rs("rec")) - CDbl(rs("dcto")) - CDbl(rs("imp"))
                nfila("Numerico6") = CDbl(rs("prec")) + CDbl(rs("rec")) - CDbl(rs("dcto"))
            End If

            dtAlta.Rows.Add(nfila)
        Loop
        rs.Close()

        ' Same calculation over detalle_boleta, joined to cabecera_boleta through its num_factura
        ' column.
        sql = "Select sum(detalle_boleta.precio) as prec,
                sum(detalle_boleta.impuesto) as imp,
                sum(detalle_boleta.descuento) as dcto,
                sum(detalle_boleta.recargo) as rec,
                 impuestoincluido,
                codcamarero,
                nombrecamarero 
                from detalle_boleta,
                cabecera_boleta 
                where num_factura =cabecera_boleta.numero  
                and cabecera_boleta.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# 
                and cabecera_boleta.borrar = false 
                group by codcamarero,nombrecamarero , impuestoincluido"
        rs = bd.ConsultaBD_DataTableReader(sql)
        Do While rs.Read()
            Dim nfila As DataRow = dtAlta.NewRow
            nfila("texto22") = rs("NombreCamarero")
            nfila("Numerico5") = CDbl(rs("imp"))
            nfila("Numerico3") = rs("rec")
            nfila("Numerico4") = rs("dcto")
            If rs("impuestoIncluido") = False Then
                nfila("Numerico2") = CDbl(rs("prec")) + CDbl(rs("rec")) - CDbl(rs("dcto"))
                nfila("Numerico6") = CDbl(rs("prec")) + CDbl(rs("rec")) - CDbl(rs("dcto")) + CDbl(rs("imp"))
            Else
                nfila("Numerico2") = CDbl(rs("prec")) + CDbl(rs("rec")) - CDbl(rs("dcto")) - CDbl(rs("imp"))
                nfila("Numerico6") = CDbl(rs("prec")) + CDbl(rs("rec")) - CDbl(rs("dcto"))
            End If
            dtAlta.Rows.Add(nfila)
        Loop
        rs.Close()
        ' For detalle_abono the join column is num_abono. A group's price sum may be negative, and
        ' that case selects the mirrored formulas below.
        sql = "Select sum(detalle_abono.precio) as prec,
                sum(detalle_abono.impuesto) as imp,
                sum(detalle_abono.descuento) as dcto,
                sum(detalle_abono.recargo) as rec,
                impuestoincluido,
                codcamarero,
                nombrecamarero 
                from detalle_abono,
                cabecera_abono 
                where num_abono =cabecera_abono.numero  
                and cabecera_abono.fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "# 
                and cabecera_abono.borrar = false 
                group by codcamarero,nombrecamarero , impuestoincluido"
        rs = bd.ConsultaBD_DataTableReader(sql)
        Do While rs.Read()
            Dim nfila As DataRow = dtAlta.NewRow
            nfila("texto22") = rs("NombreCamarero")
            nfila("Numerico5") = CDbl(rs("imp"))
            nfila("Numerico3") = rs("rec")
            nfila("Numerico4") = rs("dcto")
            ' A prec of exactly zero takes this first branch, the same formulas used for
            ' detalle_factura and detalle_boleta.
            If CDbl(rs("prec")) >= 0 Then
                If rs("impuestoIncluido") = False Then
                    nfila("Numerico2") = CDbl(rs("prec")) + CDbl(rs("rec")) - CDbl(rs("dcto"))
                    nfila("Numerico6") = CDbl(rs("prec")) + CDbl(rs("rec")) - CDbl(rs("dcto")) + CDbl(rs("imp"))
                Else
                    nfila("Numerico2") = CDbl(rs("prec")) + CDbl(rs("rec")) - CDbl(rs("dcto")) - CDbl(rs("imp"))
                    nfila("Numerico6") = CDbl(rs("prec")) + CDbl(rs("rec")) - CDbl(rs("dcto"))
                End If
            Else
                ' With a negative prec, recargo and descuento apply with the opposite sign and the
                ' tax moves the total further from zero. Example: prec -100, rec 5, dcto 10, imp
                ' 21 with tax not included gives a net of -100-5+10 = -95 and a gross of -95-21 =
                ' -116. With tax included, the net is -95+21 = -74 and the gross is -95.
                If rs("impuestoIncluido") = False Then
                    nfila("Numerico2") = CDbl(rs("prec")) - CDbl(rs("rec")) + CDbl(rs("dcto"))
                    nfila("Numerico6") = CDbl(rs("prec")) - CDbl(rs("rec")) + CDbl(rs("dcto")) - CDbl(rs("imp"))
                Else
                    nfila("Numerico2") = CDbl(rs("prec")) - CDbl(rs("rec")) + CDbl(rs("dcto")) + CDbl(rs("imp"))
                    nfila("Numerico6") = CDbl(rs("prec")) - CDbl(rs("rec")) + CDbl(rs("dcto"))
                End If
            End If

            dtAlta.Rows.Add(nfila)
        Loop
        rs.Close()
        daAlta.Update(dtAlta)
        ' This report stamps no fecha1 or fecha2; the range reaches the report only as text in
        ' texto14 and texto15.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Principal.Emp_Nombre, "'", "''") & "', " & _
                   "                    TEXTO34= '" & Replace(Principal.Emp_Dir, "'", "''") & "'")
        ' Only three labels are needed here: the two range texts and the title in texto17.
        If Not idiomaTrad.ToUpper = "CASTELLANO" Then
            bdInformes.GrabacionBD("update informes set texto14='" & TextoSQL(Principal.traducirTexto(bd, "Desde")) & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & TextoSQL(Principal.traducirTexto(bd, "Hasta")) & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & TextoSQL(Principal.traducirTexto(bd, "Empleado Del Mes")) & "'")
        Else
            bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='Empleado Del Mes'")
        End If
    End Sub
    ''' <summary>
    ''' Same launcher pattern, pointed at the expenses worker. mCargarDatos and mThreadCarga are
    ''' replaced on each launch.
    ''' </summary>
    Public Sub CrearInformeGastosPorEmpleados(ByVal _desde As Date, ByVal _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearInformeGastosPorEmpleados)
        mThreadCarga.Start()
        Dim frmE As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        frmE.Show()
        Dim mCorriendo As Boolean = True
        Do
            mCorriendo = mThreadCarga.IsAlive
            Application.DoEvents()
            If mCorriendo = False Then frmE.Cerrar()
        Loop While mCorriendo
    End Sub
    ''' <summary>
    ''' Worker for the expenses report: it writes one informes row per gastos record within
    ''' desde..hasta.
    ''' </summary>
    Public Sub CrearInformeGastosPorEmpleados()
        ' creamos la tabla de informes
        bdInformes.GrabacionBD("Delete from informes")
        If HaMigrado Then
            If Not desde > fechaMigracion.AddMonths(-3) Then
                Dim vtamigradas As Listados_Caja_Ventas.Ventas
                vtamigradas = New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                If vtamigradas.continuar Then
                    vtamigradas.CrearInformeGastosPorEmpleados()
                End If
            End If
        End If
        Dim dtAlta As New DataTable
        Dim daAlta As New OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim cb As New OleDb.OleDbCommandBuilder(daAlta)
        daAlta.InsertCommand = cb.GetInsertCommand(True)
        daAlta.Fill(dtAlta)

        Dim sql As String
        ' The implicit join keeps only expenses whose CODIGOempleado matches an empleados codigo,
        ' so expenses without a matching employee are left out of the report.
        sql = "SELECT gastos.*, " & _
        "       empleados.nombre, " & _
        "       empleados.apellidos   from empleados,gastos  where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#" & _
        "    and empleados.codigo = gastos.CODIGOempleado"
        Dim rs As DataTableReader
        rs = bd.ConsultaBD_DataTableReader(sql)
        Dim NumReg As Integer
        NumReg = 0
        Do While rs.Read()
            Dim nfila As DataRow = dtAlta.NewRow
            nfila("texto23") = rs("Codigoempleado")
            nfila("texto21") = rs("nombre") & " " & rs("apellidos")
            nfila("numerico9") = rs("importe")
            ' importe_Decimal replaces importe only when it is present and non-zero. For example,
            ' importe 12 with importe_Decimal 12.5 stores 12.5, and with importe_Decimal 0 or Null
            ' the row keeps 12.
            If Not IsDBNull(rs("importe_Decimal")) Then
                If rs("importe_Decimal") <> 0 Then
                    nfila("numerico9") = rs("importe_Decimal")
                End If
            End If
            ' The date is stored as day/month/year text in Texto5, while the time goes into the
            ' date column fecha4.
            nfila("Texto5") = Format(rs("fecha"), "dd/MM/yyyy")
            nfila("fecha4") = rs("hora")
            nfila("texto16") = rs("motivo")
            dtAlta.Rows.Add(nfila)
        Loop ' del rs

        rs.Close()
        ' The rows are inserted before the header UPDATE, so the company name, address and range
        ' fields reach them too.
        daAlta.Update(dtAlta)
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Principal.Emp_Nombre, "'", "''") & "', " & _
                    "                    TEXTO34= '" & Replace(Principal.Emp_Dir, "'", "''") & "', " & _
                    "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " & _
                    "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
        If Not idiomaTrad.ToUpper = "CASTELLANO" Then
            bdInformes.GrabacionBD("update informes set texto14='" & TextoSQL(Principal.traducirTexto(bd, "Desde")) & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & TextoSQL(Principal.traducirTexto(bd, "Hasta")) & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & TextoSQL(Principal.traducirTexto(bd, "Gastos")) & "'")
        Else
            bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='Gastos'")
        End If
    End Sub
    ''' <summary>
    ''' Launcher for the promotions sales report. It follows the same thread-and-wait pattern and
    ''' writes no rows itself.
    ''' </summary>
    Public Sub crearInformeVentasConPromociones(ByVal _desde As Date, ByVal _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.crearInformeVentasConPromociones)
        mThreadCarga.Start()
        Dim frmE As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        frmE.Show()
        Dim mCorriendo As Boolean = True
        Do
            mCorriendo = mThreadCarga.IsAlive
            Application.DoEvents()
            If mCorriendo = False Then frmE.Cerrar()
        Loop While mCorriendo
    End Sub

End Class
