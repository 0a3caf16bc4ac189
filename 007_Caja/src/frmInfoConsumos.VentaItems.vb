' Adds chosen items to the current sale and lets the user pick employees through a modal dialog.
' AddSaleItems acts only when the chosen list holds more entries than a stored count. When the
' current sale number matches a stored value, it first opens a new sale labelled from one chosen
' PersonRecord, then hands the items, grid and total box to VentaItem. SelectEmployees returns the
' dialog's Valor list only for an expected result, otherwise an empty list.
Partial Public Class frmInfoConsumos
    Inherits Form

    Private Sub AddSaleItems(cliente As App.AppGlobals.ItemRecord, itemElegido As List(Of Object), idvendedor As Long,
                             cantidadCuotas As Long, tieneplan As Integer)

        If itemElegido.Count > App.EmbeddedData.ReadInt32(26168) Then
            Dim tipo_cliente As String = App.AppGlobals.SaleMode
            Dim entero As Integer = App.EmbeddedData.ReadInt32(26172)
            If App.AppGlobals.CurrentSaleNumber = App.EmbeddedData.ReadInt32(26176) Then
                ' CType throws InvalidCastException if the element at this index is not a
                ' PersonRecord.
                Dim item As App.AppGlobals.PersonRecord = CType(itemElegido(App.EmbeddedData.ReadInt32(26180)), App.AppGlobals.PersonRecord)
                App.AppGlobals.CurrentSale.AbrirNuevaVenta(App.AppGlobals.Database, _clientId, item.Name & App.StringTable.GetString(5511) & item.Unit, item.Code)
            End If
            ' The final Boolean argument is True only when the stored value read here is nonzero.
            App.AppGlobals.CurrentSale.VentaItem(App.AppGlobals.Database, cliente, itemElegido, entero, _gridConsumos, _cajaTotalTextBox, tipo_cliente, idvendedor, cantidadCuotas, tieneplan, App.EmbeddedData.ReadInt32(26184) <> 0)

        End If
    End Sub

    Private Function SelectEmployees(Optional ByVal ventanaprincipal As Boolean = False) As List(Of Object)
        Dim listadatos As New List(Of Object)
        listadatos.Clear()

        Using aga As New frmEmpleados(Location, Size, App.AppGlobals.AllowDiscount)
            Dim r As DialogResult = aga.ShowDialog()
            ' The result is compared with a stored integer rather than a DialogResult member, so
            ' any other result returns the list created above, still empty.
            If CInt(r) = App.EmbeddedData.ReadInt32(26188) Then
                listadatos = aga.Valor
            End If
        End Using
        Return listadatos
    End Function
End Class
