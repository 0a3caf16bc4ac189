' Lists a client's unexpired session bonuses in two grids and lets the user pick one, showing its
' total, used and remaining sessions. LoadServiceBonuses fills the service grid and, when enabled,
' the family grid. Each grid's CellClick handler first clears the selection, then fills it from
' the clicked row and sets TipoBono to "Servicio" or "Familiar". The chosen bonus code is kept in
' lblBonoSeleccionado.Tag, with 0 meaning nothing is selected. Cancel closes the form with
' DialogResult.Cancel.
Imports App

Partial Public Class frmInfoConsumos
    Inherits System.Windows.Forms.Form

    Public Property TipoBono As String
        Get
            Return _bonusTypeValue
        End Get
        Set(value As String)
            _bonusTypeValue = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by _bonusAmount; nothing in this file sets it.
    ''' </summary>
    Public Property Valor As Long
        Get
            Return _bonusAmount
        End Get
        Set(value As Long)
            _bonusAmount = value
        End Set
    End Property

    Private Sub HandleCloseClick(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ' Setting DialogResult before Close lets a caller using ShowDialog read Cancel as the
        ' result.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LoadServiceBonuses()
        Dim SQL As String = ""

        ' Returns only rows for _clientId whose fechaCaducidad is on or after the current time,
        ' formatted with _dateFormat, sorted by description.
        SQL = "SELECT s.codServicio AS ServicioCodigo, s.Descripcion AS Servicio, s.Sesiones AS Serv_Sesiones, s.Consumido AS ConsumidoServ FROM ConSesiones s WHERE s.fechaCaducidad >= '" & Format(Now, _dateFormat) & "' AND s.cliente = " & CStr(_clientId) & " ORDER BY s.Descripcion ASC;"

        ' LCase makes the match case-insensitive; when either marker appears in the connection
        ' string, the same query gains a company = @CODCOMPANY filter.
        If LCase(AppGlobals.Database._conexion.ConnectionString).Contains(".dbcluster0.example") Or LCase(AppGlobals.Database._conexion.ConnectionString).Contains(".cloudfront.") Then SQL = "SELECT s.codServicio AS ServicioCodigo, s.Descripcion AS Servicio, s.Sesiones AS Serv_Sesiones, s.Consumido AS ConsumidoServ FROM ConSesiones s WHERE s.company = @CODCOMPANY AND s.fechaCaducidad >= '" & Format(Now, _dateFormat) & "' AND s.cliente = " & CStr(_clientId) & " ORDER BY s.Descripcion ASC;"

        Dim dts As DataTable = AppGlobals.Database.ConsultaBD_DataTable(SQL)
        dts.TableName = "Table"

        gridBonosServ.DataSource = dts
        ' Cleared after binding so no row shows as chosen until the user clicks one.
        gridBonosServ.ClearSelection()

        ' The family grid and its two labels are only loaded and made visible when LanguageCode
        ' contains "BonosFam"; otherwise they keep their designer visibility.
        If AppGlobals.LanguageCode.Contains("BonosFam") = True Then

            ' IsNull(f.servicio,0) = 0 keeps only bonuses with a null or zero servicio.
            SQL = "SELECT f.idBono AS CodBono, f.Descripcion AS Bono, f.Sesiones AS Fam_Sesiones, f.Consumido AS ConsumidoFam FROM ConSesiones f WHERE f.fechaCaducidad >= '" & Format(Now, _dateFormat) & "' AND f.cliente = " & CStr(_clientId) & " AND IsNull(f.servicio,0) = 0 ORDER BY f.Descripcion ASC;"

            If LCase(AppGlobals.Database._conexion.ConnectionString).Contains(".dbcluster0.example") Or LCase(AppGlobals.Database._conexion.ConnectionString).Contains(".cloudfront.") Then
                SQL = "SELECT f.idBono AS CodBono, f.Descripcion AS Bono, f.Sesiones AS Fam_Sesiones, f.Consumido AS ConsumidoFam FROM ConSesiones f WHERE f.company = @CODCOMPANY AND f.fechaCaducidad >= '" & Format(Now, _dateFormat) & "' AND f.cliente = " & CStr(_clientId) & " AND IsNull(f.servicio,0) = 0 ORDER BY f.Descripcion ASC;"
            End If

            Dim dtf As DataTable = AppGlobals.Database.ConsultaBD_DataTable(SQL)
            dtf.TableName = "Table"
            gridBonosFam.DataSource = dtf
            gridBonosFam.ClearSelection()
            gridBonosFam.Visible = True
            Label2.Visible = True
            Label10.Visible = True
        End If
    End Sub

    Private Sub OnServiceBonusCellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridBonosServ.CellClick
        ' Resetting first means a header click (RowIndex -1) or a row with an empty code leaves
        ' Tag at 0 and the session frame hidden.
        lblBonoSeleccionado.Tag = 0
        lblBonoSeleccionado.Text = ""
        frSesiones.Visible = False
        Label15.Visible = False

        If e.RowIndex > -1 Then
            If gridBonosServ.Rows(e.RowIndex).Cells("ServicioCodigo").Value.ToString.Length > 0 Then
                lblBonoSeleccionado.Tag = gridBonosServ.Rows(e.RowIndex).Cells("ServicioCodigo").Value
                lblBonoSeleccionado.Text = gridBonosServ.Rows(e.RowIndex).Cells("Servicio").Value
                lblSesiones.Text = gridBonosServ.Rows(e.RowIndex).Cells("Serv_Sesiones").Value
                ' A null consumed count is shown as "0". With 10 sessions and 3 consumed,
                ' lblDisponibles shows 10 - 3 = 7.
                lblUtilizadas.Text = IIf(IsDBNull(gridBonosServ.Rows(e.RowIndex).Cells("ConsumidoServ").Value), "0", gridBonosServ.Rows(e.RowIndex).Cells("ConsumidoServ").Value)
                lblDisponibles.Text = CInt(lblSesiones.Text) - CInt(lblUtilizadas.Text)

                Label15.Visible = True
                frSesiones.Visible = True
                TipoBono = "Servicio"
            End If
        End If
    End Sub

    Private Sub OnFamilyBonusCellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridBonosFam.CellClick
        lblBonoSeleccionado.Tag = 0
        lblBonoSeleccionado.Text = ""
        frSesiones.Visible = False
        Label15.Visible = False

        If e.RowIndex > -1 Then
            ' Unlike the service grid, only clicks in the Bono column select a bonus; a click in
            ' any other column still clears the selection, because the reset above runs first.
            If e.ColumnIndex = gridBonosFam.Columns("Bono").Index Then
                If gridBonosFam.Rows(e.RowIndex).Cells("CodBono").Value.ToString.Length > 0 Then
                    lblBonoSeleccionado.Tag = gridBonosFam.Rows(e.RowIndex).Cells("CodBono").Value
                    lblBonoSeleccionado.Text = gridBonosFam.Rows(e.RowIndex).Cells("Bono").Value
                    lblSesiones.Text = gridBonosFam.Rows(e.RowIndex).Cells("Fam_Sesiones").Value
                    lblUtilizadas.Text = IIf(IsDBNull(gridBonosFam.Rows(e.RowIndex).Cells("ConsumidoFam").Value), "0", gridBonosFam.Rows(e.RowIndex).Cells("ConsumidoFam").Value)
                    lblDisponibles.Text = CInt(lblSesiones.Text) - CInt(lblUtilizadas.Text)

                    Label15.Visible = True
                    frSesiones.Visible = True
                    TipoBono = "Familiar"
                End If
            End If
        End If
    End Sub

    Private Sub ClearGridSelections(sender As Object, e As EventArgs) Handles Me.Shown
        ' Selections are only cleared when frBonos is visible at the moment the form is first
        ' shown.
        If frBonos.Visible = True Then
            gridBonosFam.ClearSelection()
            gridBonosServ.ClearSelection()
        End If
    End Sub
End Class
