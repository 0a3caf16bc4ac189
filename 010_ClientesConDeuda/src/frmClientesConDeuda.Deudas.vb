' Lists unpaid debts and returns on this form and reacts to clicks on them. Loading the form calls
' LoadDebts, which queries them into one DataTable shared by grid_Deudas and _bindingSource, then
' logs and hides some rows. A cell click either opens a message dialog for the row's client or
' stores the row's client and debt in form fields, loads payments and reasons, and narrows the
' grid through Filtrar_DataGridView. _selectedClientCode links these: a positive code limits later
' LoadDebts queries to that client, while -9990 lists all.
Imports EnvioMensajes
Imports Holders

Partial Public Class frmClientesConDeuda
    Inherits Form

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        AppState.cerrarConexiones()
        ' Debts load before the columns of Frame4 are locked and before the user name is read.
        LoadDebts()
        AppState.BloquearColumnas(Frame4)


        Dim dr As DataTableReader = AppState.Database2.ConsultaBD_DataTableReader("SELECT TOP 1 * FROM " + AppState.bd_nombre + ".dbo.usuarios ")
        ' With no row in usuarios, _clientName keeps whatever value it already had.
        If dr.Read() Then
            _clientName = dr("letra")
        End If

        ct_buscar_n.Left = Label4.Left + Label4.Width + 10 '10 = distancia entre el Label y la caja de texto
    End Sub

    Private Sub LoadDebts()

        Dim letra_campo As String = "digito_verificador"
        ' Only unpaid DEV and VEN rows are kept. For DEV the voucher shows numero_factura,
        ' otherwise numero. dias counts days from Fecha_Vencimiento to today, so a debt due 10
        ' days ago shows 10 and one due in 3 days shows -3.
        Dim consulta As String = " Select 999999 As K, r.num_renglon as id, s.razon_social as Cliente, Case when r.tipo='DEV' then r.numero_factura else r.numero end as comprobante, '1' + " & letra_campo & " as numero, r.Total As Total, s.telefono As Telefono,s.celular As Celular,s.email As Email, s.site_id As idCliente,r.Pagada as pagada, r.tipo,  g.mg_descrip as motivo, r.numero_recibo as numero_recibo,  r.Sucursal, r.fecha, r.sis_usuario, DateDiff(DAY, r.Fecha_Vencimiento, GETDATE()) AS dias from dbo.Deudas_Devoluciones As r INNER JOIN dbo.Sujetos As s ON r.suc_num_sujeto = s.Suc_num_sujeto AND s.[Origen] & s.numero=r.num_sujeto LEFT JOIN dbo.motivo_gestiones g on r.motivo = g.mg_codigo LEFT JOIN dbo.Cobranzas cob on r.num_renglon=cob.renglon_devueltos where (r.Pagada= 0 AND r.Tipo IN ('DEV', 'VEN'))"
        If AppState.letras_en_los_campos And AppState.Usuario_Actual = "USUARIO_ESPECIAL" Then
            consulta = consulta & "'" & AppState.Usuario_Actual & "'+ CAST(r.numero AS varchar(16)) " & AppState.Usuario_Actual & ".dbo.usuarios LIMIT 1 "
        End If

        ' OnDebtCellClick resets this field to -9990, which fails the test, so a reload after a
        ' reset lists every client's debts.
        If _selectedClientCode > 0 Then consulta = consulta & " AND s.site_id = " & CStr(_selectedClientCode)
        consulta &= " order by s.razon_social "

        Dim dt As DataTable = AppState.Database2.ConsultaBD_DataTable(consulta)
        dt.TableName = "Deudas"
        grid_Deudas.DataSource = dt
        ' The grid and the binding source share one table, so a filter set on _bindingSource acts
        ' on the same rows the grid shows.
        _bindingSource.DataSource = dt

        For Each F As DataGridViewRow In grid_Deudas.Rows
            ' A row whose Total equals -9990 is logged with its id and forced visible before the
            ' Email check below.
            If F.Cells("Total").Value = -9990 Then
                AppState.Database2.Update_BD_Local("be_nombre", "cargo_comentario", AppState.Usuario_Actual, AppState.letras_en_los_campos, "Reúsa la gara 999999 en la grilla hoy: " & F.Cells("id").Value, False, "", "", "", 0)
                F.Visible = True
            End If

            ' A visible row is logged and hidden when its Email cell holds a number at or above
            ' Total; an e-mail address is no number and never hides its row.
            If F.Visible = True Then
                ' IsDBNull returns False, which compares equal to 0, so this branch runs only when
                ' Email holds a value.
                If IsDBNull(F.Cells("Email").Value) = 0 Then
                    If IsNumeric(F.Cells("Email").Value) AndAlso F.Cells("Email").Value >= F.Cells("Total").Value Then
                        AppState.Database2.Update_BD_Local("be_nombre", "cargo_comentario", AppState.Usuario_Actual, AppState.letras_en_los_campos, "Reúsa la gara 999999 en la grilla hoy: " & F.Cells("id").Value, False, "", "", "", 0)
                        F.Visible = False
                    End If
                End If
            End If

        Next

    End Sub

    Private Sub OnDebtCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Deudas.CellClick
        lblNomCliente.Text = ""
        ' -9990 marks "no selection" in both fields until a valid row click overwrites them.
        _selectedClientCode = -9990
        _selectedDebtId = -9990
        frMotivos.Visible = False
        frPagos.Visible = False
        cmdModificarDeuda.Visible = False
        cmdEliminarDeuda.Visible = False

        ' A click on a header row (index -1) only clears the selection and hides the panels.
        If e.RowIndex > -1 Then
            If e.ColumnIndex = grid_Deudas.Columns("id").Index Then
                Dim Numero As Double = grid_Deudas.Rows(e.RowIndex).Cells("Total").Value
                Dim nMonto As String = grid_Deudas.Rows(e.RowIndex).Cells("Cliente").Value
                Dim Pagada As Integer = grid_Deudas.Rows(e.RowIndex).Cells("idCliente").Value
                Dim Titulo As String = nMonto & " " & Numero
                ' The dialog receives the row's idCliente, plus a title built from the client name
                ' and total, for example "Acme 1500".
                Dim msj As New EnvioMensajes.frmMensaje(AppState.Connection, AppState.G_USUARIO, AppState.G_CONTRASENA, AppState.FormResizer, AppState.G_VERSION_PROGRAMA, Pagada, Titulo)
                Dim x As DialogResult = msj.ShowDialog
            Else
                _clientId = grid_Deudas.Rows(e.RowIndex).Cells("id").Value
                _selectedDebtAmount = grid_Deudas.Rows(e.RowIndex).Cells("Total").Value
                lblNomCliente.Text = grid_Deudas.Rows(e.RowIndex).Cells("Cliente").Value
                _selectedClientCode = grid_Deudas.Rows(e.RowIndex).Cells("idCliente").Value
                _selectedDebtId = grid_Deudas.Rows(e.RowIndex).Cells("Sucursal").Value
                ShowSelectedDebt(grid_Deudas.Rows(e.RowIndex))

                LoadPayments()

                frMotivos.Visible = True

                ' _selectedClientCode must already hold the clicked client here. For client 42 the
                ' grid is narrowed to rows with idCliente = '42'.
                Dim res As Integer = Filtrar_DataGridView(_selectedClientCode, "idCliente", grid_Deudas)
                LoadReasons()
                frPagos.Visible = True
                cmdModificarDeuda.Visible = True
                cmdEliminarDeuda.Visible = True

            End If

        End If
    End Sub

    'Filtra DataGridView por idCliente o id
    Public Function Filtrar_DataGridView(ByVal texto As String, ByVal campo As String, _
                                         ByVal DataGridView As DataGridView) As Integer
        If _bindingSource.DataSource Is Nothing Then Return 0
        Try
            Dim strFiltro As String = String.Empty
            ' An empty texto leaves strFiltro empty, which clears the filter and shows every row
            ' again.
            If texto.Length > 0 Then
                If campo = "idCliente" Then
                    strFiltro = String.Format("{0} = '{1}'", campo, texto)
                ElseIf campo = "id" Then
                    strFiltro = String.Format("{0} = '{1}'", campo, texto)
                End If
            End If
            _bindingSource.Filter = strFiltro
            DataGridView.DataSource = _bindingSource.DataSource
            ' Returns the number of rows left after filtering. It returns 0 when nothing is bound,
            ' and -10 after an exception has been shown to the user.
            Return _bindingSource.Count
        Catch ex As Exception
            MsgBox(ex.Message.ToString)
        End Try
        Return -10
    End Function


End Class
