' Partial Venta members that read and update a sale's temporary header and detail records through
' a Utilidades.ConexionBD and build AppGlobals.ItemRecord values. Each query is a StringTable text
' joined to a sale, header or item code, and the rows are read through a DataTableReader that the
' method closes once it has finished reading. LoadSaleLines turns each detail row into an
' ItemRecord and passes it to VentaItem together with the grid and the counter text box.
' FindGridRowIndex searches that grid for a matching row. Header updates go through
' Update_BD_Local, which takes a SET text and a filter built from a sale number.
Imports Utilidades.BaseDatos
Imports Utilidades.Windows_TPV
Imports Utilidades.Peliculas
Imports System.Text
Imports Utilidades.ConversionesTipos
Imports FacturacionElectronicaPV
Imports Caja.Caja
Imports Utilidades.Tickets
Imports Utilidades.Dinero
Imports Clientes
Imports BotonAyuda
Imports Utilidades.Impresoras_Tickets
Imports LocucionVoz
Imports GoogleSearchAPI
Imports Utilidades.Fechas
Imports App

Partial Public Class Venta

    ''' <summary>
    ''' Reads at most one row for NumVenta. If a row exists, its column replaces the starting index,
    ''' and a DB null in that column is replaced by an embedded default. The result is the index
    ''' plus an embedded increment. A sale with no row still gets a value, built from the embedded
    ''' starting index.
    ''' </summary>
    Public Function ObtenerIndiceDetalleFacturaTemp(bd As Utilidades.ConexionBD, NumVenta As Long) As Integer
        Dim indice As Integer = EmbeddedData.ReadInt32(52108)

        Dim sql As String = StringTable.GetString(114791) & NumVenta
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        If (dr.Read()) Then
            indice = IIf(IsDBNull(dr(StringTable.GetString(2635))), EmbeddedData.ReadInt32(52112), dr(StringTable.GetString(2635)))
        End If
        dr.Close()
        Return indice + EmbeddedData.ReadInt32(52116)
    End Function

    '''<summary>
    ''' Obtiene las líneas de detalle de la factura temporal de la cabecera indicada.
    '''</summary>
    Private Sub LoadSaleLines(ByVal bd As Utilidades.ConexionBD,
                                ByVal cabecera As Object, ByVal articulos As List(Of Object),
                                ByVal porcDescuento As Double, ByVal dgv_detalle_factura As DataGridView, ByVal tbItemsCount As TextBox)
        Dim iva As Double
        ' CType throws InvalidCastException if cabecera is not an AppGlobals.ItemRecord.
        Dim cab As AppGlobals.ItemRecord = CType(cabecera, AppGlobals.ItemRecord)

        'Insertar los ítems de la base de datos
        Dim sql = StringTable.GetString(114943) & cab.Code & StringTable.GetString(115547)
        'La venta (cabecera) existe ya, Leeré las líneas y vuelvo a calcular todos los importes
        Dim dr2 As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        ' Each detail row of the header becomes a new ItemRecord handed to VentaItem. The same
        ' articulos list, grid and counter box receive every row, so their final state depends on
        ' the order in which the rows are read.
        While dr2.Read()
            ' iva is reassigned on every row, so a null in that column yields the embedded default
            ' instead of the previous row's value.
            iva = IIf(IsDBNull(dr2(StringTable.GetString(4845))), EmbeddedData.ReadInt32(52120), dr2(StringTable.GetString(4845)))
            ' Five text columns come first, then numeric columns converted with CDbl; a DB null in
            ' any of those columns makes CDbl raise an error. Two numeric positions come from
            ' embedded doubles instead of the row.
            Dim nuevo As New AppGlobals.ItemRecord(dr2(StringTable.GetString(4680)).ToString(), dr2(StringTable.GetString(5498)).ToString(),
                                       dr2(StringTable.GetString(23121)).ToString(), dr2(StringTable.GetString(23134)).ToString(),
                                       dr2(StringTable.GetString(23145)).ToString(),
                                       CDbl(dr2(StringTable.GetString(1185))), EmbeddedData.ReadDouble(52124), CDbl(dr2(StringTable.GetString(77556))),
                                       CDbl(dr2(StringTable.GetString(2338))), EmbeddedData.ReadDouble(52132), iva)
            ' VentaItem receives the same fixed text and the same embedded numeric and Boolean
            ' arguments for every row.
            VentaItem(bd, nuevo, articulos, EmbeddedData.ReadDouble(52140), dgv_detalle_factura, tbItemsCount, StringTable.GetString(4693),
                    EmbeddedData.ReadInt32(52148), EmbeddedData.ReadInt32(52152), EmbeddedData.ReadInt32(52156), EmbeddedData.ReadInt32(52160) <> 0)
        End While
        dr2.Close()

    End Sub

    ''' <summary>
    ''' Scans the grid from the embedded starting position for the first row whose four cells match
    ''' p_descripcion, the header Code, coditem and the header Price. It returns that row's
    ''' position, or the embedded default index when no row matches. All four cell comparisons are
    ''' evaluated for each row because And does not short-circuit.
    ''' </summary>
    Private Function FindGridRowIndex(ByVal cabecera As AppGlobals.ItemRecord, ByVal coditem As Long, ByVal dgv_detalle_factura As DataGridView, ByVal p_descripcion As String) As Integer
        Dim indice As Integer = EmbeddedData.ReadInt32(52164)
        Dim i As Integer = EmbeddedData.ReadInt32(52168)
        Dim encontrado As Boolean = EmbeddedData.ReadInt32(52172) <> 0
        ' The loop runs while the found flag equals an embedded value and i is below the row
        ' count. The bound check stops the scan when nothing matches; on an empty grid the body
        ' never runs.
        While If(encontrado, 1, 0) = EmbeddedData.ReadInt32(52200) And i < dgv_detalle_factura.Rows.Count
            If (dgv_detalle_factura.Rows(i).Cells(StringTable.GetString(3446)).Value = p_descripcion _
                And dgv_detalle_factura.Rows(i).Cells(StringTable.GetString(3062)).Value = cabecera.Code _
                And dgv_detalle_factura.Rows(i).Cells(StringTable.GetString(3413)).Value = coditem _
                And dgv_detalle_factura.Rows(i).Cells(StringTable.GetString(3108)).Value = cabecera.Price) Then
                ' Setting the flag instead of advancing i leaves i on the matching row, so that
                ' position is returned.
                encontrado = EmbeddedData.ReadInt32(52192) <> 0
            Else
                i += EmbeddedData.ReadInt32(52196)
            End If
        End While
        If encontrado Then indice = i
        Return indice
    End Function

    ''' <summary>
    ''' Builds one SET text of three assignments from the three arguments, each followed by the same
    ''' separator, and updates the rows filtered by AppGlobals.CurrentSaleNumber. The branch is
    ''' chosen by whether the lowercased connection string contains either of two markers. Both
    ''' branches build identical text and differ only in the embedded flags and final integer passed
    ''' to Update_BD_Local.
    ''' </summary>
    Private Sub UpdateLocalTotals(ByVal bd As Utilidades.ConexionBD, ByVal hayportesaut As Double, ByVal descuentoAux As Double, ByVal cantEquivalenciaMismoEquivCero As Double)
        If (LCase(bd._conexion.ConnectionString).Contains(StringTable.GetString(13891)) Or LCase(bd._conexion.ConnectionString).Contains(StringTable.GetString(13900))) Then   'Decidimos emplear SQLite para base de datos local
            Dim actualizoIVA As String = ""
            actualizoIVA = StringTable.GetString(7384) & CStr(hayportesaut) & StringTable.GetString(6702)
            actualizoIVA = actualizoIVA & StringTable.GetString(7409) & CStr(descuentoAux) & StringTable.GetString(6702)
            actualizoIVA = actualizoIVA & StringTable.GetString(7446) & CStr(cantEquivalenciaMismoEquivCero) & StringTable.GetString(6702)

            bd.Update_BD_Local(StringTable.GetString(7491), actualizoIVA, "", EmbeddedData.ReadInt32(52204) <> 0, StringTable.GetString(7534) & CStr(AppGlobals.CurrentSaleNumber), EmbeddedData.ReadInt32(52208) <> 0, "", "", "", EmbeddedData.ReadInt32(52212))
        Else
            Dim actualizoIVA As String = ""
            actualizoIVA = StringTable.GetString(7384) & CStr(hayportesaut) & StringTable.GetString(6702)
            actualizoIVA = actualizoIVA & StringTable.GetString(7409) & CStr(descuentoAux) & StringTable.GetString(6702)
            actualizoIVA = actualizoIVA & StringTable.GetString(7446) & CStr(cantEquivalenciaMismoEquivCero) & StringTable.GetString(6702)

            bd.Update_BD_Local(StringTable.GetString(7491), actualizoIVA, "", EmbeddedData.ReadInt32(52216) <> 0, StringTable.GetString(7534) & CStr(AppGlobals.CurrentSaleNumber), EmbeddedData.ReadInt32(52220) <> 0, "", "", "", EmbeddedData.ReadInt32(52224))
        End If
    End Sub


    ''' <summary>
    ''' Writes codCliente into the header of the sale passed as NumVentaParametro, not the current
    ''' sale number, using the same Update_BD_Local pattern as the totals update.
    ''' </summary>
    Public Sub AsignarClienteCabeceraFactura(ByVal bd As Utilidades.ConexionBD, ByVal NumVentaParametro As Long, ByVal codCliente As Long)

        Dim setDescuentoCompraCabecera As String = StringTable.GetString(108520) & codCliente & StringTable.GetString(6702)
        Dim filtro As String = StringTable.GetString(24218) & NumVentaParametro
        bd.Update_BD_Local(StringTable.GetString(7491), setDescuentoCompraCabecera, "", EmbeddedData.ReadInt32(52228) <> 0, filtro, EmbeddedData.ReadInt32(52232) <> 0, "", "", "", EmbeddedData.ReadInt32(52236))
    End Sub

    ''' <summary>
    ''' codigo is parsed as an invariant-culture integer, so a non-numeric or out-of-range code
    ''' throws before any query runs. tipo_Item selects one of four queries, and the method returns
    ''' Nothing when the query finds no row.
    ''' </summary>
    Public Function ObtenerItemXCodigo(ByVal bd As Utilidades.ConexionBD, codigo As String, tipo_Item As String)
        Dim item As AppGlobals.ItemRecord = Nothing
        Dim sql As String = ""
        Dim codigoNumerico As Long = Long.Parse(codigo, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture)
        Select Case tipo_Item
            Case StringTable.GetString(9597)
                sql = StringTable.GetString(115775) & codigoNumerico
            Case StringTable.GetString(10509)
                sql = StringTable.GetString(116043) & codigoNumerico
            Case StringTable.GetString(9557)
                sql = StringTable.GetString(116303) & codigoNumerico
            Case StringTable.GetString(74033)
                sql = StringTable.GetString(116503) & codigoNumerico
        End Select

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        ' Both amounts start from embedded defaults. Only two of the four item types read them
        ' from the row: one reads both columns, the other reads only the second.
        If dr.Read Then
            Dim importeIvaIncluido As Double = EmbeddedData.ReadDouble(52256)
            Dim importeIvaNOIncluido As Double = EmbeddedData.ReadDouble(52264)
            If tipo_Item = StringTable.GetString(10509) Then
                importeIvaIncluido = IIf(IsDBNull(dr(StringTable.GetString(4793))), EmbeddedData.ReadInt32(52280), dr(StringTable.GetString(4793)))
                importeIvaNOIncluido = IIf(IsDBNull(dr(StringTable.GetString(4845))), EmbeddedData.ReadInt32(52284), dr(StringTable.GetString(4845)))
            ElseIf tipo_Item = StringTable.GetString(9597) Then
                importeIvaNOIncluido = IIf(IsDBNull(dr(StringTable.GetString(4845))), EmbeddedData.ReadInt32(52296), dr(StringTable.GetString(4845)))
            End If
            ' The type that reads both amounts also takes the seventh constructor value from its
            ' own column and accepts a DB null in the ninth. Every other type uses an embedded
            ' constant for the seventh value and needs the ninth column to be non-null for CDbl.
            If tipo_Item = StringTable.GetString(10509) Then
                item = New AppGlobals.ItemRecord(dr(StringTable.GetString(4680)).ToString(),
                        dr(StringTable.GetString(5498)).ToString(),
                        dr(StringTable.GetString(23121)).ToString(),
                        dr(StringTable.GetString(23134)).ToString(),
                        dr(StringTable.GetString(23145)).ToString(),
                        CDbl(dr(StringTable.GetString(1185))),
                        CDbl(dr(StringTable.GetString(77522))),
                        CDbl(dr(StringTable.GetString(77556))),
                        CDbl(IIf(IsDBNull(dr(StringTable.GetString(2338))), EmbeddedData.ReadInt32(52308), dr(StringTable.GetString(2338)))),
                        importeIvaIncluido, importeIvaNOIncluido)
            Else
                item = New AppGlobals.ItemRecord(dr(StringTable.GetString(4680)).ToString(),
                        dr(StringTable.GetString(5498)).ToString(),
                        dr(StringTable.GetString(23121)).ToString(),
                        dr(StringTable.GetString(23134)).ToString(),
                        dr(StringTable.GetString(23145)).ToString(),
                        CDbl(dr(StringTable.GetString(1185))),
                        EmbeddedData.ReadDouble(52312),
                        CDbl(dr(StringTable.GetString(77556))),
                        CDbl(dr(StringTable.GetString(2338))),
                        importeIvaIncluido, importeIvaNOIncluido)
            End If
        End If
        dr.Close()
        Return item

    End Function

    ''' <summary>
    ''' Builds an ItemRecord that is not backed by any row: a fixed code and description text, empty
    ''' third to fifth fields, importe as the sixth value and embedded constants for the remaining
    ''' five.
    ''' </summary>
    Public Function CrearItemDinDeposito(importe As Double)
        Dim item As AppGlobals.ItemRecord = Nothing
        item = New AppGlobals.ItemRecord(StringTable.GetString(10115), StringTable.GetString(23991), "", "", "", importe,
                EmbeddedData.ReadDouble(52320), EmbeddedData.ReadDouble(52328), EmbeddedData.ReadDouble(52336),
                EmbeddedData.ReadDouble(52344), EmbeddedData.ReadDouble(52352))
        Return item
    End Function

    ''' <summary>
    ''' Same shape as CrearItemDinDeposito, with its own code and description texts and its own
    ''' embedded constants; only importe varies between calls.
    ''' </summary>
    Public Function CrearItemTarjetaRegalo(importe As Double)
        Dim item As AppGlobals.ItemRecord = Nothing
        item = New AppGlobals.ItemRecord(StringTable.GetString(114146), StringTable.GetString(116721), "", "", "", importe,
                EmbeddedData.ReadDouble(52360), EmbeddedData.ReadDouble(52368), EmbeddedData.ReadDouble(52376),
                EmbeddedData.ReadDouble(52384), EmbeddedData.ReadDouble(52392))
        Return item
    End Function

End Class
