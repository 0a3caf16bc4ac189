''' <summary>
''' Lets the user pick a start date and an end date on two calendars, copying each calendar's
''' SelectionStart into the Friend fields dDesde and dHasta and showing it in a label, on load and
''' on every date change. The caller reads those fields after the dialog closes, with OK from
''' cmdAceptar or Cancel from cmdSalir.
''' </summary>
Public Class frmFechas
    Friend dDesde As Date = Date.Now
    Friend dHasta As Date = Date.Now

    Private Sub frmFechas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dDesde = mcDesde.SelectionStart
        lblDesde.Text = dDesde.ToShortDateString
        dHasta = mcHasta.SelectionStart
        lblHasta.Text = dHasta.ToShortDateString
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub mcDesde_DateChanged(sender As Object, e As DateRangeEventArgs) Handles mcDesde.DateChanged
        dDesde = mcDesde.SelectionStart
        lblDesde.Text = dDesde.ToShortDateString
    End Sub

    Private Sub mcHasta_DateChanged(sender As Object, e As DateRangeEventArgs) Handles mcHasta.DateChanged
        dHasta = mcHasta.SelectionStart
        lblHasta.Text = dHasta.ToShortDateString
    End Sub
End Class
