''' <summary>
''' Confirmación de comenzar inventario (frmStockBase.cmdComenzarInventario): Aceptar cierra con OK, Cancelar con Cancel.
''' El diseño original no está en el repositorio; sus textos se perdieron (los botones quedan sin texto).
''' </summary>
Public Class frmAvisoInventario
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdAceptar As New Button With {.Name = "cmdAceptar", .DialogResult = DialogResult.OK, .Location = New Point(20, 60)}
    Friend WithEvents cmdCancelar As New Button With {.Name = "cmdCancelar", .DialogResult = DialogResult.Cancel, .Location = New Point(120, 60)}

    Public Sub New()
        Name = "frmAvisoInventario"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(220, 100)
        Controls.AddRange({cmdAceptar, cmdCancelar})
        AcceptButton = cmdAceptar
        CancelButton = cmdCancelar
    End Sub
End Class
