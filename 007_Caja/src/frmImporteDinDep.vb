' Collects a positive amount in a modal dialog and returns it through Valor with DialogResult.OK.
' Keystrokes are filtered using the decimal count chosen at construction, and Cancel or Escape
' closes the dialog through CancelButton.
Imports App

''' <summary>
''' El importe de un depósito de dinero del cliente o de una tarjeta regalo (Valor); con decimales, los de
''' la caja.
''' </summary>
Public Class frmImporteDinDep
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtImporte As New TextBox With {.Name = "txtImporte"}
    Friend WithEvents cmdAceptar As New Button With {.Name = "cmdAceptar"}
    Friend WithEvents cmdCancelar As New Button With {.Name = "cmdCancelar"}

    Private ReadOnly _decimales As Integer

    ''' <summary>
    ''' Stays 0 when the dialog is cancelled, because only cmdAceptar_Click sets it.
    ''' </summary>
    Public Property Valor As Double = 0

    Public Sub New(posicion As Point, tamaño As Size, conDecimales As Boolean)
        StartPosition = FormStartPosition.Manual
        Location = posicion
        Size = tamaño
        Text = "Importe"
        ' Without decimals, 0 is passed to the key filter.
        _decimales = If(conDecimales, AppGlobals.DecimalPlaces, 0)
        txtImporte.SetBounds(10, 10, 200, 30)
        cmdAceptar.Text = "Aceptar"
        cmdAceptar.SetBounds(10, 50, 120, 40)
        cmdCancelar.Text = "Cancelar"
        cmdCancelar.DialogResult = DialogResult.Cancel
        cmdCancelar.SetBounds(135, 50, 120, 40)
        Controls.AddRange(New Control() {txtImporte, cmdAceptar, cmdCancelar})
        AcceptButton = cmdAceptar
        CancelButton = cmdCancelar
    End Sub

    Private Sub txtImporte_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImporte.KeyPress
        ' Enter passes through unchanged; every other key is replaced by what textoNumerico
        ' returns.
        If e.KeyChar <> Convert.ToChar(Keys.Enter) Then e.KeyChar = New Utilidades.Comprobaciones().textoNumerico(e.KeyChar, sender, _decimales)
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' Val reads only a dot as decimal separator, so "2,5" becomes 2.5 here; zero, negative or
        ' non-numeric text keeps the dialog open.
        If Val(txtImporte.Text.Replace(",", ".")) <= 0 Then Exit Sub
        ' CDbl parses the original text with the current culture.
        Valor = CDbl(txtImporte.Text)
        DialogResult = DialogResult.OK
    End Sub

End Class
