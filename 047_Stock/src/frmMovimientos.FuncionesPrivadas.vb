' Loads stock movements into gridStock for a chosen date range and an optional product, and
' manages the product filter and the reset of the movements form. The product filter lives in
' lblNomProducto.Tag: SelectProduct stores the chosen product id there, ResetForm restores the
' sentinel -1, and FillMovementsGrid adds a product condition only when the Tag differs from -1.
' FillMovementsGrid appends rows without clearing, so several calls with different movement types
' and colours build one combined grid. ResetForm clears that grid and disposes the dynamic buttons
' in _menuButtons, which HasButtonNamed searches by name.
Imports PanelTactil.cTeclado.TIPO_TECLADO
Imports Core
Partial Public Class frmMovimientos
    Inherits System.Windows.Forms.Form

#Region "Funciones privadas"
    ''' <summary>
    ''' Each call appends one movement type's rows in the given background colour and never clears
    ''' gridStock, so the caller decides whether results accumulate.
    ''' </summary>
    Private Sub FillMovementsGrid(ByVal cmdBoton As Button, ByVal colorFondoGrid As Color, ByVal nMovimiento As Integer)

        Dim sSQL As String
        ' The dates from dtpDesde and dtpHasta are formatted with _currentFilter and put straight
        ' into the SQL text. With nMovimiento = -3 the condition becomes (IdMovimiento<>-3 AND
        ' IdMovimiento<>5), which matches every type except 5. Any other value, such as 2, matches
        ' only IdMovimiento = 2.
        sSQL = "SELECT '" & cmdBoton.Text & "' AS Caja, " & nMovimiento &
                        " AS IdTipo, Movimientos.IdMovimiento, Movimientos.Cantidad, TipoMovimientos.Descripcion AS Tp_Operacion,  " &
                        "Movimientos.FechaHora AS FechaHora, Movimientos.Idcaja AS Idcaja, " &
                        "Movimientos.NumComanda, Movimientos.Comentario AS Comentario, Movimientos.REFERENCIA, Movimientos.REFERENCIA AS Id_Operacion, Movimientos.Stock, " &
                        "Movimientos.IdProducto AS IdProducto, Productos.Descripcion AS Producto, Movimientos.IdOperador AS IdOperador, " &
                        "Operadores.DescripcionOperador AS Descripcion  " &
                        "FROM Movimientos  " &
                        "LEFT JOIN Operadores  " &
                        "ON Movimientos.IdOperador=Operadores.IdOperador  " &
                        "LEFT JOIN Productos  " &
                        "ON Movimientos.IdProducto=Productos.IdProducto  " &
                        "INNER JOIN TipoMovimientos  " &
                        "ON Movimientos.IdMovimiento=TipoMovimientos.IdMovimientos  " &
                        "WHERE " &
                        IIf(nMovimiento = -3, "(Movimientos.IdMovimiento<>" & nMovimiento & " AND Movimientos.IdMovimiento<>5)", "Movimientos.IdMovimiento = " & nMovimiento) &
                        " AND FechaHora>= " & Format(dtpDesde.Value, _currentFilter) &
                        " AND FechaHora <= " & Format(dtpHasta.Value, _currentFilter) & " "

        ' For these locale flags the whole query is replaced by one that prefixes the comment of
        ' type 10 rows with 'Perdidas: ' using the || concatenation operator. The filtering stays
        ' the same.
        If AppState.CurrentLocale.Contains(PREPARADO) Or AppState.CurrentLocale.Contains(IVA12) Or AppState.CurrentLocale.Contains(IVA4) Or AppState.CurrentLocale.Contains(DIFERENCIAR_PAQUETES) Then
            sSQL = "SELECT (CASE WHEN Movimientos.IdMovimiento=10 THEN 'Perdidas: ' || Movimientos.Comentario ELSE Movimientos.Comentario END) AS Comentario, '" & cmdBoton.Text & "' AS Caja, " & nMovimiento &
                 " AS IdTipo, Movimientos.IdMovimiento, Movimientos.Cantidad, TipoMovimientos.Descripcion AS Tp_Operacion,  " &
                 "Movimientos.FechaHora AS FechaHora, Movimientos.Idcaja AS Idcaja, " &
                 "Movimientos.NumComanda, Movimientos.REFERENCIA, Movimientos.REFERENCIA AS Id_Operacion, Movimientos.Stock, " &
                 "Movimientos.IdProducto AS IdProducto, Productos.Descripcion AS Producto, Movimientos.IdOperador AS IdOperador, " &
                 "Operadores.DescripcionOperador AS Descripcion  " &
                 "FROM Movimientos  " &
                 "LEFT JOIN Operadores  " &
                 "ON Movimientos.IdOperador=Operadores.IdOperador  " &
                 "LEFT JOIN Productos  " &
                 "ON Movimientos.IdProducto=Productos.IdProducto  " &
                 "INNER JOIN TipoMovimientos  " &
                 "ON Movimientos.IdMovimiento=TipoMovimientos.IdMovimientos  " &
                 "WHERE " &
                 IIf(nMovimiento = -3, "(Movimientos.IdMovimiento<>" & nMovimiento & " AND Movimientos.IdMovimiento<>5)", "Movimientos.IdMovimiento = " & nMovimiento) &
                 " AND FechaHora>= " & Format(dtpDesde.Value, _currentFilter) &
                 " AND FechaHora <= " & Format(dtpHasta.Value, _currentFilter) & " "
        End If

        ' A Tag of -1 means no product is selected. Any other Tag value restricts the rows to that
        ' product id.
        If lblNomProducto.Tag <> -1 Then
            sSQL = sSQL & " AND Movimientos.IdProducto=" & lblNomProducto.Tag
        End If
        sSQL = sSQL & " ORDER BY FechaHora DESC "

        Dim oLectorSQL As DataTableReader = _database.ConsultaBD_DataTableReader(sSQL)
        Dim nRow As Integer
        Dim oRowGrib As DataGridViewRow
        ' Each reader row adds one grid row, newest first because of the ORDER BY.
        Do While oLectorSQL.Read
            nRow = gridStock.Rows.Add
            oRowGrib = gridStock.Rows(gridStock.Rows.Count - 1)
            oRowGrib.Cells("idMovimiento").Value = oLectorSQL("idMovimiento")
            oRowGrib.Cells("Producto").Value = oLectorSQL("Producto")
            oRowGrib.Cells("Id_Operacion").Value = oLectorSQL("Id_Operacion")
            ' The quantity shown comes from AppState.GetAmount for the row's Referencia, not from
            ' Movimientos.Cantidad.
            oRowGrib.Cells("Cantidad").Value = AppState.GetAmount(_database, CLng(oLectorSQL("Referencia")))
            oRowGrib.Cells("Tp_Operacion").Value = oLectorSQL("Tp_Operacion")
            oRowGrib.Cells("Descripcion").Value = oLectorSQL("Descripcion")
            ' By default Descripcion holds the operator name. Types 1, 2, 6, 7, 8 and 9 replace it
            ' when their field is not null. For example, a type 2 row with NumComanda 15 shows
            ' "Comanda 15". Type 1 falls back to "Sin caja", and other types such as -3 keep the
            ' operator name.
            Select Case nMovimiento
                Case 1
                    If IsDBNull(oLectorSQL("IdCaja")) = False Then
                        oRowGrib.Cells("Descripcion").Value = "Caja " & oLectorSQL("IdCaja")
                    Else
                        oRowGrib.Cells("Descripcion").Value = "Sin caja"
                    End If
                Case 2, 6
                    If IsDBNull(oLectorSQL("NumComanda")) = False Then
                        oRowGrib.Cells("Descripcion").Value = "Comanda " & oLectorSQL("NumComanda")
                    End If
                Case 7, 8, 9
                    If IsDBNull(oLectorSQL("Comentario")) = False Then
                        oRowGrib.Cells("Descripcion").Value = oLectorSQL("Comentario")
                    End If

            End Select
            ' Under the locale flags, a row with a comment also gets a looked-up value appended to
            ' its product name, and its quantity is overwritten.
            If AppState.CurrentLocale.Contains(PREPARADO) Or AppState.CurrentLocale.Contains(IVA12) Or AppState.CurrentLocale.Contains(IVA4) Or AppState.CurrentLocale.Contains(DIFERENCIAR_PAQUETES) Then
                If IsDBNull(oLectorSQL("Comentario")) = False Then
                    ' dRefMedio starts at LIMITE_DECIMALES and is passed to GetLookupValue.
                    ' Whatever it holds afterwards becomes the Cantidad cell.
                    Dim dRefMedio As Double = LIMITE_DECIMALES
                    oRowGrib.Cells("Producto").Value = oLectorSQL("Producto") & " " & AppState.GetLookupValue(_database, CLng(oLectorSQL("Referencia")), CStr(oLectorSQL("Comentario")), dRefMedio)
                    oRowGrib.Cells("Cantidad").Value = dRefMedio
                End If
            End If
            oRowGrib.DefaultCellStyle.BackColor = colorFondoGrid
            oRowGrib.Cells("FechaHora").Value = IIf(IsDBNull(oLectorSQL("FechaHora")), "", oLectorSQL("FechaHora"))
            ' This check runs after the Select Case, so manual changes always show "Manual"
            ' whatever their type's rule set.
            If oLectorSQL("IdMovimiento") = CAMBIO_MANUAL Then
                oRowGrib.Cells("Descripcion").Value = "Manual"
            End If
            oRowGrib.Cells("Stock").Value = oLectorSQL("Stock")
            oRowGrib = Nothing
        Loop
        oLectorSQL.Close()
        ' Clearing the selection stops the first added row from appearing selected.
        gridStock.ClearSelection()
    End Sub

    ''' <summary>
    ''' Returns the form to its start state. It resets the dates, drops all generated buttons and
    ''' rows, and clears the product filter.
    ''' </summary>
    Private Sub ResetForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLimpiar.Click
        dtpBuscarDesde.Value = Date.Now
        dtpBuscarHasta.Value = Date.Now
        dtpDesde.Value = Date.Now
        dtpHasta.Value = dtpDesde.Value
        ' Each button is hidden and then disposed. The list is only cleared after the loop because
        ' it cannot be changed while For Each walks it.
        For Each cmdCaja As Button In _menuButtons
            cmdCaja.Visible = False
            cmdCaja.Dispose()
        Next
        ' Emptying the list removes the disposed buttons, so HasButtonNamed no longer finds their
        ' names.
        _menuButtons.Clear()
        gridStock.Rows.Clear()
        lblNomProducto.Text = ""
        ' -1 is the sentinel that FillMovementsGrid and cmdBuscar_MouseLeave read as "no product
        ' chosen".
        lblNomProducto.Tag = -1
        lblNomProducto.Visible = False
        cmdBuscar.Visible = False
        ResetPanelVisibility()
        gridStock.Visible = False
    End Sub

    ''' <summary>
    ''' Linear search that stops at the first button whose Name equals sNombre. It returns False for
    ''' an empty list.
    ''' </summary>
    Private Function HasButtonNamed(ByVal sNombre As String) As Boolean
        Dim bRetorno As Boolean = False
        Dim i As Integer = 0
        Do While (bRetorno = False) And (i < _menuButtons.Count)
            ' The expression is read as (Name = sNombre) = True, which is the same as a plain name
            ' comparison.
            If _menuButtons(i).Name = sNombre = True Then
                bRetorno = True
            Else
                i = i + 1
            End If
        Loop
        Return bRetorno
    End Function

#End Region

#Region "Eventos"

    ''' <summary>
    ''' If the product search returns an empty string, the filter is left as it was.
    ''' </summary>
    Private Sub SelectProduct(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBuscar.Click
        Dim sProducto As String
        Dim ofrmBuscar As New Buscar.Productos
        sProducto = ofrmBuscar.Buscar(AppState.MainConnection)
        If sProducto <> "" Then
            ' The result must contain PUNTO_Y_COMA, since both element 0 (the id) and element 1
            ' are read.
            Dim sId_Producto As String = Split(sProducto, PUNTO_Y_COMA)(0)
            Dim sNombre_Producto As String = Split(sProducto, PUNTO_Y_COMA)(1)
            ' The id is stored as a string. The later comparisons with -1 convert it numerically.
            lblNomProducto.Tag = sId_Producto
            ' The label text is read from Productos by id, not taken from the name part of the
            ' search result.
            lblNomProducto.Text = GetProductName(_database, sId_Producto)
            lblNomProducto.Visible = True
            cmdBuscar.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the product's Descripcion, or an empty string when no row matches or the value is
    ''' null.
    ''' </summary>
    Private Function GetProductName(ByVal oConexion As Utilidades.ConexionBD, ByVal sId_Producto As String) As String
        Dim sNomProducto As String = ""
        Dim oDatareader As DataTableReader = oConexion.ConsultaBD_DataTableReader("SELECT Descripcion FROM Productos WHERE IdProducto=" & sId_Producto)
        ' Only the first row is used. The reader is closed whether or not a row was found.
        If oDatareader.Read Then
            sNomProducto = IIf(IsDBNull(oDatareader("Descripcion")), "", oDatareader("Descripcion"))
        End If
        oDatareader.Close()
        Return sNomProducto
    End Function

    ''' <summary>
    ''' Any mouse movement over the product label hides both the label and the search button.
    ''' </summary>
    Private Sub HideSearchControls(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblNomProducto.MouseMove
        lblNomProducto.Visible = False
        cmdBuscar.Visible = False
    End Sub

    Private Sub cmdBuscar_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBuscar.MouseLeave
        ' The controls hide on mouse leave only after a product has been chosen. With the Tag
        ' still at -1 they stay visible.
        If lblNomProducto.Tag <> -1 Then
            cmdBuscar.Visible = False
            lblNomProducto.Visible = False
        End If
    End Sub


#End Region
End Class
