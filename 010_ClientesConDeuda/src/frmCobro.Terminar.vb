Partial Public Class frmCobro
    Inherits System.Windows.Forms.Form

    ''' <summary>Termina el cobro: guarda el pago con lo entregado y cierra aceptando.</summary>
    Private Sub TerminarCobro(sender As Object, e As EventArgs) Handles cmdTerminarVenta.Click
        GuardarPago(CDbl(txtEntrega.Text))
        DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>El teclado en pantalla escribe el texto de su botón en la casilla de importe que tiene el foco.</summary>
    Private Sub EscribirTeclado(boton As Button)
        If _focusedTextBox Is Nothing Then _focusedTextBox = txtEntrega
        _focusedTextBox.SelectedText = boton.Text
    End Sub

    ''' <summary>Cierto mientras lo entregado no cubre el total (hay que seguir pidiendo la entrega).</summary>
    Private Function Validar(entrega As TextBox, total As TextBox, nuevo As Integer) As Boolean
        Return CDbl(entrega.Text) < CDbl(total.Text)
    End Function

    ''' <summary>El cobro de una deuda no tiene rejilla de artículos: no hay columna que titular.</summary>
    Private Sub EstablecerTextoColumna(texto As String)
    End Sub

    ''' <summary>La parte no guarda permisos por acción: como en los demás caminos del cobro, terminar se puede.</summary>
    Private Function PuedeUtilizar(accion As Accion.AccionEnum) As Boolean
        Return True
    End Function
End Class
