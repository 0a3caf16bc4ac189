' Builds the cash-close report by clearing the informes table and refilling it with one row per
' invoice, receipt and credit note dated between desde and hosta, optionally filtered by employee.
' When a migration date is set, a Listados_Caja_Ventas.Ventas object first writes the older
' stretch of the range. The rows are then loaded into a DataTable bound to informes, new rows are
' inserted with the adapter, and UPDATE statements stamp every row with the expense total, company
' data, dates and column labels. crearInformeVentasXCliente runs the customer sales report on a
' separate Ventas instance in a background thread while a wait form stays open.
Imports UtilidadesNet
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports DisenoTicket
Imports Listados_Caja_Ventas
Imports System.Threading

Partial Public Class Ventas

#Region "VARIABLES"


#End Region

#Region "INFORMES"

    Public Sub crearInformeCierreDeCaja()

        Dim nombreEmp As String
        If codEmpleado = -1 Then
            nombreEmp = "Todos"
        Else
            nombreEmp = nombreEmpleado
        End If


        ' Emptying informes first makes the report hold only this run's rows, and it has to come
        ' before the older-stretch object writes its own rows into the same table.
        bdInformes.GrabacionBD("Delete from informes")

        Dim tabla As DataTable
        Dim adaptador As OleDbDataAdapter
        Dim COMANDO As OleDbCommandBuilder
        Dim reader As System.Data.DataTableReader

        ' When a migration took place and desde is not later than three months before
        ' fechaMigracion, the older stretch (desde up to fechaMigracion minus three months, or up
        ' to hasta when hasta is earlier) is handed to Listados_Caja_Ventas.Ventas. This must run
        ' before the Fill below.
        If HaMigrado = True Then
            'Ventas Anteriores
            If Not (Date.Compare(desde, fechaMigracion.AddMonths(-3)) > 0) Then
                Dim objAnt As New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, codEmpleado, nombreEmpleado)
                ' The older stretch is written only when that object sets continuar; otherwise the
                ' report holds only rows read from bd.
                If objAnt.continuar Then
                    objAnt.crearInformeCierreDeCaja()
                End If
            End If
        End If

        tabla = New DataTable
        ' The command builder derives the INSERT from "Select * from informes". Fill loads the
        ' schema and any rows already written for the older stretch. Those rows stay Unchanged, so
        ' the Update after the loops inserts only the rows added here.
        adaptador = New OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        COMANDO = New OleDbCommandBuilder(adaptador)
        adaptador.InsertCommand = COMANDO.GetInsertCommand(True)
        adaptador.Fill(tabla)


        Dim fila As DataRow
        Dim q As String
        Dim i As Integer

        ' totalGastos stays 0 when the expense query fails or finds nothing.
        Dim totalGastos As Double = 0

        ' Under On Error Resume Next, any failure in the expense lookup is passed over and
        ' totalGastos keeps 0. On Error GoTo 0 restores normal error handling before the sales
        ' queries.
        On Error Resume Next
        ' Dates go into # literals in formatoFecha, and between includes both ends. The employee
        ' filter is applied only for a positive employee code, as for sales.
        q = "Select sum(importe) as valor from gastos where fecha between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#"
        If codEmpleado > 0 Then q = q & " and codigoempleado = " & codEmpleado
        reader = bd.ConsultaBD_DataTableReader(q)
        If reader.Read Then
            ' SUM over no rows gives DBNull, which becomes 0 here.
            totalGastos = IIf(IsDBNull(reader.Item("valor")), 0, reader.Item("valor"))
        End If
        reader.Close()
        On Error GoTo 0



        'Facturas
        q = "SELECT cabecera_factura.Numero, " & _
                       "       cabecera_factura.Fecha, " & _
                       "       cabecera_factura.Camarero, " & _
                       "       cabecera_factura.Zona_Venta, " & _
                       "       cabecera_factura.Total, " & _
                       "       cabecera_factura.Pago, " & _
                       "       cabecera_factura.Descuento, " & _
                       "       cabecera_factura.Hora, " & _
                       "       cabecera_factura.Codigo_Camarero, " & _
                       "       cabecera_factura.Hora_Inicio, " & _
                       "       cabecera_factura.Borrar, " & _
                       "       cabecera_factura.Impuesto, " & _
                       "       cabecera_factura.recargo, " & _
                       "       cabecera_factura.impuestoincluido, " & _
                       "       cabecera_factura.efectivo, " & _
                       "       cabecera_factura.tarjeta, " & _
                       "       cabecera_factura.fechaventa, " & _
                       "       mesas.NumMesa " & _
                       "  FROM cabecera_factura LEFT JOIN mesas ON cabecera_factura.Mesa = mesas.codigo " & _
                       " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#  and cabecera_factura.borrar=0"


        ' Invoices are filtered on codigo_camarero, the same employee code that the expense query
        ' matches against codigoempleado.
        If codEmpleado > 0 Then
            q = q & " and codigo_camarero = " & codEmpleado

        End If

        ' Rows are added in ascending number, invoices first, then receipts, then credit notes.
        ' That is the order they are inserted into informes.
        q = q & " order by cabecera_factura.numero asc"

        reader = bd.ConsultaBD_DataTableReader(q)

        i = 0
        While reader.Read

            fila = tabla.NewRow()

            ' Texto10 marks the document type of each row: "F" here, "B" or "T" for receipts and
            ' "R" for credit notes.
            fila.Item("Texto10") = "F"

            ' A null tax becomes 0 because Numerico1 feeds the Numerico2 and Numerico9 arithmetic
            ' below.
            If IsDBNull(reader.Item("impuesto")) Then
                fila.Item("Numerico1") = 0
            Else
                fila.Item("Numerico1") = reader.Item("impuesto")
            End If

            Dim formaCob As String = ""

            fila.Item("Texto21") = reader.Item("camarero")
            fila.Item("numerico18") = reader.Item("codigo_Camarero")

            fila.Item("texto12") = reader.Item("Numero")


            ' NumMesa is null when the LEFT JOIN finds no table. Zone 100 is then shown as "P.
            ' Telef." and any other zone as "Barra".
            If IsDBNull(reader.Item("nummesa")) Then
                If reader.Item("Zona_Venta") = 100 Then
                    fila.Item("texto11") = "P. Telef."
                Else
                    fila.Item("texto11") = "Barra"
                End If
            Else
                fila.Item("texto11") = reader.Item("nummesa")
            End If

            ' The zone name, the extra discount and the payment name are each fetched with a
            ' separate lookup against bd for every row read.
            fila.Item("texto20") = Principal.obtenerNombreZona(bd, reader.Item("Zona_Venta"))

            fila.Item("FECHA3") = reader.Item("hora")
            Dim d As Double = 0
            ' d is added only to the discount column Numerico4. For example, a header descuento of
            ' 2 plus d of 1.5 gives 3.5. The net and total columns below subtract only the header
            ' descuento.
            d = Principal.obtenerDescuentoXNumero(bd, reader.Item("Numero"))

            fila.Item("Numerico4") = reader.Item("descuento") + d


            fila.Item("fecha4") = reader.Item("Hora_Inicio")

            Dim fp As String = Principal.obtenerNomFormaPagoXCodigo(bd, reader.Item("pago"))

            fila.Item("Texto4") = fp

            ' Texto5 holds the sale date as dd/MM/yyyy text.
            fila.Item("Texto5") = Format(reader.Item("fechaVenta"), "dd/MM/yyyy")


            ' Numerico2 is the amount before tax and Numerico9 the amount with tax. Not included:
            ' total 100, descuento 10, recargo 5, impuesto 21 gives Numerico2 95 and Numerico9
            ' 116. Included: total 121 with the same values gives 121-21-10+5 = 95 and 121-10+5 =
            ' 116.
            If reader.Item("impuestoIncluido") = False Then 'No incluido
                fila.Item("Numerico2") = reader.Item("total") - reader.Item("descuento") + reader.Item("recargo")
                fila.Item("Numerico3") = reader.Item("recargo")

                fila.Item("Numerico9") = reader.Item("total") - reader.Item("descuento") + reader.Item("recargo") + fila.Item("Numerico1")

            Else
                fila.Item("Numerico2") = reader.Item("total") - fila.Item("Numerico1") - reader.Item("descuento") + reader.Item("recargo")
                fila.Item("Numerico3") = reader.Item("recargo")

                fila.Item("Numerico9") = reader.Item("total") - reader.Item("descuento") + reader.Item("recargo")

            End If

            tabla.Rows.Add(fila)

        End While
        reader.Close()


        'Boletas
        q = "SELECT cabecera_boleta.Numero, " & _
                      "       cabecera_boleta.Fecha, " & _
                      "       cabecera_boleta.Camarero, " & _
                      "       cabecera_boleta.Zona_Venta, " & _
                      "       cabecera_boleta.Total, " & _
                      "       cabecera_boleta.Pago, " & _
                      "       cabecera_boleta.Descuento, " & _
                      "       cabecera_boleta.Hora, " & _
                      "       cabecera_boleta.Codigo_Camarero, " & _
                      "       cabecera_boleta.Hora_Inicio, " & _
                      "       cabecera_boleta.Borrar, " & _
                      "       cabecera_boleta.Impuesto, " & _
                      "       cabecera_boleta.recargo, " & _
                      "       cabecera_boleta.impuestoincluido, " & _
                      "       cabecera_boleta.efectivo, " & _
                      "       cabecera_boleta.tarjeta, " & _
                      "       cabecera_boleta.fechaventa, " & _
                      "       mesas.NumMesa " & _
                      "  FROM cabecera_boleta LEFT JOIN mesas ON cabecera_boleta.Mesa = mesas.codigo " & _
                      " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#  and cabecera_boleta.borrar=0"


        If codEmpleado > 0 Then
            q = q & " and codigo_camarero = " & codEmpleado

        End If


        q = q & " order by cabecera_boleta.numero asc"

        reader = bd.ConsultaBD_DataTableReader(q)

        i = 0
        While reader.Read

            fila = tabla.NewRow()
            ' ChilePeru decides the receipt letter. Otherwise receipts are handled exactly like
            ' invoices, including the tax arithmetic.
            If ChilePeru = True Then
                fila.Item("Texto10") = "B"
            Else
                fila.Item("Texto10") = "T"
            End If

            If IsDBNull(reader.Item("impuesto")) Then
                fila.Item("Numerico1") = 0
            Else
                fila.Item("Numerico1") = reader.Item("impuesto")
            End If


            fila.Item("Texto21") = reader.Item("camarero")
            fila.Item("numerico18") = reader.Item("codigo_Camarero")

            fila.Item("texto12") = reader.Item("Numero")


            If IsDBNull(reader.Item("nummesa")) Then
                If reader.Item("Zona_Venta") = 100 Then
                    fila.Item("texto11") = "P. Telef."
                Else
                    fila.Item("texto11") = "Barra"
                End If
            Else
                fila.Item("texto11") = reader.Item("nummesa")
            End If

            fila.Item("texto20") = Principal.obtenerNombreZona(bd, reader.Item("Zona_Venta"))

            fila.Item("FECHA3") = reader.Item("hora")
            Dim d As Double = 0
            d = Principal.obtenerDescuentoXNumero(bd, reader.Item("Numero"))

            fila.Item("Numerico4") = reader.Item("descuento") + d
            fila.Item("fecha4") = reader.Item("Hora_Inicio")

            Dim fp As String = Principal.obtenerNomFormaPagoXCodigo(bd, reader.Item("pago"))

            fila.Item("Texto4") = fp

            fila.Item("Texto5") = Format(reader.Item("fechaVenta"), "dd/MM/yyyy")


            ' Same split as for invoices: the tax is added to Numerico9 when not included and
            ' taken out of Numerico2 when included.
            If reader.Item("impuestoIncluido") = False Then 'No incluido
                fila.Item("Numerico2") = reader.Item("total") - reader.Item("descuento") + reader.Item("recargo")
                fila.Item("Numerico3") = reader.Item("recargo")

                fila.Item("Numerico9") = reader.Item("total") - reader.Item("descuento") + reader.Item("recargo") + fila.Item("Numerico1")

            Else
                fila.Item("Numerico2") = reader.Item("total") - fila.Item("Numerico1") - reader.Item("descuento") + reader.Item("recargo")
                fila.Item("Numerico3") = reader.Item("recargo")

                fila.Item("Numerico9") = reader.Item("total") - reader.Item("descuento") + reader.Item("recargo")

            End If

            tabla.Rows.Add(fila)

        End While
        reader.Close()

        'Abonos
        q = "SELECT cabecera_abono.Numero, " & _
                       "       cabecera_abono.num_factura, " & _
                       "       cabecera_abono.Fecha, " & _
                       "       cabecera_abono.Camarero, " & _
                       "       cabecera_abono.Zona_Venta, " & _
                       "       cabecera_abono.Total, " & _
                       "       cabecera_abono.Pago, " & _
                       "       cabecera_abono.Descuento, " & _
                       "       cabecera_abono.Hora, " & _
                       "       cabecera_abono.Codigo_Camarero, " & _
                       "       cabecera_abono.Hora_Inicio, " & _
                       "       cabecera_abono.Borrar, " & _
                       "       cabecera_abono.Impuesto, " & _
                       "       cabecera_abono.recargo, " & _
                       "       cabecera_abono.impuestoincluido, " & _
                       "       cabecera_abono.efectivo, " & _
                       "       cabecera_abono.tarjeta, " & _
                       "       cabecera_abono.fechaventa, " & _
                       "       mesas.NumMesa " & _
                       "  FROM cabecera_abono LEFT JOIN mesas ON cabecera_abono.Mesa = mesas.codigo " & _
                       " where fechaventa between #" & Format(desde, formatoFecha) & "# and #" & Format(hasta, formatoFecha) & "#  and cabecera_abono.borrar=0"


        If codEmpleado > 0 Then
            q = q & " and codigo_camarero = " & codEmpleado

        End If


        q = q & " order by cabecera_abono.numero asc"

        reader = bd.ConsultaBD_DataTableReader(q)

        i = 0
        While reader.Read

            fila = tabla.NewRow()

            fila.Item("Texto10") = "R"

            Dim formaCob As String = ""

            fila.Item("Texto21") = reader.Item("camarero")
            fila.Item("numerico18") = reader.Item("codigo_Camarero")

            ' A credit note shows its own number and the invoice it refers to, for example "7 /
            ' 123".
            fila.Item("texto12") = reader.Item("Numero") & " / " & reader.Item("num_factura")


            If IsDBNull(reader.Item("nummesa")) Then
                If reader.Item("Zona_Venta") = 100 Then
                    fila.Item("texto11") = "P. Telef."
                Else
                    fila.Item("texto11") = "Barra"
                End If
            Else
                fila.Item("texto11") = reader.Item("nummesa")
            End If

            fila.Item("texto20") = Principal.obtenerNombreZona(bd, reader.Item("Zona_Venta"))

            fila.Item("FECHA3") = reader.Item("hora")
            Dim de As Double = 0
            de = Principal.obtenerDescuentoXNumero(bd, reader.Item("Numero"))

            fila.Item("Numerico4") = reader.Item("descuento") + de
            fila.Item("fecha4") = reader.Item("Hora_Inicio")

            Dim fp As String = Principal.obtenerNomFormaPagoXCodigo(bd, reader.Item("pago"))

            fila.Item("Texto4") = fp

            fila.Item("Texto5") = Format(reader.Item("fechaVenta"), "dd/MM/yyyy")


            ' A positive total follows the invoice arithmetic. Here Numerico1 is set after the
            ' amounts, and they read impuesto straight from the reader instead of the
            ' zero-defaulted column.
            If reader.Item("total") > 0 Then
                If reader.Item("impuestoIncluido") = False Then 'No incluido
                    fila.Item("Numerico2") = reader.Item("total") - reader.Item("descuento") + reader.Item("recargo")
                    fila.Item("Numerico3") = reader.Item("recargo")

                    fila.Item("Numerico9") = reader.Item("total") - reader.Item("descuento") + reader.Item("recargo") + reader.Item("impuesto")

                Else
                    fila.Item("Numerico2") = reader.Item("total") - reader.Item("impuesto") - reader.Item("descuento") + reader.Item("recargo")
                    fila.Item("Numerico3") = reader.Item("recargo")

                    fila.Item("Numerico9") = reader.Item("total") - reader.Item("descuento") + reader.Item("recargo")

                End If

                If IsDBNull(reader.Item("impuesto")) Then
                    fila.Item("Numerico1") = 0
                Else
                    fila.Item("Numerico1") = reader.Item("impuesto")
                End If


            Else

                ' For a non-positive total, descuento and recargo change sign and the tax is used
                ' as an absolute value. Not included: total -100, descuento 10, recargo 5,
                ' impuesto -21 gives Numerico2 -95 and Numerico9 -116. Included with total -121
                ' gives -121+21+10-5 = -95 and -121+10-5 = -116.
                Dim impAbono As Double = Math.Abs(reader.Item("impuesto"))
                If reader.Item("impuestoIncluido") = False Then 'No incluido
                    fila.Item("Numerico2") = reader.Item("total") + reader.Item("descuento") - reader.Item("recargo")
                    fila.Item("Numerico3") = reader.Item("recargo")

                    fila.Item("Numerico9") = reader.Item("total") + reader.Item("descuento") - reader.Item("recargo") - impAbono

                Else
                    fila.Item("Numerico2") = reader.Item("total") + impAbono + reader.Item("descuento") - reader.Item("recargo")
                    fila.Item("Numerico3") = reader.Item("recargo")

                    fila.Item("Numerico9") = reader.Item("total") + reader.Item("descuento") - reader.Item("recargo")

                End If

                If IsDBNull(impAbono) Then
                    fila.Item("Numerico1") = 0
                Else
                    ' The tax is stored as a negative amount, for example -21, so it mirrors the
                    ' invoice figures with the opposite sign.
                    fila.Item("Numerico1") = -impAbono
                End If
            End If

            tabla.Rows.Add(fila)

        End While
        reader.Close()

        ' Inserting the new rows must happen before the UPDATE statements that follow, because
        ' those apply to every row in informes. Those statements include the expense total in
        ' numerico5, whose comma is replaced by a point so the SQL reads it as a decimal.
        adaptador.Update(tabla)


        'Meter el total de gastos

        bdInformes.GrabacionBD("update informes set numerico5= " & Replace(totalGastos, ",", "."))


        ' Doubling single quotes keeps company names and addresses that contain apostrophes inside
        ' the SQL string literal. fecha1 and fecha2 use MM/dd/yyyy in the invariant culture inside
        ' # literals, not formatoFecha.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Principal.Emp_Nombre, "'", "''") & "', " & _
                    "                    TEXTO34= '" & Replace(Principal.Emp_Dir, "'", "''") & "', " & _
                    "                    fecha1= #" & desde.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, " & _
                    "                    fecha2= #" & hasta.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
        ' Every label column is written on every row. For any language other than Castellano, each
        ' label goes through traducirTexto and has its quotes doubled.
        If idiomaTrad.ToUpper <> "CASTELLANO" Then
            bdInformes.GrabacionBD("update informes set texto26='" & Replace(Principal.traducirTexto(bd, "Fecha"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto25='" & Replace(Principal.traducirTexto(bd, "Numero"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto22='" & Replace(Principal.traducirTexto(bd, "Mesa"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto27='" & Replace(Principal.traducirTexto(bd, "H.I."), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto28='" & Replace(Principal.traducirTexto(bd, "H.F."), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto29='" & Replace(Principal.traducirTexto(bd, "F. Pago"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto30='" & Replace(Principal.traducirTexto(bd, "Importe"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto31='" & Replace(Principal.traducirTexto(bd, "Impuesto"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto32='" & Replace(Principal.traducirTexto(bd, "Total"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto2='" & Replace(Principal.traducirTexto(bd, "Zona"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto23='" & Replace(Principal.traducirTexto(bd, "Descuento"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto24='" & Replace(Principal.traducirTexto(bd, "Recargo"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto13='" & Replace(Principal.traducirTexto(bd, "Totalizado por Forma de Pago"), "'", "''") & "'")
            ' texto14 and texto15 join the label with ToShortDateString, so these dates follow the
            ' current culture, unlike fecha1 and fecha2.
            bdInformes.GrabacionBD("update informes set texto14='" & Replace(Principal.traducirTexto(bd, "Desde"), "'", "''") & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & Replace(Principal.traducirTexto(bd, "Hasta"), "'", "''") & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & Replace(Principal.traducirTexto(bd, "Cantidad"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & Replace(Principal.traducirTexto(bd, "Ventas Detalladas por Empleados"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto18='" & Replace(Principal.traducirTexto(bd, "Total Descuentos"), "'", "''") & "'")
            bdInformes.GrabacionBD("update informes set texto19='" & Replace(Principal.traducirTexto(bd, "Total Recargos"), "'", "''") & "'")
            ' texto16 was set to "Cantidad" a few lines above, and this later UPDATE replaces it,
            ' so texto16 ends as the expenses label in both branches.
            bdInformes.GrabacionBD("update informes set texto16='" & Replace(Principal.traducirTexto(bd, "Total Gastos"), "'", "''") & "'")

        Else
            ' The Castellano branch writes the same columns with fixed Spanish text, in the same
            ' order and with the same texto16 overwrite.
            bdInformes.GrabacionBD("update informes set texto26='" & "Fecha" & "'")
            bdInformes.GrabacionBD("update informes set texto25='" & "Numero" & "'")
            bdInformes.GrabacionBD("update informes set texto22='" & "Mesa" & "'")
            bdInformes.GrabacionBD("update informes set texto27='" & "H.I." & "'")
            bdInformes.GrabacionBD("update informes set texto28='" & "H.F." & "'")
            bdInformes.GrabacionBD("update informes set texto29='" & "F. Pago" & "'")
            bdInformes.GrabacionBD("update informes set texto30='" & "Importe" & "'")
            bdInformes.GrabacionBD("update informes set texto31='" & "Impuesto" & "'")
            bdInformes.GrabacionBD("update informes set texto32='" & "Total" & "'")
            bdInformes.GrabacionBD("update informes set texto2='" & "Zona" & "'")
            bdInformes.GrabacionBD("update informes set texto23='" & "Descuento" & "'")
            bdInformes.GrabacionBD("update informes set texto24='" & "Recargo" & "'")
            bdInformes.GrabacionBD("update informes set texto13='" & "Totalizado por Forma de Pago" & "'")
            bdInformes.GrabacionBD("update informes set texto14='" & "Desde" & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & "Hasta" & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & "Ventas Detalladas por Empleados" & "'")
            bdInformes.GrabacionBD("update informes set texto18='" & "Total Descuentos" & "'")
            bdInformes.GrabacionBD("update informes set texto19='" & "Total Recargos" & "'")
            bdInformes.GrabacionBD("update informes set texto16='" & "Total Gastos" & "'")

        End If

    End Sub

#End Region

    ''' <summary>
    ''' The customer report is built by a separate Ventas instance, created with False as its last
    ''' argument, so its work runs on its own fields rather than on this instance's.
    ''' </summary>
    Public Sub crearInformeVentasXCliente(_desde As Date, _hasta As Date,
                                          codCliente As Long, nombreCliente As String)

        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        ' The date range, store and customer are copied onto the loader before its thread starts,
        ' because the thread reads them from that instance.
        mCargarDatos.tiendaSel = tiendaSel

        mCargarDatos.codCliente = codCliente
        mCargarDatos.nombreCliente = nombreCliente

        ' The loader's crearInformeVentasXCliente runs on a new thread, and this method only
        ' watches that thread until it ends.
        mThreadCarga = New Thread(AddressOf mCargarDatos.crearInformeVentasXCliente)
        mThreadCarga.Start()

        ' The wait form is shown after the thread starts and is closed only by the loop below.
        Dim esp As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        esp.Show()
        Dim enEjecucion As Boolean = True
        ' The loop polls IsAlive and calls Application.DoEvents on each pass so the wait form and
        ' UI keep handling messages. Once the thread has ended, the form is closed and the method
        ' returns, so callers see the report finished when this call returns.
        Do
            enEjecucion = mThreadCarga.IsAlive
            Application.DoEvents()
            If enEjecucion = False Then
                esp.Cerrar()
            End If

        Loop While enEjecucion = True

    End Sub


End Class
