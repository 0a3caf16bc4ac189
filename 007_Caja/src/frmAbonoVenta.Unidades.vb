' Writes one DataGridView detail row into the local database, then adjusts the record selected by
' AppGlobals.CurrentSaleNumber by the opposite of that row's values through UpdateLocalRecord. The
' units panel feeds the grids. Keys typed into txtUnidades are filtered one at a time, and one
' stored key code runs AcceptUnitsClick directly. AcceptUnitsClick passes the typed count to
' MoveUnits between grid_Detalles and grid_Detalles_abono. _filaSeleccionada links the panel to
' the grids: units move only when it is above a stored bound, and every accept resets it along
' with the text box.
Imports App

Partial Public Class frmAbonoVenta
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

    Private Sub InsertDetailRow(ByVal fila As DataGridViewRow, ByVal familia_modificador As Boolean)

        ' The insert text is built piece by piece, and each cell value is followed by the same
        ' StringTable separator. Text cells have single quotes doubled so a value such as O'Neil
        ' stays inside its SQL literal; cells read without Replace are concatenated as they come.
        Dim Consulta As String = ""
        Consulta = StringTable.Texto(6677) & AppGlobals.CurrentSaleNumber & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(6705) & Replace(fila.Cells(StringTable.Texto(752)).Value & "", "'", "''") & StringTable.Texto(6702)

        ' When this cell equals the stored value, the cell below goes through the six-argument
        ' Replace first. With that overload the result begins at the Start position, so characters
        ' before it are dropped as well as the matches being removed.
        If fila.Cells(StringTable.Texto(2134)).Value = StringTable.Texto(4693) Then
            Consulta = Consulta & StringTable.Texto(6720) & Replace(Replace(fila.Cells(StringTable.Texto(837)).Value, StringTable.Texto(4698), "", EmbeddedData.ReadInt32(2324), EmbeddedData.ReadInt32(2328), EmbeddedData.ReadInt32(2332)) & "", "'", "''") & StringTable.Texto(6702)
        Else
            Consulta = Consulta & StringTable.Texto(6720) & Replace(fila.Cells(StringTable.Texto(837)).Value & "", "'", "''") & StringTable.Texto(6702)
        End If

        Consulta = Consulta & StringTable.Texto(6739) & Replace(fila.Cells(StringTable.Texto(1146)).Value & "", "'", "''") & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(6760) & Replace(fila.Cells(StringTable.Texto(1345)).Value & "", "'", "''") & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(6777) & fila.Cells(StringTable.Texto(6794)).Value & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(6819) & Replace(fila.Cells(StringTable.Texto(986)).Value & "", "'", "''") & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(6840) & Replace(fila.Cells(StringTable.Texto(913)).Value & "", "'", "''") & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(6865) & fila.Cells(StringTable.Texto(1788)).Value & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(6884) & Replace(fila.Cells(StringTable.Texto(1952)).Value & "", "'", "''") & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(6911) & Replace(fila.Cells(StringTable.Texto(1857)).Value & "", "'", "''") & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(6928) & fila.Cells(StringTable.Texto(2047)).Value & StringTable.Texto(6702)

        ' IIf evaluates both branches, so this Replace runs even when the empty text is the one
        ' appended.
        Consulta = Consulta & StringTable.Texto(6953) & IIf(fila.Cells(StringTable.Texto(2047)).Value = EmbeddedData.ReadInt32(2336), "", Replace(fila.Cells(StringTable.Texto(1073)).Value & "", "'", "''")) & StringTable.Texto(6702)

        Consulta = Consulta & StringTable.Texto(6984) & Replace(fila.Cells(StringTable.Texto(2134)).Value & "", "'", "''") & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(7007) & fila.Cells(StringTable.Texto(2380)).Value & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(7032) & Replace(fila.Cells(StringTable.Texto(2483)).Value & "", "'", "''") & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(7063) & Replace(fila.Cells(StringTable.Texto(2227)).Value & "", "'", "''") & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(7086) & Replace(fila.Cells(StringTable.Texto(2661)).Value & "", "'", "''") & StringTable.Texto(6702)

        If CBool(fila.Cells(StringTable.Texto(4675)).Value) Then
            Consulta = Consulta & StringTable.Texto(7101) & Replace(fila.Cells(StringTable.Texto(7103)).Value & "", "'", "''") & StringTable.Texto(7128) & fila.Cells(StringTable.Texto(6794)).Value
            Consulta = Consulta & StringTable.Texto(7171) & Replace(fila.Cells(StringTable.Texto(4603)).Value & "", "'", "''") & StringTable.Texto(7194)
        End If


        Consulta = Consulta & StringTable.Texto(7231) & Replace(fila.Cells(StringTable.Texto(7244)).Value & "", "'", "''") & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(7267) & Replace(fila.Cells(StringTable.Texto(7300)).Value & "", "'", "''") & StringTable.Texto(6702)

        AppGlobals.Database.Insert_BD_Local(StringTable.Texto(7343), Consulta, AppGlobals.CurrentUser, AppGlobals.InsertFlag, "")

        ' Each value is negated, so cells holding 2, 5 and 0.5 arrive as Cantidad -2, Precio_Coste
        ' -5 and Recargo_Coste -0.5.
        UpdateLocalRecord(-fila.Cells(StringTable.Texto(6794)).Value, -fila.Cells(StringTable.Texto(1788)).Value, -fila.Cells(StringTable.Texto(2380)).Value)


    End Sub


    ''' <summary>
    ''' Writes three adjustments to the record whose condition ends in AppGlobals.CurrentSaleNumber.
    ''' Whether that record grows or shrinks depends only on the signs the caller passes.
    ''' </summary>
    Private Sub UpdateLocalRecord(ByVal Cantidad As Double, ByVal Precio_Coste As Double, ByVal Recargo_Coste As Double)

        Dim Consulta As String = ""
        ' With AppGlobals.PricesIncludeTax on, Cantidad alone is written; with it off,
        ' Recargo_Coste is added, so -2 and -0.5 give -2.5.
        Consulta = StringTable.Texto(7384) & IIf(AppGlobals.PricesIncludeTax, Cantidad, Cantidad + Recargo_Coste) & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(7409) & Recargo_Coste & StringTable.Texto(6702)
        Consulta = Consulta & StringTable.Texto(7446) & Precio_Coste & StringTable.Texto(6702)

        AppGlobals.Database.Update_BD_Local(StringTable.Texto(7491), Consulta, "", EmbeddedData.ReadInt32(2344) <> 0, StringTable.Texto(7534) & AppGlobals.CurrentSaleNumber, EmbeddedData.ReadInt32(2348) <> 0, "", "", "", CLng(EmbeddedData.ReadInt32(2352)))

    End Sub

    Private Sub AcceptUnitsClick(sender As Object, e As EventArgs) Handles cmdAceptarUds.Click
        If txtUnidades.Text.Length = EmbeddedData.ReadInt32(2356) Then txtUnidades.Text = StringTable.Texto(604)
        ' MoveUnits runs only when _filaSeleccionada is above the stored bound. In either case the
        ' lines below clear the text, reset _filaSeleccionada and set the panel's visibility.
        If _filaSeleccionada > EmbeddedData.ReadInt32(2360) Then
            MoveUnits(grid_Detalles, grid_Detalles_abono, _filaSeleccionada, txtUnidades.Text)
        End If
        txtUnidades.Text = StringTable.Texto(604)
        _filaSeleccionada = EmbeddedData.ReadInt32(2364)
        Me.frUnidadesDevolucion.Visible = EmbeddedData.ReadInt32(2368) <> 0
    End Sub

    Private Sub HideReturnPanel(sender As Object, e As EventArgs) Handles cmCancelarUds.Click
        Me.frUnidadesDevolucion.Visible = EmbeddedData.ReadInt32(2372) <> 0
    End Sub
    'SOLO NUMERICO
    Private Sub UnitsKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtUnidades.KeyPress

        ' One stored key code acts like clicking cmdAceptarUds and reuses AcceptUnitsClick with
        ' EventArgsHolder.Instance. Any other key is replaced by whatever textoNumerico returns
        ' for it.
        If e.KeyChar = ChrW(EmbeddedData.ReadInt32(2376)) Then
            AcceptUnitsClick(cmdAceptarUds, EventArgsHolder.Instance)
        Else
            Dim comprobaciones As New Utilidades.Comprobaciones

            e.KeyChar = comprobaciones.textoNumerico(e.KeyChar, sender, EmbeddedData.ReadInt32(2380))
        End If
    End Sub

    ''' <summary>
    ''' SelectAll on focus lets the next typed digit replace the whole previous count.
    ''' </summary>
    Private Sub UnitsTextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnidades.GotFocus
        Me.txtUnidades.BackColor = Me._colorizer.ObtenerColor_Foco
        Me.txtUnidades.SelectAll()
    End Sub

    ''' <summary>
    ''' Bound to LostFocus despite its name; restores the normal colour that replaced the focus
    ''' colour.
    ''' </summary>
    Private Sub UnitsTextBoxLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnidades.LostFocus
        Me.txtUnidades.BackColor = Me._colorizer.ObtenercolorTextBox
    End Sub
End Class
