' Lists the closed sales in a read-only grid and returns the one picked. It is built like the
' quotes window but takes a title and also returns the sale type. The title names both the window
' and the accept button. Aceptar stores the first cell of the current row in Valor and, when that
' column exists, the Tipo cell in tipoVenta, then sets DialogResult to OK.
Imports App

''' <summary>
''' Las ventas ya cerradas, para modificar o abonar la que se elige: Valor es su número y tipoVenta su tipo
''' (Boleta o Factura).
''' </summary>
Public Class frmSeleccionVentasCerradas
    Inherits System.Windows.Forms.Form

    Friend WithEvents gridVentas As New DataGridView With {.Name = "gridVentas"}
    Friend WithEvents cmdAceptar As New Button With {.Name = "cmdAceptar"}
    Friend WithEvents cmdCancelar As New Button With {.Name = "cmdCancelar"}

    Public Property Valor As Long = 0
    Public Property tipoVenta As String = ""

    Public Sub New(posicion As Point, tamaño As Size, titulo As String)
        StartPosition = FormStartPosition.Manual
        Location = posicion
        Size = tamaño
        Text = titulo
        gridVentas.SetBounds(0, 0, ClientSize.Width, ClientSize.Height - 50)
        gridVentas.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        gridVentas.ReadOnly = True
        gridVentas.AllowUserToAddRows = False
        gridVentas.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        cmdAceptar.Text = titulo
        cmdAceptar.SetBounds(5, ClientSize.Height - 45, 140, 40)
        cmdCancelar.Text = "Salir"
        cmdCancelar.SetBounds(150, ClientSize.Height - 45, 140, 40)
        cmdAceptar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        cmdCancelar.Anchor = cmdAceptar.Anchor
        Controls.AddRange(New Control() {gridVentas, cmdAceptar, cmdCancelar})
        CancelButton = cmdCancelar
        Dim ventas As New DataTable
        ' Every status other than 'Activo' and 'Presupuesto' is shown. Rows whose Estatus is NULL
        ' drop out too, since a comparison with NULL is never true.
        ventas.Load(AppGlobals.Database.ConsultaBD_DataTableReader("SELECT * FROM cajaVentasEnc WHERE Estatus<>'Activo' AND Estatus<>'Presupuesto'"))
        gridVentas.DataSource = ventas
    End Sub

    Private Sub Aceptar(sender As Object, e As EventArgs) Handles cmdAceptar.Click, gridVentas.CellDoubleClick
        If gridVentas.CurrentRow Is Nothing Then Exit Sub
        Valor = CLng(gridVentas.CurrentRow.Cells(0).Value)
        ' Without a Tipo column, tipoVenta stays empty, so esBoleta reads False.
        If gridVentas.Columns.Contains("Tipo") Then tipoVenta = gridVentas.CurrentRow.Cells("Tipo").Value.ToString
        DialogResult = DialogResult.OK
    End Sub

End Class
