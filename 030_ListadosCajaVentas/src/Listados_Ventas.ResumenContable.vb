' Builds the accounting summary of sales in the report table EncabFacSinListar, grouping invoices
' as without equivalence surcharge, with surcharge, and corrective invoices with VAT. It first
' clears earlier grouped rows, optionally runs the Listados_Ventas class of
' Listados_Caja_Ventas_Tpv with the same filters when the range starts on or before the migration
' date, then totals ticket sales into TipoVentasMINI. Invoice rows are read through bd, turned
' into DataRows on a table bound to conexionInformes, and inserted through the adapter. A closing
' UPDATE stamps company, space, ticket total and date range on every grouped row.
Imports Utilidades
Imports System.Data.OleDb

Partial Public Class Listados_Ventas

    'Pais Variable
    'Incluimos el IVA 

    Public Sub CrearInformeResumenContable()
        ' Running total of Efec_Devuelto over 'Tique' sales from the temporary, current and
        ' (optionally) cancelled invoice tables; written as Ventas_Mini at the end.
        Dim TipoVentasMINI As Decimal = 0

        ' Removes only rows tagged 'Agrupados para contabilidad', so a rerun does not pile up
        ' duplicates and rows of other reports stay in place.
        bdInformes.GrabacionBD("DELETE * FROM EncabFacSinListar WHERE tipoventa='Agrupados para contabilidad'")

        If HaMigrado Then
            ' Only a range starting on or before fechaMigracion reaches into the older data, so
            ' only then is the other Listados_Ventas class asked to build its part, with identical
            ' filters.
            If Desde <= fechaMigracion Then
                Dim cc As New Listados_Caja_Ventas_Tpv.Listados_Ventas(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, Desde, Hasta, List_Completo, tiendaSel, tipoventa, codCliente, codEmpleado, nombreEmpleado, totalizado, codProveedor)
                If cc.continuar Then cc.CrearInformeResumenContable()
            End If
        End If

        'Creamos una tabla vacia
        Dim dt = New DataTable
        ' Fill loads the rows left in EncabFacSinListar after the delete; they come back
        ' Unchanged, so Update later inserts only the rows added here, and the table also gets the
        ' schema NewRow needs.
        Dim myAccessAdapter = New OleDbDataAdapter("select * from EncabFacSinListar", conexionInformes)
        Dim myAccessBuilder = New OleDbCommandBuilder(myAccessAdapter)
        ' The builder derives the INSERT from the SELECT; True makes its parameters use the column
        ' names.
        myAccessAdapter.InsertCommand = myAccessBuilder.GetInsertCommand(True)
        Dim filas_afectadas As Integer = myAccessAdapter.Fill(dt)

        'Calculamos las Bases Imponibles por Tipo de Factura
        '***************************************************
        Dim cadenaSQL As String

        ' Dates are written as Access #...# literals in formatoFecha; BETWEEN includes both ends
        ' of the range.
        cadenaSQL = $"SELECT sum(Efec_Devuelto) as base_reducido FROM T_Tmp_FacturasVta as Facturas" + _
                                        $" WHERE Tipo_Venta = 'Tique' AND Facturas.Fecha_Venta BETWEEN #{Format(Desde, formatoFecha)}# AND #{Format(Hasta, formatoFecha)}#"

        ' Single quotes in the store code are doubled so the literal stays closed; an empty
        ' tiendaSel means all stores.
        If tiendaSel <> "" Then
            cadenaSQL += $" AND Facturas.cod_tienda = '{tiendaSel.Replace("'", "''")}'"
        End If
        Dim lector As DataTableReader
        lector = bd.ConsultaBD_DataTableReader(cadenaSQL)
        If lector.Read Then
            ' SUM over no matching rows returns Null, which is counted as 0 so the total stays
            ' numeric.
            TipoVentasMINI += IIf(IsDBNull(lector.Item("base_reducido")), 0, lector.Item("base_reducido"))
        End If
        lector.Close()

        cadenaSQL = $"SELECT sum(Efec_Devuelto) as base_reducido FROM F_Facturas as Facturas" + _
                                        $" WHERE Tipo_Venta = 'Tique' AND Facturas.Fecha_Venta BETWEEN #{Format(Desde, formatoFecha)}# AND #{Format(Hasta, formatoFecha)}#"

        If tiendaSel <> "" Then
            cadenaSQL += $" AND Facturas.cod_tienda = '{tiendaSel.Replace("'", "''")}'"
        End If

        lector = bd.ConsultaBD_DataTableReader(cadenaSQL)
        If lector.Read Then
            TipoVentasMINI += IIf(IsDBNull(lector.Item("base_reducido")), 0, lector.Item("base_reducido"))
        End If
        lector.Close()

        ' Cancelled invoices count towards the ticket total only in the complete listing.
        If List_Completo Then
            cadenaSQL = $"SELECT sum(Efec_Devuelto) as base_reducido FROM F_FacturasAnuladas as Facturas" + _
                    $" WHERE Tipo_Venta = 'Tique' AND Facturas.Fecha_Venta BETWEEN #{Format(Desde, formatoFecha)}# AND #{Format(Hasta, formatoFecha)}#"

            If tiendaSel <> "" Then
                cadenaSQL += $" AND Facturas.cod_tienda = '{tiendaSel.Replace("'", "''")}'"
            End If
            lector = bd.ConsultaBD_DataTableReader(cadenaSQL)
            If lector.Read Then
                TipoVentasMINI += IIf(IsDBNull(lector.Item("base_reducido")), 0, lector.Item("base_reducido"))
            End If
            lector.Close()

        End If

        'Ventas de Facturas sin Recargo.
        cadenaSQL = $"SELECT Cod_Clientes, Cod_Empresa, N_Factura, Tipo_Venta, Fecha_Venta, cod_forma_pago, Subtotal_Siva, Cantidad_Iva, Efec_Devuelto, Subtotal_Civa FROM F_Facturas" + _
                                    $" WHERE Tipo_Venta <> 'RE' AND Tipo_Venta <> 'VE' AND Tipo_Venta <> 'P' AND Tipo_Venta <> 'A' AND Fecha_Venta BETWEEN #{Format(Desde, formatoFecha)}# AND #{Format(Hasta, formatoFecha)}#"
        ' Unlike the ticket totals, the invoice queries here and below filter only on dates, not
        ' on tiendaSel.
        cadenaSQL += " ORDER BY Tipo_Venta Desc, Cod_Clientes"
        lector = bd.ConsultaBD_DataTableReader(cadenaSQL)
        Dim forma_pago As String
        Dim nom As String
        Dim cliant As String
        Dim cp As String
        Dim tlf As String
        Dim pob As String
        Dim nif As String
        While lector.Read()
            ' Three lookups run for every invoice read, resolving client and payment-method codes
            ' into the texts written to the row.
            cliant = Principal.ObtenerNomTlfYPobxCodigo(bd, lector.Item("Cod_Clientes"), tlf, cp, pob)
            forma_pago = Principal.obtenerNomFormaPagoXCodigo(bd, lector.Item("cod_forma_pago"))
            nom = Principal.ObtenerNomClienteYNIFxCodigo(bd, lector.Item("Cod_Clientes"), nif)
            Dim row As DataRow = dt.NewRow()
            row.Item("DescripAgrupaciones") = "Sin Recargo de Equivalencia"
            row.Item("tipoventa") = "Agrupados para contabilidad"
            row.Item("Proveedor") = cliant
            row.Item("Telefono") = tlf
            row.Item("Poblacion") = pob
            ' The format pads the number to at least three digits and keeps the trailing spaces,
            ' e.g. 7 becomes "007" followed by spaces.
            row.Item("N_Documento") = Format(lector.Item("N_factura"), "000                    ")
            row.Item("Cod_Tienda") = lector.Item("Cod_empresa")
            ' In this group and the next, Tipo_Vta holds the company code, the same as Cod_Tienda;
            ' only corrective invoices add the sale type.
            row.Item("Tipo_Vta") = lector.Item("Cod_empresa")
            row.Item("Nom_Prv") = nom
            row.Item("NIF_Prv") = nif
            row.Item("cod_Forma_Pago") = forma_pago
            row.Item("Subtotal") = lector.Item("Efec_Devuelto")
            ' With tax included, Subtotal_Civa 100 and Efec_Devuelto 121 give Base 100, Cuota_Iva
            ' 121, Descuento 21.
            If impuestoincluido Then
                row.Item("Base_Imponible") = lector.Item("Subtotal_Civa")
                row.Item("Cuota_Iva") = lector.Item("Efec_Devuelto")
                row.Item("Descuento") = row.Item("Cuota_Iva") - row.Item("Base_Imponible")
            Else
                row.Item("Base_Imponible") = lector.Item("Subtotal_Civa")
                row.Item("Descuento") = lector.Item("Efec_Devuelto")
                row.Item("Cuota_Iva") = row.Item("Descuento") + row.Item("Base_Imponible")
            End If
            dt.Rows.Add(row)
        End While
        lector.Close()


        ' Inserts the first group now; after the update the rows are accepted as Unchanged, so the
        ' later Update does not insert them again.
        myAccessAdapter.Update(dt)


        'Ahora Facturas con Recargo de Equivalencia.
        cadenaSQL = $"SELECT Cod_Clientes, Cod_Empresa, N_Factura, Tipo_Venta, Fecha_Venta, cod_forma_pago, Subtotal_Siva, Cantidad_Iva, Efec_Devuelto, Subtotal_Civa FROM F_Facturas" + _
                                    $" WHERE (Tipo_Venta = 'RE' or Tipo_Venta = 'VE') AND Fecha_Venta BETWEEN #{Format(Desde, formatoFecha)}# AND #{Format(Hasta, formatoFecha)}#"
        cadenaSQL += " ORDER BY Tipo_Venta Desc, Cod_Clientes"

        lector = bd.ConsultaBD_DataTableReader(cadenaSQL)
        Dim forma_pago1 As String
        Dim nom1 As String
        Dim cliant1 As String
        Dim cp1 As String
        Dim tlf1 As String
        Dim pob1 As String
        While lector.Read()
            cliant1 = Principal.ObtenerNomTlfYPobxCodigo(bd, lector.Item("Cod_Clientes"), tlf1, cp1, pob1)
            forma_pago1 = Principal.obtenerNomFormaPagoXCodigo(bd, lector.Item("cod_forma_pago"))
            ' nif is the variable declared for the first group, reused here and below.
            nom1 = Principal.ObtenerNomClienteYNIFxCodigo(bd, lector.Item("Cod_Clientes"), nif)
            Dim row1 As DataRow = dt.NewRow()
            ' FacturasPeruChile only changes the group label; amounts are computed as in the first
            ' group.
            row1.Item("DescripAgrupaciones") = IIf(FacturasPeruChile, "Con Recargo Equivalencia Peru", "Con Recargo de Equivalencia")
            row1.Item("tipoventa") = "Agrupados para contabilidad"
            row1.Item("Proveedor") = cliant1
            row1.Item("Telefono") = tlf1
            row1.Item("Poblacion") = pob1
            row1.Item("N_Documento") = Format(lector.Item("N_factura"), "000                    ")
            row1.Item("Cod_Tienda") = lector.Item("Cod_empresa")
            row1.Item("Tipo_Vta") = lector.Item("Cod_empresa")
            row1.Item("Nom_Prv") = nom1
            row1.Item("NIF_Prv") = nif
            row1.Item("cod_Forma_Pago") = forma_pago1
            row1.Item("Subtotal") = lector.Item("Efec_Devuelto")
            If impuestoincluido Then
                row1.Item("Base_Imponible") = lector.Item("Subtotal_Civa")
                row1.Item("Cuota_Iva") = lector.Item("Efec_Devuelto")
                row1.Item("Descuento") = row1.Item("Cuota_Iva") - row1.Item("Base_Imponible")
            Else
                row1.Item("Base_Imponible") = lector.Item("Subtotal_Civa")
                row1.Item("Descuento") = lector.Item("Efec_Devuelto")
                row1.Item("Cuota_Iva") = row1.Item("Descuento") + row1.Item("Base_Imponible")
            End If
            dt.Rows.Add(row1)
        End While
        lector.Close()

        'Ahora Facturas con Iva Rectificativas 
        cadenaSQL = $"SELECT Cod_Clientes, Cod_Empresa, N_Factura, Tipo_Venta, Fecha_Venta, cod_forma_pago, Subtotal_Siva, Efec_Devuelto, Subtotal_Civa, iif(Cantidad_Iva is null,0,Cantidad_Iva) cantidad_iva, Null AS DescripAgrupaciones FROM F_Facturas" + _
                                    $" WHERE Tipo_factura='R' AND Fecha_Venta BETWEEN #{Format(Desde, formatoFecha)}# AND #{Format(Hasta, formatoFecha)}#"
        ' The query supplies DescripAgrupaciones as Null and defaults a null Cantidad_Iva to 0.
        cadenaSQL += " ORDER BY Tipo_Venta Desc, Cod_Clientes"

        lector = bd.ConsultaBD_DataTableReader(cadenaSQL)
        Dim forma_pago3 As String
        Dim nom3 As String
        Dim cliant3 As String
        Dim cp3 As String
        Dim tlf3 As String
        Dim pob3 As String
        While lector.Read()
            ' A null DescripAgrupaciones falls back to "Facturas Rectificativas con IVA", the text
            ' the branches below compare against.
            Dim strIVARect As String = IIf(IsDBNull(lector.Item("DescripAgrupaciones")), "Facturas Rectificativas con IVA", lector.Item("DescripAgrupaciones"))
            cliant3 = Principal.ObtenerNomTlfYPobxCodigo(bd, lector.Item("Cod_Clientes"), tlf3, cp3, pob3)
            forma_pago3 = Principal.obtenerNomFormaPagoXCodigo(bd, lector.Item("cod_forma_pago"))
            nom3 = Principal.ObtenerNomClienteYNIFxCodigo(bd, lector.Item("Cod_Clientes"), nif)

            Dim row3 As DataRow = dt.NewRow()
            ' The row label is fixed and does not depend on strIVARect.
            row3.Item("DescripAgrupaciones") = "Facturas Rectificativas y Abonos con IVA"
            row3.Item("tipoventa") = "Agrupados para contabilidad"
            row3.Item("Proveedor") = cliant3
            row3.Item("Telefono") = tlf3
            row3.Item("Poblacion") = pob3
            row3.Item("N_Documento") = Format(lector.Item("N_factura"), "000                    ")
            row3.Item("Cod_Tienda") = lector.Item("Cod_empresa")
            ' For corrective invoices the sale type is appended, e.g. company "01" and type "R"
            ' give "01 - R".
            row3.Item("Tipo_Vta") = lector.Item("Cod_empresa") & " - " & lector.Item("Tipo_Venta")
            row3.Item("Nom_Prv") = nom3
            row3.Item("NIF_Prv") = nif
            row3.Item("cod_Forma_Pago") = forma_pago3
            row3.Item("Subtotal") = lector.Item("Efec_Devuelto")

            ' Magnitudes are taken first and the sign is reapplied from Efec_Devuelto, so the
            ' stored sign follows Efec_Devuelto rather than Subtotal_Civa.
            Dim base_imp As Double = Math.Abs(lector.Item("Subtotal_Civa"))
            Dim cuota_iva As Double = Math.Abs(lector.Item("Efec_Devuelto"))

            If impuestoincluido Then
                If strIVARect = "Facturas Rectificativas con IVA" Then
                    ' Zero is not greater than 0, so an Efec_Devuelto of 0 takes the negative
                    ' branch.
                    If lector.Item("Efec_Devuelto") > 0 Then
                        row3.Item("Base_Imponible") = base_imp
                        row3.Item("Cuota_Iva") = cuota_iva
                        row3.Item("Descuento") = -base_imp + cuota_iva
                    Else
                        ' With Subtotal_Civa -100 and Efec_Devuelto -121: Base -100, Cuota_Iva
                        ' -121, Descuento 100 - 121 = -21.
                        row3.Item("Base_Imponible") = -base_imp
                        row3.Item("Cuota_Iva") = -cuota_iva
                        row3.Item("Descuento") = base_imp - cuota_iva
                    End If
                Else
                    row3.Item("Base_Imponible") = -base_imp
                    row3.Item("Cuota_Iva") = -cuota_iva
                    row3.Item("Descuento") = base_imp - cuota_iva
                End If
            Else
                If strIVARect = "Facturas Rectificativas con IVA" Then
                    If lector.Item("Efec_Devuelto") > 0 Then
                        row3.Item("Base_Imponible") = base_imp
                        row3.Item("Cuota_Iva") = cuota_iva + base_imp
                        row3.Item("Descuento") = cuota_iva
                    Else
                        ' Same invoice without tax included: Base -100, Cuota_Iva -121 - 100 =
                        ' -221, Descuento -121.
                        row3.Item("Base_Imponible") = -base_imp
                        row3.Item("Cuota_Iva") = -cuota_iva - base_imp
                        row3.Item("Descuento") = -cuota_iva
                    End If
                Else
                    row3.Item("Base_Imponible") = -base_imp
                    row3.Item("Cuota_Iva") = -cuota_iva
                    row3.Item("Descuento") = base_imp - cuota_iva
                End If
            End If
            dt.Rows.Add(row3)
        End While
        lector.Close()

        ' Inserts the surcharge and corrective rows added since the previous Update; the return
        ' value is the number of rows written.
        Dim facturas_nocopiadas As Integer = myAccessAdapter.Update(dt)
        ' Str writes the decimal with a period separator, which the SQL literal needs; the update
        ' covers every grouped row.
        Dim filas_grabadas As Integer = bdInformes.GrabacionBD("UPDATE EncabFacSinListar SET Nom_Empresa = '" & TextoSql(Emp_Nombre) & "', Espacio = '" & espacio & "', Ventas_Mini = " & Str(TipoVentasMINI) & ", Desde = '" & Desde.ToShortDateString() & "', Hasta = '" & Hasta.ToShortDateString() & "' WHERE tipoventa='Agrupados para contabilidad'")

    End Sub

End Class
