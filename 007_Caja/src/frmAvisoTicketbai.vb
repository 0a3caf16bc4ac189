''' <summary>
''' Aviso de la caja al abrirse con TicketBAI activado y sin los datos del certificado o de la empresa que
''' la hacienda foral pide: se muestra hasta que se acepta.
''' </summary>
Public Class frmAvisoTicketbai
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblAviso As New Label With {.Name = "lblAviso"}
    Friend WithEvents cmdAceptar As New Button With {.Name = "cmdAceptar"}

    Public Sub New(posicion As Point, tamaño As Size)
        StartPosition = FormStartPosition.Manual
        Location = posicion
        Size = tamaño
        Text = "TicketBAI"
        lblAviso.Text = "Faltan datos del certificado o de la empresa para TicketBAI. Complételos en la configuración antes de emitir tickets."
        lblAviso.SetBounds(10, 10, ClientSize.Width - 20, ClientSize.Height - 65)
        cmdAceptar.Text = "Aceptar"
        cmdAceptar.DialogResult = DialogResult.OK
        cmdAceptar.SetBounds(10, ClientSize.Height - 50, 120, 40)
        Controls.AddRange(New Control() {lblAviso, cmdAceptar})
        AcceptButton = cmdAceptar
    End Sub

End Class
