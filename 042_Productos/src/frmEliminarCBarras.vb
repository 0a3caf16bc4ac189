Imports System.Data.OleDb

''' <summary>
''' Pide confirmación para quitar un código de barras del producto; se abre sobre el panel de códigos de
''' la ficha (posición y tamaño dados). Aceptar devuelve OK y la ficha borra el código.
''' </summary>
Public Class frmEliminarCBarras
    Inherits Form

    Friend WithEvents lblCodigo As New Label With {.Name = "lblCodigo", .Dock = DockStyle.Top, .Height = 40, .TextAlign = ContentAlignment.MiddleCenter}
    Friend WithEvents cmdAceptar As New Button With {.Name = "cmdAceptar", .Text = "Eliminar", .DialogResult = DialogResult.OK, .Dock = DockStyle.Left, .Width = 120}
    Friend WithEvents cmdCancelar As New Button With {.Name = "cmdCancelar", .Text = "Cancelar", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right, .Width = 120}

    Public Sub New(ByVal conexion As OleDbConnection, ByVal posicion As Point, ByVal tamaño As Size,
                   ByVal tamañoPantalla As Utilidades.Redimensionar, ByVal colores As Utilidades.Colorear, ByVal codigo As String)
        Name = "frmEliminarCBarras"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.Manual
        Location = posicion
        Size = tamaño
        lblCodigo.Text = codigo
        Dim botones As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        botones.Controls.AddRange(New Control() {cmdAceptar, cmdCancelar})
        Controls.AddRange(New Control() {botones, lblCodigo})
        AcceptButton = cmdAceptar
        CancelButton = cmdCancelar
    End Sub

End Class
