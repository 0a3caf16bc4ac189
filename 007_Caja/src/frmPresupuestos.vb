' Shows the saved quotes in a read-only grid and returns the one picked. The constructor lays out
' the controls in code and loads every cajaVentasEnc row whose Estatus is 'Presupuesto'. Aceptar
' copies the first cell of the current row into Valor and sets DialogResult to OK, which ends
' ShowDialog. Valor keeps 0 unless a row is accepted.
Imports App

''' <summary>
''' Los presupuestos guardados: la caja abre el que se elige (Valor, su número de venta).
''' </summary>
Public Class frmPresupuestos
    Inherits System.Windows.Forms.Form

    Friend WithEvents gridVentas As New DataGridView With {.Name = "gridVentas"}
    Friend WithEvents cmdAceptar As New Button With {.Name = "cmdAceptar"}
    Friend WithEvents cmdCancelar As New Button With {.Name = "cmdCancelar"}

    Public Property Valor As Long = 0

    Public Sub New(posicion As Point, tamaño As Size)
        StartPosition = FormStartPosition.Manual
        Location = posicion
        Size = tamaño
        Text = "Presupuestos"
        ' The grid takes the whole client area except the bottom 50 px, where the 40 px buttons
        ' sit 45 px up. A client area 600 px high gives a 550 px grid with buttons at 555.
        gridVentas.SetBounds(0, 0, ClientSize.Width, ClientSize.Height - 50)
        gridVentas.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        gridVentas.ReadOnly = True
        gridVentas.AllowUserToAddRows = False
        gridVentas.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        cmdAceptar.Text = "Abrir presupuesto"
        cmdAceptar.SetBounds(5, ClientSize.Height - 45, 140, 40)
        cmdCancelar.Text = "Salir"
        cmdCancelar.SetBounds(150, ClientSize.Height - 45, 140, 40)
        cmdAceptar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        cmdCancelar.Anchor = cmdAceptar.Anchor
        Controls.AddRange(New Control() {gridVentas, cmdAceptar, cmdCancelar})
        CancelButton = cmdCancelar
        Dim ventas As New DataTable
        ventas.Load(AppGlobals.Database.ConsultaBD_DataTableReader("SELECT * FROM cajaVentasEnc WHERE Estatus='Presupuesto'"))
        gridVentas.DataSource = ventas
    End Sub

    Private Sub Aceptar(sender As Object, e As EventArgs) Handles cmdAceptar.Click, gridVentas.CellDoubleClick
        If gridVentas.CurrentRow Is Nothing Then Exit Sub
        Valor = CLng(gridVentas.CurrentRow.Cells(0).Value)
        DialogResult = DialogResult.OK
    End Sub

End Class
