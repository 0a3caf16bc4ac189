' Builds sales reports into the informes table of the reports database: sales lines sold under a
' promotion, tips, and kitchen/bar orders set against charged sales. Each parameterless builder
' empties informes and, for a range that reaches far enough before the migration, first lets a
' Listados_Caja_Ventas.Ventas instance write the migrated stretch. It then loads informes into a
' DataTable, adds one row per source record, saves the rows with da.Update, and only after that
' stamps headings on every stored row with UPDATE statements. The overloads taking two dates copy
' the range and tiendaSel into a new Ventas in mCargarDatos, run the matching builder on
' mThreadCarga and keep a frmEspera form open until that thread ends.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Imports UtilidadesNet
Imports System.Data.OleDb
Imports System.Threading

Partial Public Class Ventas
    ''' <summary>
    ''' For each invoice and then each boleta whose fechaventa falls in desde..hasta, reads its
    ''' detail lines and adds one informes row per promotion line, naming the promotion through
    ''' Principal.obtenerNomPromocion; texto11 repeats that name after "Total - ".
    ''' </summary>
    Public Sub crearInformeVentasConPromociones()
        ' Emptying informes first matters because the fill below reads the whole table and the
        ' heading UPDATEs carry no WHERE, so rows left by an earlier report would be saved and
        ' stamped again.
        Me.bdInformes.GrabacionBD("Delete from informes")
        ' The migrated instance runs only when HaMigrado is set and desde is at least three months
        ' before fechaMigracion; desde exactly three months earlier qualifies, one day later does
        ' not. It covers desde up to FinTramoMigrado(), and its rows are already in informes when
        ' the fill below runs.
        If HaMigrado Then
            If desde <= fechaMigracion.AddMonths(-3) Then
                Dim infVentas As New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                If infVentas.continuar Then
                    infVentas.crearInformeVentasConPromociones()
                End If
            End If
        End If
        'INVOCACION
        Dim tablaInf As New DataTable
        ' The adapter reads every existing row, including any the migrated instance wrote, so
        ' those rows stay unchanged and da.Update inserts only the rows added here.
        ' GetInsertCommand(True) names the insert parameters after the columns.
        Dim da As New OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim datc As New OleDbCommandBuilder(da)
        da.InsertCommand = datc.GetInsertCommand(True)
        da.Fill(tablaInf)
        Dim dr As DataTableReader
        Dim dr2 As DataTableReader
        Dim querySql As String
        Dim fila As DataRow
        querySql = "Select numero," & vbCrLf &
                "                fechaventa," & vbCrLf &
                "                hora from cabecera_factura " & vbCrLf &
                "                where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        ' Header reader; each header opens its own detail query, so the number of queries grows
        ' with the number of invoices in the range.
        dr = bd.ConsultaBD_DataTableReader(querySql)
        While dr.Read
            ' The header number is concatenated straight into the SQL as a number. Lines with a
            ' null or zero promocion are filtered out, so only lines sold within a promotion reach
            ' the report.
            dr2 = bd.ConsultaBD_DataTableReader("Select * from detalle_factura where num_factura = " & dr("Numero") & " and promocion is not null and promocion > 0")
            While dr2.Read
                fila = tablaInf.NewRow
                fila("texto21") = Principal.obtenerNomPromocion(bd, dr2("promocion"))
                fila("numerico10") = dr("Numero")
                fila("Texto3") = "F"
                fila("Texto5") = dr("fechaVenta")
                ' The time is kept as 24-hour text, so a value of 14:05:30 shows as "14:05".
                fila("texto23") = Format(dr("hora"), "HH:mm")
                fila("Numerico3") = dr2("unidadespromocion")
                fila("Texto4") = dr2("producto")
                fila("texto10") = dr2("NombreCamarero")
                fila("texto11") = "Total - " & fila("texto21")
                tablaInf.Rows.Add(fila)
            End While
            ' The detail reader is closed on every pass before the next header opens a new one.
            dr2.Close()
        End While
        dr.Close()

        querySql = "Select numero," & vbCrLf &
                "                fechaventa," & vbCrLf &
                "                hora from cabecera_boleta " & vbCrLf &
                "                where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        dr = bd.ConsultaBD_DataTableReader(querySql)
        While dr.Read
            ' Same pass for boletas: detail_boleta lines are matched through their num_factura
            ' column against the boleta number.
            dr2 = bd.ConsultaBD_DataTableReader("Select * from detalle_boleta where num_factura = " & dr("Numero") & " and promocion is not null and promocion > 0")
            While dr2.Read
                fila = tablaInf.NewRow
                fila("texto21") = Principal.obtenerNomPromocion(bd, dr2("promocion"))
                fila("numerico10") = dr("Numero")
                ' Texto3 tells document types apart: "F" for invoices, and for boletas "B" when
                ' ChilePeru is set, otherwise "T".
                If ChilePeru Then
                    fila("Texto3") = "B"
                Else
                    fila("Texto3") = "T"
                End If
                fila("Texto5") = dr("fechaVenta")
                fila("texto23") = Format(dr("hora"), "HH:mm")
                fila("Numerico3") = dr2("unidadespromocion")
                fila("Texto4") = dr2("producto")
                fila("texto10") = dr2("NombreCamarero")
                fila("texto11") = "Total - " & fila("texto21")
                tablaInf.Rows.Add(fila)

            End While
            dr2.Close()
        End While
        dr.Close()
        ' Inserts every row added in both passes in one call. The UPDATEs that follow need the
        ' rows already stored, because they write the headings into informes rather than into
        ' tablaInf.
        da.Update(tablaInf)

        ' There is no WHERE clause, so heading and range values are written on every row,
        ' including archived ones. The dates go month/day/year, the order Access reads between
        ' #.
        bdInformes.GrabacionBD("update informes set texto35= '" & TextoSQL(Principal.Emp_Nombre) & "',                     TEXTO34= '" & TextoSQL(Principal.Emp_Dir) & "',                     fecha1= #" & Me.desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     fecha2= #" & Me.hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
        ' The language test ignores case through ToUpper. Any language other than Castellano gets
        ' its headings from Principal.traducirTexto, with single quotes doubled so the text stays
        ' inside the SQL literal. The Desde and Hasta captions append dates in the current
        ' culture's short format.
        If idiomaTrad.ToUpper <> "CASTELLANO" Then
            bdInformes.GrabacionBD("update informes set texto26='" & Replace(Principal.traducirTexto(bd, "Fecha"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto25='" & Replace(Principal.traducirTexto(bd, "Numero"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto23='" & TextoSQL(Principal.traducirTexto(bd, "Cant.")) & "'")
            bdInformes.GrabacionBD("update informes set texto2='" & Replace(Principal.traducirTexto(bd, "Hora"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto26='" & Replace(Principal.traducirTexto(bd, "Producto"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto27='" & Replace(Principal.traducirTexto(bd, "Empleado"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto13='" & Replace(Principal.traducirTexto(bd, "Totalizado por Forma de Pago"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto14='" & Replace(Principal.traducirTexto(bd, "Desde"), "'", "''") & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & Replace(Principal.traducirTexto(bd, "Hasta"), "'", "''") & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & Replace(Principal.traducirTexto(bd, "Ventas Detalladas por Empleados"), "'", "''") & "'")
        Else
            ' Castellano writes the Spanish captions as fixed literals, so no translation lookup
            ' is made.
            bdInformes.GrabacionBD("update informes set texto26='Fecha'")
            bdInformes.GrabacionBD("update informes set texto25='Numero'")
            bdInformes.GrabacionBD("update informes set texto2='Hora'")
            bdInformes.GrabacionBD("update informes set texto23='Cant.'")
            bdInformes.GrabacionBD("update informes set texto26='Producto'")
            bdInformes.GrabacionBD("update informes set texto27='Empleado'")
            bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='RESUMEN DE VENTAS TOTALES POR EMPLEADO'")
        End If
    End Sub
    ''' <summary>
    ''' Creates a separate Ventas so the worker thread fills its own desde, hasta and tiendaSel.
    ''' This thread only waits, keeping the form responsive by pumping messages with
    ''' Application.DoEvents.
    ''' </summary>
    Public Sub CrearInformePropinas(ByVal _desde As Date, ByVal _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)

        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel
        ' AddressOf binds the parameterless builder on mCargarDatos, not on Me, so the thread
        ' works on the copied range.
        mThreadCarga = New Thread(AddressOf Me.mCargarDatos.CrearInformePropinas)
        mThreadCarga.Start()

        Dim eEspera As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        eEspera.Show()

        ' Each pass reads IsAlive before pumping messages. The pass that first sees the thread
        ' finished closes the wait form and ends the loop, so the form is never closed twice.
        Dim isThreadCargaAlive As Boolean = True
        Do
            isThreadCargaAlive = mThreadCarga.IsAlive
            Application.DoEvents()
            If Not isThreadCargaAlive Then eEspera.Cerrar()
        Loop While isThreadCargaAlive

    End Sub
    ''' <summary>
    ''' Adds one row per tip in desde..hasta, first for tips joined to an invoice and then for tips
    ''' joined to a boleta. Both joins match propinas.numventa to the header number, so a tip with
    ''' no matching header is left out of that pass.
    ''' </summary>
    Public Sub CrearInformePropinas()
        Me.bdInformes.GrabacionBD("Delete from informes")
        If HaMigrado Then
            If desde <= fechaMigracion.AddMonths(-3) Then
                Dim infVentas As New Listados_Caja_Ventas.Ventas(bd, bdInformes, Me.desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                If infVentas.continuar Then
                    infVentas.CrearInformePropinas()
                End If
            End If
        End If
        'INVOCACION
        Dim tablaInf As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim datc As New OleDbCommandBuilder(da)
        da.InsertCommand = datc.GetInsertCommand(True)
        da.Fill(tablaInf)
        Dim dr As DataTableReader

        Dim querySql As String
        Dim fila As DataRow

        'OBTENEMOS LOS DATOS A MOSTRAR EN EL INFORME

        querySql = "SELECT propinas.*, cabecera_Factura.hora, cabecera_Factura.terminal   from propinas inner join cabecera_Factura on cabecera_Factura.numero = propinas.numventa  where propinas.fecha between #" & Format(Me.desde, formatoFecha) & "#  " &
                "  and #" & Format(Me.hasta, formatoFecha) & "#"

        dr = Me.bd.ConsultaBD_DataTableReader(querySql)
        While dr.Read
            fila = tablaInf.NewRow
            fila("Texto3") = "F"
            fila("texto23") = dr("CodEmpleado")
            fila("texto21") = dr("nomempleado")
            fila("numerico9") = dr("importe")
            ' The date is stored as dd/MM/yyyy text, whereas the promotions report stores the raw
            ' fechaVenta value.
            fila("Texto5") = Format(dr("fecha"), "dd/MM/yyyy")
            fila("Numerico1") = dr("numVenta")
            fila("texto16") = Format(dr("hora"), "HH:mm")
            fila("texto18") = dr("Terminal")
            tablaInf.Rows.Add(fila)
        End While
        dr.Close()

        querySql = "SELECT propinas.*, cabecera_Boleta.hora, cabecera_Boleta.terminal   from propinas inner join cabecera_Boleta on cabecera_Boleta.numero = propinas.numventa  where propinas.fecha between #" & Format(Me.desde, formatoFecha) & "#  " &
                "  and #" & Format(Me.hasta, formatoFecha) & "#"

        dr = Me.bd.ConsultaBD_DataTableReader(querySql)
        While dr.Read
            fila = tablaInf.NewRow
            ' Same document-type letters as the promotions report: "B" or "T" depending on
            ' ChilePeru.
            If ChilePeru Then
                fila("Texto3") = "B"
            Else
                fila("Texto3") = "T"
            End If

            fila("texto23") = dr("CodEmpleado")
            fila("texto21") = dr("nomempleado")
            fila("numerico9") = dr("importe")
            fila("Texto5") = Format(dr("fecha"), "dd/MM/yyyy")
            fila("Numerico1") = dr("numVenta")
            fila("texto16") = Format(dr("hora"), "HH:mm")
            fila("texto18") = dr("Terminal")
            tablaInf.Rows.Add(fila)
        End While
        dr.Close()


        ' Saves the new tip rows before the UPDATEs, which only reach stored rows.
        da.Update(tablaInf)

        ' Company name and address go on every row with quotes doubled. This report writes no
        ' fecha1 or fecha2; its range appears only in the texto14 and texto15 captions.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Principal.Emp_Nombre, "'", "''") & "',                     TEXTO34= '" & Replace(Principal.Emp_Dir, "'", "''") & "'")
        ' Translated captions go through traducirTexto with quotes doubled; Castellano uses the
        ' fixed Spanish text.
        If idiomaTrad.ToUpper <> "CASTELLANO" Then
            bdInformes.GrabacionBD("update informes set texto14='" & Replace(Principal.traducirTexto(bd, "Desde"), "'", "''") & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & Replace(Principal.traducirTexto(bd, "Hasta"), "'", "''") & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & Replace(Principal.traducirTexto(bd, "Relacion de Propinas"), "'", "''") & "'")

        Else
            bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='Relacion de Propinas'")

        End If
    End Sub
    ''' <summary>
    ''' Same launcher pattern as the tips report: a new Ventas with the copied range and tiendaSel
    ''' runs CrearInformePedidosCocinaBarra on mThreadCarga while frmEspera stays open.
    ''' </summary>
    Public Sub CrearInformePedidosCocinaBarra(ByVal _desde As Date, ByVal _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)

        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Thread(AddressOf Me.mCargarDatos.CrearInformePedidosCocinaBarra)
        mThreadCarga.Start()

        Dim eEspera As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        eEspera.Show()

        Dim isThreadCargaAlive As Boolean = True
        Do
            isThreadCargaAlive = mThreadCarga.IsAlive
            Application.DoEvents()
            If Not isThreadCargaAlive Then eEspera.Cerrar()
        Loop While isThreadCargaAlive

    End Sub
    ''' <summary>
    ''' Three passes: cocifac orders in the range, then invoices and boletas in the range whose
    ''' number is not linked to any order. total, totalAnular and totalPendCobrar build up during
    ''' the passes and are stamped on every row after saving.
    ''' </summary>
    Public Sub CrearInformePedidosCocinaBarra()
        'Informe relacion / totalizacion de facturas
        Dim dr As DataTableReader
        Dim querySql, sqlAuxiliar As String
        Dim fila As DataRow

        Dim contRegistros As Integer = 0 'para controlar multiples facturaciones
        Dim num As String
        Dim _fechaDesdeSinHora, _fechaHastaSinHora As Date
        Dim ptoDesde, ptoHasta As String 'Punto de venta desde y hasta
        Dim total As Double = 0
        Dim nombreCamarero As String
        Dim fechaPedido As Date
        Dim importeFila As Double
        Dim Estado As String
        Dim possalon, posmesa As String
        Dim totalAnular As Double = 0
        Dim totalPendCobrar As Double = 0

        ' informes is emptied before the migrated stretch writes, so those rows survive into the
        ' fill below.
        Me.bdInformes.GrabacionBD("Delete from informes")

        If HaMigrado Then
            If desde <= fechaMigracion.AddMonths(-3) Then
                Dim infVentas As New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                If infVentas.continuar Then
                    infVentas.CrearInformePedidosCocinaBarra()
                End If
            End If
        End If

        'INVOCACION
        Dim tablaInf As New DataTable
        Dim da As New OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        Dim datc As New OleDbCommandBuilder(da)
        da.InsertCommand = datc.GetInsertCommand(True)
        da.Fill(tablaInf)
        'OBTENEMOS LOS DATOS A MOSTRAR EN EL INFORME

        'PEDIDOS

        querySql = "Select *  " & _
                    " from cocifac " & _
                    " where fecha between #" & Format(desde, formatoFecha) & "#  " & _
                    "  and #" & Format(hasta, formatoFecha) & "#"

        dr = bd.ConsultaBD_DataTableReader(querySql)

        While dr.Read
            fila = tablaInf.NewRow

            ' Whatever these two variables hold, the UPDATE after saving overwrites fecha1 and
            ' fecha2 on every row with desde and hasta.
            fila("fecha1") = _fechaDesdeSinHora
            fila("fecha2") = _fechaHastaSinHora

            fila("numerico10") = dr("numVenta")
            fila("Texto5") = Format(dr("fecha"), "dd/MM/yyyy")

            ' The values passed to ObtenerDatosPedido are reset on each pass, so a value the call
            ' does not set cannot carry over from the previous order.
            num = ""
            fechaPedido = CDate("1/1/2000")
            importeFila = 0
            Estado = ""

            ' An invoiced order is looked up by numFactura with True, and its amount goes into
            ' total; one not yet invoiced is looked up by numVenta with False and never enters
            ' total. For example, an invoiced order of 30, an open one of 10 and a deleted one of
            ' 5 give total 30, totalPendCobrar 10 and totalAnular 5.
            If Not IsDBNull(dr("numFactura")) Then 'si esta Facturado
                fila("numerico11") = dr("numFactura")
                Principal.ObtenerDatosPedido(bd, True, dr("numFactura"), num, fechaPedido, importeFila, Estado)
                total += importeFila
            Else
                Principal.ObtenerDatosPedido(bd, False, dr("numVenta"), num, fechaPedido, importeFila, Estado)
            End If

            fila("texto21") = num

            fila("fecha4") = fechaPedido

            fila("doble1") = importeFila
            fila("texto9") = Estado

            fila("texto10") = ""


            ' The state test applies to invoiced orders too, so an invoiced order marked Eliminada
            ' counts in both total and totalAnular. A deleted order shows its state in texto10 and
            ' leaves texto9 empty.
            If Estado = "Eliminada" Then
                fila("texto9") = ""
                fila("texto10") = Estado
                totalAnular += importeFila
            ElseIf Estado = "Abierta" Then
                totalPendCobrar += importeFila
            End If
            tablaInf.Rows.Add(fila)

            contRegistros = contRegistros + 1
        End While

        dr.Close()


        'FACTURAS
        querySql = "Select numfactura from cocifac where numfactura is not null"


        ' Invoices in the range with no linked order are reported as "Cobrado", and their total is
        ' added to total.
        sqlAuxiliar = "Select * from cabecera_factura where numero not in (" & querySql & ")   " & _
                    " and fechaventa between #" & Format(desde, formatoFecha) & "#  " & _
                    "  and #" & Format(hasta, formatoFecha) & "#"

        dr = bd.ConsultaBD_DataTableReader(sqlAuxiliar)
        While dr.Read
            fila = tablaInf.NewRow

            fila("numerico11") = dr("Numero")
            fila("Texto5") = Format(dr("fechaVenta"), "dd/MM/yyyy")

            fila("texto21") = dr("camarero")
            ' Here fecha4 takes the header's hora, while order rows take the date returned by
            ' ObtenerDatosPedido.
            fila("fecha4") = dr("hora")
            fila("doble1") = dr("total")
            fila("texto9") = "Cobrado"
            total = total + dr("total")
            tablaInf.Rows.Add(fila)
            contRegistros = contRegistros + 1
        End While
        dr.Close()

        querySql = "Select numfactura from cocifac where numfactura is not null"


        ' Boleta numbers are checked against the same list of cocifac numfactura values used for
        ' invoices.
        sqlAuxiliar = "Select * from cabecera_boleta where numero not in (" & querySql & ")   " & _
                    " and fechaventa between #" & Format(desde, formatoFecha) & "#  " & _
                    "  and #" & Format(hasta, formatoFecha) & "#"

        dr = bd.ConsultaBD_DataTableReader(sqlAuxiliar)
        While dr.Read
            fila = tablaInf.NewRow

            fila("numerico11") = dr("Numero")
            fila("Texto5") = Format(dr("fechaVenta"), "dd/MM/yyyy")

            fila("texto21") = dr("camarero")
            fila("fecha4") = dr("hora")
            fila("doble1") = dr("total")
            fila("texto9") = "Cobrado"
            total = total + dr("total")
            tablaInf.Rows.Add(fila)
            contRegistros = contRegistros + 1
        End While
        dr.Close()

        ' New rows are inserted before the totals are written, so they carry numerico18-20 from
        ' the statements below.
        da.Update(tablaInf)

        ' Replacing the comma lets the value work as a SQL number under a comma-decimal culture,
        ' for example 12,5 becomes 12.5. These updates run after da.Update, so they reach every
        ' row stored in informes.
        bdInformes.GrabacionBD("update informes set numerico18=" & Replace(totalPendCobrar, ",", "."))
        bdInformes.GrabacionBD("update informes set numerico19=" & Replace(totalAnular, ",", "."))
        ' total holds the amounts of invoiced orders plus every unlinked invoice and boleta in the
        ' range.
        bdInformes.GrabacionBD("update informes set numerico20=" & Replace(total, ",", "."))


        ' Dates are written as MM/dd/yyyy with the invariant culture, the order Access expects
        ' between #, whatever the machine's culture.
        bdInformes.GrabacionBD("update informes set texto35= '" & TextoSQL(Principal.Emp_Nombre) & "',                     TEXTO34= '" & TextoSQL(Principal.Emp_Dir) & "',                     fecha1= #" & Me.desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,                     fecha2= #" & Me.hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
        ' Only the range captions and the title are translated; Castellano writes the Spanish text
        ' directly.
        If idiomaTrad.ToUpper <> "CASTELLANO" Then
            bdInformes.GrabacionBD("update informes set texto14='" & Replace(Principal.traducirTexto(bd, "Desde"), "'", "''") & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & Replace(Principal.traducirTexto(bd, "Hasta"), "'", "''") & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & Replace(Principal.traducirTexto(bd, "Relacion de Pedidos Cocina / Barra contra Ventas Cobradas"), "'", "''") & "'")

        Else
            bdInformes.GrabacionBD("update informes set texto14='Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='Hasta " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='Relacion de Pedidos Cocina / Barra contra Ventas Cobradas'")
        End If


    End Sub
    ''' <summary>
    ''' Launcher for the accounting summary. It copies the range and tiendaSel into a new Ventas,
    ''' runs that instance's parameterless CrearInformeResumenContable on mThreadCarga, and closes
    ''' the wait form when the thread ends.
    ''' </summary>
    Public Sub CrearInformeResumenContable(ByVal _desde As Date, ByVal _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)

        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel
        mThreadCarga = New Thread(AddressOf Me.mCargarDatos.CrearInformeResumenContable)
        mThreadCarga.Start()

        Dim eEspera As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        eEspera.Show()

        Dim isThreadCargaAlive As Boolean = True
        Do
            isThreadCargaAlive = mThreadCarga.IsAlive
            Application.DoEvents()
            If Not isThreadCargaAlive Then eEspera.Cerrar()
        Loop While isThreadCargaAlive

    End Sub

End Class
