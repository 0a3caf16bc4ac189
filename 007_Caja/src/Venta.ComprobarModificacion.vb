' Records how an invoice's lines changed by comparing each line of a source set with the current
' detail lines of NumFactura. The source is the Facturas rows for facturaReal, or the rows of its
' latest modification when one exists. Each source row is matched in Facturas_Detalle by code,
' unit and detraction percentage. A matched pair produces a difference row, and a source row with
' no match is copied whole. Both go into FacturasModificaciones_Detalle under facturaReal, with
' their amounts scaled by a multiplier that depends on the case.
Partial Public Class Venta

#Region "Variables"
    ''' <summary>
    ''' NumFactura selects the current detail lines, and facturaReal selects the source and is the
    ''' invoice number written to every inserted row. numabono is written as Abono, and is -1 when
    ''' it is not passed.
    ''' </summary>
    Public Sub Comprobacion_Guardar_Detalle_Modificacion(ByVal bd As Utilidades.ConexionBD, _
                                                         ByVal NumFactura As Long, _
                                                         Optional ByVal numabono As Long = -1, _
                                                         Optional ByVal facturaReal As Long = 0, _
                                                         Optional ByVal borrando As Boolean = False)
        Dim sql As String = "SELECT * " &
                            "FROM Facturas " &
                            "WHERE Numero = " & facturaReal

        Dim NumeroModificacion As Double = 2
        ' A result above zero switches the source to that modification's rows. Zero or less keeps
        ' the Facturas query.
        Dim ultima As Long = App.AppGlobals.CurrentSale.ObtenerNumUltimaModificacion(bd, facturaReal, NumeroModificacion)

        If ultima > 0 Then sql = "SELECT * " &
                                  "FROM FacturasModificaciones " &
                                  "WHERE Factura =" & facturaReal & " AND Modificacion =" & ultima

        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        Do While dtr.Read()
            Dim sqlDetalleMod As String
            Dim sqlDetalle As String = "SELECT * " &
                                       "FROM Facturas_Detalle " &
                                       "WHERE NumeroFactura = " & NumFactura
            ' The three source values are appended without quotes, so they are matched as plain
            ' literals.
            sqlDetalle = sqlDetalle & " And Codigo = " & dtr.Item("Codigo") & " And UnidadMedida = " & dtr.Item("UnidadMedida") & " And PorcDetraccion = " & dtr.Item("PorcDetraccion")
            Dim dtr2 As DataTableReader = bd.ConsultaBD_DataTableReader(sqlDetalle)

            ' A matching current line takes the difference path. With no match, the source line is
            ' copied whole in the Else branch.
            If dtr2.Read Then
                ' The multiplier is 2, or 4 when deleting. It becomes 5 below when the source
                ' total or IVA price is higher than the current one.
                Dim DatoUltimaMod As Integer = 2
                If borrando Then DatoUltimaMod = 4
                Dim uni As Double = 0, ivaUni As Double = 0, unitotal As Double = 0
                Dim uni1 As Double = 0, ivaUni1 As Double = 0, unitotal1 As Double = 0
                Dim uni2 As Double = 0, ivaUni2 As Double = 0, unitotal2 As Double = 0

                uni1 = dtr2.Item("Precio")
                ivaUni1 = dtr2.Item("PrecioIVA")
                unitotal1 = dtr2.Item("PrecioTotal")
                uni2 = dtr.Item("Precio")
                ivaUni2 = dtr.Item("PrecioIVA")
                unitotal2 = dtr.Item("PrecioTotal")

                Dim cambio As Boolean = False

                ' Current values come from dtr2 and source values from dtr. For example, a current
                ' total of 10 and a source total of 7 give 3, stored as 3 × 2 = 6. A current total
                ' of 7 and a source total of 10 also give 3, but the multiplier becomes 5, so 15
                ' is stored.
                If (unitotal1 = unitotal2) = False Then
                    cambio = True
                    If (unitotal1 > unitotal2) Then
                        unitotal = (unitotal1 - unitotal2)
                    Else
                        unitotal = (unitotal2 - unitotal1)
                        DatoUltimaMod = 5
                    End If
                Else
                    ' When the two totals are equal, the full source value is kept, not zero.
                    unitotal = unitotal2
                End If

                If (ivaUni1 = ivaUni2) = False Then
                    cambio = True
                    If (ivaUni1 > ivaUni2) Then
                        ivaUni = (ivaUni1 - ivaUni2)
                    Else
                        ivaUni = (ivaUni2 - ivaUni1)
                        DatoUltimaMod = 5
                    End If
                Else
                    ivaUni = ivaUni2
                End If

                ' A unit price difference never changes the multiplier, and Precio is stored
                ' without it.
                If (uni1 = uni2) = False Then
                    cambio = True
                    If (uni1 > uni2) Then
                        uni = (uni1 - uni2)
                    Else
                        uni = (uni2 - uni1)
                    End If
                Else
                    uni = uni2
                End If
                ' Both tax values are computed from the IVA price difference before the multiplier
                ' is applied, using the current line's IVA and TipoRE rates.
                Dim valorIva As Double = App.AppGlobals.CurrentSale.ObtenerValorImpuesto(App.AppGlobals.PricesIncludeTax, ivaUni, dtr2.Item("IVA"))
                Dim valorRE As Double = App.AppGlobals.CurrentSale.ObtenerValorImpuesto(App.AppGlobals.PricesIncludeTax, ivaUni, dtr2.Item("TipoRE"))

                sqlDetalleMod = "NumeroFactura = " & facturaReal & ", "
                sqlDetalleMod = sqlDetalleMod & "Codigo = " & dtr2.Item("Codigo") & ", "
                ' Single quotes are doubled so the description cannot end the quoted value early.
                sqlDetalleMod = sqlDetalleMod & "Descripcion = '" & dtr2.Item("Descripcion").ToString().Replace("'", "''") & "', "
                sqlDetalleMod = sqlDetalleMod & "PrecioTotal = " & unitotal * DatoUltimaMod & ", "
                sqlDetalleMod = sqlDetalleMod & "PrecioIVA = " & ivaUni * DatoUltimaMod & ", "
                sqlDetalleMod = sqlDetalleMod & "Precio = " & uni & ", "
                sqlDetalleMod = sqlDetalleMod & "Lote = " & dtr2.Item("Lote") & ", "
                ' Cantidad comes from the current line and is scaled by the same multiplier as the
                ' prices.
                sqlDetalleMod = sqlDetalleMod & "Cantidad = " & dtr2.Item("Cantidad") * DatoUltimaMod & ", "
                sqlDetalleMod = sqlDetalleMod & "Exento = " & IIf(dtr2.Item("Exento") = 1, 1, 0) & ", "
                sqlDetalleMod = sqlDetalleMod & "Servicio = " & IIf(dtr2.Item("Servicio") = 1, 1, 0) & ", "
                sqlDetalleMod = sqlDetalleMod & "Compuesto = " & IIf(dtr2.Item("Compuesto") = 1, 1, 0) & ", "
                sqlDetalleMod = sqlDetalleMod & "ID_Item = " & IIf(IsDBNull(dtr2.Item("ID_Item")), "0", dtr2.Item("ID_Item")) & ", "
                sqlDetalleMod = sqlDetalleMod & "ValorIVA = " & valorIva & ", "
                sqlDetalleMod = sqlDetalleMod & "IVA = " & dtr2.Item("IVA") & ", "
                sqlDetalleMod = sqlDetalleMod & "PorcDetraccion = " & dtr2.Item("PorcDetraccion") & ", "
                sqlDetalleMod = sqlDetalleMod & "Descuento = " & dtr2.Item("Descuento") & ", "
                sqlDetalleMod = sqlDetalleMod & "UnidadMedida = " & dtr2.Item("UnidadMedida") & ", "
                sqlDetalleMod = sqlDetalleMod & "ValorTipoRE = " & valorRE & ", "
                sqlDetalleMod = sqlDetalleMod & "TipoRE = " & dtr2.Item("TipoRE") & ", "
                sqlDetalleMod = sqlDetalleMod & "ValorDescuentoVenta = " & dtr2.Item("ValorDescuentoVenta") & ", "
                ' A null NIT becomes an empty string, which is passed as the third argument to the
                ' insert.
                Dim nit As String = IIf(IsDBNull(dtr2.Item("NIT")), "", dtr2.Item("NIT"))
                sqlDetalleMod = sqlDetalleMod & "Abono = " & numabono

                ' A matched line is recorded only if at least one of the three price fields
                ' differs.
                If cambio Then bd.Insert_BD_Local("FacturasModificaciones_Detalle", sqlDetalleMod, nit)
            Else
                ' An unmatched source line is always inserted. PrecioTotal, PrecioIVA and Cantidad
                ' are multiplied by 4, and the stored tax values are copied unchanged.
                Dim DatoUltimaMod As Integer = 4
                sqlDetalleMod = "NumeroFactura = " & facturaReal & ", "
                sqlDetalleMod = sqlDetalleMod & "Codigo = " & dtr.Item("Codigo") & ", "
                sqlDetalleMod = sqlDetalleMod & "Descripcion = '" & dtr.Item("Descripcion").ToString().Replace("'", "''") & "', "
                sqlDetalleMod = sqlDetalleMod & "PrecioTotal = " & dtr.Item("PrecioTotal") * DatoUltimaMod & ", "
                sqlDetalleMod = sqlDetalleMod & "PrecioIVA = " & dtr.Item("PrecioIVA") * DatoUltimaMod & ", "
                sqlDetalleMod = sqlDetalleMod & "Precio = " & dtr.Item("Precio") & ", "
                sqlDetalleMod = sqlDetalleMod & "Lote = " & dtr.Item("Lote") & ", "
                sqlDetalleMod = sqlDetalleMod & "Cantidad = " & dtr.Item("Cantidad") * DatoUltimaMod & ", "
                sqlDetalleMod = sqlDetalleMod & "Exento = " & IIf(dtr.Item("Exento") = 1, 1, 0) & ", "
                sqlDetalleMod = sqlDetalleMod & "Servicio = " & IIf(dtr.Item("Servicio") = 1, 1, 0) & ", "
                sqlDetalleMod = sqlDetalleMod & "Compuesto = " & IIf(dtr.Item("Compuesto") = 1, 1, 0) & ", "
                sqlDetalleMod = sqlDetalleMod & "ID_Item = " & IIf(IsDBNull(dtr.Item("ID_Item")), "0", dtr.Item("ID_Item")) & ", "
                sqlDetalleMod = sqlDetalleMod & "ValorIVA = " & dtr.Item("ValorIVA") & ", "
                sqlDetalleMod = sqlDetalleMod & "IVA = " & dtr.Item("IVA") & ", "
                sqlDetalleMod = sqlDetalleMod & "PorcDetraccion = " & dtr.Item("PorcDetraccion") & ", "
                sqlDetalleMod = sqlDetalleMod & "Descuento = " & dtr.Item("Descuento") & ", "
                sqlDetalleMod = sqlDetalleMod & "UnidadMedida = " & dtr.Item("UnidadMedida") & ", "
                sqlDetalleMod = sqlDetalleMod & "ValorTipoRE = " & dtr.Item("ValorTipoRE") & ", "
                sqlDetalleMod = sqlDetalleMod & "TipoRE = " & dtr.Item("TipoRE") & ", "
                sqlDetalleMod = sqlDetalleMod & "ValorDescuentoVenta = " & dtr.Item("ValorDescuentoVenta") & ", "
                Dim nit As String = IIf(IsDBNull(dtr.Item("NIT")), "", dtr.Item("NIT"))
                sqlDetalleMod = sqlDetalleMod & "Abono = " & numabono

                bd.Insert_BD_Local("FacturasModificaciones_Detalle", sqlDetalleMod, nit)
            End If

            ' Each inner reader is closed per source row. The outer reader is closed once the loop
            ' ends.
            dtr2.Close()
        Loop
        dtr.Close()
    End Sub

#End Region

End Class
