' Builds the sales summary by family and subfamily, and the change-log listing, using one shared
' pattern. A public entry point creates a fresh Listados_Ventas worker with this instance's
' connections and display settings, copies the date range and shop selection into it, and runs the
' worker's parameterless method on a background thread. Meanwhile it shows a wait form and pumps
' UI messages until that thread ends. Only then is the named report shown, so the report reads the
' table after the worker has finished writing it. For the summary, the worker empties
' Informe_Resumen_Ventas_RepDominicana, inserts one row per subfamily of family 1, and then stamps
' totals, labels and company data onto every row with bulk updates.
Imports System.Data.OleDb
Imports Utilidades.Funciones
Imports Microsoft.Reporting.WinForms
Imports System.Xml.XPath
Imports System.Threading

Partial Public Class Listados_Ventas
#Region "Declaraciones"



#End Region


#Region "Resumen ventas por familia y subfamilia"

    Public Sub crearInformeResumenVentasRepDominicana(ByVal _desde As Date, ByVal _hasta As Date)
        ' The worker is a separate instance, so the background thread reads its own Desde, Hasta
        ' and tiendaSel rather than fields of the form-side object.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = _desde
        mCargarDatos.Hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel

        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.crearInformeResumenVentasRepDominicana)
        mThreadCarga.Start()

        Dim esperar As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        esperar.Show()
        Dim response As Boolean = True
        ' The loop polls IsAlive and calls DoEvents so the wait form and main window keep
        ' repainting. The pass that sees the thread finished closes the wait form and then leaves
        ' the loop.
        Do
            response = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()
            If Not response Then
                esperar.Cerrar()
            End If
        Loop While response = True
        ' The report is shown only after the loop exits, so it never sees a half-filled table.
        MostrarReport("Report_InformeResumenVentasRepDominicana", "")


    End Sub

    Public Sub crearInformeResumenVentasRepDominicana()
        ' The table is emptied first, so the Fill below loads only the schema and rows from an
        ' earlier run do not mix with this one.
        bdInformes.GrabacionBD(" Delete from Informe_Resumen_Ventas_RepDominicana")

        Dim rs1 As DataTableReader

        Dim dt1 As DataTable
        dt1 = New DataTable
        Dim DataAdapter10 As OleDbDataAdapter
        DataAdapter10 = New OleDbDataAdapter("Select * from Informe_Resumen_Ventas_RepDominicana", conexionInformes)
        Dim DataSet10 As OleDbCommandBuilder
        ' The command builder derives an INSERT from the SELECT * on the same table. This lets the
        ' Update further down write every row added to dt1.
        DataSet10 = New OleDbCommandBuilder(DataAdapter10)
        DataAdapter10.InsertCommand = DataSet10.GetInsertCommand(True)
        DataAdapter10.Fill(dt1)

        Dim rs2, rs3, rs4 As DataTableReader
        Dim Anticipos, tcarga, tdevoluciones As Double
        ' Errors in the three total queries are suppressed, so a failing query leaves its running
        ' total at its previous value.
        On Error Resume Next
        ' tcarga adds the totaltotal of delivery notes and then of invoices, both excluding
        ' tipo_factura 2. Both date bounds are inclusive and written as #-delimited literals in
        ' formatoFecha.
        rs2 = bd.ConsultaBD_DataTableReader("select sum(totaltotal) as suma1 FROM Cabecera_Albaranes_Venta_Cliente where  tipo_factura <> 2 and fecha >= #" & Format(Desde, formatoFecha) & "# and fecha <= #" & Format(Hasta, formatoFecha) & "#")
        tcarga = 0
        While rs2.Read
            tcarga = tcarga + IIf(IsDBNull(rs2("suma1")), 0, CDbl(rs2("suma1")))
        End While
        rs2.Close()
        On Error GoTo 0
        On Error Resume Next
        rs3 = bd.ConsultaBD_DataTableReader("select sum(totaltotal) as suma1 FROM Cabecera_Facturas_Ventas_Cliente where  tipo_factura <> 2 and fecha >= #" & Format(Desde, formatoFecha) & "# and fecha <= #" & Format(Hasta, formatoFecha) & "#")
        While rs3.Read
            tcarga = tcarga + IIf(IsDBNull(rs3("suma1")), 0, CDbl(rs3("suma1")))
        End While
        rs3.Close()
        On Error GoTo 0

        Dim tabonos As Double
        tabonos = 0
        On Error Resume Next
        ' tabonos sums Total_Base of tipo_factura 2 invoices whose Albaran and Factura are both 0,
        ' within the same inclusive range.
        rs4 = bd.ConsultaBD_DataTableReader("select Sum(Total_Base)  as suma1 FROM Cabecera_Facturas_Ventas_Cliente Where Tipo_factura = 2 And Albaran = 0 And Factura = 0 And Fecha >= #" & Format(Desde, formatoFecha) & "# And Fecha <= #" & Format(Hasta, formatoFecha) & "#")
        tabonos = 0
        While rs4.Read
            tabonos = tabonos + IIf(IsDBNull(rs4("suma1")), 0, CDbl(rs4("suma1")))
        End While
        rs4.Close()
        On Error GoTo 0

        Dim sql As String
        ' Produces one row per FamiliaHijo under FamiliaPadre 1 in the range, sorted by the first
        ' selected column, CodCorto.
        sql = "select avg(codigocorto) as CodCorto, FamiliaPadre as Linea, FamiliaHijo as subLinea , avg(nombre) as DesLinea, avg(nombre1) as DesSubLinea ,  sum(CantidadVendida) as Unidades , sum(TotalVend) as TotalVenta, sum(totaldevolcli) as Devoluciones, sum(DepreciacionImp) as Dmg , sum(PromoGrupoDes) as PromoGrupoDes, sum(PromoArticulosDes) as PromoArticulosDes, sum(totalcostovend) as totalcostovend FROM Informe_Resumen_TemporadaTienda where familiapadre =1 and fecha >= #" & Format(Desde, formatoFecha) & "# and fecha <= #" & Format(Hasta, formatoFecha) & "#  group by familiapadre , familiahijo order by 1 "
        rs1 = bd.ConsultaBD_DataTableReader(sql)
        Dim fila As DataRow
        While (rs1.Read())
            fila = dt1.NewRow

            ' A null short code is stored as 0.
            If IsDBNull(rs1("CodCorto")) Then
                fila(" ") = 0
            Else
                fila(" ") = rs1("CodCorto")
            End If
            fila("Linea") = rs1("Linea")
            fila("DesLinea") = rs1("DesLinea")
            fila("SubLinea") = rs1("subLinea")
            fila("DesSubLinea") = rs1("DesSubLinea")
            fila("Unidades") = rs1("Unidades")
            On Error Resume Next
            ' For example, 500 sold + 20 group promo + 10 article promo − 30 returns gives 500. If
            ' any sum is null, the addition fails and the column is left unset.
            fila("TotalVenta") = rs1("TotalVenta") + rs1("PromoGrupoDes") + rs1("PromoArticulosDes") - rs1("Devoluciones")
            On Error GoTo 0
            fila("Devoluciones") = rs1("Devoluciones")
            ' The margin applies the same sum minus cost: with cost 300 the example above gives
            ' 200.
            fila("MargenEuros") = rs1("TotalVenta") + rs1("PromoGrupoDes") + rs1("PromoArticulosDes") - rs1("totalcostovend") - rs1("Devoluciones")
            ' This column holds both promotion discounts combined, 30 in the example.
            fila("PromoGrupoDes") = rs1("PromoGrupoDes") + rs1("PromoArticulosDes")
            fila("Totalcostovend") = rs1("totalcostovend") 'costeventa
            fila("Muestras") = 0
            dt1.Rows.Add(fila)

        End While
        rs1.Close()

        ' All rows are inserted in one batch. The updates below touch every row in the table, so
        ' they must run after this.
        DataAdapter10.Update(dt1)

        ' Commas become dots so that a culture with a decimal comma still yields a valid SQL
        ' number. For example, 1000.5 − 150 − 0 formats as "850,5" and is sent as 850.5.
        bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Desglose1 = " & Replace(tcarga - tabonos - tdevoluciones, ",", "."))

        bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Desglose = " & Replace(tabonos, ",", "."))

        bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Suma2 = " & Replace(tdevoluciones, ",", "."))

        ' Single quotes are doubled so company names or addresses containing apostrophes do not
        ' end the SQL literal.
        bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Emp_Nombre = '" & Replace(Emp_Nombre, "'", "''") & "', Emp_Direccion = '" & Replace(Emp_Dir, "'", "''") & "'")
        ' Outside Castellano, each label goes through traducirTexto; otherwise the Spanish
        ' literals are written directly. Both branches set the same columns.
        If idiomaTrad.ToUpper <> "CASTELLANO" Then
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set ListadoTitulo = '" & Replace(traducirTexto(bd, "RESUMEN VENTAS POR FAMILIA"), "'", "''") & "'")
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Cabecera_7 = '" & Replace(traducirTexto(bd, "TOTAL VENTA"), "'", "''") & "'")
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Cabecera_8 = '" & Replace(traducirTexto(bd, "COSTO VENTA"), "'", "''") & "'")
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Cabecera_9 = '" & Replace(traducirTexto(bd, "MARGEN"), "'", "''") & "'")
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set MargenPorcentage = " & traducirTexto(bd, "[MargenEuros]/[TotalVenta]*100"))

            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Muestras = 0")
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set FamiliaImp = '" & Replace(traducirTexto(bd, "FAMILIA"), "'", "''") & "'")
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Total_Anticipos = " & Replace(Anticipos, ",", "."))

            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Desde = '" & Replace(traducirTexto(bd, "Desde:"), "'", "''") & "' + Desde1")
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Hasta = '" & Replace(traducirTexto(bd, "Hasta:"), "'", "''") & "' + Hasta1")
        Else
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set ListadoTitulo = 'RESUMEN VENTAS POR FAMILIA'")
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Cabecera_7 = 'TOTAL VENTA'")
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Cabecera_8 = 'COSTO VENTA'")
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Cabecera_9 = 'MARGEN'")
            ' The percentage is computed by the database per row from stored values: 200 / 500 *
            ' 100 = 40.
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set MargenPorcentage = [MargenEuros]/[TotalVenta]*100")

            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Muestras = 0")
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set FamiliaImp = 'FAMILIA'")
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Total_Anticipos = " & Replace(Anticipos, ",", "."))

            ' The label is concatenated in SQL with each row's own Desde1 and Hasta1 values.
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Desde = 'Desde:' + Desde1")
            bdInformes.GrabacionBD("update Informe_Resumen_Ventas_RepDominicana set Hasta = 'Hasta:' + Hasta1")
        End If
    End Sub

#End Region

#Region "descargar notas de credito y facturas borrados"

    ''' <summary>
    ''' Follows the same threaded pattern as the summary entry point, additionally passing the sale
    ''' type to the worker through tipoventa.
    ''' </summary>
    Public Sub CrearListadoModificaciones(ByVal _desde As Date, ByVal _hasta As Date, ByVal _tipoVenta As String)
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = _desde
        mCargarDatos.Hasta = _hasta
        mCargarDatos.tipoventa = _tipoVenta
        mCargarDatos.tiendaSel = tiendaSel

        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoModificaciones)
        mThreadCarga.Start()

        Dim esperar As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        esperar.Show()
        Dim response As Boolean = True
        Do
            response = mThreadCarga.IsAlive
            System.Windows.Forms.Application.DoEvents()
            If Not response Then
                esperar.Cerrar()
            End If
        Loop While response = True
        ' Report_LogModificaciones is opened only after the worker thread has ended.
        MostrarReport("Report_LogModificaciones", "")
    End Sub


#End Region

End Class
