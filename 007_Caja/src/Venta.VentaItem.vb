' Adds one sold item to the open ticket. It first checks the item's tax against the active
' electronic-invoicing mode, then works out the unit price from the sale's price rules, and then
' writes or merges a line in the detail grid. After that it saves the row with SaveSaleRow, splits
' shared sales among the employees, and marks pack rows as lent. The running totals in the
' database and in the total text box grow by the new units only. The grid row, the total box's Tag
' and AppGlobals.CurrentSaleNumber are the state it shares with the rest of the sale. When the
' price rule points to a superfamily, the method calls itself to add that superfamily item as a
' gift line.
Imports App

Partial Public Class Venta

    Sub VentaItem(bd As Utilidades.ConexionBD, item As Object, ListaEmpleadosVenta As List(Of Object), unidades As Double, grid_detalles As DataGridView, cajaTotal As TextBox, tipo_itemVenta As String, Optional codPack As Long = 0, Optional numFacturaConsumoPack As Long = 0, Optional dia As Integer = 0, Optional EsRegalo As Boolean = False)
        Dim ErrorDetectado As Boolean = False
        Dim itemVenta As AppGlobals.ItemRecord = item

        ' Tax validation is skipped for items whose Code equals either of these two constants. Any
        ' failed check shows a message and leaves before the grid or database is touched.
        If itemVenta.Code <> ID_Maquina_Producto_Hosteleria And itemVenta.Code <> TIPO_ITEM_ELEMENTO_TPV_NORMAL Then
            Dim conexionB As FacturacionElectronicaPV.ConexionNet
            Dim conexionV As FacturacionElectronicaPV.ConexionNet

            If AppGlobals.TicketBaiActive Then
                conexionB = New FacturacionElectronicaPV.ConexionNet(bd._conexion)

                ' Under TicketBai, a tax of Impuesto.NONE is only accepted when the stored NIF
                ' letter check passes for the current sale. Any other tax must pass
                ' ComprobarImpuestoTB.
                If itemVenta.Mean = Impuesto.NONE AndAlso Not FacturacionElectronicaPV.FuncionesComunes.ComprobarLetraNifTicketBaiTPV(conexionB, AppGlobals.CurrentSaleNumber) Then
                    MsgBox("Se ha seleccionado un impuesto de tipo base imponible y el NIF no coincide con uno guardado: Añada la letra del NIF del TPV en los parámetros de la empresa.", MsgBoxStyle.Critical, "Error")
                    Return
                ElseIf (Not FacturacionElectronicaPV.FuncionesComunes.ComprobarImpuestoTB(itemVenta.Mean)) Then
                    MsgBox("El impuesto " & itemVenta.Mean & " no es base imponible. Debe configurar el art. y seleccionar el impuesto que se le desee asignar.", MsgBoxStyle.Critical, "Error")
                    ErrorDetectado = True
                    Return
                End If
            End If

            If AppGlobals.VeriFactuActive Then
                conexionV = New FacturacionElectronicaPV.ConexionNet(bd._conexion)

                ' Under VeriFactu, both the consent flag and the tax check against imp_IGIC must
                ' pass. Failing either one stops the sale.
                If (Not FacturacionElectronicaPV.FuncionesComunes.TieneActivadoConsentimientoVeriFactu(conexionV)) OrElse (Not FacturacionElectronicaPV.FuncionesComunes.ComprobarImpuesto(conexionV, itemVenta.Mean, imp_IGIC)) Then
                    MsgBox("El impuesto " & itemVenta.Mean & " no es el que le corresponde y/o es necesario que acepte el Consentimiento Verifactu. Debe configurar el art. y seleccionar el impuesto que se le desee asignar.", vbCritical, "Error")
                    ErrorDetectado = True
                    Return
                End If
            End If
        End If

        If Not ErrorDetectado Then
            Dim unidades_item As Double = unidades
            Dim esReferenciaFormato As Boolean = False
            Dim nombre_item As String = ""
            Dim codEmpleado As Long = 0
            Dim ValorDescuentoEstadoMarcador As Double = 0

            Dim dato As AppGlobals.ItemRecord = item

            ' The item's Price seeds both dato_codigoItem and dato_idImpuesto. Only dato_codigoItem
            ' is changed by the price rules below.
            Dim dato_codigoItem As Double = dato.Price
            Dim precio_item As Double = dato_codigoItem

            Dim dato_idImpuesto As Double = dato.Price

            'Recorremos todos los empleados de la venta
            For Each empleado_venta As AppGlobals.PersonRecord In ListaEmpleadosVenta
                nombre_item &= empleado_venta.Name & ": " & Mid(empleado_venta.Unit, 4, 1) & ") - "
            Next

            ' Removes the trailing " - " left by the loop. For example, "Ana: 1) - " becomes "Ana:
            ' 1)".
            nombre_item = Mid(nombre_item, 1, nombre_item.Length - 3)
            ' A single employee is stored as the line's employee code. With several employees,
            ' codEmpleado stays 0, and the sale is split further down.
            If ListaEmpleadosVenta.Count = 1 Then
                codEmpleado = CType(ListaEmpleadosVenta.Item(0), AppGlobals.PersonRecord).Code
            End If

            Dim porcentajeCalcularPVP As Double = 0
            Dim codigoSupFam As Long = 0
            Dim codPVPCalcularPVP As Integer = 0
            Dim PVPCalculado As Double

            ' The sale mode picks the lookup. Its result is the price type code, and the steps
            ' below read porcentajeCalcularPVP, codigoSupFam and PVPCalculado after this call.
            If AppGlobals.SaleMode = ID_Precio_FamiliasCliente Then
                codPVPCalcularPVP = LookupSaleRecord(dato.Code, porcentajeCalcularPVP, codigoSupFam, PVPCalculado)
            ElseIf AppGlobals.SaleMode = ID_Precio_SuperFamilia Then
                codPVPCalcularPVP = LookupSaleRecordBackup(dato.Code, porcentajeCalcularPVP, codigoSupFam, PVPCalculado)
            End If

            ' A gift forces the gift price type and the fixed gift price, whatever the lookup
            ' returned.
            If EsRegalo Then
                codPVPCalcularPVP = ID_TipoPrecio_Fijo_Regalo
                dato_codigoItem = PRECIO_FIJO_REGALO_CERO
                precio_item = PRECIO_FIJO_REGALO_CERO
            End If

            ' Only price types above ID_TipoPrecio_Fijo adjust the price here. For the surcharge
            ' type, a price of 20 with 10 percent gives 2, so the price becomes 18.
            If codPVPCalcularPVP > ID_TipoPrecio_Fijo Then
                If codPVPCalcularPVP = ID_TipoPrecio_Sobrecargo Then
                    ValorDescuentoEstadoMarcador = dato_codigoItem * (porcentajeCalcularPVP / 100)
                    dato_codigoItem = dato_codigoItem - ValorDescuentoEstadoMarcador
                ElseIf codPVPCalcularPVP = ID_TipoPrecio_Fijo_Regalo Then
                    ' In the gift branch, the price is replaced with PVPCalculado from the lookup.
                    dato_codigoItem = PVPCalculado
                    precio_item = dato_codigoItem
                End If
            End If

            Dim fila_numGrid As Integer = ID_SinDescuento2

            ' An existing row is only searched for when discounts or one line per product are
            ' enabled. Otherwise the index stays at ID_SinDescuento2.
            If AppGlobals.AllowDiscount OrElse AppGlobals.LinePerProduct Then
                fila_numGrid = FindGridRowIndex(CType(item, AppGlobals.ItemRecord), codEmpleado, grid_detalles, tipo_itemVenta)
            End If

            ' Gift lines always use ID_DescuentoEstadoMarcador as their row index, overriding any
            ' row found above.
            If EsRegalo Then fila_numGrid = ID_DescuentoEstadoMarcador

            ' ID_FilaVacia means no row matched, so a new row is appended and the last index is
            ' used.
            If fila_numGrid = ID_FilaVacia Then
                esReferenciaFormato = False
                fila_numGrid = grid_detalles.Rows.Add
                fila_numGrid = grid_detalles.Rows.Count - 1
            Else
                ' On a reused row, unidades becomes the row's total quantity, while unidades_item
                ' keeps only the units added now. For example, 2 units on the row plus 1 new unit
                ' gives unidades = 3 and unidades_item = 1.
                unidades += grid_detalles.Rows(fila_numGrid).Cells(Columna_Cantidad_Grid_Detalle_Ticket).Value
            End If

            ' Per-unit tax amounts are computed for the main tax (Mean) and the second tax
            ' (Minimum), using the price after the price rules.
            Dim dato_preciodeltipo As Double = ObtenerValorImpuesto(AppGlobals.PricesIncludeTax, dato_codigoItem, dato.Mean)
            Dim valorImpuesto_Otro = ObtenerValorImpuesto(AppGlobals.PricesIncludeTax, dato_codigoItem,
                                                          dato.Minimum)

            Dim dato_PreciosArticulos As Double = dato_preciodeltipo * unidades
            Dim dato_PreciosArticulos_OtroImp As Double = valorImpuesto_Otro * unidades

            ' For these pack and other-product types, the price and both tax amounts are replaced
            ' with ID_SinDescuento before they are written to the row.
            If tipo_itemVenta = TIPO_ITEM_OTROS_PRODUCTOS_PACK Or tipo_itemVenta = TIPO_ITEM_CITA_PEQ_PACK Or
               tipo_itemVenta = TIPO_ITEM_OTROS_PRODUCTOS_NORMAL Or
               tipo_itemVenta = TIPO_ITEM_ELEMENTO_TPV_PACK Or tipo_itemVenta = TIPO_ITEM_ELEMENTO_TPV_CONSUMO_PACK Then
                dato_codigoItem = ID_SinDescuento
                dato_PreciosArticulos = ID_SinDescuento
                dato_PreciosArticulos_OtroImp = ID_SinDescuento
                dato_preciodeltipo = ID_SinDescuento
                valorImpuesto_Otro = ID_SinDescuento
            End If

            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.Codigo).Value = dato.Code
            ' Lines of TIPO_ITEM_OTROS_PRODUCTOS_NORMAL show that value as a prefix on the item
            ' name.
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.Item).Value =
                        IIf(tipo_itemVenta = TIPO_ITEM_OTROS_PRODUCTOS_NORMAL, TIPO_ITEM_OTROS_PRODUCTOS_NORMAL & dato.Name, dato.Name)
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.Precio).Value = dato_codigoItem
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.Empleado).Value = nombre_item
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.Cantidad).Value = unidades
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.TotalLinea).Value = dato_codigoItem * unidades
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.TipoImpuesto).Value = AppGlobals.CurrentSaleNumber
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.idIVADetalleFactura).Value = 0
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.idDetalleFactura).Value = 0
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.TextoItem).Value = False
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.TipoItem).Value = False
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.Devuelto).Value = False
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.idPromocion).Value = 0
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.TotalSinIVA).Value = dato_PreciosArticulos
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.Impreso).Value = False
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.idImpuesto).Value = dato.Mean
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.idItemVentaBD).Value = codEmpleado
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.TipoItemVenta).Value = tipo_itemVenta
            grid_detalles.Rows(fila_numGrid).Cells(Grid_Codigo_Pack).Value = codPack
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.CodigoOperador).Value = _operatorCode
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.OtroImpuestoCalculado).Value = dato_PreciosArticulos_OtroImp
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.TipoOtroImpuesto).Value = dato.Minimum
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.ImpuestoIncluido).Value = False

            ' The temporary detail index is only assigned when the cell is empty, so a reused row
            ' keeps the index it already has.
            If IsNothing(grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.indice_Factura_Temp).Value) Then
                grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.indice_Factura_Temp).Value = ObtenerIndiceDetalleFacturaTemp(bd,
                            AppGlobals.CurrentSaleNumber)
            End If

            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.idFacturaConsumoPack).Value = numFacturaConsumoPack
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.indice_Detalle_Pack).Value = dato.Maximum
            grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.fila_vigente_dentro_pack_multiservicio).Value = dato.Spread
            grid_detalles.Rows(fila_numGrid).Selected = False
            grid_detalles.CurrentCell = grid_detalles.Rows(fila_numGrid).Cells(Enums_Grid_Tickets.Item)

            ' esReferenciaFormato is False on every path that reaches this call.
            SaveSaleRow(bd, grid_detalles.Rows(fila_numGrid), esReferenciaFormato)

            ' A shared sale is split evenly, for example 30 × 1 among three employees gives 10
            ' each. Pack TPV types split dato_idImpuesto, the item's Price before any price
            ' rule, because their price was replaced above.
            If codEmpleado = 0 Then
                ' unidades here already includes any units that were on a reused row.
                Dim cantidad_repartir As Double = ((dato_codigoItem * unidades) / ListaEmpleadosVenta.Count)
                If tipo_itemVenta = TIPO_ITEM_ELEMENTO_TPV_PACK Or tipo_itemVenta = TIPO_ITEM_ELEMENTO_TPV_CONSUMO_PACK Then cantidad_repartir = (dato_idImpuesto * unidades) / ListaEmpleadosVenta.Count

                For Each empleado_venta As AppGlobals.PersonRecord In ListaEmpleadosVenta
                    AñadirEmpleadoVentaCompartidaTemp(bd,
                            AppGlobals.CurrentSaleNumber,
                            empleado_venta.Code,
                            dato.Code,
                            tipo_itemVenta,
                            cantidad_repartir, empleado_venta.Value)
                Next

            End If

            If tipo_itemVenta = TIPO_ITEM_CITA_PEQ_NORMAL Or tipo_itemVenta = TIPO_ITEM_OTROS_PRODUCTOS_PACK Then
                ' Appointment and other-product pack types also load their sale lines, using the
                ' cumulative unit count.
                LoadSaleLines(bd, item, ListaEmpleadosVenta, unidades, grid_detalles, cajaTotal)
            End If

            If tipo_itemVenta = TIPO_ITEM_ELEMENTO_TPV_PACK Then
                Dim sqlStr As String = "UPDATE " & Tabla_Ticket_Actual_Detalles & " set En_Prestamo = 1"
                Dim sqlStrW As String

                ' The row is matched by the consumption invoice number, the numeric item code and
                ' the pack code.
                sqlStrW = "WHERE Id = " & numFacturaConsumoPack & " AND idItemVenta = " & CLng(Val(dato.Code)) & " AND codPack = " & codPack

                bd.Update_BD_Local(Tabla_Ticket_Actual_Detalles, sqlStr, "", True, sqlStrW, False, "", "", "", codProcLocal)
            End If

            If tipo_itemVenta = TIPO_ITEM_ELEMENTO_TPV_CONSUMO_PACK Then
                ' Consumption packs mark the header table instead, and their filter also matches
                ' the pack day.
                Dim sqlStr As String = "UPDATE " & Tabla_Ticket_Actual_Cabecera & " set En_Prestamo = 1"
                Dim sqlStrW As String

                sqlStrW = "WHERE Id = " & numFacturaConsumoPack & " AND idItemVenta = " & CLng(Val(dato.Code)) & " AND diaConsumoPack = " & dia & " AND codPack = " & codPack

                bd.Update_BD_Local(Tabla_Ticket_Actual_Cabecera, sqlStr, "", True, sqlStrW, False, "", "", "", codProcLocal)
            End If

            ' The amount is rounded to AppGlobals.DecimalPlaces decimals. When PricesIncludeTax is
            ' False, the tax for the new units is added on top without rounding.
            Dim importeTotalItem As Double = Math.Round((dato_codigoItem * unidades_item), AppGlobals.DecimalPlaces)
            If AppGlobals.PricesIncludeTax = False Then
                ' importeTotalItem uses unidades_item, so the totals grow only by the units added
                ' in this call and not by the whole merged row.
                importeTotalItem += (dato_preciodeltipo * unidades_item)
            End If

            ' Receives the increment together with the per-unit main and second tax amounts.
            UpdateLocalTotals(bd, importeTotalItem, dato_preciodeltipo, valorImpuesto_Otro)

            Dim total As Double = 0D

            ' The running total is kept as a number in Tag, and Text only shows it formatted. For
            ' example, a Tag of 12.5 plus 3 gives 15.5, displayed as 15.50 with two decimals.
            If IsNothing(cajaTotal.Tag) = False Then
                total = cajaTotal.Tag
            End If
            total += importeTotalItem
            cajaTotal.Tag = total
            cajaTotal.Text = FormatNumber(total, AppGlobals.DecimalPlaces, TriState.True, TriState.UseDefault, TriState.UseDefault)

            If codPVPCalcularPVP = ID_TipoPrecio_Superfamilia Then
                ' Loads the superfamily item by codigoSupFam in the current sale mode and prefixes
                ' its name with TIPO_ITEM_OTROS_PRODUCTOS_PACK.
                Dim itemSuperFamilia As AppGlobals.ItemRecord = ObtenerItemXCodigo(bd, CStr(codigoSupFam), AppGlobals.SaleMode)
                itemSuperFamilia.Name = TIPO_ITEM_OTROS_PRODUCTOS_PACK & itemSuperFamilia.Name

                ' The nested call passes EsRegalo True, with no pack, consumption invoice or day.
                ' This means its price type is replaced with ID_TipoPrecio_Fijo_Regalo.
                VentaItem(bd, itemSuperFamilia, ListaEmpleadosVenta, ID_Venta_Principal, grid_detalles, cajaTotal, tipo_itemVenta, ID_SinPack, ID_SinFacturaConsumo, ID_Sin_Dia_Pack, True)
            End If
        End If
    End Sub

End Class
