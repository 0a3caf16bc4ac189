' Event handlers and helpers for the cash-register form, covering seller selection for a sale
' item, the options dialog, turning a clicked grid row into a sale item, and deleting the current
' temporary sale. Option Compare Text makes string comparisons here ignore case, including the
' checks on the dialog's Accion value. The methods share state kept in AppGlobals, mainly
' CurrentSaleNumber, CreditedSaleNumber and SaleMode. The fr_Hijo panel serves as the reference
' area for placing dialogs, and it is hidden while the seller prompt is shown.
Option Compare Text

Imports ClientesConDeuda
Imports System.Net.Mail
Imports ServicioCorreos.Correos
Imports Empleados
Imports Avisos
Imports Buscar
Imports System.Drawing.Printing
Imports System.Drawing
Imports Ticket
Imports Utilidades
Imports Clientes
Imports ConteoCierreCaja
Imports System.Math
Imports Mascotas
Imports ConfRegional
Imports FichaTecnica
Imports HistorialClinico
Imports Visor
Imports Ventas
Imports Agenda
Imports App

Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

    Friend WithEvents fr_Hijo As Panel

    ''' <summary>
    ''' Returns a List(Of Object) typed as Object. With barcode mode on, the list holds only the tag
    ''' of lbl_Empleado. Otherwise ObtenerEmpleadoVenta fills it, and it is told whether the sale
    ''' needs confirming.
    ''' </summary>
    Private Function BuildSellerList(itemVenta As Object) As Object
        Dim Emp As New List(Of Object)
        Emp.Clear()
        If AppGlobals.EnableBarcode Then
            Emp.Add(lbl_Empleado.Tag)
        Else
            Dim registro As AppGlobals.ItemRecord = CType(itemVenta, AppGlobals.ItemRecord)
            ' Starts as True only when gc_ConfirmarTodasVentas equals GC_Si. For a ClientePrivado
            ' record while SaleMode equals gEmpresaNombre the value is inverted, so a setting of
            ' GC_Si then yields False.
            Dim porConfirmar As Boolean = (gc_ConfirmarTodasVentas = GC_Si)
            If registro.Code = ClientePrivado And AppGlobals.SaleMode = gEmpresaNombre Then
                porConfirmar = Not porConfirmar
            End If
            ' The panel is hidden only for the duration of the seller prompt and shown again
            ' afterwards.
            fr_Hijo.Visible = False
            Emp = ObtenerEmpleadoVenta(porConfirmar)
            fr_Hijo.Visible = True
        End If

        Return Emp
    End Function

    Private Sub ShowOptionsDialog(sender As Object, e As EventArgs) Handles cmdOpcionesCaja.Click
        LocucionVoz1.Visible = True

        ' No options dialog is opened while a closed sale is being edited.
        If frModificandoCerrada.Visible Then

            MsgBox("No se puede iniciar una nueva venta mientras que se está modificando una venta cerrada.", vbOKOnly, "Modificando venta anterior.")
            Exit Sub
        End If

        ' Half the difference between outer and client width, taken as the side border thickness.
        ' For example, Width 1016 and ClientSize.Width 1000 give 8.
        Dim offsetFrameBorder As Integer = (Width - ClientSize.Width) / 2

        ' Places the dialog right of the vertical separator and 16 pixels below the horizontal
        ' separator inside fr_Hijo. The size is the panel area left over, so a panel 800 wide with
        ' a separator at Left 200 and Width 4 gives width 596.
        Dim Ubicacion As New Point(offsetFrameBorder + fr_Hijo.Left + fr_SeparacionV.Left + fr_SeparacionV.Width, offsetFrameBorder + fr_Hijo.Top + fr_SeparacionH1.Top + fr_SeparacionH1.Height + 16)
        Dim Tamano As New Size(fr_Hijo.Width - (fr_SeparacionV.Left + fr_SeparacionV.Width), fr_Hijo.Height - (fr_SeparacionH1.Top + fr_SeparacionH1.Height))

        Dim fr As New frmOpcionesCaja(Ubicacion, Tamano, lbl_Empleado.Tag)
        Dim Result As DialogResult = fr.ShowDialog()

        ' Any result other than OK, or an unrecognised Accion, leaves the screen unchanged.
        If Result = DialogResult.OK Then
            If fr.Accion = "VentaAbrir" Then
                LimpiarPantalla()
                MostrarVenta(fr.VentaModificar)

            ElseIf fr.Accion = "Abonar" Then
                ' A new sale is started before CreditedSaleNumber is set. DeleteCurrentSale later
                ' clears the screen whenever this number is positive.
                NewSaleButtonClick(sender, Nothing)

                AppGlobals.CreditedSaleNumber = fr.VentaModificar

                ' Unlike the first dialog, this position adds no border offset, and the dialog is
                ' given the full panel size.
                Ubicacion = New Point(fr_Hijo.Left + 16, fr_Hijo.Top + 16)
                Tamano = New Size(fr_Hijo.Width, fr_Hijo.Height)
                Dim fr2 As New frmAbonoVenta(Ubicacion, Tamano, lbl_Empleado.Tag, fr.esBoleta)
                ' Only a confirmed payment refreshes the totals and finishes the sale, passing
                ' cmdTerminarVenta as the sender.
                If fr2.ShowDialog = DialogResult.OK Then
                    RefreshPaymentDisplay()
                    CheckoutSale(cmdTerminarVenta, Nothing)
                End If

            ElseIf fr.Accion = "Cliente" Then

                LoadCustomer(fr.ClienteMostrar)

            ElseIf fr.Accion = "PresAbrir" Then
                LimpiarPantalla()
                MostrarVenta(fr.PresupuestoAbrir)

            End If
        End If
        txtnomCliente.Focus()
        LocucionVoz1.Visible = False
    End Sub


    Private Sub GridItemsCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridItems.CellClick
        ' A RowIndex of -1 means the header row, which is ignored.
        If e.RowIndex >= 0 Then
            Dim Item As AppGlobals.ItemRecord
            ' Both branches build the item from the same cells. An empty cell defaults to 1 for
            ' quantity, 0 for the other numbers and an empty string for text. Only in
            ' LC_Presupuesto mode is the percentage discount read from the row; otherwise it is 0.
            If AppGlobals.SaleMode = LC_Presupuesto Then
                With gridItems.Rows(e.RowIndex)
                    Dim codigo As Long = IIf(IsDBNull(.Cells(clmCodigo.Index).Value), 0, .Cells(clmCodigo.Index).Value)
                    Dim descripcion As String = IIf(IsDBNull(.Cells(clmDescripcion.Index).Value), "", .Cells(clmDescripcion.Index).Value)
                    Dim lote As String = IIf(IsDBNull(.Cells(clmNroLote.Index).Value), "", .Cells(clmNroLote.Index).Value)
                    Dim loteableID As String = IIf(IsDBNull(.Cells(clmLoteableID.Index).Value), "", .Cells(clmLoteableID.Index).Value)
                    Dim ventavp As String = IIf(IsDBNull(.Cells(clmVentaVariablePorcentaje.Index).Value), "", .Cells(clmVentaVariablePorcentaje.Index).Value)
                    Dim cantidad As Double = IIf(IsDBNull(.Cells(clmvp_cantidad.Index).Value), 1, .Cells(clmvp_cantidad.Index).Value)
                    Dim precioOriginal As Double = IIf(IsDBNull(.Cells(clmvp_precio_original.Index).Value), 0, .Cells(clmvp_precio_original.Index).Value)
                    Dim descuentoFijo As Double = IIf(IsDBNull(.Cells(clmvp_descuentoFijo.Index).Value), 0, .Cells(clmvp_descuentoFijo.Index).Value)
                    Dim descuentoPorc As Double = IIf(IsDBNull(.Cells(clmvp_descuentoPorc.Index).Value), 0, .Cells(clmvp_descuentoPorc.Index).Value)
                    Dim aumentoFijo As Double = IIf(IsDBNull(.Cells(clmvp_aumentoFijo.Index).Value), 0, .Cells(clmvp_aumentoFijo.Index).Value)
                    Dim costo As Double = IIf(IsDBNull(.Cells(clmCosto.Index).Value), 0, .Cells(clmCosto.Index).Value)
                    Item = New AppGlobals.ItemRecord(codigo, descripcion, lote, loteableID, ventavp, cantidad, descuentoPorc, precioOriginal, descuentoFijo, aumentoFijo, costo)
                End With
            Else
                With gridItems.Rows(e.RowIndex)
                    Dim codigo As Long = IIf(IsDBNull(.Cells(clmCodigo.Index).Value), 0, .Cells(clmCodigo.Index).Value)
                    Dim descripcion As String = IIf(IsDBNull(.Cells(clmDescripcion.Index).Value), "", .Cells(clmDescripcion.Index).Value)
                    Dim lote As String = IIf(IsDBNull(.Cells(clmNroLote.Index).Value), "", .Cells(clmNroLote.Index).Value)
                    Dim loteableID As String = IIf(IsDBNull(.Cells(clmLoteableID.Index).Value), "", .Cells(clmLoteableID.Index).Value)
                    Dim ventavp As String = IIf(IsDBNull(.Cells(clmVentaVariablePorcentaje.Index).Value), "", .Cells(clmVentaVariablePorcentaje.Index).Value)
                    Dim cantidad As Double = IIf(IsDBNull(.Cells(clmvp_cantidad.Index).Value), 1, .Cells(clmvp_cantidad.Index).Value)
                    Dim precioOriginal As Double = IIf(IsDBNull(.Cells(clmvp_precio_original.Index).Value), 0, .Cells(clmvp_precio_original.Index).Value)
                    Dim descuentoFijo As Double = IIf(IsDBNull(.Cells(clmvp_descuentoFijo.Index).Value), 0, .Cells(clmvp_descuentoFijo.Index).Value)
                    Dim descuentoPorc As Double = 0
                    Dim aumentoFijo As Double = IIf(IsDBNull(.Cells(clmvp_aumentoFijo.Index).Value), 0, .Cells(clmvp_aumentoFijo.Index).Value)
                    Dim costo As Double = IIf(IsDBNull(.Cells(clmCosto.Index).Value), 0, .Cells(clmCosto.Index).Value)
                    Item = New AppGlobals.ItemRecord(codigo, descripcion, lote, loteableID, ventavp, cantidad, descuentoPorc, precioOriginal, descuentoFijo, aumentoFijo, costo)
                End With
            End If

            ' After the item goes to Venta, the search box is emptied.
            Venta(Item)
            ct_buscar_n.Text = ""

        End If
    End Sub

    ''' <summary>
    ''' Wired to both Button2 and cmd_Borrar.
    ''' </summary>
    Private Sub DeleteCurrentSale(sender As Object, e As EventArgs) Handles Button2.Click, cmd_Borrar.Click
        ' A positive CurrentSaleNumber is required to delete a temporary sale.
        If AppGlobals.CurrentSaleNumber > 0 Then
            AppGlobals.CurrentSale.BorrarVentaTemporal(AppGlobals.Database, AppGlobals.CurrentSaleNumber, AppGlobals.BusinessName, ventaFiscal)
            ' Keeps the caption up to and including the first "(" and appends the new count and
            ' ")". "Ventas activas (3)" with a count of 2 becomes "Ventas activas (2)". Without a
            ' "(", IndexOf returns -1 and the caption becomes just "2)".
            cmd_VentasActivas.Text = cmd_VentasActivas.Text.Substring(0, cmd_VentasActivas.Text.IndexOf("(") + 1) & AppGlobals.CurrentSale.ObtenerCantidadVentasActivas(AppGlobals.Database) & ")"
            LimpiarPantalla()
        End If

        ' A pending credited sale also clears the screen. When both numbers are positive,
        ' LimpiarPantalla runs twice.
        If AppGlobals.CreditedSaleNumber > 0 Then LimpiarPantalla()

    End Sub

End Class
