' Loads promotional packages for the current client into gridPack, lets the user mark packages,
' and passes the marked ones to the current sale. iniciar_gridPack clears the grid and then calls
' ConsultarPaquetesPromocionales, which writes one header row per voucher followed by one detail
' row per query row. Clicking the img cell on a detail row calls CargarImagenProductoPaquete,
' which toggles that row's mark. On accept, MarcarPaquetes sends each marked row to AddSaleItems
' under a temporary SaleMode. Rows carry their state in the cells pM, productos, listaProductos,
' idPaq, idBono and sinStock, and these methods share that state.
Imports App
Partial Public Class frmInfoConsumos
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the query for the current mode and appends rows to gridPack without clearing it, so
    ''' callers must clear the grid first. Any _tipoConsumo other than Desmarcado or Marcado leaves
    ''' where empty, and nothing is added.
    ''' </summary>
    Private Sub ConsultarPaquetesPromocionales()
        Dim where As String = ""

        ' paquetes_data is joined only for packages that have a row whose idProducto equals
        ' _clientId. That value is concatenated straight into the SQL text.
        If _tipoConsumo = "Desmarcado" Then
            ' Rows are ordered by p.idBono so that each voucher's rows arrive together. The
            ' header-row grouping below depends on this order.
            where = "SELECT 
                    p.idPaquete,
                    p.nombre,
                    CAST (if(pr.idPaquete IS NULL ,0 ,1 ) as BIT(1)) as marcado,
                    p.sinStock,
                    pd.idProducto,
                    p.idBono ,
                    if(pr.idPaquete IS NULL ,'' ,pr.producto ) as producto,
                    if(pr .idPaquete IS NULL, 0 ,pr.cantidad ) as cantidad 
                FROM 
                    Paquetes p 
                        LEFT JOIN paquetes_data pd 
                            ON p.idPaquete IN( SELECT idPaquete 
                                                            FROM paquetes_data 
                                                            WHERE idProducto = " & _clientId & ") AND p.idBono = pd.idBono
                     LEFT JOIN paquetes_productosRequeridos pr 
                            ON pd.idBono = pr.idBono 
                    AND pd.idPaquete = pr.idPaquete  
                                                            WHERE 0 = 0 ORDER BY p.idBono"
        ElseIf _tipoConsumo = "Marcado" Then
            where = "SELECT 
                    p.idPaquete,
                    p.nombre,
                    CAST (if(pr.idPaquete IS NULL ,0 ,1 ) as BIT(1)) as marcado,
                    p.sinStock,
                    pd.idProducto,
                    p.idBono ,
                    if(pr.idPaquete IS NULL ,'' ,pr.producto ) as producto,
                    if(pr .idPaquete IS NULL, 0 ,pr.cantidad ) as cantidad 
                FROM 
                    Paquetes p 
                        LEFT JOIN paquetes_data pd 
                            ON p.idPaquete IN( SELECT idPaquete 
                                                            FROM paquetes_data 
                                                            WHERE idProducto = " & _clientId & ") AND p.idBono = pd.idBono
                     LEFT JOIN paquetes_productosRequeridos pr 
                            ON pd.idBono = pr.idBono 
                    AND pd.idPaquete = pr.idPaquete  
                                                            WHERE 0 = 0 ORDER BY p.idBono"
        End If

        ' An empty where means the mode matched neither branch, so no query is run.
        If where.Length > 0 Then
            Dim dTR As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(where)

            ' idtmp holds the idBono of the last header row written. Because it starts at 0, the
            ' first row gets a header unless its idBono is 0.
            Dim idtmp As Long = 0

            While dTR.Read
                ' A header row is added each time idBono changes. For example, rows with idBono 5,
                ' 5, 7 give header 5, two details, header 7 and one detail, which is five grid
                ' rows.
                If idtmp <> dTR("idBono") Then

                    ' Header rows get "" in cantidad, which the img click check uses to ignore
                    ' them, and pM False, so MarcarPaquetes skips them.
                    Dim idG As Integer = gridPack.Rows.Add

                    gridPack.Rows(gridPack.Rows.Count - 1).Cells("idBono").Value = dTR("idBono")
                    gridPack.Rows(gridPack.Rows.Count - 1).Cells("nPack").Value = dTR("nombre")
                    gridPack.Rows(gridPack.Rows.Count - 1).Cells("producto").Value = ""
                    gridPack.Rows(gridPack.Rows.Count - 1).Cells("productos").Value = ""
                    gridPack.Rows(gridPack.Rows.Count - 1).Cells("cantidad").Value = ""
                    gridPack.Rows(gridPack.Rows.Count - 1).Cells("idPaq").Value = dTR("idPaquete")
                    gridPack.Rows(gridPack.Rows.Count - 1).Cells("pM").Value = False
                    gridPack.Rows(gridPack.Rows.Count - 1).Cells("sinStock").Value = ""

                    idtmp = dTR("idBono")
                End If

                ' Each query row becomes a detail row, including the first row of each voucher.
                Dim idgProducto As Integer = gridPack.Rows.Add

                gridPack.Rows(gridPack.Rows.Count - 1).Cells("idBono").Value = dTR("idBono")
                gridPack.Rows(gridPack.Rows.Count - 1).Cells("nPack").Value = ""
                gridPack.Rows(gridPack.Rows.Count - 1).Cells("producto").Value = dTR("producto")
                gridPack.Rows(gridPack.Rows.Count - 1).Cells("cantidad").Value = dTR("cantidad")
                gridPack.Rows(gridPack.Rows.Count - 1).Cells("idPaq").Value = dTR("idPaquete")

                ' The query makes marcado 1 whenever there is a required-product match. No
                ' match gives 0.
                If dTR("marcado") = True Or dTR("marcado") = True Then
                    gridPack.Rows(gridPack.Rows.Count - 1).Cells("pM").Value = True
                    gridPack.Rows(gridPack.Rows.Count - 1).Cells("productos").Value = "marcado"
                    If dTR("marcado") = True Then
                        gridPack.Rows(gridPack.Rows.Count - 1).Cells("productos").Style.BackColor = Color.FromArgb(102, 186, 255)
                    End If
                Else
                    gridPack.Rows(gridPack.Rows.Count - 1).Cells("pM").Value = False
                    gridPack.Rows(gridPack.Rows.Count - 1).Cells("productos").Value = ""
                End If

                ' sinStock is copied only in Marcado mode. In Desmarcado mode, detail rows keep
                ' the cell's default value.
                If _tipoConsumo = "Marcado" Then
                    gridPack.Rows(gridPack.Rows.Count - 1).Cells("sinStock").Value = dTR("sinStock")
                End If

            End While

            dTR.Close()


            ' In Marcado mode the sinStock values are still stored, but the column is hidden.
            If _tipoConsumo = "Marcado" Then
                gridPack.Columns("sinStock").Visible = False
            End If

        End If
    End Sub

    ' Prepara la rejilla de paquetes: la vacía y la llena con los paquetes de la consulta.
    Private Sub iniciar_gridPack()
        gridPack.Rows.Clear()
        ConsultarPaquetesPromocionales()
    End Sub

    ''' <summary>
    ''' Reacts only to data rows in the img column. Detail rows hold a numeric cantidad, so even 0
    ''' gives a non-empty string and passes, while header rows hold "" and are ignored.
    ''' </summary>
    Private Sub gridPack_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridPack.CellClick
        If e.RowIndex > -1 Then
            If e.ColumnIndex = gridPack.Columns("img").Index Then
                If gridPack.Rows(e.RowIndex).Cells("cantidad").Value.ToString.Length > 0 Then
                    CargarImagenProductoPaquete(gridPack.Rows(e.RowIndex))
                    gridPack.Columns("nombrePaquete").Visible = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only on rows with pM True and flips them between two states. An empty productos becomes
    ''' "marcado" with a product list attached, and "marcado" is cleared back to empty. Rows the
    ''' query loaded as marked already hold "marcado", so the first click on them unmarks them.
    ''' </summary>
    Private Sub CargarImagenProductoPaquete(ByVal r As DataGridViewRow)
        If r.Cells("pM").Value = True Then
            If r.Cells("productos").Value = "" Then
                Dim arrListImagenes As List(Of Object) = SelectEmployees(True)
                ' If SelectEmployees returns an empty list, the row stays unchanged.
                If arrListImagenes.Count > 0 Then
                    Dim nombProducto As String = ""
                    For Each imagenProducto As AppGlobals.PersonRecord In arrListImagenes
                        ' Builds the label from each Name followed by the first three characters
                        ' of Unit, then a "-". Two items "A"/"Kilo" and "B"/"Litro" give "A Kil-B
                        ' Lit-" before the trim.
                        nombProducto = nombProducto & imagenProducto.Name & " " & Mid(imagenProducto.Unit, 1, 3) & "-"
                    Next
                    ' Drops the trailing "-".
                    nombProducto = Mid(nombProducto, 1, nombProducto.Length - 1)
                    r.Cells("productos").Value = "marcado"
                    r.Cells("nombrePaquete").Value = nombProducto
                    r.Cells("listaProductos").Value = arrListImagenes
                End If
            ElseIf r.Cells("productos").Value = "marcado" Then
                r.Cells("productos").Value = ""
                r.Cells("nombrePaquete").Value = ""
                r.Cells("listaProductos").Value = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Desmarcado and Marcado modes commit the marked packages. VentaPaquetes returns the
    ''' selected voucher's tag through Valor. Any other mode does nothing.
    ''' </summary>
    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        If _tipoConsumo = "Desmarcado" Or _tipoConsumo = "Marcado" Then
            MarcarPaquetes()
        ElseIf _tipoConsumo = "VentaPaquetes" Then
            Valor = lblBonoSeleccionado.Tag
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub MarcarPaquetes()
        Dim cerrar As Boolean = True

        ' The mode is placed in SaleMode while AddSaleItems runs. The previous value is
        ' restored after the loop.
        Dim cMov As String = AppGlobals.SaleMode
        If _tipoConsumo = "Desmarcado" Then
            AppGlobals.SaleMode = "Desmarcado"
        Else
            AppGlobals.SaleMode = "Marcado"
        End If

        ' Only rows where productos is "marcado" and pM is True are sent, which excludes header
        ' rows.
        For Each r As DataGridViewRow In gridPack.Rows
            If r.Cells("productos").Value = "marcado" And r.Cells("pM").Value = True Then
                ' The idPaq cell is used as the item code for the "Paquetes" lookup.
                Dim paquete As AppGlobals.ItemRecord = AppGlobals.CurrentSale.ObtenerItemXCodigo(AppGlobals.Database, CStr(r.Cells("idPaq").Value), "Paquetes")
                ' The cell values are passed through unchanged. For a row marked by the query and
                ' never clicked, this code has not set listaProductos.
                AddSaleItems(paquete, r.Cells("listaProductos").Value, r.Cells("idBono").Value, r.Cells("idPaq").Value, r.Cells("sinStock").Value)
                cerrar = True
            End If
        Next

        ' Restores the SaleMode saved before the loop, so later sales are not affected by this
        ' dialog's mode.
        AppGlobals.SaleMode = cMov

        ' Closes the dialog with OK once the loop has finished.
        If cerrar Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

End Class
