' Searches the product and lot tables for the text in _filterText and appends the matches to
' grid_productos, as one row per stocked lot or one row per product. Buscarproductoporcodigo tries
' up to three queries in turn, and each runs only when the earlier ones found nothing: a partial
' match on the sales reference code, then a partial match on barcode or reference code joined to
' stocked lots, then a barcode query joined to stocked lots that lists every match. Whether the
' first two stages run at all, and whether the last one uses LIKE or exact equality, depends on
' whether _productTypeFilter contains "/", "ñ", "Ñ" or "º". _currentProductId is shared state: it
' is reset here and is left holding the id of the last product written to the grid.
Imports System.Data.OleDb
Partial Public Class frm_imprimiretiquetas
    Inherits Form

    ''' <summary>
    ''' Rows are only appended, because grid_productos is never cleared here; a caller that wants a
    ''' fresh list must empty it first. The columns are: 0 display name, 1 lot code or barcode, 2
    ''' expiry, 3 current quantity, 4 lot id for lot rows but Stockminimo for product rows, and 5
    ''' product id.
    ''' </summary>
    Public Sub Buscarproductoporcodigo()

        ' Holds the matched product's sales reference code. Stages one and two use it as the
        ' fallback display name for lot rows.
        Dim codigo As String = ""
        ' If no query returns a row, _currentProductId stays 0 when the method ends.
        _currentProductId = 0

        ' encontrado is set only by stage one and encontrado_referencia only by stage two. The
        ' final stage runs only while both are still False.
        Dim encontrado As Boolean = False
        Dim encontrado_referencia As Boolean = False
        ' Doubles each single quote so the filter stays inside the SQL string literal. For
        ' example, O'Neil becomes O''Neil before it is concatenated into the queries.
        Dim filtro As String = Replace(_filterText, "'", "''")

        ' This is always true here, since encontrado was just set to False, so stage one is
        ' reached on every call.
        If encontrado = False Then

            ' Stage one needs one of these four characters in _productTypeFilter. Without them,
            ' stages one and two are both skipped and only the exact-barcode query at the end
            ' runs.
            If _productTypeFilter.Contains("/") Or _productTypeFilter.Contains("ñ") Or _productTypeFilter.Contains("Ñ") Or _productTypeFilter.Contains("º") Then
                ' The query has no ORDER BY, so when several products match, which one is taken
                ' depends on the order the provider returns.
                Dim consulta As String = "SELECT idProducto, Producto, Codigo_barras, Codigo_barras_referencia_venta, Stockminimo FROM Productos WHERE Codigo_barras_referencia_venta like '%" & filtro & "%'"
                Dim reader As OleDbDataReader = _database.ConsultaBD(consulta)
                ' The Finally block closes the reader even if a column conversion below throws.
                Try
                ' Only the first matching product is read in this stage; any other matches are
                ' ignored.
                If reader.Read = True Then

                    _currentProductId = reader("idProducto")
                    ' A null reference code becomes "", so lot rows then fall back to the lot's
                    ' own Codigo_barras for their name.
                    codigo = IIf(IsDBNull(reader("Codigo_barras_referencia_venta")), "", reader("Codigo_barras_referencia_venta"))

                    ' Set as soon as a product row exists, even if that product has no stocked
                    ' lots, which keeps stages two and three from running.
                    encontrado = True

                    If _productTypeFilter.Contains("/") Or _productTypeFilter.Contains("ñ") Or _productTypeFilter.Contains("Ñ") Or _productTypeFilter.Contains("º") Then
                        ' The result of ProductExists chooses between listing the product's
                        ' individual lots and adding a single product-level row.
                        Dim comprobar_lote As Boolean = ProductExists(_currentProductId)
                        If comprobar_lote = True Then
                            ' Only lots with a positive Cnt_actual are listed, earliest Caducidad
                            ' first, so grid order follows expiry.
                            Dim consultadeproductos As String = "SELECT * FROM Lote WHERE idProducto_Producto=" & _currentProductId & " and Cnt_actual>0 order by Caducidad"
                            Dim lectorproductos As OleDbDataReader = _database.ConsultaBD(consultadeproductos)
                            ' Adds one grid row per stocked lot. If the product has none, no row
                            ' is added at all, although encontrado is already True.
                            While lectorproductos.Read
                                Dim id As String = lectorproductos("idLote")
                                Dim cod_lote As String = lectorproductos("Lote")
                                Dim caducidad As String = lectorproductos("Caducidad")
                                Dim stock_actual As String = lectorproductos("Cnt_actual")
                                Dim nombre As String
                                ' The name falls back in this order: Nombre_Lote, then the
                                ' reference code, then the lot's Codigo_barras. For example, a
                                ' null Nombre_Lote with reference code "R1" shows "R1" in column
                                ' 0.
                                If codigo <> "" Then
                                    nombre = codigo
                                Else
                                    nombre = lectorproductos("Codigo_barras")
                                End If

                                Dim nombre2 As String = IIf(IsDBNull(lectorproductos("Nombre_Lote")), "", lectorproductos("Nombre_Lote"))
                                ' rowIndex is the row count read just before Rows.Add, and the
                                ' cells are written through it rather than through Add's return
                                ' value.
                                Dim rowIndex As Integer = grid_productos.RowCount
                                Dim row As Integer = grid_productos.Rows.Add
                                If nombre2 <> "" Then
                                    grid_productos.Rows(rowIndex).Cells(0).Value = nombre2
                                Else
                                    grid_productos.Rows(rowIndex).Cells(0).Value = nombre
                                End If
                                grid_productos.Rows(rowIndex).Cells(1).Value = cod_lote
                                grid_productos.Rows(rowIndex).Cells(2).Value = caducidad
                                grid_productos.Rows(rowIndex).Cells(3).Value = stock_actual
                                ' Column 4 carries idLote here, while product-level rows put
                                ' Stockminimo in the same column.
                                grid_productos.Rows(rowIndex).Cells(4).Value = id
                                grid_productos.Rows(rowIndex).Cells(5).Value = _currentProductId

                            End While
                            lectorproductos.Close()

                        Else
                            ' A product-level row puts the barcode in column 1, leaves expiry and
                            ' quantity empty, and puts Stockminimo in column 4.
                            Dim cod_barras As String = reader("Codigo_barras")
                            Dim nombre As String
                            nombre = reader("Codigo_barras")
                            Dim stock As String = reader("Stockminimo")
                            Dim nombre2 As String
                            nombre2 = reader("Producto")
                            Dim rowIndex As Integer = grid_productos.RowCount
                            Dim row As Integer = grid_productos.Rows.Add
                            ' Shows Producto as the name, or the barcode when Producto is empty.
                            If nombre2 <> "" Then grid_productos.Rows(rowIndex).Cells(0).Value = nombre2 Else grid_productos.Rows(rowIndex).Cells(0).Value = nombre

                            grid_productos.Rows(rowIndex).Cells(1).Value = cod_barras
                            grid_productos.Rows(rowIndex).Cells(2).Value = ""
                            grid_productos.Rows(rowIndex).Cells(3).Value = ""
                            grid_productos.Rows(rowIndex).Cells(4).Value = stock
                            grid_productos.Rows(rowIndex).Cells(5).Value = _currentProductId


                        End If


                    Else
                        Dim cod_barras As String = reader("Codigo_barras")
                        Dim nombre As String
                        nombre = reader("Codigo_barras")

                        Dim stock As String = reader("Stockminimo")
                        Dim nombre2 As String
                        nombre2 = reader("Producto")
                        Dim rowIndex As Integer = grid_productos.RowCount
                        Dim row As Integer = grid_productos.Rows.Add
                        If nombre2 <> "" Then grid_productos.Rows(rowIndex).Cells(0).Value = nombre2 Else grid_productos.Rows(rowIndex).Cells(0).Value = nombre
                        grid_productos.Rows(rowIndex).Cells(1).Value = cod_barras
                        grid_productos.Rows(rowIndex).Cells(2).Value = ""
                        grid_productos.Rows(rowIndex).Cells(3).Value = ""
                        grid_productos.Rows(rowIndex).Cells(4).Value = stock
                        grid_productos.Rows(rowIndex).Cells(5).Value = _currentProductId


                    End If

                End If
                Finally
                    ' Closes the reader whether or not a row was found.
                    reader.Close()
                End Try

            End If
        End If

        ' Stage two runs only when stage one returned no product.
        If encontrado = False Then

            If _productTypeFilter.Contains("/") Or _productTypeFilter.Contains("ñ") Or _productTypeFilter.Contains("Ñ") Or _productTypeFilter.Contains("º") Then

                ' Matches on either barcode or reference code, but only products that have a lot
                ' with Cnt_actual>0. Ordering by Caducidad makes the first row belong to the
                ' product that owns the soonest-expiring stocked lot.
                Dim consultaref As String = "SELECT Lote.Lote, Lote.Nombre_Lote, Q.* FROM Lote INNER JOIN (SELECT idProducto, Producto, Codigo_barras, Codigo_peso_variable, Codigo_barras_referencia_venta, Stockminimo FROM Productos WHERE (Codigo_barras like '%" & filtro & "%') or (Codigo_barras_referencia_venta like '%" & filtro & "%')) AS Q ON Lote.idProducto_Producto = Q.idProducto WHERE Lote.Cnt_actual>0 order by Lote.Caducidad"
                Dim readerref As OleDbDataReader = _database.ConsultaBD(consultaref)
                ' As in stage one, only the first row is used to pick the product.
                If readerref.Read = True Then

                    _currentProductId = readerref("idProducto")
                    codigo = IIf(IsDBNull(readerref("Codigo_barras_referencia_venta")), "", readerref("Codigo_barras_referencia_venta"))

                    ' Setting encontrado_referencia keeps the final stage from running.
                    encontrado_referencia = True

                    If _productTypeFilter.Contains("/") Or _productTypeFilter.Contains("ñ") Or _productTypeFilter.Contains("Ñ") Or _productTypeFilter.Contains("º") Then
                        Dim comprobar_lote As Boolean = ProductExists(_currentProductId)
                        If comprobar_lote = True Then
                            ' Re-queries all stocked lots of the chosen product, so every one of
                            ' its lots is listed, not only the joined row that selected it.
                            Dim consultadeproductos As String = "SELECT * FROM Lote WHERE idProducto_Producto=" & _currentProductId & " and Cnt_actual>0 order by Caducidad"
                            Dim lectorproductos As OleDbDataReader = _database.ConsultaBD(consultadeproductos)
                            While lectorproductos.Read
                                Dim id As String = lectorproductos("idLote")
                                Dim cod_lote As String = lectorproductos("Lote")
                                Dim caducidad As String = lectorproductos("Caducidad")
                                Dim stock_actual As String = lectorproductos("Cnt_actual")
                                Dim nombre As String
                                ' Uses the same name fallback as stage one: Nombre_Lote, then the
                                ' reference code, then the lot's barcode.
                                If codigo <> "" Then
                                    nombre = codigo
                                Else
                                    nombre = lectorproductos("Codigo_barras")
                                End If

                                Dim nombre2 As String = IIf(IsDBNull(lectorproductos("Nombre_Lote")), "", lectorproductos("Nombre_Lote"))

                                Dim rowIndex As Integer = grid_productos.RowCount
                                Dim row As Integer = grid_productos.Rows.Add

                                If nombre2 <> "" Then
                                    grid_productos.Rows(rowIndex).Cells(0).Value = nombre2
                                Else
                                    grid_productos.Rows(rowIndex).Cells(0).Value = nombre
                                End If

                                grid_productos.Rows(rowIndex).Cells(1).Value = cod_lote
                                grid_productos.Rows(rowIndex).Cells(2).Value = caducidad
                                grid_productos.Rows(rowIndex).Cells(3).Value = stock_actual
                                grid_productos.Rows(rowIndex).Cells(4).Value = id
                                grid_productos.Rows(rowIndex).Cells(5).Value = _currentProductId

                            End While
                            lectorproductos.Close()

                        Else
                            Dim cod_barras As String = readerref("Codigo_barras")
                            Dim nombre As String
                            nombre = readerref("Codigo_barras")
                            Dim stock As String = readerref("Stockminimo")
                            Dim nombre2 As String
                            nombre2 = readerref("Producto")
                            Dim rowIndex As Integer = grid_productos.RowCount
                            ' Add's return value is not kept here. The new row is still reached
                            ' through rowIndex, as in the other branches.
                            grid_productos.Rows.Add()
                            If nombre2 <> "" Then grid_productos.Rows(rowIndex).Cells(0).Value = nombre2 Else grid_productos.Rows(rowIndex).Cells(0).Value = nombre

                            grid_productos.Rows(rowIndex).Cells(1).Value = cod_barras
                            grid_productos.Rows(rowIndex).Cells(2).Value = ""
                            grid_productos.Rows(rowIndex).Cells(3).Value = ""
                            grid_productos.Rows(rowIndex).Cells(4).Value = stock
                            grid_productos.Rows(rowIndex).Cells(5).Value = _currentProductId


                        End If

                    Else
                        Dim cod_barras As String = readerref("Codigo_barras")
                        Dim nombre As String
                        nombre = readerref("Codigo_barras")
                        Dim stock As String = readerref("Stockminimo")
                        Dim nombre2 As String
                        nombre2 = readerref("Producto")
                        Dim rowIndex As Integer = grid_productos.RowCount
                        Dim row As Integer = grid_productos.Rows.Add
                        If nombre2 <> "" Then grid_productos.Rows(rowIndex).Cells(0).Value = nombre2 Else grid_productos.Rows(rowIndex).Cells(0).Value = nombre

                        grid_productos.Rows(rowIndex).Cells(1).Value = cod_barras
                        grid_productos.Rows(rowIndex).Cells(2).Value = ""
                        grid_productos.Rows(rowIndex).Cells(3).Value = ""
                        grid_productos.Rows(rowIndex).Cells(4).Value = stock
                        grid_productos.Rows(rowIndex).Cells(5).Value = _currentProductId

                    End If

                End If
                ' Closed only after all rows for the chosen product have been added.
                readerref.Close()

            End If

        End If




        ' The final stage runs when neither earlier stage found a product, and so on every call
        ' where _productTypeFilter lacks the four characters.
        If encontrado = False And encontrado_referencia = False Then

            Dim consulta As String

            If _productTypeFilter.Contains("/") Or _productTypeFilter.Contains("ñ") Or _productTypeFilter.Contains("Ñ") Or _productTypeFilter.Contains("º") Then
                ' A partial match on Codigo_barras only, joined to lots with stock and ordered by
                ' expiry.
                consulta = "SELECT Lote.Lote, Lote.Nombre_Lote, Q.* FROM Lote INNER JOIN (SELECT idProducto, Producto, Codigo_barras, Codigo_peso_variable, Codigo_barras_referencia_venta, Stockminimo FROM Productos WHERE Codigo_barras like '%" & filtro & "%') AS Q ON Lote.idProducto_Producto = Q.idProducto WHERE Lote.Cnt_actual>0 order by Lote.Caducidad"
            Else
                ' Exact equality: a filter of "123" matches barcode "123" but not "01234".
                consulta = "SELECT Lote.Lote, Lote.Nombre_Lote, Q.* FROM Lote INNER JOIN (SELECT idProducto, Producto, Codigo_barras, Codigo_peso_variable, Codigo_barras_referencia_venta, Stockminimo FROM Productos WHERE Codigo_barras = '" & filtro & "') AS Q ON Lote.idProducto_Producto = Q.idProducto WHERE Lote.Cnt_actual>0 order by Lote.Caducidad"
            End If
            Dim reader As OleDbDataReader = _database.ConsultaBD(consulta)
            ' The join returns one row per stocked lot, so a product with three stocked lots
            ' arrives three times. This list makes sure its lots are expanded only once, giving
            ' three grid rows instead of nine.
            Dim productos_listados As New List(Of String)
            ' Every returned row is processed, unlike stages one and two, which use only the
            ' first.
            While reader.Read

                ' Overwritten on each row, so after the loop it holds the id of the last product
                ' read.
                _currentProductId = reader("idProducto")

                If _productTypeFilter.Contains("/") Or _productTypeFilter.Contains("ñ") Or _productTypeFilter.Contains("Ñ") Or _productTypeFilter.Contains("º") Then
                    Dim comprobar_lote As Boolean = ProductExists(_currentProductId)
                    If comprobar_lote = True Then
                        ' Product ids are compared as strings. Only the first joined row of each
                        ' product expands into its lot list.
                        If Not productos_listados.Contains(CStr(_currentProductId)) Then
                        productos_listados.Add(CStr(_currentProductId))
                        Dim consultadeproductos As String = "SELECT * FROM Lote WHERE idProducto_Producto=" & _currentProductId & " and Cnt_actual>0 order by Caducidad"
                        Dim lectorproductos As OleDbDataReader = _database.ConsultaBD(consultadeproductos)
                        While lectorproductos.Read
                            Dim id_lote As String = lectorproductos("idLote")
                            Dim codigo_lote As String = lectorproductos("Lote")
                            Dim cad As String = lectorproductos("Caducidad")
                            Dim cnt_actual As String = lectorproductos("Cnt_actual")
                            Dim nombre_lote As String
                            ' This stage falls back to the lot's Codigo_barras only; the reference
                            ' code is not consulted here.
                            nombre_lote = lectorproductos("Codigo_barras")
                            Dim producto_m As String = IIf(IsDBNull(lectorproductos("Nombre_Lote")), "", lectorproductos("Nombre_Lote"))

                            Dim rowIndex As Integer = grid_productos.RowCount
                            Dim row1 As Integer = grid_productos.Rows.Add

                            If producto_m <> "" Then
                                grid_productos.Rows(rowIndex).Cells(0).Value = producto_m
                            Else
                                grid_productos.Rows(rowIndex).Cells(0).Value = nombre_lote

                            End If
                            grid_productos.Rows(rowIndex).Cells(1).Value = codigo_lote
                            grid_productos.Rows(rowIndex).Cells(2).Value = cad
                            grid_productos.Rows(rowIndex).Cells(3).Value = cnt_actual
                            grid_productos.Rows(rowIndex).Cells(4).Value = id_lote
                            grid_productos.Rows(rowIndex).Cells(5).Value = _currentProductId

                        End While
                        lectorproductos.Close()
                        End If

                    Else
                        ' This branch is not checked against productos_listados. It adds one row
                        ' per joined lot row, so a product with two stocked lots yields two rows.
                        Dim cod_barras As String = IIf(IsDBNull(reader("Codigo_barras")), "", reader("Codigo_barras"))
                        Dim nombre As String
                        nombre = reader("Codigo_barras")
                        ' A null Stockminimo is shown as "0".
                        Dim stock As String = IIf(IsDBNull(reader("Stockminimo")), "0", reader("Stockminimo"))
                        Dim producto_m As String = IIf(IsDBNull(reader("Producto")), "", reader("Producto"))
                        ' When the product has no name, the joined lot's Nombre_Lote is tried, and
                        ' the barcode is used only if both are empty.
                        If producto_m = "" Then producto_m = IIf(IsDBNull(reader("Nombre_Lote")), "", reader("Nombre_Lote"))

                        Dim rowIndex As Integer = grid_productos.RowCount
                        Dim row1 As Integer = grid_productos.Rows.Add
                        If producto_m <> "" Then
                            grid_productos.Rows(rowIndex).Cells(0).Value = producto_m

                        Else
                            grid_productos.Rows(rowIndex).Cells(0).Value = nombre

                        End If
                        grid_productos.Rows(rowIndex).Cells(1).Value = cod_barras
                        grid_productos.Rows(rowIndex).Cells(2).Value = ""
                        grid_productos.Rows(rowIndex).Cells(3).Value = ""
                        grid_productos.Rows(rowIndex).Cells(4).Value = stock
                        grid_productos.Rows(rowIndex).Cells(5).Value = _currentProductId

                    End If

                Else
                    ' Without the special characters, each stocked lot of a product whose barcode
                    ' equals the filter adds a product-level row showing name, barcode and
                    ' Stockminimo, not lot details.
                    Dim cod_barras As String = IIf(IsDBNull(reader("Codigo_barras")), "", reader("Codigo_barras"))
                    Dim nombre As String
                    nombre = reader("Codigo_barras")
                    Dim stock As String = IIf(IsDBNull(reader("Stockminimo")), "0", reader("Stockminimo"))
                    Dim producto_m As String = IIf(IsDBNull(reader("Producto")), "", reader("Producto"))
                    ' Uses the same name fallback as above: Producto, then Nombre_Lote, then the
                    ' barcode.
                    If producto_m = "" Then producto_m = IIf(IsDBNull(reader("Nombre_Lote")), "", reader("Nombre_Lote"))

                    Dim rowIndex As Integer = grid_productos.RowCount
                    Dim row1 As Integer = grid_productos.Rows.Add
                    If producto_m <> "" Then
                        grid_productos.Rows(rowIndex).Cells(0).Value = producto_m

                    Else
                        grid_productos.Rows(rowIndex).Cells(0).Value = nombre

                    End If
                    grid_productos.Rows(rowIndex).Cells(1).Value = cod_barras
                    grid_productos.Rows(rowIndex).Cells(2).Value = ""
                    grid_productos.Rows(rowIndex).Cells(3).Value = ""
                    grid_productos.Rows(rowIndex).Cells(4).Value = stock
                    grid_productos.Rows(rowIndex).Cells(5).Value = _currentProductId


                End If

            End While
            ' Closed once every joined row has been turned into grid rows.
            reader.Close()
        End If

    End Sub


End Class
