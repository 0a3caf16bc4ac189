' Builds report data by emptying the informes table in the report database and refilling it from
' the main database: a sales summary by fiscal voucher type, a trace of modified sales taken from
' incidencias, and a list of credit notes with their detail lines. Each builder fills a DataTable
' through an OleDbDataAdapter whose insert command comes from an OleDbCommandBuilder, adds new
' rows, and pushes them with Update. UPDATE statements without a WHERE clause then stamp shared
' header values on every row. The parameterized CrearListado overloads copy their arguments into a
' fresh Ventas and run its parameterless counterpart on a worker thread while a wait form is
' shown.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class Ventas

    ''' <summary>
    ''' Writes one informes row per grouped invoice row in desde..hasta, plus expense, withdrawal
    ''' and opening-cash totals and the column labels. The clearing below runs before the
    ''' migrated-range branch, so rows written there are not deleted.
    ''' </summary>
    Sub crearInformeResumenVentasRepDominicana()
        Dim registroG As DataTableReader
        Dim sql As String


        bdInformes.GrabacionBD("Delete from informes")
        Dim totX As DataTableReader
        Dim totCajaIni As DataTableReader
        Dim totGasto As Double
        Dim totRetirada As Double
        Dim totCajaInicial As Double

        If HaMigrado = True Then
            ' When the range starts on or before three months before fechaMigracion, the part from
            ' desde up to that cut-off (or hasta, when it is earlier) is handed to
            ' Listados_Caja_Ventas.Ventas first. It runs only if that object reports continuar as true.
            If desde <= fechaMigracion.AddMonths(-3) Then
                Dim iniHasta As Date = FinTramoMigrado()

                ' This object receives the same bd and bdInformes as this instance, so anything it
                ' stores in informes is read back by the Fill below.
                Dim c As New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, iniHasta, Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                If c.continuar = True Then
                    c.crearInformeResumenVentasRepDominicana()
                End If
            End If
        End If

        ' Fill loads the rows already in informes, including any from the migrated range. Update
        ' later inserts only the rows added here. The header UPDATE statements at the end still
        ' reach every row.
        Dim mTablaInf As New DataTable
        Dim mAdaptador As New OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim mbuilder As New OleDbCommandBuilder(mAdaptador)
        mAdaptador.InsertCommand = mbuilder.GetInsertCommand(True)
        mAdaptador.Fill(mTablaInf)
        totGasto = 0

        ' Resume Next covers a failed query. totX then stays Nothing, leerSinError returns False,
        ' the failing Close is skipped, and totGasto stays 0.
        On Error Resume Next
        totX = bd.ConsultaBD_DataTableReader("Select * from gastos where fecha between #" + Format$(desde, formatoFecha) + "# and #" + Format$(hasta, formatoFecha) + "#")
        While leerSinError(totX)
            ' Each expense adds importe plus importe_Decimal, and a null counts as 0. For example,
            ' importe 10 with a null importe_Decimal adds 10.
            totGasto = totGasto + CDbl(IIf(IsDBNull(totX("importe")), 0, totX("importe"))) + CDbl(IIf(IsDBNull(totX("importe_Decimal")), 0, totX("importe_Decimal")))
        End While
        totX.Close()
        On Error GoTo 0

        totRetirada = 0
        On Error Resume Next
        ' totCajaIni is reused as the reader for withdrawals here and for cash closings below. The
        ' same Resume Next rule applies: a failed query leaves the total at 0.
        totCajaIni = bd.ConsultaBD_DataTableReader("Select * from retiradas where fecha between #" + Format$(desde, formatoFecha) + "# and #" + Format$(hasta, formatoFecha) + "#")
        While leerSinError(totCajaIni)
            totRetirada = totRetirada + CDbl(IIf(IsDBNull(totCajaIni.Item("importe")), 0, totCajaIni.Item("importe")))
        End While
        totCajaIni.Close()
        On Error GoTo 0

        totCajaInicial = 0
        On Error Resume Next
        ' The opening cash is read only for a single-day range. For any longer range numerico12 is
        ' written as 0.
        If (desde = hasta) Then
            totCajaIni = bd.ConsultaBD_DataTableReader("Select * from cierre_caja where fecha between #" + Format$(desde, formatoFecha) + "# and #" + Format$(hasta, formatoFecha) + "#")
            While leerSinError(totCajaIni)
                totCajaInicial = totCajaInicial + CDbl(IIf(IsDBNull(totCajaIni.Item("CajaInicialSiguienteDia")), 0, totCajaIni.Item("CajaInicialSiguienteDia")))
            End While
            totCajaIni.Close()
        End If
        On Error GoTo 0

        ' The inner join keeps only invoices that have a FacturaTipoRepDom row. The left join
        ' keeps invoices without a tip. Grouping on every selected column merges identical rows,
        ' but invoices with differing tip amounts still yield one row per amount. Rows come back
        ' ordered by voucher type.
        sql = "Select cabecera_factura.fechaventa,cabecera_Factura.numero, cabecera_Factura.total as total, " &
                    "cabecera_factura.impuesto as impuesto, " &
                    "cabecera_factura.descuento as descuento, " &
                    "cabecera_factura.recargo as recargo, " &
                    "propinas.importe as propina, " &
                        "FacturaTipoRepDom.CFC, " &
                        "FacturaTipoRepDom.tipo, " &
                        "FacturaTipoRepDom.NroActual " &
                    "  from (cabecera_factura left join propinas on cabecera_factura.numero = propinas.numVenta) " &
                    "INNER JOIN FacturaTipoRepDom ON cabecera_factura.Numero = FacturaTipoRepDom.NroFactura " &
                    " where fechaventa between #" + Format$(desde, formatoFecha) + "# and #" + Format$(hasta, formatoFecha) + "# and cabecera_factura.borrar=0 " &
                    " group by cabecera_factura.fechaventa,cabecera_Factura.numero, " &
                    "propinas.importe, cabecera_Factura.total, " &
                    "cabecera_Factura.impuesto, " &
                    "cabecera_Factura.descuento, " &
                    "cabecera_Factura.recargo , " &
                        "FacturaTipoRepDom.CFC, " &
                        "FacturaTipoRepDom.tipo, " &
                        "FacturaTipoRepDom.NroActual Order By FacturaTipoRepDom.tipo"
        registroG = bd.ConsultaBD_DataTableReader(sql)
        While registroG.Read
            Dim mRow As DataRow = mTablaInf.NewRow
            If IsDBNull(registroG("impuesto")) Then
                mRow("doble1") = 0
            Else
                mRow("doble1") = registroG("impuesto")
            End If
            mRow("fecha3") = registroG("fechaVenta")
            If Not IsDBNull(registroG("tipo")) Then
                ' Only types 1 to 4 get a label. Any other value leaves texto4 unset.
                Select Case registroG("tipo")
                    Case 1
                        mRow("texto4") = "Credito Fiscal"
                    Case 2
                        mRow("texto4") = "Consumo Final"
                    Case 3
                        mRow("texto4") = "Guberneamental"
                    Case 4
                        mRow("texto4") = "Especial"
                End Select
            End If
            mRow("texto5") = registroG("CFC")
            ' Errors in these assignments are skipped and leave that field unset. Example: total
            ' 100, recargo 5, descuento 10, impuesto 18 gives Numerico2 77, which is net of tax,
            ' and numerico1 95.
            On Error Resume Next
            mRow("Numerico2") = registroG("total") + registroG("recargo") - registroG("descuento") - registroG("impuesto")
            mRow("Numerico4") = registroG("descuento")
            mRow("numerico1") = registroG("total") + registroG("recargo") - registroG("descuento")
            On Error GoTo 0
            mRow("Numerico3") = registroG("recargo")
            mRow("numerico5") = 0
            ' A null or non-positive tip keeps numerico5 at the 0 set just above.
            If Not IsDBNull(registroG("propina")) Then
                If (registroG("propina") > 0) Then
                    mRow("numerico5") = registroG("propina")
                End If
            End If
            mTablaInf.Rows.Add(mRow)
        End While
        registroG.Close()
        ' Update sends only the rows added in this loop, using the insert command built from the
        ' adapter's select.
        mAdaptador.Update(mTablaInf)
        ' Double-to-string may produce a comma decimal separator under the current culture, and
        ' the SQL literal needs a dot. For example, 1234,5 becomes 1234.5. These statements have
        ' no WHERE clause, so every informes row receives the same totals.
        bdInformes.GrabacionBD("update informes set numerico12= " & Replace(totCajaInicial, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico11= " & Replace(totGasto, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico13= " & Replace(totRetirada, ",", "."))

        ''rellensr elcabecera con los datos de la empresa
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Principal.Emp_Nombre, "'", "''") & "', " &
                                "                    TEXTO34= '" & Replace(Principal.Emp_Dir, "'", "''") & "'")
        ' Both branches fill the same text columns, one with translated labels passed through
        ' TextoSQL and the other with fixed Spanish text. A column added to one branch must also
        ' be added to the other.
        If idiomaTrad.ToUpper <> "CASTELLANO" Then
            bdInformes.GrabacionBD("update informes set texto26='" & TextoSQL(Principal.traducirTexto(bd, "Fecha")) & "'")
            bdInformes.GrabacionBD("update informes set texto25='" & TextoSQL(Principal.traducirTexto(bd, "Numero")) & "'")
            bdInformes.GrabacionBD("update informes set texto22='" & TextoSQL(Principal.traducirTexto(bd, "Propina")) & "'")
            bdInformes.GrabacionBD("update informes set texto30='" & TextoSQL(Principal.traducirTexto(bd, "Importe")) & "'")
            bdInformes.GrabacionBD("update informes set texto31='" & TextoSQL(Principal.traducirTexto(bd, "Impuesto")) & "'")
            bdInformes.GrabacionBD("update informes set texto32='" & TextoSQL(Principal.traducirTexto(bd, "Total General")) & "'")
            bdInformes.GrabacionBD("update informes set texto27='" & TextoSQL(Principal.traducirTexto(bd, "Total Gastos")) & "'")
            bdInformes.GrabacionBD("update informes set texto28='" & TextoSQL(Principal.traducirTexto(bd, "C. Inicial")) & "'")
            bdInformes.GrabacionBD("update informes set texto29='" & TextoSQL(Principal.traducirTexto(bd, "Total Retiradas")) & "'")
            bdInformes.GrabacionBD("update informes set texto20='" & TextoSQL(Principal.traducirTexto(bd, "Total General")) & "'")
            bdInformes.GrabacionBD("update informes set texto23='" & TextoSQL(Principal.traducirTexto(bd, "Descuento")) & "'")
            bdInformes.GrabacionBD("update informes set texto24='" & TextoSQL(Principal.traducirTexto(bd, "recargo")) & "'")
            bdInformes.GrabacionBD("update informes set texto13='" & TextoSQL(Principal.traducirTexto(bd, "Totalizado por Forma de Pago")) & "'")
            ' The dates are rendered with ToShortDateString, so they follow the current culture.
            bdInformes.GrabacionBD("update informes set texto14='" & TextoSQL(Principal.traducirTexto(bd, "Desde")) & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & TextoSQL(Principal.traducirTexto(bd, "Hasta")) & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & TextoSQL(Principal.traducirTexto(bd, "Cantidad")) & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & TextoSQL(Principal.traducirTexto(bd, "Ventas Generales por Dia")) & "'")
        Else
            bdInformes.GrabacionBD("update informes set texto26='Fecha'")
            bdInformes.GrabacionBD("update informes set texto25='Numero'")
            bdInformes.GrabacionBD("update informes set texto22='Propina'")
            bdInformes.GrabacionBD("update informes set texto30='Importe'")
            bdInformes.GrabacionBD("update informes set texto31='Impuesto'")
            bdInformes.GrabacionBD("update informes set texto32='Total General'")
            bdInformes.GrabacionBD("update informes set texto27='Total Gastos'")
            bdInformes.GrabacionBD("update informes set texto28='C. Inicial'")
            bdInformes.GrabacionBD("update informes set texto29='Total Retiradas'")
            bdInformes.GrabacionBD("update informes set texto20='Total General'")
            bdInformes.GrabacionBD("update informes set texto23='Descuento'")
            bdInformes.GrabacionBD("update informes set texto24='recargo'")
            bdInformes.GrabacionBD("update informes set texto13='Totalizado por Forma de Pago'")
            bdInformes.GrabacionBD("update informes set texto14='Desde " + desde.ToShortDateString + "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " + hasta.ToShortDateString + "'")
            bdInformes.GrabacionBD("update informes set texto16='Cantidad'")
            bdInformes.GrabacionBD("update informes set texto17='Ventas Generales por Dia'")
        End If

    End Sub

    ''' <summary>
    ''' Returns False when the reader is Nothing or when Read throws. This lets the total loops
    ''' above end quietly after a failed query instead of raising.
    ''' </summary>
    Private Function leerSinError(lector As DataTableReader) As Boolean
        Try
            Return lector IsNot Nothing AndAlso lector.Read()
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a separate Ventas to do the work, copies the range, the sale type and this instance's
    ''' tiendaSel into it, and starts its parameterless CrearListadoModificaciones on a new thread.
    ''' </summary>
    Sub CrearListadoModificaciones(_desde As Date, _hasta As Date, _tipoVenta As String)
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, Me.tamEspera, Me.idiomaTrad, Principal.tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tipoventa = _tipoVenta
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoModificaciones)
        mThreadCarga.Start()
        Dim mFrmEspera As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        mFrmEspera.Show()
        Dim bucle As Boolean = True
        ' Polls IsAlive and calls DoEvents so the UI keeps processing messages. The wait form
        ' closes once the thread has ended. The method returns only after the worker is done, so
        ' callers can read informes right away.
        Do While bucle = True
            bucle = mThreadCarga.IsAlive
            Application.DoEvents()
            If bucle = False Then
                mFrmEspera.Cerrar()
            End If

        Loop
    End Sub

    ''' <summary>
    ''' Worker for the modifications trace. It reads incidencias twice within desde..hasta and
    ''' writes one informes row per incidence, tagged "Facturas" in the first pass and "Tickets" in
    ''' the second.
    ''' </summary>
    Sub CrearListadoModificaciones()


        ' These totals are never changed in this method, so the header UPDATE writes them as 0.
        Dim TotalBruto As Double = 0
        Dim TotalComicion As Double = 0
        Dim TotalMargen As Double = 0
        Dim totCantidad As Long = 0

        ' The report connection is used directly by the adapter and by the final command.
        Dim connInformes As OleDbConnection = bdInformes._conexion

        Dim cmd As OleDbCommand
        Dim SqlString As String
        bdInformes.GrabacionBD("Delete from informes")
        Dim mTablaInf As New DataTable
        Dim mAdaptador As New OleDbDataAdapter("Select * from informes", connInformes)
        Dim mbuilder As New OleDbCommandBuilder(mAdaptador)
        mAdaptador.InsertCommand = mbuilder.GetInsertCommand(True)
        mAdaptador.Fill(mTablaInf)


        Dim nomproveedor = "Trazabilidad de ventas Modificadas"

        Dim extra As String = ""
        ' FACTURA filters on code 102, ALBARAN on 101 and BOLETA on 100. Any other value adds no
        ' filter, so the first pass takes every incidence in the range.
        If tipoventa = "FACTURA" Then
            extra = " and cod_incidencia=102"
        Else
            If tipoventa = "ALBARAN" Then
                extra = " and cod_incidencia=101"
            Else
                If tipoventa = "BOLETA" Then
                    extra = " and cod_incidencia=100"
                End If
            End If
        End If

        SqlString = "SELECT *   FROM incidencias  where incidencias.Fecha between #" + Format$(desde, formatoFecha) + "# and #" + Format$(hasta, formatoFecha) + "#"
        SqlString = SqlString + extra
        Dim registroG As DataTableReader
        registroG = bd.ConsultaBD_DataTableReader(SqlString)


        While registroG.Read
            Dim mRow As DataRow = mTablaInf.NewRow
            mRow("texto20") = "Facturas"
            mRow("fecha3") = registroG("fecha")
            mRow("texto12") = registroG("TextoLibreIncidencia")
            ' Only hours and minutes of the time column are kept, for example 14:05.
            mRow("texto11") = Format(registroG("hora"), "HH:mm")
            mRow("numerico10") = registroG("codtabla")
            mRow("numerico2") = registroG("dato1_anterior")
            mRow("numerico4") = registroG("dato1_nuevo")
            mTablaInf.Rows.Add(mRow)
        End While
        registroG.Close()


        ' The second pass always takes code 100, whatever tipoventa is. With BOLETA or an
        ' unmatched value, code-100 incidences appear under both labels.
        extra = " and cod_incidencia=100"
        SqlString = "SELECT *   FROM incidencias  where incidencias.Fecha between #" + Format$(desde, formatoFecha) + "# and #" + Format$(hasta, formatoFecha) + "#"
        SqlString = SqlString + extra
        registroG = bd.ConsultaBD_DataTableReader(SqlString)


        While registroG.Read
            Dim mRow As DataRow = mTablaInf.NewRow
            mRow("texto20") = "Tickets"
            mRow("fecha3") = registroG("fecha")
            mRow("texto12") = registroG("TextoLibreIncidencia")
            mRow("texto11") = Format(registroG("hora"), "HH:mm")
            mRow("numerico10") = registroG("codtabla")
            mRow("numerico2") = registroG("dato1_anterior")
            mRow("numerico4") = registroG("dato1_nuevo")
            mTablaInf.Rows.Add(mRow)
        End While
        registroG.Close()


        ' The adapter, builder and table are disposed after Update. The header values are
        ' therefore written with a plain command instead.
        mAdaptador.Update(mTablaInf)
        mTablaInf.Dispose()
        mbuilder.Dispose()
        mAdaptador.Dispose()


        ' The numeric totals are concatenated inside quotes, and texto10 holds the fixed report
        ' title. Every informes row gets the same header values.
        SqlString = "update informes set texto35='" & Replace(Principal.Emp_Nombre, "'", "''") & "', " & _
                                        "       texto34='" & Replace(Principal.Emp_Dir, "'", "''") & "', " & _
                                        "       texto16='" & desde.ToShortDateString & "', " & _
                                        "       texto17='" & hasta.ToShortDateString & "', " & _
                                        "       texto10='" & nomproveedor & "', " & _
                                        "       numerico13='" & TotalBruto & "', " & _
                                        "       numerico14='" & TotalComicion & "', " & _
                                        "       numerico9='" & TotalMargen & "', " & _
                                        "       numerico17='" & totCantidad & "'"

        ' ExecuteNonQuery requires connInformes to be open already. This method does not open it.
        cmd = New OleDbCommand(SqlString, connInformes)
        cmd.ExecuteNonQuery()
        cmd.Dispose()

    End Sub

    ''' <summary>
    ''' The parameters shadow the instance fields of the same name. Only the worker instance
    ''' receives them, and this object's own desde, hasta and tiendaSel are left unchanged.
    ''' </summary>
    Sub CrearListadoAbonos(desde As Date, hasta As Date, tiendaSel As String)

        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, Me.tamEspera, Me.idiomaTrad, Principal.tipo_programa, False)
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.tiendaSel = tiendaSel


        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoAbonos)
        mThreadCarga.Start()
        Dim mFrmEspera As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        mFrmEspera.Show()
        Dim bucle As Boolean = True
        ' Same wait loop as the modifications launcher: pump messages until the worker thread
        ' ends, then close the wait form.
        Do While bucle = True
            bucle = mThreadCarga.IsAlive
            Application.DoEvents()
            If bucle = False Then
                mFrmEspera.Cerrar()
            End If

        Loop
    End Sub

    ''' <summary>
    ''' Worker for the credit-note list. It reads each credit-note header in the range, then that
    ''' header's detail lines, and writes one informes row per detail line. It finishes by storing
    ''' the count of headers in numerico17.
    ''' </summary>
    Sub CrearListadoAbonos()


        Dim TotalBruto As Double = 0
        Dim TotalComicion As Double = 0
        Dim TotalMargen As Double = 0
        Dim totCantidad As Long = 0


        bdInformes.GrabacionBD("Delete from informes")
        Dim sql As String
        Dim mTablaInf As New DataTable
        Dim mAdaptador As New OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim mbuilder As New OleDbCommandBuilder(mAdaptador)
        mAdaptador.InsertCommand = mbuilder.GetInsertCommand(True)
        mAdaptador.Fill(mTablaInf)

        ' A Cliente of 0 shows as "Cliente Generico". The left join keeps headers whose client has
        ' no match in Clientes.
        sql = "SELECT Cabecera_Abono.Numero, " & _
                    "       Cabecera_Abono.Num_Factura, " & _
                    "       Cabecera_Abono.Fecha, " & _
                    "       Cabecera_Abono.Cliente, " & _
                    "       Cabecera_Abono.Fecha, " & _
                    "       Cabecera_Abono.Pago, " & _
                    "       Cabecera_Abono.ImpuestoIncluido, " & _
                    "       iif(Cabecera_Abono.Cliente=0,'Cliente Generico',Clientes.Nombre) as nomCliente, " & _
                    "       Clientes.cif as CifCliente  " & _
                    " FROM Cabecera_Abono left JOIN Clientes ON Cabecera_Abono.Cliente = Clientes.codigo where Cabecera_Abono.Fecha between #" + Format$(desde, formatoFecha) + "# and #" + Format$(hasta, formatoFecha) + "#"

        ' On the bdAzure database the date column is converted to date, so a time of day does not
        ' push the last day's records out of the range. The Replace only matches this exact text.
        If bdAzure = True Then
            sql = sql.Replace("Cabecera_Abono.Fecha between ", "convert(date,Cabecera_Abono.Fecha) between ")
        End If

        ' Headers whose num_factura is below 0 are excluded. The count query below applies the
        ' same filter.
        sql = sql & " and cabecera_abono.num_factura > -1 "

        Dim mRegistro As DataTableReader
        Dim mRegAbonos As DataTableReader

        mRegistro = bd.ConsultaBD_DataTableReader(sql)

        While mRegistro.Read


            ' A second reader is opened for each header while the header reader is still open, so
            ' one query runs per credit note.
            sql = "Select Detalle_Abono.Producto as Descripcion, " & _
                                "       Detalle_Abono.Precio, " & _
                                "       Detalle_Abono.Impuesto  " & _
                                " from Detalle_Abono " & _
                                " where Detalle_Abono.Num_abono = " & mRegistro("numero")
            mRegAbonos = bd.ConsultaBD_DataTableReader(sql)


            While mRegAbonos.Read
                Dim mRow As DataRow = mTablaInf.NewRow
                ' Impu is always positive. When tax is included the amount is the price; otherwise
                ' the tax is added to it. For example, precio 100 with impuesto -21 gives Imp 121.
                Dim impuIncluido As Boolean = mRegistro("impuestoIncluido")
                Dim Impu As Double = Math.Abs(mRegAbonos("impuesto"))
                Dim Imp As Double = IIf(impuIncluido, mRegAbonos("precio"), mRegAbonos("precio") + Impu)

                mRow("fecha3") = mRegistro("fecha")
                mRow("numerico10") = mRegistro("numero")
                mRow("numerico11") = mRegistro("num_factura")
                mRow("texto2") = mRegistro("nomCliente")

                ' The payment code is turned into its name through
                ' Principal.obtenerNomFormaPagoXCodigo, using a query on bd for each row.
                mRow("texto20") = Principal.obtenerNomFormaPagoXCodigo(bd, mRegistro("pago"))
                ' The description is cut to its first 120 characters.
                mRow("texto3") = Mid(mRegAbonos("descripcion"), 1, 120)
                mRow("numerico4") = Imp
                ' Base and tax take the sign of the amount. Included tax with precio 121 and
                ' impuesto 21 gives base 100 and tax 21. With precio -121 it gives base -100 and
                ' tax -21.
                If Imp > 0 Then
                    mRow("numerico2") = IIf(impuIncluido, mRegAbonos("precio") - Impu, mRegAbonos("precio"))

                    mRow("numerico3") = Impu
                Else
                    mRow("numerico2") = IIf(impuIncluido, mRegAbonos("precio") + Impu, mRegAbonos("precio"))
                    mRow("numerico3") = -Impu
                End If

                mRow("texto5") = mRegistro("cifCliente")
                mTablaInf.Rows.Add(mRow)

            End While

            mRegAbonos.Close()
        End While
        mRegistro.Close()


        ' Inserts all detail rows in one Update before the header statement runs.
        mAdaptador.Update(mTablaInf)

        mTablaInf.Dispose()
        mbuilder.Dispose()
        mAdaptador.Dispose()


        ' ahora ponemos en numerico17 el numero de abonos
        sql = "SELECT count(Cabecera_Abono.Numero) as total  " & _
                " FROM Cabecera_Abono " & _
                " where Cabecera_Abono.Fecha between #" + Format$(desde, formatoFecha) + "# and #" + Format$(hasta, formatoFecha) + "#"
        ' Same bdAzure rewrite as the header query, so both queries cover the same records.
        If bdAzure = True Then
            sql = sql.Replace("Cabecera_Abono.Fecha between ", "convert(date,Cabecera_Abono.Fecha) between ")
        End If

        ' With the same date and num_factura filters as the header query, the count matches the
        ' headers listed, not the detail lines.
        sql = sql & " and cabecera_abono.num_factura > -1 "

        mRegistro = bd.ConsultaBD_DataTableReader(sql)

        ' A null count is stored as 0. When no row is returned, totCantidad stays 0.
        If mRegistro.Read Then
            totCantidad = IIf(IsDBNull(mRegistro("total")), 0, mRegistro("total"))
        End If


        ' NomCliente is never filled, so texto34 is written empty.
        Dim NomCliente As String = ""

        ' Only numerico17 carries a computed value. The other three totals are written as 0, and
        ' all values go to every informes row.
        sql = "update informes set texto35='" & Replace(Principal.Emp_Nombre, "'", "''") & "', " & _
                                      "       texto34='" & NomCliente & "', " & _
                                      "       texto14='" & desde.ToShortDateString & "', " & _
                                     "       texto15='" & hasta.ToShortDateString & "', " & _
                                     "       numerico13='" & TotalBruto & "', " & _
                                     "       numerico14='" & TotalComicion & "', " & _
                                     "       numerico9='" & TotalMargen & "', " & _
                                     "       numerico17='" & totCantidad & "'"
        bdInformes.GrabacionBD(sql)


    End Sub

    ''' <summary>
    ''' Copies the range, store, supplier and product type into a new Ventas and runs its
    ''' CrearListadoBeneficios on a worker thread. Unlike the other launchers, the wait form uses
    ''' this instance's colorEspera, tamEspera and idiomaTrad together with Principal.migracion.
    ''' </summary>
    Sub CrearListadoBeneficios(desde As Date, hasta As Date, proveedor As Long, tipo As Long, tiendaSel As String)
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, Me.tamEspera, Me.idiomaTrad, Principal.tipo_programa, False)
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.desde = desde
        mCargarDatos.hasta = hasta
        mCargarDatos.codProveedor = proveedor
        mCargarDatos.tipoProd = tipo
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoBeneficios)
        mThreadCarga.Start()
        Dim mFrmEspera As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, colorEspera, tamEspera, idiomaTrad, Principal.migracion)
        mFrmEspera.Show()
        Dim bucle As Boolean = True
        ' Same polling loop: DoEvents until the worker ends, then close the wait form.
        Do While bucle = True
            bucle = mThreadCarga.IsAlive
            Application.DoEvents()
            If bucle = False Then
                mFrmEspera.Cerrar()
            End If

        Loop
    End Sub

End Class
