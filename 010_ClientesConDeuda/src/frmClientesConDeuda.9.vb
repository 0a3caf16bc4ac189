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
End Class
