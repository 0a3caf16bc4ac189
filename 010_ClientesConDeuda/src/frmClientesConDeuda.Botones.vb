Imports Holders

Partial Public Class frmClientesConDeuda
    Inherits System.Windows.Forms.Form

    ''' <summary>Muestra los pagos de la deuda elegida.</summary>
    Private Sub MostrarListaPagos()
        LoadPayments()
    End Sub

    Private Sub MostrarNombreLibreria(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        lblDll.Visible = True
    End Sub

    Private Sub AbrirAyuda(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click
        AppState.FormResizer.AbrirAyuda("", Application.StartupPath & "\Ayuda\" & LCase(Replace(lblTitulo.Text, " ", "")) & ".html")
    End Sub

    Private Sub AlMostrarse(sender As Object, e As EventArgs) Handles Me.Shown
        ct_buscar_n.Focus()
    End Sub

    ''' <summary>El histórico de deudas pagadas: pide el periodo (frmFechas) y lista en la rejilla de deudas, con las
    ''' columnas de la lista de deudas, las deudas pagadas de ese periodo.</summary>
    Private Sub MostrarDeudasPagadas(sender As Object, e As EventArgs) Handles CmdHistoritoDeudasPagadas.Click
        Dim fechas As New frmFechas(False, False)
        If fechas.ShowDialog(Me) <> DialogResult.OK Then Return
        _startDate = fechas.fechaDesde
        _endDate = fechas.fechaHasta
        Dim pagadas As New DataTable("Deudas")
        Using cmd As New OleDb.OleDbCommand("SELECT r.num_renglon AS id, s.razon_social AS Cliente, r.numero AS comprobante, r.Total AS Total, s.telefono AS Telefono, " &
                                            "s.celular AS Celular, s.email AS Email, s.site_id AS idCliente, r.Pagada AS pagada, r.tipo, r.numero_recibo, r.Sucursal, r.fecha " &
                                            "FROM Deudas_Devoluciones AS r INNER JOIN Sujetos AS s ON r.suc_num_sujeto = s.Suc_num_sujeto AND s.Origen & s.numero = r.num_sujeto " &
                                            "WHERE r.Pagada = True AND r.Tipo IN ('DEV', 'VEN') AND r.fecha BETWEEN ? AND ? ORDER BY s.razon_social", AppState.Connection)
            cmd.Parameters.AddWithValue("?", _startDate)
            cmd.Parameters.AddWithValue("?", _endDate)
            Call New OleDb.OleDbDataAdapter(cmd).Fill(pagadas)
        End Using
        grid_Deudas.DataSource = pagadas
        _bindingSource.DataSource = pagadas
    End Sub

    ''' <summary>El asistente (el programa PT72 de VariablesIniciales), si está junto al programa.</summary>
    Private Sub AbrirAsistente(sender As Object, e As EventArgs) Handles cmdAsistenteIA.Click
        Call New Utilidades.VariablesIniciales().AbrirAsistente()
    End Sub
End Class
