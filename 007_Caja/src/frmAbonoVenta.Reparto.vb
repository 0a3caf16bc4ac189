' Moves item units between the sale's detail grid and the refund grid, splitting each row's total
' and other proportional columns by units, and saves the refund as a new sale when the form is
' accepted. MoveUnits does the transfer. It uses FindMatchingRow to merge into an existing line
' unless AppGlobals.LinePerProduct asks for one line per unit. When the destination is the refund
' grid, GetRowBalance caps the amount at what is still unpaid. It counts units already in the
' refund grid, units refunded in other sales and the customer's bonus units from esBono and
' FetchInteger.
Imports Utilidades
Imports App

Partial Public Class frmAbonoVenta
    Inherits Form

#Region "FUNCIONES LOCALES DEL FORMULARIO"

    ''' <summary>
    ''' Returns the index of the first destination row whose concept, code and price all equal the
    ''' given ones, or -1 when none does. The column indexes come from grid_Detalles, so the
    ''' destination grid must share its column layout.
    ''' </summary>
    Private Function FindMatchingRow(ByVal fila_origen As Integer,
                                     ByVal dgv_destino As DataGridView,
                                     ByVal cod_busco As String,
                                     ByVal concepto_busco As String,
                                     ByVal precio_busco As Double) As Integer
        FindMatchingRow = -1

        Dim col_pre = grid_Detalles.Columns("col_Precio").Index
        Dim col_2 = grid_Detalles.Columns("col_Concepto").Index
        Dim col_1 = grid_Detalles.Columns("col_Codigo").Index

        '--> buscamos el articulo en el destino para unificarlo
        For i As Integer = 0 To dgv_destino.Rows.Count - 1
            If dgv_destino.Rows(i).Cells(col_2).Value = concepto_busco _
                And dgv_destino.Rows(i).Cells(col_1).Value = cod_busco _
                And dgv_destino.Rows(i).Cells(col_pre).Value = precio_busco Then
                FindMatchingRow = i
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Moves up to cant units of row fila_real from dgv_origen to dgv_destino. The units column
    ''' moves by count, total, weight and the LU columns move in proportion to the units, and every
    ''' other column is copied. Column indexes come from grid_Detalles, so both grids must share its
    ''' layout.
    ''' </summary>
    Private Sub MoveUnits(ByVal dgv_origen As DataGridView,
                                  ByVal dgv_destino As DataGridView,
                                  ByVal fila_real As Integer,
                                  Optional ByVal cant As Double = 1)
        Dim col_codigo = grid_Detalles.Columns("col_Codigo").Index
        Dim col_precio = grid_Detalles.Columns("col_Precio").Index
        Dim col_concepto = grid_Detalles.Columns("col_Concepto").Index
        Dim col_unidades = grid_Detalles.Columns("col_Unidades").Index
        Dim col_total = grid_Detalles.Columns("col_Total").Index
        Dim col_gramaje = grid_Detalles.Columns("col_Gramaje").Index
        Dim col_codigos_lu = grid_Detalles.Columns("col_LU_Prod_Cod").Index
        Dim col_cantidad_lu = grid_Detalles.Columns("col_LU_Valor").Index
        Dim col_cant_lu_prod = grid_Detalles.Columns("col_LU_Prod_Valor").Index

        '--> fila_real es la fila en el dgv origen que me llega para el proceso
        Dim row_selected As DataGridViewRow = dgv_origen.Rows(fila_real)
        ' stock keeps the original unit count, which the merge branch needs to rescale the origin
        ' row after its units change.
        Dim stock As Double = row_selected.Cells(col_unidades).Value
        Dim concepto As String = row_selected.Cells(col_concepto).Value
        Dim total As Double = row_selected.Cells(col_total).Value
        Dim precio As Double = row_selected.Cells(col_precio).Value
        Dim codigo_selecc As String = row_selected.Cells(col_codigo).Value

        ' Cant is capped at the remaining balance, or, when moving back to the sale, at the
        ' row's units, so a click never moves more than is there.
        Dim val_existencia As Double = If(dgv_destino Is grid_Detalles_abono, GetRowBalance(row_selected), stock)
        If val_existencia > 0 Then
            If cant > val_existencia Then cant = val_existencia

            Dim dis_pre As Integer = -1
            ' Only the merge mode looks for an existing destination line with the same code,
            ' concept and price.
            If AppGlobals.LinePerProduct = False Then dis_pre = FindMatchingRow(fila_real, dgv_destino, codigo_selecc, concepto, precio)

            If AppGlobals.LinePerProduct Then
                '--> se agrega una fila por cada unidad abonada
                For unidad As Double = 0 To cant - 1
                    dgv_destino.Rows.Add()
                    For s As Integer = 0 To row_selected.Cells.Count - 1
                        If col_unidades = s Then
                            dgv_destino.Rows(dgv_destino.Rows.Count - 1).Cells(s).Value = 1
                        ElseIf col_total = s Or col_gramaje = s Or col_codigos_lu = s Or col_cantidad_lu = s Or col_cant_lu_prod = s Then
                            ' Each pass moves one unit's share, dividing by the units before they
                            ' are decreased below. For example, 3 units with total 30 send 10 to
                            ' the new row and leave 20 on 2 units.
                            dgv_destino.Rows(dgv_destino.Rows.Count - 1).Cells(s).Value = row_selected.Cells(s).Value / row_selected.Cells(col_unidades).Value
                            row_selected.Cells(s).Value = row_selected.Cells(s).Value - row_selected.Cells(s).Value / row_selected.Cells(col_unidades).Value
                        Else
                            dgv_destino.Rows(dgv_destino.Rows.Count - 1).Cells(s).Value = row_selected.Cells(s).Value
                        End If
                    Next
                    row_selected.Cells(col_unidades).Value = row_selected.Cells(col_unidades).Value - 1
                    ' The origin row is removed once its units reach zero.
                    If row_selected.Cells(col_unidades).Value <= 0 Then dgv_origen.Rows.Remove(row_selected)
                Next
            Else
                '--> si no existe en el destino se agrega una fila, si existe se suma en ella
                Dim fila_destino As Integer
                ' With no matching line, a new empty row receives the units; otherwise they are
                ' added to the matched line.
                If dis_pre = -1 Then
                    fila_destino = dgv_destino.Rows.Add()
                Else
                    fila_destino = dis_pre
                End If

                For s As Integer = 0 To row_selected.Cells.Count - 1
                    If col_unidades = s Then
                        dgv_destino.Rows(fila_destino).Cells(s).Value += cant
                    ElseIf col_total = s Or col_gramaje = s Or col_codigos_lu = s Or col_cantidad_lu = s Or col_cant_lu_prod = s Then
                        ' Adds the moved share: with 3 units, total 30 and cant 2, the destination
                        ' total grows by 30 / 3 * 2 = 20.
                        dgv_destino.Rows(fila_destino).Cells(s).Value += row_selected.Cells(s).Value / row_selected.Cells(col_unidades).Value * cant
                    Else
                        ' Non-proportional columns are copied from the origin row, overwriting any
                        ' value already on a matched line.
                        dgv_destino.Rows(fila_destino).Cells(s).Value = row_selected.Cells(s).Value
                    End If
                Next
                row_selected.Cells(col_unidades).Value -= cant

                If row_selected.Cells(col_unidades).Value > 0 Then
                    '--> recalculo los valores proporcionales de lo que queda en el origen
                    For s As Integer = 0 To row_selected.Cells.Count - 1
                        ' The origin's proportional cells still hold their values for stock units,
                        ' so they are scaled to the remaining units. Continuing the example, 1 *
                        ' 30 / 3 leaves a total of 10.
                        If col_total = s Or col_gramaje = s Or col_codigos_lu = s Or col_cantidad_lu = s Or col_cant_lu_prod = s Then row_selected.Cells(s).Value = row_selected.Cells(col_unidades).Value * row_selected.Cells(s).Value / stock
                    Next
                Else
                    dgv_origen.Rows.Remove(row_selected)
                End If
            End If
        Else
            ' Reached when the balance or the row's units are zero or negative; nothing is moved.
            MsgBox("EL articulo que selecciono ya no esta disponible (" & val_existencia & "), pues ya lo pago en esta venta", MsgBoxStyle.OkOnly, "ADVERTENCIA")
        End If
    End Sub

    ''' <summary>
    ''' Returns how many units of the row can still be refunded. With no earlier payments the result
    ''' is the row's units. Otherwise it is the units credited in this sale minus those in the
    ''' refund grid and those refunded in other sales. A bonus for the sale is then subtracted. Any
    ''' exception is swallowed and the value reached so far is returned. Example: 5 credited, 2 in
    ''' the grid, 1 elsewhere and a bonus of 1 give 5 - 3 - 1 = 1.
    ''' </summary>
    Private Function GetRowBalance(ByVal row_selected As DataGridViewRow) As Double
        Dim col_cantidad = Me.grid_Detalles.Columns("col_Unidades").Index
        Dim col_codigo = Me.grid_Detalles.Columns("col_Codigo").Index
        Dim col_concepto = Me.grid_Detalles.Columns("col_Concepto").Index
        ' codigo holds the running balance, starting from the row's units.
        Dim codigo As Double = row_selected.Cells(col_cantidad).Value
        Dim total_Pago_articulo As Double = 0
        Dim sql As String
        Dim dtr As DataTableReader
        Dim bono As Integer
        Try
            ' Units of this item already moved to the refund grid count toward the amount paid.
            For Each row As DataGridViewRow In grid_Detalles_abono.Rows
                If row.Cells(col_codigo).Value = row_selected.Cells("col_Codigo").Value And
                   row.Cells(col_concepto).Value = row_selected.Cells("col_Concepto").Value Then
                    total_Pago_articulo += row.Cells(col_cantidad).Value
                End If
            Next

            '---> debo verificar si el articulo ya fue abonado en otra venta
            sql = "Select SUM(Cantidad_Abonada) from Venta_Abonada where Num_Venta<>" & AppGlobals.CreditedSaleNumber & " AND  Codigo_Producto_abonado='" & Replace(Convert.ToString(row_selected.Cells("col_Codigo").Value), "'", "''") & "' AND Concepto_producto_Abonado='" & Replace(Convert.ToString(row_selected.Cells("col_Concepto").Value), "'", "''") & "'"
            ' Apostrophes in the code and concept are doubled before going into the SQL literals.
            ' The query sums units refunded for the same item in every other sale.
            dtr = AppGlobals.Database.ConsultaBD_DataTableReader(sql)
            ' A NULL sum, meaning no matching rows, counts as zero.
            If dtr.Read Then total_Pago_articulo += IIf(IsDBNull(dtr.Item(0)), 0, dtr.Item(0))
            dtr.Close()

            If total_Pago_articulo > 0 Then
                '--> significa que el articulo fue abonado previamente al menos una vez
                sql = "Select  sum(Cantidad) from " & _tablaAbonos & " Where Num_Venta=" & AppGlobals.CreditedSaleNumber & " AND  Codigo_Producto_abonado='" & Replace(Convert.ToString(row_selected.Cells("col_Codigo").Value), "'", "''") & "' AND Concepto_producto_Abonado='" & Replace(Convert.ToString(row_selected.Cells("col_Concepto").Value), "'", "''") & "'"
                dtr = AppGlobals.Database.ConsultaBD_DataTableReader(sql)
                If dtr.Read Then
                    ' Units of this item credited in the current sale; the balance becomes this
                    ' minus everything already paid.
                    Dim credito As Double = CDbl(IIf(IsDBNull(dtr.Item(0)), 0, dtr.Item(0)))
                    codigo = credito - total_Pago_articulo
                End If
                dtr.Close()
            End If

            '----------> CANTIDAD DE RECARGA (BONOS) QUE EL CLIENTE TIENE
            bono = 0
            ' bono is reset first because esBono leaves it untouched when the sale has no bonus.
            If esBono(AppGlobals.CreditedSaleNumber, bono) Then codigo -= bono
        Catch ex As Exception
        End Try
        Return codigo
    End Function

    ''' <summary>
    ''' Looks up the first bonus linked to sale numFact. When one is found, it puts that bonus's
    ''' unit count in util through FetchInteger and returns True; otherwise it returns False and
    ''' leaves util as it was.
    ''' </summary>
    Public Function esBono(ByVal numFact As Long, ByRef util As Integer) As Boolean
        Dim resultado As Boolean = False
        Dim sql As String = "Select * from bonos Where Num_Interno=" & numFact
        Dim dtr As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(sql)
        If dtr.Read Then
            util = FetchInteger(AppGlobals.Database, CLng(dtr("Num_Bono")))
            resultado = True
        End If
        dtr.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Returns the Cantidad of the first bonus with number num_bono, or 0 when there is none.
    ''' </summary>
    Private Function FetchInteger(ByVal conexion As ConexionBD, ByVal num_bono As Long) As Integer
        Dim cantidad As Integer = 0
        Dim dtr As DataTableReader = conexion.ConsultaBD_DataTableReader("Select * from bonos Where Num_Bono=" & num_bono)
        If dtr.Read Then cantidad = CInt(dtr("Cantidad"))
        dtr.Close()
        Return cantidad
    End Function
#End Region


#Region "EVENTOS DEL FRMULARIO"

    Private Sub HandleCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Detalles_abono.CellClick
        ' RowIndex is -1 for the header row, which is ignored.
        If e.RowIndex > -1 Then
            Dim fila As Integer = e.RowIndex
            ' Each click returns a single unit of the clicked refund line to the sale grid, capped
            ' at that line's units.
            MoveUnits(grid_Detalles_abono, grid_Detalles, fila, 1)
        End If
    End Sub

    Private Sub HandleAccept(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' With an empty refund grid nothing is saved and the form stays open.
        If grid_Detalles_abono.Rows.Count > 0 Then
            ' The new sale is opened before its detail rows are inserted. It is labelled with the
            ' employee's name and unit and carries the employee's code.
            obj_Venta.AbrirNuevaVenta(AppGlobals.Database, _numUltimaModificacion, _employee.Name & "-" & _employee.Unit, _employee.Code)
            For i As Integer = 0 To grid_Detalles_abono.Rows.Count - 1
                InsertDetailRow(grid_Detalles_abono.Rows(i), True)
            Next
            ' OK is returned only after every refund row has been inserted.
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

#End Region

End Class
