' Handles the debt-editing actions of the customers-with-debt form. Through the shared
' frModificarImporte panel it changes or deletes a debt's amount, and from gridPagos it deletes,
' edits or prints single payments. Changing an amount, deleting a debt and deleting a payment each
' first ask for an employee through frmEmpleados, then record an incident with that employee's
' code through AppState.Database2. AcceptNewAmount picks its action from whether ShowDeletePanel
' has hidden frNuevoImporte. After a change the views are refreshed with MostrarListaPagos or with
' ResetDebtFilter plus LoadDebts, chosen by _allowExport, and _selectedDebtId is read as already
' set for the current debt.
Imports Utilidades.Idioma
Imports Utilidades
Imports Utilidades.Sistema
Imports Holders

Partial Public Class frmClientesConDeuda
    Inherits System.Windows.Forms.Form

    Private Sub AcceptNewAmount(sender As Object, e As EventArgs) Handles cmdAceptarImporte.Click
        ' An empty amount box makes the click do nothing, even in delete mode where the amount
        ' itself is not used.
        If txtImporteNuevo.Text.Length > 0 Then

            Dim continuar As Boolean = True
            Dim tieneImporteFinal As Boolean = False
            Dim importeNuevo As Double = 0

            ' frNuevoImporte is hidden by ShowDeletePanel, so a hidden panel means this
            ' accept deletes the debt instead of changing its amount.
            If frNuevoImporte.Visible Then
                continuar = False
                ' CDbl raises an exception on text that is not a number, so both boxes must hold
                ' numeric text when the panel is in amount mode.
                Dim importeNuevaDeuda As Double = CDbl(txtImporteNuevo.Text)
                Dim pendientePago As Double = CDbl(txtPendientePago.Text)

                ' A new amount at least as large as the pending balance goes straight on; a
                ' smaller one needs the user's confirmation to be treated as a payment.
                If importeNuevaDeuda >= pendientePago Then
                    continuar = True
                Else
                    continuar = False
                    Dim avisar As MsgBoxResult = MsgBox(STR_LBL_PAGO_MENOR_CONSIDERAR_PAGO, MsgBoxStyle.Question + MsgBoxStyle.YesNo, STR_BTN_TITULO)

                    If avisar = MsgBoxResult.Yes Then
                        continuar = True
                        tieneImporteFinal = True
                        ' The difference is the amount recorded as paid: pending 50 with a new
                        ' amount of 30 gives importeNuevo = 20.
                        importeNuevo = pendientePago - importeNuevaDeuda
                    End If
                End If
            Else
                continuar = True
            End If

            If continuar Then
                ' Converts the panel's position to screen coordinates by adding the form and
                ' _childPanel2 offsets, so the employee dialog opens over frModificarImporte with
                ' the same size.
                Dim p As New Point(Me.Left + _childPanel2.Left + frModificarImporte.Left + 2, Me.Top + _childPanel2.Top + frModificarImporte.Top + 10)
                Dim s As Size = frModificarImporte.Size
                Dim f As New frmEmpleados(p, s)
                ' Nothing is written unless an employee is chosen; cancelling leaves the debt
                ' unchanged and the panel still visible.
                If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim valor As AppState.Employee = f.Valor
                    If frNuevoImporte.Visible Then
                        If tieneImporteFinal Then

                            ' Builds a multi-line observation text naming the debt, today's date,
                            ' the paid amount, the responsible employee and the client.
                            Dim m As String = ""
                            m &= STR_LBL_INCIDENCIA_NUEVO_PAGO & _selectedDebtId & "." & vbCrLf
                            m &= STR_LBL_INCIDENCIA_FECHA & Date.Now.ToShortDateString & "." & vbCrLf
                            m &= STR_LBL_INCIDENCIA_IMPORTE & importeNuevo & "." & vbCrLf
                            m &= STR_LBL_INCIDENCIA_RESPONSABLE & valor.Code & "." & vbCrLf
                            m &= STR_LBL_INCIDENCIA_MOTIVO & vbCrLf
                            m &= STR_OBSERVACIONES & _clientName & "." & vbCrLf

                            AppState.Database2.Insert_BD_Local(STR_TBL_OBSERVACIONESGENERALES, m, AppState.CompanyCode, AppState.StoreCode, "")
                            LoadPayments()
                            ' The incident logs the same amount as the observation, with the
                            ' "Importe=" prefix.
                            AppState.Database2.GenerarIncidencia(STR_TBL_DEUDAS, STR_LBL_CODIGODEUDA & _selectedDebtId, "", "", STR_TIPO_MODIFICACION_ALTA_DEUDA, CLng(valor.Code), "Importe=" & importeNuevo)

                        Else
                            ' Without a confirmed payment, the debt row itself is updated with the
                            ' new amount text, keyed by the debt code.
                            AppState.Database2.Update_BD_Local(STR_TBL_DEUDAS, STR_LBL_INCIDENCIA_IMPORTE & txtImporteNuevo.Text & "." & vbCrLf, AppState.CompanyCode, AppState.StoreCode, STR_LBL_CODIGODEUDA & _selectedDebtId, False, STR_TXT_RAZON_SOCIAL_EMPRESA, STR_TIPO_PAGO_DEUDA, "", CLng(valor.Code))
                        End If
                    Else
                        ' Delete mode removes the debt row and then logs two incidents, one for
                        ' the removal and one with the old amount from txtImporte.
                        AppState.Database2.Delete_BD_Local(STR_TBL_DEUDAS, AppState.CompanyCode, AppState.StoreCode, STR_LBL_CODIGODEUDA & _selectedDebtId)
                        AppState.Database2.GenerarIncidencia(STR_TBL_DEUDAS, STR_LBL_CODIGODEUDA & _selectedDebtId, "", "", STR_TIPO_MODIFICACION_BAJA_DEUDA, CLng(valor.Code), "")
                        AppState.Database2.GenerarIncidencia(STR_TBL_DEUDAS, STR_LBL_CODIGODEUDA & _selectedDebtId, "", "", STR_TIPO_MODIFICACION_IMPORTE_DEUDA, CLng(valor.Code), "Importe:" & txtImporte.Text)
                    End If

                    ' The refresh follows the same _allowExport choice as EditPaymentDetail.
                    If _allowExport Then
                        MostrarListaPagos()
                    Else
                        ResetDebtFilter(sender, EventArgsHolder.Args)
                        LoadDebts()
                    End If
                    ' The panel is hidden only after a completed change, so a cancelled employee
                    ' choice keeps it open for another try.
                    frModificarImporte.Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reuses the amount panel as a delete confirmation: it is moved over frDeudas, the amount area
    ''' is hidden, and the delete label takes its place.
    ''' </summary>
    Private Sub ShowDeletePanel(sender As Object, e As EventArgs) Handles cmdEliminarDeuda.Click
        frModificarImporte.Location = frDeudas.Location
        frModificarImporte.Visible = True
        frNuevoImporte.Visible = False
        lblInfoModificar.Visible = False
        lblInfoEliminar.Location = frNuevoImporte.Location
        lblInfoEliminar.Visible = True
    End Sub

    Private Sub HandleGridPagosCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridPagos.CellClick

        ' RowIndex is -1 for header clicks, which are ignored; clicks on any other column also do
        ' nothing.
        If e.RowIndex > -1 Then
            Dim j As Integer = e.ColumnIndex
            If j = gridPagos.Columns(STR_COL_ELIMINAR_REGISTRO).Index Then
                DeleteDebt(gridPagos.Rows(e.RowIndex))

            ElseIf j = gridPagos.Columns(STR_COL_MODIFICAR_DETALLE).Index Then
                EditPaymentDetail(gridPagos.Rows(e.RowIndex))
            ElseIf j = gridPagos.Columns(STR_COL_IMPRIMIR_RECIBO).Index Then
                PrintDebtTicket(gridPagos.Rows(e.RowIndex))
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing when the employee dialog is cancelled, which callers treat as "abort". The
    ''' dialog is placed at frMotivos but sized like frDeudas.
    ''' </summary>
    Private Function SelectEmployee() As AppState.Employee
        Dim r As AppState.Employee = Nothing

        Dim p As New Point(Me.Left + _childPanel2.Left + frMotivos.Left + 2, Me.Top + _childPanel2.Top + frMotivos.Top + 10)
        Dim s As Size = frDeudas.Size
        Dim f As New frmEmpleados(p, s)

        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            r = f.Valor
        End If

        Return r
    End Function

    Private Sub DeleteDebt(d As DataGridViewRow)

        Dim sql As String = "SELECT * FROM " & STR_TBL_OBSERVACIONESGENERALES & "" &
        " WHERE " & STR_LBL_IDEMPRESA & " = " & AppState.CompanyId & AppState.StoreId &
        (" AND " & STR_OBSERVACIONES & " LIKE 'Se ha eliminado el pago con los siguientes datos:%'")

        Dim dr As DataTableReader = AppState.Database2.ConsultaBD_DataTableReader(sql)
        ' When the query returns any row, the method does nothing; only an empty result leads to
        ' the deletion.
        If dr.Read Then
        Else
            Dim vDato As AppState.Employee = SelectEmployee()

            If Not vDato Is Nothing Then
                'debemos eliminar el registro y generar incidencia
                Dim m(4) As String
                m(0) = STR_LBL_CODIGODEUDA
                m(1) = CStr(_selectedDebtId)
                m(2) = STR_LBL_FECHA & STR_SEPARADOR_DOS_PUNTOS_ESPACIO
                m(3) = Format(d.Cells(STR_COL_IMPORTE).Value, _dateFormat)
                m(4) = STR_LBL_IMPORTE & STR_SEPARADOR_DOS_PUNTOS_ESPACIO
                ' The same text serves both as the key for deleting the history row and as the
                ' incident description, so the two must stay built identically.
                Dim texto As String = String.Concat(m) & d.Cells(STR_COL_OBSERVACIONES).Value & (STR_LBL_DESCRIPCION & STR_SEPARADOR_DOS_PUNTOS_ESPACIO) & Replace(d.Cells(STR_COL_MOTIVO).Value, STR_UNDER_SCORE, STR_ESPACIO_EN_BLANCO)
                AppState.Database2.Delete_BD_Local(STR_TBL_HISTORICO_DETALLAR_PAGOS2, AppState.CompanyCode, AppState.StoreCode, texto)
                AppState.Database2.GenerarIncidencia(STR_TBL_OBSERVACIONESGENERALES, texto, "", "", STR_TIPO_MODIFICACION_BAJA_REGISTRO, CLng(vDato.Code), "")
                ' After the payment row is removed, the debt's paid flag is reset to 0.
                AppState.Database2.Update_BD_Local(STR_TBL_DEUDAS, STR_LBL_PAGADO & "=0", AppState.CompanyCode, AppState.StoreCode, STR_LBL_CODIGODEUDA & _selectedDebtId, False, "", "", "", 0)

                LoadPayments()
            End If
        End If


    End Sub

    Private Sub PrintDebtTicket(d As DataGridViewRow)
        Dim aviso As Boolean = True

        ' With no receipt printer configured, the printer-warning dialog is shown, and on OK the
        ' devices are reinitialized so the setting can be read again.
        If AppState.ReceiptPrinter.Length = 0 Then
            aviso = False

            Dim f As New Ticket.frmAvisoImpresora(AppState.Connection, AppState.CompanyId, AppState.StoreId, AppState.FormResizer, AppState.UserCode)

            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                AppState.InitializeDevices()

                aviso = True
            End If
        End If

        ' Rechecks the printer name because the warning dialog may close with OK while still
        ' leaving no printer set.
        If aviso And AppState.ReceiptPrinter.Length > 0 Then
            ' The paid amount comes from the observations cell, formatted with the configured
            ' number of decimals.
            Dim importePagado As String = FormatNumber(d.Cells(STR_COL_OBSERVACIONES).Value, AppState.DecimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

            Dim valorCero As String = FormatNumber(0, AppState.DecimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

            Dim imp As New Ticket.Imprimir(AppState.Database2, AppState.PrintCompanyCode, AppState.DecimalPlaces)

            ' Subtracting the pending text from the debt amount converts both implicitly, and the
            ' result is stored as text: 100 minus "40" gives "60".
            Dim i As String = _selectedDebtAmount - txtPendientePago.Text

            imp.ImprimirTicketCobroDeuda(AppState.ReceiptPrinter, AppState.PrinterText, (_clientId), _selectedDebtAmount, i, importePagado, txtPendientePago.Text, AppState.CurrencyCode, AppState.CurrencySymbol)
        End If
    End Sub

    Private Sub EditPaymentDetail(d As DataGridViewRow)
        Dim sql As String = "SELECT * FROM " & STR_TBL_OBSERVACIONESGENERALES & "" &
        " WHERE " & STR_LBL_IDEMPRESA & " = " & AppState.CompanyId & AppState.StoreId &
            (" AND " & STR_HT_Deudas & " AND " & STR_LBL_ALBARANTEMPORADA & " IS NOT NULL" & " AND " & STR_TXT_PARAM & STR_TBL_DEUDAS & STR_ORDEN_TCK_TOPCORDERS2)

        Dim dr As DataTableReader = AppState.Database2.ConsultaBD_DataTableReader(sql)
        ' As in DeleteDebt, a matching row means the edit dialog is not opened.
        If dr.Read Then
        Else
            Dim p As New Point(Me.Left + _childPanel2.Left + frPagos.Left + 2, Me.Top + _childPanel2.Top + frPagos.Top + 10)
            ' The edit dialog keeps frPagos' width and stretches down to 10 pixels above the
            ' form's bottom edge.
            Dim s As New Size(frPagos.Width, Me.Top + Me.Height - p.Y - 10)
            Dim f As New frmModificarDetallePago(p, s, d)

            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                LoadPayments()

                If _allowExport Then
                    MostrarListaPagos()
                Else
                    ' Passes cmdVerTodos as the sender, so the filter reset behaves as if that
                    ' button had been clicked.
                    ResetDebtFilter(cmdVerTodos, EventArgsHolder.Args)
                    LoadDebts()
                End If
            End If
        End If

    End Sub
End Class
