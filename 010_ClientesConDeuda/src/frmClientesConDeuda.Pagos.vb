' Code-behind for the debts form: it loads reasons and payments for the debts shown in
' grid_Deudas, works out a client's outstanding balance, filters the debt grid, and opens the
' payment dialog and the amount-modification panel. LoadPayments depends on TieneDeuda, which
' subtracts a paid total from a debt total. After a successful payment the form clears the
' selected client and debt, hides the detail frames and reloads the debts. The query texts come
' from StringTable and are joined with grid values.
Imports Utilidades
Imports Holders

Partial Public Class frmClientesConDeuda
    Inherits System.Windows.Forms.Form

    Private Sub LoadReasons()
        Dim sQuery As String = ""

        ' Each row's cell value is appended to sQuery with a separator. When WorkMode matches, the
        ' row is passed to PasarABDNueva first.
        For Each oRow As DataGridViewRow In Me.grid_Deudas.Rows
            If AppState.WorkMode = StringTable.Get(9262) Then
                PasarABDNueva(oRow.Cells(StringTable.Get(2961)).Value, 1 = 1)
            End If
            sQuery = sQuery & oRow.Cells(StringTable.Get(2961)).Value & StringTable.Get(9269)
        Next
        ' Mid drops the last two characters of the joined list. With no rows the length passed to
        ' Mid is -2, which Mid rejects with an exception, so this needs at least one row.
        sQuery = Mid(sQuery, 1, sQuery.Length - 2)

        Dim strSQL As String
        strSQL = StringTable.Get(9274) & sQuery & StringTable.Get(10018)

        Dim dtMotivos As DataTable
        dtMotivos = AppState.Database2.ConsultaBD_DataTable(strSQL)
        dtMotivos.TableName = StringTable.Get(10021)
        Me.grid_Motivos.DataSource = dtMotivos
    End Sub

    Private Sub LoadPayments()
        Dim valorDeuda As Double = 0
        ' Only the ByRef amount is used here; the Boolean result is ignored. valorDeuda starts at
        ' 0, so it stays 0 if the total query returns no row.
        Dim tipoDeuda As Boolean = TieneDeuda(_selectedClientCode, valorDeuda)
        ' The final TriState.False turns off digit grouping, so the text carries no thousands
        ' separators.
        Me.txtPendientePago.Text = FormatNumber(valorDeuda, AppState.Decimales, TriState.UseDefault, TriState.UseDefault, TriState.False)

        Dim strSQL As String

        strSQL = StringTable.Get(10036) & _selectedDebtId

        ' The extra clause is added only when type filtering is on and the filter equals one
        ' particular table entry.
        If AppState.FilterByType = True And AppState.TypeFilter = StringTable.Get(6417) Then
            strSQL = strSQL &
            StringTable.Get(10934) &
            AppState.TypeFilter & StringTable.Get(10999) &
            AppState.TypeFilter & StringTable.Get(11060) &
                AppState.TypeFilter & StringTable.Get(5165)
        End If

        Dim dtMotivos As DataTable
        dtMotivos = AppState.Database2.ConsultaBD_DataTable(strSQL)
        dtMotivos.TableName = StringTable.Get(11121)
        Me.gridPagos.DataSource = dtMotivos

    End Sub

    Public Function TieneDeuda(ByVal codcliente As Long, ByRef valorDeuda As Double) As Boolean
        Dim resul As Boolean = False
        Dim dtLineas As DataTableReader
        dtLineas = AppState.Database2.ConsultaBD_DataTableReader(StringTable.Get(11132) & codcliente & StringTable.Get(11276))
        ' A NULL total counts as 0. If no row comes back, valorDeuda keeps whatever the caller
        ' passed in.
        If dtLineas.Read() Then
            valorDeuda = IIf(IsDBNull(dtLineas.Item(StringTable.Get(11307))) = True, 0, dtLineas.Item(StringTable.Get(11307)))
        End If
        ' The paid query runs only when there is a positive total. Example: total 150 and paid 100
        ' leave 50 and return True, while paid 150 leaves 0 and returns False.
        If valorDeuda > 0 Then
            dtLineas = AppState.Database2.ConsultaBD_DataTableReader(StringTable.Get(11332) & codcliente & StringTable.Get(11678))
            If dtLineas.Read() Then
                Dim pagado As Double = IIf(IsDBNull(dtLineas.Item(StringTable.Get(11307))) = True, 0, dtLineas.Item(StringTable.Get(11307)))
                valorDeuda = valorDeuda - pagado
            End If
        End If
        If valorDeuda > 0 Then
            resul = True
        End If
        Return resul
    End Function

    Private Sub OnSearchTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ct_buscar_n.TextChanged
        Filtrar_DataGridView(Me.ct_buscar_n.Text, StringTable.Get(2974), Me.grid_Deudas)
    End Sub

    Private Sub ResetDebtFilter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerTodos.Click
        ' When _allowExport is set, it is cleared and the debts are reloaded before the text
        ' filter is cleared.
        If Me._allowExport Then
            Me._allowExport = False
            LoadDebts()
        End If

        Filtrar_DataGridView("", StringTable.Get(2974), Me.grid_Deudas)
    End Sub

    Private Sub OnPaymentClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCobro.Click
        ' The dialog's corner is the frMotivos frame's screen position plus a 13 and 20 pixel
        ' margin. Its size fills the form to within 13 pixels of the right and bottom edges.
        ' Example: form Left 100, panel Left 10, frame Left 5 gives X 128, and with Width 800 the
        ' width is 659.
        Dim min_posCobro As Point = New Point(Me.Left + Me._childPanel2.Left + Me.frMotivos.Left + 13, Me.Top + Me._childPanel2.Top + Me.frMotivos.Top + 20)
        Dim tamCobro As Size = New Size(Me.Width - min_posCobro.X - 13, Me.Height - min_posCobro.Y - 13)

        Using frCobro As frmCobro = New frmCobro(min_posCobro, tamCobro, _selectedClientCode, Me.lblNomCliente.Text, _selectedDebtId, _clientId, Me._selectedDebtAmount)
        ' On OK the selection is cleared and the detail frames and buttons are hidden.
        ' ResetDebtFilter may already have reloaded the debts before the LoadDebts call that
        ' follows it.
        If frCobro.ShowDialog() = DialogResult.OK Then
            Me.lblNomCliente.Text = ""
            Me._selectedClientCode = 0
            Me._selectedDebtId = 0
            Me.frMotivos.Visible = False
            Me.frPagos.Visible = False

            Me.cmdModificarDeuda.Visible = False
            Me.cmdEliminarDeuda.Visible = False

            ResetDebtFilter(sender, EventArgs.Empty)
            LoadDebts()
        End If
        End Using
    End Sub

    Private Sub OnModifyAmountClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModificarDeuda.Click
        Me.frModificarImporte.Location = Me.frDeudas.Location
        Me.frModificarImporte.Visible = True
        Me.lblInfoModificar.Visible = True
        Me.frNuevoImporte.Visible = True
        Me.lblInfoEliminar.Visible = False
        Me.txtImporteNuevo.Focus()
    End Sub

    Private Sub OnCancelModifyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelarImporte.Click
        Me.frModificarImporte.Visible = False
    End Sub

    Private Sub ShowSelectedDebt(ByVal sdgvR As DataGridViewRow)
        Me.txtFactura.Text = sdgvR.Cells(StringTable.Get(11737)).Value
        Me.txtFecha.Text = sdgvR.Cells(StringTable.Get(1956)).Value
        Me.txtImporte.Text = FormatNumber(sdgvR.Cells(StringTable.Get(2000)).Value, AppState.Decimales, TriState.UseDefault, TriState.UseDefault, TriState.False)
        Me.txtPagado.Text = FormatNumber(IIf(IsDBNull(sdgvR.Cells(StringTable.Get(3054)).Value) = True, 0, sdgvR.Cells(StringTable.Get(3054)).Value), AppState.Decimales, TriState.UseDefault, TriState.UseDefault, TriState.False)
        ' The two formatted texts are converted to numbers and subtracted. Example: 150.00 minus
        ' 100.00 proposes 50 as the new amount.
        Me.txtImporteNuevo.Text = Me.txtImporte.Text - Me.txtPagado.Text
        Me.lblNomClienteMod.Text = sdgvR.Cells(StringTable.Get(6784)).Value
    End Sub

    Private Sub OnNewAmountEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImporteNuevo.GotFocus
        Me.txtImporteNuevo.BackColor = Me._colorizer.ObtenerColor_Foco
        Me.txtImporteNuevo.SelectAll()
    End Sub

    Private Sub OnNewAmountKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImporteNuevo.KeyPress
        Dim cCmp As Comprobaciones = New Comprobaciones()
        ' Each keystroke is replaced by whatever character textoNumerico returns for the current
        ' text and AppState.Decimales.
        e.KeyChar = cCmp.textoNumerico(e.KeyChar, sender, AppState.Decimales)
    End Sub

    Private Sub OnNewAmountLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImporteNuevo.LostFocus
        Me.txtImporteNuevo.BackColor = Me._colorizer.ObtenercolorTextBox
    End Sub
End Class
