' Applies a percentage discount to every row of a sale grid, recomputing each row's two tax
' amounts, saving the row and refreshing the sale total in a text box after each row. For rows
' whose pack code matches a value read from embedded data, the discounted amount is split evenly
' among the employees already sharing that line, and each is re-added with their own shared
' commission. The other methods classify a temporary sale by its line types, and update a pack
' item before updating the pack itself when IsPackOpen allows it.
Option Compare Text

Imports System.Windows.Forms
Imports Utilidades.General
Imports Utilidades
Imports Ticket.Ticket
Imports System.Math
Imports System.Collections.Generic
Imports App

Partial Public Class Venta

    ''' <summary>
    ''' Descuento is a percentage. For example, a line of 80 with Descuento 10 gives a discount of 8
    ''' and a new amount and taxable base of 72. Taxes are computed from the unrounded base, and
    ''' only the values written to the cells are rounded to two decimals.
    ''' </summary>
    Private Sub AplicarDescuentoLineas(bd As ConexionBD, NumVenta As Long, Descuento As Double, dgv As DataGridView,
                                         tbImporteTotal As TextBox)

        For Each row As DataGridViewRow In dgv.Rows
            Dim ImporteLinea As Double = row.Cells(CINDEX_IMPORTE).Value
            Dim numhabit As Double = row.Cells(CINDEX_NUMHABITACION).Value

            Dim importeDescuento As Double = ImporteLinea * (Descuento / 100R)

            Dim ImporteLineaNuevo As Double = ImporteLinea - importeDescuento
            Dim BaseImponibleNueva As Double = ImporteLinea - importeDescuento

            Dim impSos As Double = ObtenerValorImpuesto(AppGlobals.PricesIncludeTax, BaseImponibleNueva,
                                                        row.Cells(CINDEX_IVA).Value)
            Dim impSos2 As Double = ObtenerValorImpuesto(AppGlobals.PricesIncludeTax, BaseImponibleNueva,
                                                         row.Cells(CINDEX_IVA2).Value)

            row.Cells(CINDEX_IMPORTE).Value = Math.Round(ImporteLineaNuevo, 2)
            ' The discount is added to what the cell already holds, so applying a discount twice
            ' accumulates both amounts here.
            row.Cells(CINDEX_DESCUENTOIMP).Value += Math.Round(importeDescuento, 2)
            row.Cells(CINDEX_IVAIMP).Value = Math.Round(impSos, 2)
            row.Cells(CINDEX_IVA2IMP).Value = Math.Round(impSos2, 2)

            ' The row is saved before the shared-employee handling below, which reads and writes
            ' the database for the same line.
            SaveSaleRow(bd, row, EmbeddedData.ReadInt32(52668) <> 0)

            Dim numPack As Long = row.Cells(CINDEX_CODIGO_PACK_CONSUMOBONO).Value
            ' Only rows whose pack code equals this embedded value have their amount split among
            ' employees.
            If numPack = EmbeddedData.ReadInt32(52672) Then

                ' The ids are collected before the write below, so the loop works from the list as
                ' it stood before that statement ran.
                Dim listaEmpleados As List(Of Long) = GetSharedEmployeeIds(bd, AppGlobals.CurrentSaleNumber, CLng(row.Cells(StringTable.GetString(3062)).Value), CStr(row.Cells(StringTable.GetString(3446)).Value))
                ' The discounted amount is shared equally. For example, 72 among three employees
                ' gives 24 each.
                Dim descuentoTemp As Double = ImporteLineaNuevo / listaEmpleados.Count

                bd.GrabacionBD(StringTable.GetString(117884) & row.Cells(StringTable.GetString(3062)).Value &
                               StringTable.GetString(117999) & NumVenta &
                               StringTable.GetString(118042) & row.Cells(StringTable.GetString(3446)).Value &
                               StringTable.GetString(5495))

                ' Each employee gets the same share but their own commission value, looked up by
                ' employee code.
                For Each codigoEmpleado As Long In listaEmpleados
                    AñadirEmpleadoVentaCompartidaTemp(bd, NumVenta, codigoEmpleado, CLng(row.Cells(StringTable.GetString(3062)).Value),
                                                      CStr(row.Cells(StringTable.GetString(3446)).Value), descuentoTemp,
                                                      obtenerComisionCompartidaXCodEmpleado(bd, codigoEmpleado))
                Next
            End If

            ' Runs once per row, so the text box tracks the running total as rows are discounted.
            ShowSaleTotal(bd, NumVenta, tbImporteTotal)
        Next

    End Sub

    ''' <summary>
    ''' Reads the sale's amount and tax from one query row, substituting embedded defaults for
    ''' nulls, and writes them back through Update_BD_Local. It then shows the amount in the text
    ''' box. If the query returns no row, nothing is written and the text box is left unchanged.
    ''' </summary>
    Private Sub ShowSaleTotal(bd As ConexionBD, NumVenta As Long, tbImporteTotal As TextBox)
        Dim query As String = StringTable.GetString(118085) & NumVenta
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(query)
        If reader.Read() Then
            Dim importe As Double = EmbeddedData.ReadDouble(52676)
            Dim impuestos As Double = EmbeddedData.ReadDouble(52684)
            If Not IsDBNull(reader(StringTable.GetString(28260))) Then importe = reader(StringTable.GetString(28260))
            If Not IsDBNull(reader(StringTable.GetString(28283))) Then impuestos = reader(StringTable.GetString(28283))
            ' When the condition holds, tax is added to the amount. For example, 100 plus 21
            ' stores and shows 121.
            If AppGlobals.PricesIncludeTax = CBool(EmbeddedData.ReadInt32(52700)) Then importe += impuestos

            Dim strUpdate As String = ""
            strUpdate = StringTable.GetString(28310) & importe & StringTable.GetString(6702)
            strUpdate = strUpdate & StringTable.GetString(27898) & impuestos & StringTable.GetString(6702)
            ' The two remaining fields fall back to embedded integer defaults when their columns
            ' are null.
            strUpdate = strUpdate & StringTable.GetString(6819) & IIf(IsDBNull(reader(StringTable.GetString(28323))), EmbeddedData.ReadInt32(52704), reader(StringTable.GetString(28323))) & StringTable.GetString(6702)
            strUpdate = strUpdate & StringTable.GetString(6760) & IIf(IsDBNull(reader(StringTable.GetString(28352))), EmbeddedData.ReadInt32(52708), reader(StringTable.GetString(28352))) & StringTable.GetString(6702)

            bd.Update_BD_Local(StringTable.GetString(118487), strUpdate, "", EmbeddedData.ReadInt32(52712) <> 0,
                               StringTable.GetString(7534) & NumVenta, EmbeddedData.ReadInt32(52716) <> 0, "", "", "",
                               EmbeddedData.ReadInt32(52720))

            ' Tag keeps the unformatted Double, so code can read the total without parsing the
            ' formatted Text.
            tbImporteTotal.Tag = importe
            tbImporteTotal.Text = FormatNumber(importe, AppGlobals.DecimalPlaces, CType(EmbeddedData.ReadInt32(52724), TriState),
                                               CType(EmbeddedData.ReadInt32(52728), TriState), CType(EmbeddedData.ReadInt32(52732), TriState))
        End If
        reader.Close()
    End Sub

    ''' <summary>
    ''' Returns one id per query row, in read order. Duplicates are kept, and no rows give an empty
    ''' list.
    ''' </summary>
    Private Function GetSharedEmployeeIds(bd As ConexionBD, numVenta As Long, codigoPack As Long, codigoPaquete As String) As List(Of Long)
        Dim lista As New List(Of Long)
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(StringTable.GetString(118530) & numVenta &
                                                                      StringTable.GetString(118676) & codigoPack &
                                                                      StringTable.GetString(118042) & codigoPaquete &
                                                                      StringTable.GetString(5495))
        While reader.Read()
            lista.Add(CLng(reader(StringTable.GetString(118719))))
        End While
        reader.Close()
        Return lista
    End Function

    ''' <summary>
    ''' tieneAlgunConsumo is an output that starts at an embedded default and is changed only while
    ''' rows of the four listed types are read. The return value is soloBono, which keeps its
    ''' initial value unless a row of any other type appears.
    ''' </summary>
    Public Function TieneSoloConsumosBono(bd As ConexionBD, NumVentaTemp As Long, ByRef tieneAlgunConsumo As Boolean) As Boolean
        Dim query As String = StringTable.GetString(118744) & NumVentaTemp
        tieneAlgunConsumo = EmbeddedData.ReadInt32(52768) <> 0
        Using reader As DataTableReader = bd.ConsultaBD_DataTableReader(query)
            ' On this early return, tieneAlgunConsumo keeps the default set above.
            If reader.HasRows = CBool(EmbeddedData.ReadInt32(52772)) Then Return EmbeddedData.ReadInt32(52776) <> 0
            Dim soloBono As Boolean = EmbeddedData.ReadInt32(52780) <> 0
            While reader.Read()
                Dim tipo As String = CStr(reader(StringTable.GetString(2092)))
                Select Case tipo
                    Case StringTable.GetString(78754), StringTable.GetString(48653), StringTable.GetString(46982), StringTable.GetString(46975)
                        tieneAlgunConsumo = EmbeddedData.ReadInt32(52808) <> 0
                    Case Else
                        soloBono = EmbeddedData.ReadInt32(52812) <> 0
                        ' The loop stops at the first row of another type, so rows after it are
                        ' never examined for tieneAlgunConsumo.
                        Exit While
                End Select
            End While
            Return soloBono
        End Using
    End Function

    ''' <summary>
    ''' The item is updated first, filtered by pack, item code and invoice, so the pack check that
    ''' follows sees the new item state.
    ''' </summary>
    Private Sub UpdatePackItemState(bd As ConexionBD, codigo As String, codigoPack As Long, numFactura As Long)
        Dim strUpdate As String = StringTable.GetString(119518)
        strUpdate += StringTable.GetString(119545)
        bd.Update_BD_Local(StringTable.GetString(119580), strUpdate, AppGlobals.CurrentUser, AppGlobals.InsertFlag,
                           StringTable.GetString(119627) & codigoPack & StringTable.GetString(119646) & codigo &
                           StringTable.GetString(119733) & numFactura,
                           EmbeddedData.ReadInt32(53660) <> 0, "", "", "", EmbeddedData.ReadInt32(53664))
        comprobarSiCierraPack(bd, codigoPack, numFactura)
    End Sub

    ''' <summary>
    ''' The pack is written only when IsPackOpen returns True, using the same pack and invoice
    ''' filter.
    ''' </summary>
    Public Sub comprobarSiCierraPack(bd As ConexionBD, codigopack As Long, factura As Long)
        If IsPackOpen(bd, codigopack, factura) Then
            Dim strUpdate As String = StringTable.GetString(28817)
            bd.Update_BD_Local(StringTable.GetString(119772), strUpdate, AppGlobals.CurrentUser, AppGlobals.InsertFlag,
                               StringTable.GetString(119627) & codigopack & StringTable.GetString(119733) & factura,
                               EmbeddedData.ReadInt32(53668) <> 0, "", "", "", EmbeddedData.ReadInt32(53672))
        End If
    End Sub

    ''' <summary>
    ''' Returns one embedded value when the query yields at least one row and another when it yields
    ''' none. The row's content is never read.
    ''' </summary>
    Private Function IsPackOpen(bd As ConexionBD, codigoPack As Long, numFactura As Long) As Boolean
        Dim resultado As Boolean = EmbeddedData.ReadInt32(53676) <> 0
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(StringTable.GetString(119819) & codigoPack &
                                                                      StringTable.GetString(119930) & numFactura &
                                                                      StringTable.GetString(119965))
        If reader.Read() Then resultado = EmbeddedData.ReadInt32(53704) <> 0
        reader.Close()
        Return resultado
    End Function

End Class
