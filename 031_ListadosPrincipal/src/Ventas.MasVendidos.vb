' Builds the best-selling products report in the informes table for the desde–hasta period. It
' first empties informes, and may let a Listados_Caja_Ventas.Ventas instance write the range
' before migration. It then loads informes into a DataTable and appends one row per product group
' from eleven grouped queries over the factura, boleta and abono header and detail tables. A
' single adapter Update inserts the appended rows. Plain UPDATE statements then stamp company and
' period captions onto every row. The order of delete, migrated pass, Fill, append, Update and
' stamp lets each step see the rows the previous one left.
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports System.Data.Common
Imports System.Data.SqlClient
Imports UtilidadesNet
Partial Public Class Ventas

    ''' <summary>
    ''' Takes no arguments and returns nothing; it reads the class fields desde, hasta,
    ''' formatoFecha, bd, bdInformes, idiomaTrad, HaMigrado and fechaMigracion, so they must hold
    ''' the wanted period and connections before the call. The result exists only as rows in
    ''' informes for the report to read.
    ''' </summary>
    Public Sub CrearInformeProductosMasVendidos()
        ' One reader variable serves all eleven queries; each reader is closed before dr is
        ' reassigned to the next query's result.
        Dim dr As DataTableReader
        dr = Nothing
        Dim DtInfDW As DataTable
        Dim dA_DW As OleDb.OleDbDataAdapter
        Dim cB_DW As OleDb.OleDbCommandBuilder
        Dim where As String
        Dim j As Integer
        Dim codigo_producto As Integer
        Dim producto As String
        Dim precio As Double
        Dim precioMinimo As Double
        Dim impuesto As Double
        Dim tipoProd As String
        Dim unidades As Double
        Dim unidadesTotales As Double
        Dim subtotal As Double
        Dim codigoFamilia As Long
        Dim codigoSubfamilia As String = "-1"
        Dim idFamilia As Integer
        Dim i As Integer = 0
        ' Empties informes first, so the report holds only rows written during this run, including
        ' any from the migrated pass below; every later step either appends rows or updates the
        ' ones present.
        bdInformes.GrabacionBD("Delete from informes")


        ' The older range is delegated only when the period starts at or before three months prior
        ' to fechaMigracion. That range runs from desde to FinTramoMigrado(), handled by an
        ' instance sharing bd and bdInformes with the same Spanish-language captions and company
        ' data.
        If HaMigrado Then
            If desde <= fechaMigracion.AddMonths(-3) Then
                Dim conta As New Listados_Caja_Ventas.Ventas(bd, bdInformes, desde, FinTramoMigrado(), Principal.Emp_Nombre, Principal.Emp_Dir, idiomaTrad, Principal.tipo_programa, -1, "", -1, "", False, False, False, False, -1, -1)
                ' The other instance's continuar flag decides whether it runs; when it is False
                ' nothing is written for that range, and only the rows this method adds below
                ' appear.
                If conta.continuar Then
                    conta.CrearInformeProductosMasVendidos()
                End If
            End If
        End If
        ' Fill runs after the migrated pass, so rows it stored in informes are loaded with state
        ' Unchanged and are not sent again by Update; only rows added in the loops below are
        ' inserted.
        DtInfDW = New DataTable
        dA_DW = New OleDb.OleDbDataAdapter("Select * from informes", Principal.conexionInformes)
        ' The command builder derives an INSERT from the Select * schema of informes, and True
        ' names the parameters after the columns. Rows are filled by column name, so informes must
        ' have texto21, Texto5, numerico20, Numerico1, Numerico2, Numerico3, numerico10, numerico5
        ' and numerico6.
        cB_DW = New OleDb.OleDbCommandBuilder(dA_DW)
        dA_DW.InsertCommand = cB_DW.GetInsertCommand(True)
        dA_DW.Fill(DtInfDW)
        ' Invoice lines that are neither menus nor menu components, with positive price and header
        ' number above zero. Grouping by code, name, precio_unit and impuestoincluido gives one
        ' row per distinct unit price. A product sold at 2.00 and at 2.50 yields two rows, each
        ' with its own summed unidades, precio, impuesto, descuento and recargo. Dates are written
        ' as Jet literals between # marks using formatoFecha, and Between includes both ends.
        where = "SELECT Detalle_Factura.Producto,  cabecera_factura.impuestoincluido," _
                 & "        sum(Detalle_Factura.impuesto) as impuesto," _
                 & "        sum(Detalle_Factura.Unidades) as unidades," _
                 & "        sum(Detalle_Factura.Precio) as precio," _
                 & "        sum(Detalle_Factura.Descuento) as descuento," _
                 & "       sum(Detalle_Factura.Recargo) as recargo," _
                 & "       Detalle_Factura.Codigo," _
                 & "        detalle_factura.precio_unit" _
                 & " FROM Cabecera_Factura INNER JOIN Detalle_Factura ON Cabecera_Factura.Numero = Detalle_Factura.Num_Factura " _
                 & " WHERE (((Cabecera_Factura.FechaVenta) Between #" & Format(desde, formatoFecha) & "# " _
                 & "And #" & Format(hasta, formatoFecha) & "#) " _
                 & " And ((Detalle_Factura.ProductoDeMenu)=False) And ((Detalle_Factura.Menu)=False)) " _
                 & " And detalle_factura.Precio > 0 and cabecera_factura.numero > 0" _
                 & " group by detalle_factura.codigo, Detalle_Factura.Producto, detalle_factura.precio_unit, impuestoincluido " _
                 & " order by detalle_factura.codigo"

        ' Sales data is read through bd, while the finished rows are written through the informes
        ' connection.
        dr = bd.ConsultaBD_DataTableReader(where)
        Dim coste As Double
        Dim costesinimp As Double
        ' Nothing assigned to a Double gives 0. Both variables live outside the loops, so each
        ' stored cost is whatever dObtenercoste leaves in them for that row; every product pass
        ' below reads them the same way.
        coste = Nothing
        costesinimp = Nothing
        ' Each grouped result row becomes exactly one report row; an empty result adds nothing to
        ' the section.
        While dr.Read
            Dim Fila As DataRow = DtInfDW.NewRow

            ' texto21 is the section label the report groups rows under; Texto5 carries the
            ' product name from the group.
            Fila.Item("texto21") = "Productos"
            Fila.Item("Texto5") = dr.Item("producto")
            ' Cost lookup by product code; costesinimp is written to both numerico20 and
            ' Numerico2, coste to Numerico1.
            Principal.dObtenercoste(bd, dr.Item("codigo"), coste, costesinimp)
            Fila.Item("numerico20") = costesinimp
            Fila.Item("Numerico1") = coste
            Fila.Item("Numerico2") = costesinimp
            Fila.Item("Numerico3") = dr.Item("unidades")
            ' numerico10 holds the amount with tax. When the invoice stored prices without tax,
            ' the summed tax is added: precio 100 and impuesto 21 give 121. When tax was already
            ' included, precio 100 is stored as 100.
            If dr.Item("impuestoIncluido") = False Then
                Fila.Item("numerico10") = dr.Item("precio") + dr.Item("impuesto")
            Else
                Fila.Item("numerico10") = dr.Item("precio")
            End If

            ' A zero discount sum leaves numerico5 at its column default instead of storing 0;
            ' only non-zero sums are written.
            If dr.Item("descuento") = 0 Then
            Else
                Fila.Item("numerico5") = dr.Item("descuento")
            End If

            ' recargo is stored even when its sum is 0, unlike the discount above.
            Fila.Item("numerico6") = dr.Item("recargo")
            ' Rows.Add marks the row as Added, which is what makes the final Update insert it.
            DtInfDW.Rows.Add(Fila)

        End While
        ' Closed before dr is reassigned to the next query.
        dr.Close()

        ' Same invoice filters on menu flags and dates, but only lines whose code is -99 and with
        ' no price condition, so negative sums are kept.
        where = "SELECT Detalle_Factura.Producto,  cabecera_factura.impuestoincluido," _
                & "        sum(Detalle_Factura.impuesto) as impuesto," _
                & "        sum(Detalle_Factura.Unidades) as unidades," _
                & "        sum(Detalle_Factura.Precio) as precio," _
                & "        sum(Detalle_Factura.Descuento) as descuento," _
                & "       sum(Detalle_Factura.Recargo) as recargo," _
                & "       Detalle_Factura.Codigo," _
                & "        detalle_factura.precio_unit" _
                & " FROM Cabecera_Factura INNER JOIN Detalle_Factura ON Cabecera_Factura.Numero = Detalle_Factura.Num_Factura " _
                & " WHERE (((Cabecera_Factura.FechaVenta) Between #" & Format(desde, formatoFecha) & "# " _
                & "And #" & Format(hasta, formatoFecha) & "#) " _
                & " And ((Detalle_Factura.ProductoDeMenu)=False) And ((Detalle_Factura.Menu)=False)) " _
                & " And detalle_factura.codigo=-99 " _
                & " group by detalle_factura.codigo, Detalle_Factura.Producto, detalle_factura.precio_unit, impuestoincluido " _
                & " order by detalle_factura.codigo"
        dr = bd.ConsultaBD_DataTableReader(where)

        While dr.Read
            Dim Fila As DataRow = DtInfDW.NewRow

            Fila.Item("texto21") = "Descuentos"
            Fila.Item("Texto5") = dr.Item("producto")
            ' These rows get fixed zero costs instead of a dObtenercoste lookup, so they add
            ' nothing to cost totals.
            Fila.Item("numerico20") = 0
            Fila.Item("Numerico1") = 0
            Fila.Item("Numerico2") = 0
            Fila.Item("Numerico3") = dr.Item("unidades")
            If dr.Item("impuestoIncluido") = False Then
                Fila.Item("numerico10") = dr.Item("precio") + dr.Item("impuesto")
            Else
                Fila.Item("numerico10") = dr.Item("precio")
            End If

            If dr.Item("descuento") = 0 Then
            Else
                Fila.Item("numerico5") = dr.Item("descuento")
            End If

            Fila.Item("numerico6") = dr.Item("recargo")
            DtInfDW.Rows.Add(Fila)

        End While
        dr.Close()

        ' Menu header lines (Menu True, ProductoDeMenu False) with positive price; they go under
        ' the same Productos label as ordinary products, with their own cost lookup.
        where = "SELECT Detalle_Factura.Producto,  cabecera_factura.impuestoincluido," _
                & "        sum(Detalle_Factura.impuesto) as impuesto," _
                & "        sum(Detalle_Factura.Unidades) as unidades," _
                & "        sum(Detalle_Factura.Precio) as precio," _
                & "        sum(Detalle_Factura.Descuento) as descuento," _
                & "       sum(Detalle_Factura.Recargo) as recargo," _
                & "       Detalle_Factura.Codigo," _
                & "        detalle_factura.precio_unit" _
                & " FROM Cabecera_Factura INNER JOIN Detalle_Factura ON Cabecera_Factura.Numero = Detalle_Factura.Num_Factura " _
                & " WHERE (((Cabecera_Factura.FechaVenta) Between #" & Format(desde, formatoFecha) & "# " _
                & "And #" & Format(hasta, formatoFecha) & "#) " _
                & " AND ((Detalle_Factura.ProductoDeMenu)=false) AND ((Detalle_Factura.Menu)=true)) " _
                & " And detalle_factura.Precio > 0 " _
                & " group by detalle_factura.codigo, Detalle_Factura.Producto, detalle_factura.precio_unit, impuestoincluido " _
                & " order by detalle_factura.codigo"
        dr = bd.ConsultaBD_DataTableReader(where)

        While dr.Read
            Dim Fila As DataRow = DtInfDW.NewRow

            Fila.Item("texto21") = "Productos"
            Fila.Item("Texto5") = dr.Item("producto")
            Principal.dObtenercoste(bd, dr.Item("codigo"), coste, costesinimp)
            Fila.Item("numerico20") = costesinimp
            Fila.Item("Numerico1") = coste
            Fila.Item("Numerico2") = costesinimp
            Fila.Item("Numerico3") = dr.Item("unidades")
            If dr.Item("impuestoIncluido") = False Then
                Fila.Item("numerico10") = dr.Item("precio") + dr.Item("impuesto")
            Else
                Fila.Item("numerico10") = dr.Item("precio")
            End If

            If dr.Item("descuento") = 0 Then
            Else
                Fila.Item("numerico5") = dr.Item("descuento")
            End If

            Fila.Item("numerico6") = dr.Item("recargo")
            DtInfDW.Rows.Add(Fila)

        End While
        dr.Close()

        ' Menu component lines (ProductoDeMenu True). Precio >= 0 keeps components sold at zero
        ' price, so their units still count under the Productos de menú section.
        where = "SELECT Detalle_Factura.Producto,  cabecera_factura.impuestoincluido," _
                & "        sum(Detalle_Factura.impuesto) as impuesto," _
                & "        sum(Detalle_Factura.Unidades) as unidades," _
                & "        sum(Detalle_Factura.Precio) as precio," _
                & "        sum(Detalle_Factura.Descuento) as descuento," _
                & "       sum(Detalle_Factura.Recargo) as recargo," _
                & "       Detalle_Factura.Codigo," _
                & "        detalle_factura.precio_unit" _
                & " FROM Cabecera_Factura INNER JOIN Detalle_Factura ON Cabecera_Factura.Numero = Detalle_Factura.Num_Factura " _
                & " WHERE (((Cabecera_Factura.FechaVenta) Between #" & Format(desde, formatoFecha) & "# " _
                & "And #" & Format(hasta, formatoFecha) & "#) " _
                & " AND ((Detalle_Factura.ProductoDeMenu)=true) AND ((Detalle_Factura.Menu)=false)) " _
                & " And detalle_factura.Precio >= 0 " _
                & " group by detalle_factura.codigo, Detalle_Factura.Producto, detalle_factura.precio_unit, impuestoincluido " _
                & " order by detalle_factura.codigo"
        dr = bd.ConsultaBD_DataTableReader(where)

        While dr.Read
            Dim Fila As DataRow = DtInfDW.NewRow

            Fila.Item("texto21") = "Productos de menú"
            Fila.Item("Texto5") = dr.Item("producto")
            Principal.dObtenercoste(bd, dr.Item("codigo"), coste, costesinimp)
            Fila.Item("numerico20") = costesinimp
            Fila.Item("Numerico1") = coste
            Fila.Item("Numerico2") = costesinimp
            Fila.Item("Numerico3") = dr.Item("unidades")
            If dr.Item("impuestoIncluido") = False Then
                Fila.Item("numerico10") = dr.Item("precio") + dr.Item("impuesto")
            Else
                Fila.Item("numerico10") = dr.Item("precio")
            End If

            If dr.Item("descuento") = 0 Then
            Else
                Fila.Item("numerico5") = dr.Item("descuento")
            End If

            Fila.Item("numerico6") = dr.Item("recargo")
            DtInfDW.Rows.Add(Fila)

        End While
        dr.Close()

        'Boleta                

        where = "SELECT detalle_boleta.Producto,  cabecera_boleta.impuestoincluido," _
                 & "        sum(Detalle_boleta.impuesto) as impuesto," _
                 & "        sum(detalle_boleta.Unidades) as unidades," _
                 & "        sum(detalle_boleta.Precio) as precio," _
                 & "        sum(detalle_boleta.Descuento) as descuento," _
                 & "       sum(detalle_boleta.Recargo) as recargo," _
                 & "       detalle_boleta.Codigo," _
                 & "        detalle_boleta.precio_unit" _
                 & " FROM cabecera_boleta INNER JOIN detalle_boleta ON cabecera_boleta.Numero = detalle_boleta.Num_Factura " _
                 & " WHERE (((cabecera_boleta.FechaVenta) Between #" & Format(desde, formatoFecha) & "# " _
                 & "And #" & Format(hasta, formatoFecha) & "#) " _
                 & " And ((detalle_boleta.ProductoDeMenu)=False) And ((detalle_boleta.Menu)=False)) " _
                 & " And detalle_boleta.Precio > 0 " _
                 & " group by detalle_boleta.codigo, detalle_boleta.Producto, detalle_boleta.precio_unit, impuestoincluido " _
                 & " order by detalle_boleta.codigo"


        ' Boleta tables repeat the four invoice passes with the same columns, labels and tax rule.
        ' This first pass filters only on Precio > 0, with no condition on the header number.
        dr = bd.ConsultaBD_DataTableReader(where)
        While dr.Read
            Dim Fila As DataRow = DtInfDW.NewRow

            Fila.Item("texto21") = "Productos"
            Fila.Item("Texto5") = dr.Item("producto")
            Principal.dObtenercoste(bd, dr.Item("codigo"), coste, costesinimp)
            Fila.Item("numerico20") = costesinimp
            Fila.Item("Numerico1") = coste
            Fila.Item("Numerico2") = costesinimp
            Fila.Item("Numerico3") = dr.Item("unidades")
            If dr.Item("impuestoIncluido") = False Then
                Fila.Item("numerico10") = dr.Item("precio") + dr.Item("impuesto")
            Else
                Fila.Item("numerico10") = dr.Item("precio")
            End If

            If dr.Item("descuento") = 0 Then
            Else
                Fila.Item("numerico5") = dr.Item("descuento")
            End If

            Fila.Item("numerico6") = dr.Item("recargo")
            DtInfDW.Rows.Add(Fila)

        End While
        dr.Close()

        ' Boleta lines with code -99, kept whatever their price, go to Descuentos with zero cost
        ' as for invoices.
        where = "SELECT detalle_boleta.Producto,  cabecera_boleta.impuestoincluido," _
                & "        sum(Detalle_boleta.impuesto) as impuesto," _
                & "        sum(detalle_boleta.Unidades) as unidades," _
                & "        sum(detalle_boleta.Precio) as precio," _
                & "        sum(detalle_boleta.Descuento) as descuento," _
                & "       sum(detalle_boleta.Recargo) as recargo," _
                & "       detalle_boleta.Codigo," _
                & "        detalle_boleta.precio_unit" _
                & " FROM cabecera_boleta INNER JOIN detalle_boleta ON cabecera_boleta.Numero = detalle_boleta.Num_Factura " _
                & " WHERE (((cabecera_boleta.FechaVenta) Between #" & Format(desde, formatoFecha) & "# " _
                & "And #" & Format(hasta, formatoFecha) & "#) " _
                & " And ((detalle_boleta.ProductoDeMenu)=False) And ((detalle_boleta.Menu)=False)) " _
                & " And detalle_boleta.codigo=-99 " _
                & " group by detalle_boleta.codigo, detalle_boleta.Producto, detalle_boleta.precio_unit, impuestoincluido " _
                & " order by detalle_boleta.codigo"


        dr = bd.ConsultaBD_DataTableReader(where)

        While dr.Read
            Dim Fila As DataRow = DtInfDW.NewRow

            Fila.Item("texto21") = "Descuentos"
            Fila.Item("Texto5") = dr.Item("producto")
            Fila.Item("numerico20") = 0
            Fila.Item("Numerico1") = 0
            Fila.Item("Numerico2") = 0
            Fila.Item("Numerico3") = dr.Item("unidades")
            If dr.Item("impuestoIncluido") = False Then
                Fila.Item("numerico10") = dr.Item("precio") + dr.Item("impuesto")
            Else
                Fila.Item("numerico10") = dr.Item("precio")
            End If

            If dr.Item("descuento") = 0 Then
            Else
                Fila.Item("numerico5") = dr.Item("descuento")
            End If

            Fila.Item("numerico6") = dr.Item("recargo")
            DtInfDW.Rows.Add(Fila)

        End While
        dr.Close()

        ' Boleta menu header lines with positive price, labelled Productos.
        where = "SELECT detalle_boleta.Producto,  cabecera_boleta.impuestoincluido," _
                & "        sum(Detalle_boleta.impuesto) as impuesto," _
                & "        sum(detalle_boleta.Unidades) as unidades," _
                & "        sum(detalle_boleta.Precio) as precio," _
                & "        sum(detalle_boleta.Descuento) as descuento," _
                & "       sum(detalle_boleta.Recargo) as recargo," _
                & "       detalle_boleta.Codigo," _
                & "        detalle_boleta.precio_unit" _
                & " FROM cabecera_boleta INNER JOIN detalle_boleta ON cabecera_boleta.Numero = detalle_boleta.Num_Factura " _
                & " WHERE (((cabecera_boleta.FechaVenta) Between #" & Format(desde, formatoFecha) & "# " _
                & "And #" & Format(hasta, formatoFecha) & "#) " _
                & " And ((detalle_boleta.ProductoDeMenu)=False) And ((detalle_boleta.Menu)=True)) " _
                & " And detalle_boleta.Precio > 0 " _
                & " group by detalle_boleta.codigo, detalle_boleta.Producto, detalle_boleta.precio_unit, impuestoincluido " _
                & " order by detalle_boleta.codigo"


        dr = bd.ConsultaBD_DataTableReader(where)

        While dr.Read
            Dim Fila As DataRow = DtInfDW.NewRow

            Fila.Item("texto21") = "Productos"
            Fila.Item("Texto5") = dr.Item("producto")
            Principal.dObtenercoste(bd, dr.Item("codigo"), coste, costesinimp)
            Fila.Item("numerico20") = costesinimp
            Fila.Item("Numerico1") = coste
            Fila.Item("Numerico2") = costesinimp
            Fila.Item("Numerico3") = dr.Item("unidades")
            If dr.Item("impuestoIncluido") = False Then
                Fila.Item("numerico10") = dr.Item("precio") + dr.Item("impuesto")
            Else
                Fila.Item("numerico10") = dr.Item("precio")
            End If

            If dr.Item("descuento") = 0 Then
            Else
                Fila.Item("numerico5") = dr.Item("descuento")
            End If

            Fila.Item("numerico6") = dr.Item("recargo")
            DtInfDW.Rows.Add(Fila)

        End While
        dr.Close()

        ' Boleta menu components, zero-priced ones included, given their own menu-component
        ' section label.
        where = "SELECT detalle_boleta.Producto,  cabecera_boleta.impuestoincluido," _
                & "        sum(Detalle_boleta.impuesto) as impuesto," _
                & "        sum(detalle_boleta.Unidades) as unidades," _
                & "        sum(detalle_boleta.Precio) as precio," _
                & "        sum(detalle_boleta.Descuento) as descuento," _
                & "       sum(detalle_boleta.Recargo) as recargo," _
                & "       detalle_boleta.Codigo," _
                & "        detalle_boleta.precio_unit" _
                & " FROM cabecera_boleta INNER JOIN detalle_boleta ON cabecera_boleta.Numero = detalle_boleta.Num_Factura " _
                & " WHERE (((cabecera_boleta.FechaVenta) Between #" & Format(desde, formatoFecha) & "# " _
                & "And #" & Format(hasta, formatoFecha) & "#) " _
                & " And ((detalle_boleta.ProductoDeMenu)=true) And ((detalle_boleta.Menu)=false)) " _
                & " And detalle_boleta.Precio >= 0 " _
                & " group by detalle_boleta.codigo, detalle_boleta.Producto, detalle_boleta.precio_unit, impuestoincluido " _
                & " order by detalle_boleta.codigo"


        dr = bd.ConsultaBD_DataTableReader(where)

        While dr.Read
            Dim Fila As DataRow = DtInfDW.NewRow

            Fila.Item("texto21") = "Productos de Menú"
            Fila.Item("Texto5") = dr.Item("producto")
            Principal.dObtenercoste(bd, dr.Item("codigo"), coste, costesinimp)
            Fila.Item("numerico20") = costesinimp
            Fila.Item("Numerico1") = coste
            Fila.Item("Numerico2") = costesinimp
            Fila.Item("Numerico3") = dr.Item("unidades")
            If dr.Item("impuestoIncluido") = False Then
                Fila.Item("numerico10") = dr.Item("precio") + dr.Item("impuesto")
            Else
                Fila.Item("numerico10") = dr.Item("precio")
            End If

            If dr.Item("descuento") = 0 Then
            Else
                Fila.Item("numerico5") = dr.Item("descuento")
            End If

            Fila.Item("numerico6") = dr.Item("recargo")
            DtInfDW.Rows.Add(Fila)

        End While
        dr.Close()

        'Abono                

        where = "SELECT detalle_abono.Producto,  cabecera_abono.impuestoincluido," _
                 & "        sum(detalle_abono.impuesto) as impuesto," _
                 & "        sum(detalle_abono.Unidades) as unidades," _
                 & "        sum(detalle_abono.Precio) as precio," _
                 & "        sum(detalle_abono.Descuento) as descuento," _
                 & "       sum(detalle_abono.Recargo) as recargo," _
                 & "       detalle_abono.Codigo," _
                 & "        detalle_abono.precio_unit" _
                 & " FROM cabecera_abono INNER JOIN detalle_abono ON cabecera_abono.Numero = detalle_abono.Num_abono " _
                 & " WHERE (((cabecera_abono.FechaVenta) Between #" & Format(desde, formatoFecha) & "# " _
                 & "And #" & Format(hasta, formatoFecha) & "#) " _
                 & " And ((detalle_abono.ProductoDeMenu)=False) And ((detalle_abono.Menu)=False)) " _
                 & " group by detalle_abono.codigo, detalle_abono.Producto, detalle_abono.precio_unit, impuestoincluido " _
                 & " order by detalle_abono.codigo"

        ' Abono detail joins on Num_abono rather than Num_Factura, and none of the three abono
        ' passes filters on price, so negative sums are kept. Every abono row, including the menu
        ' passes below, is labelled Productos.
        dr = bd.ConsultaBD_DataTableReader(where)
        While dr.Read
            Dim Fila As DataRow = DtInfDW.NewRow

            Fila.Item("texto21") = "Productos"
            Fila.Item("Texto5") = dr.Item("producto")
            Principal.dObtenercoste(bd, dr.Item("codigo"), coste, costesinimp)
            Fila.Item("numerico20") = costesinimp
            Fila.Item("Numerico1") = coste
            Fila.Item("Numerico2") = costesinimp
            Fila.Item("Numerico3") = dr.Item("unidades")

            ' Abono sums can be negative, so tax is applied according to the sign of precio. With
            ' impuesto 21, precio 100 gives 121 and precio -100 gives -121, moving the amount away
            ' from zero either way. A precio of exactly 0 takes the first branch.
            If dr.Item("precio") >= 0 Then
                If dr.Item("impuestoIncluido") = False Then
                    Fila.Item("numerico10") = dr.Item("precio") + dr.Item("impuesto")
                Else
                    Fila.Item("numerico10") = dr.Item("precio")
                End If
            Else
                If dr.Item("impuestoIncluido") = False Then
                    Fila.Item("numerico10") = dr.Item("precio") - dr.Item("impuesto")
                Else
                    Fila.Item("numerico10") = dr.Item("precio")
                End If

            End If


            If dr.Item("descuento") = 0 Then
            Else
                Fila.Item("numerico5") = dr.Item("descuento")
            End If

            Fila.Item("numerico6") = dr.Item("recargo")
            DtInfDW.Rows.Add(Fila)

        End While
        dr.Close()

        ' Abono menu component lines, with the same sign-aware tax rule, placed under Productos
        ' rather than a separate menu-component section.
        where = "SELECT detalle_abono.Producto,  cabecera_abono.impuestoincluido," _
                & "        sum(detalle_abono.impuesto) as impuesto," _
                & "        sum(detalle_abono.Unidades) as unidades," _
                & "        sum(detalle_abono.Precio) as precio," _
                & "        sum(detalle_abono.Descuento) as descuento," _
                & "       sum(detalle_abono.Recargo) as recargo," _
                & "       detalle_abono.Codigo," _
                & "        detalle_abono.precio_unit" _
                & " FROM cabecera_abono INNER JOIN detalle_abono ON cabecera_abono.Numero = detalle_abono.Num_abono " _
                & " WHERE (((cabecera_abono.FechaVenta) Between #" & Format(desde, formatoFecha) & "# " _
                & "And #" & Format(hasta, formatoFecha) & "#) " _
                & " And ((detalle_abono.ProductoDeMenu)=True) And ((detalle_abono.Menu)=False)) " _
                & " group by detalle_abono.codigo, detalle_abono.Producto, detalle_abono.precio_unit, impuestoincluido " _
                & " order by detalle_abono.codigo"

        dr = bd.ConsultaBD_DataTableReader(where)

        While dr.Read
            Dim Fila As DataRow = DtInfDW.NewRow

            Fila.Item("texto21") = "Productos"
            Fila.Item("Texto5") = dr.Item("producto")
            Principal.dObtenercoste(bd, dr.Item("codigo"), coste, costesinimp)
            Fila.Item("numerico20") = costesinimp
            Fila.Item("Numerico1") = coste
            Fila.Item("Numerico2") = costesinimp
            Fila.Item("Numerico3") = dr.Item("unidades")

            If dr.Item("precio") >= 0 Then
                If dr.Item("impuestoIncluido") = False Then
                    Fila.Item("numerico10") = dr.Item("precio") + dr.Item("impuesto")
                Else
                    Fila.Item("numerico10") = dr.Item("precio")
                End If
            Else
                If dr.Item("impuestoIncluido") = False Then
                    Fila.Item("numerico10") = dr.Item("precio") - dr.Item("impuesto")
                Else
                    Fila.Item("numerico10") = dr.Item("precio")
                End If

            End If

            If dr.Item("descuento") = 0 Then
            Else
                Fila.Item("numerico5") = dr.Item("descuento")
            End If

            Fila.Item("numerico6") = dr.Item("recargo")
            DtInfDW.Rows.Add(Fila)

        End While
        dr.Close()

        ' Abono menu header lines, again without a price filter and with the sign-aware tax rule.
        where = "SELECT detalle_abono.Producto,  cabecera_abono.impuestoincluido," _
                & "        sum(detalle_abono.impuesto) as impuesto," _
                & "        sum(detalle_abono.Unidades) as unidades," _
                & "        sum(detalle_abono.Precio) as precio," _
                & "        sum(detalle_abono.Descuento) as descuento," _
                & "       sum(detalle_abono.Recargo) as recargo," _
                & "       detalle_abono.Codigo," _
                & "        detalle_abono.precio_unit" _
                & " FROM cabecera_abono INNER JOIN detalle_abono ON cabecera_abono.Numero = detalle_abono.Num_abono " _
                & " WHERE (((cabecera_abono.FechaVenta) Between #" & Format(desde, formatoFecha) & "# " _
                & "And #" & Format(hasta, formatoFecha) & "#) " _
                & " And ((detalle_abono.ProductoDeMenu)=False) And ((detalle_abono.Menu)=True)) " _
                & " group by detalle_abono.codigo, detalle_abono.Producto, detalle_abono.precio_unit, impuestoincluido " _
                & " order by detalle_abono.codigo"

        dr = bd.ConsultaBD_DataTableReader(where)

        While dr.Read
            Dim Fila As DataRow = DtInfDW.NewRow

            Fila.Item("texto21") = "Productos"
            Fila.Item("Texto5") = dr.Item("producto")
            Principal.dObtenercoste(bd, dr.Item("codigo"), coste, costesinimp)
            Fila.Item("numerico20") = costesinimp
            Fila.Item("Numerico1") = coste
            Fila.Item("Numerico2") = costesinimp
            Fila.Item("Numerico3") = dr.Item("unidades")

            If dr.Item("precio") >= 0 Then
                If dr.Item("impuestoIncluido") = False Then
                    Fila.Item("numerico10") = dr.Item("precio") + dr.Item("impuesto")
                Else
                    Fila.Item("numerico10") = dr.Item("precio")
                End If
            Else
                If dr.Item("impuestoIncluido") = False Then
                    Fila.Item("numerico10") = dr.Item("precio") - dr.Item("impuesto")
                Else
                    Fila.Item("numerico10") = dr.Item("precio")
                End If

            End If

            If dr.Item("descuento") = 0 Then
            Else
                Fila.Item("numerico5") = dr.Item("descuento")
            End If

            Fila.Item("numerico6") = dr.Item("recargo")
            DtInfDW.Rows.Add(Fila)

        End While
        dr.Close()

        ' Sends every Added row to informes through Principal.conexionInformes in one call. Rows
        ' loaded by Fill stay Unchanged and are skipped, so migrated rows are not duplicated.
        dA_DW.Update(DtInfDW)

        ' Runs after Update and has no WHERE clause, so company name and address are written on
        ' every row in informes, migrated ones included. Single quotes are doubled to keep the
        ' values inside the SQL string literal.
        bdInformes.GrabacionBD("update informes set texto35= '" & Replace(Principal.Emp_Nombre, "'", "''") & "'," _
                            & "                     TEXTO34= '" & Replace(Principal.Emp_Dir, "'", "''") & "'")
        ' ToUpper makes the comparison ignore case. Any language other than Castellano gets the
        ' Desde, Hasta and Productos Vendidos captions from traducirTexto, each quote-escaped like
        ' the company fields.
        If idiomaTrad.ToUpper() <> "CASTELLANO" Then
            ' The date uses ToShortDateString, so its format follows the current culture rather
            ' than formatoFecha used in the queries.
            bdInformes.GrabacionBD("update informes set texto14='" & Replace(Principal.traducirTexto(bd, "Desde"), "'", "''") & " " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & Replace(Principal.traducirTexto(bd, "Hasta"), "'", "''") & " " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & Replace(Principal.traducirTexto(bd,
                                                                          "Productos Vendidos"), "'", "''") & "'")
        Else
            ' Castellano captions are fixed literals with no quotes, so they are concatenated
            ' without escaping.
            bdInformes.GrabacionBD("update informes set texto14='" & "Desde " & desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto15='" & "Hasta " & hasta.ToShortDateString & "'")
            bdInformes.GrabacionBD("update informes set texto17='" & "Productos Vendidos" & "'")
        End If

    End Sub



End Class
