' Keeps the cash register options in line with the user's choices and saves them to the database.
' Three sliders share one mapping from position to a day count. Each Scroll handler writes the
' label text and the number in the label's Tag, then calls its grabar method, which reads that Tag
' back. It stores the number in a shared setting and writes it to Configuracion_BD. Two checkboxes
' save their state the same way, and three buttons open the closing count form and the voucher and
' gift card dialogs.
Imports App
Imports ConteoCierreCaja

Partial Public Class frmOpcionesCaja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Position 1 means unlimited (Tag 0), position 2 means disabled (Tag -1), and any higher
    ''' position gives (position - 2) * 30 days. For example, position 5 gives 90 days.
    ''' </summary>
    Private Sub OnGiftCardDaysScroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles slCadTarjetaRegalo.Scroll
        If slCadTarjetaRegalo.Value = 1 Then
            lblDiasTarjetaRegalo.Text = "ilimitado"
            lblDiasTarjetaRegalo.Tag = 0
        ElseIf slCadTarjetaRegalo.Value = 2 Then
            lblDiasTarjetaRegalo.Text = "desactivado"
            lblDiasTarjetaRegalo.Tag = -1
        Else
            lblDiasTarjetaRegalo.Text = (slCadTarjetaRegalo.Value - 2) * 30 & " dias"
            lblDiasTarjetaRegalo.Tag = (slCadTarjetaRegalo.Value - 2) * 30
        End If

        ' The Tag must be set before this call, because the save reads its value from the Tag and
        ' not from the slider.
        grabarDiasCaducidadTarjetaRegalo()
    End Sub

    ''' <summary>
    ''' Parses the label Tag with CInt, so the Tag must hold a whole number such as 0, -1 or a
    ''' multiple of 30. It copies that number into ReorderLevel and then saves it.
    ''' </summary>
    Public Sub grabarDiasCaducidadTarjetaRegalo()
        ' Asignar los dias de caducidad de las tarjetas en la variables y grabarlo en Configuracion BD
        Dim CaducidadDias As Integer = CInt(lblDiasTarjetaRegalo.Tag)
        ReorderLevel = CaducidadDias
        Dim Modificar As String = "Se ha realizado un cambio en la configuracion sobre la caducidad para las Tarjetas regalo."
        Modificar = Modificar & vbCrLf & "Se ha establecido una caducidad a " & CaducidadDias & " dias."
        Dim LiCid As Integer = Database.GrabacionBD("SELECT Configuracion_BD_ID FROM Configuracion_BD WHERE Configuracion_BD_ID = (SELECT MAX(Configuracion_BD_ID) FROM Configuracion_BD)")
        ' The UPDATE has no WHERE clause, so DiasValidez_TarjetaRegalo gets the same value in
        ' every row of Configuracion_BD.
        Dim LidId As Integer = Database.GrabacionBD("UPDATE Configuracion_BD SET DiasValidez_TarjetaRegalo=" & CaducidadDias & "")
    End Sub

    Private Sub cmdConteo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConteo.Click
        Dim ConteoCierre As ConteoCierreCaja.frmPrincipal
        ' Gets the closing count form through Instance with this form's connection and business
        ' data. It is opened with Show, so it is not modal and this form stays usable.
        ConteoCierre = ConteoCierreCaja.frmPrincipal.Instance(Connection, BusinessName, BusinessCode, FormResizer, DocumentPrefix)
        ConteoCierre.Show()
    End Sub

    Private Sub chkPwdCambioEmpleado_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPwdCambioEmpleado.CheckedChanged
        If chkPwdCambioEmpleado.Checked Then
            ' The setting is stored as the text "1" when checked and "0" when not.
            guardarPwdCambioEmpleado("1")
        Else
            guardarPwdCambioEmpleado("0")
        End If
    End Sub

    Public Sub guardarPwdCambioEmpleado(ByVal cambio As String)
        Dim bChecked As Boolean = False
        ' Checks whether Configuracion_BD has a row with the highest ID, and picks the write call
        ' according to the answer.
        Dim dtr As DataTableReader = Database.ConsultaBD_DataTableReader("SELECT * FROM Configuracion_BD WHERE Configuracion_BD_ID = (SELECT MAX(Configuracion_BD_ID) FROM Configuracion_BD)")
        If dtr.Read Then
            ' Any single quote in the value is doubled so the text stays a valid SQL string
            ' literal.
            Database.Update_BD_Local("Configuracion_BD", "PwdCambioEmp='" & Replace(cambio, "'", "''") & "'", "", False, "Config_BD", False, "", "", "", 0)
        Else
            Database.GrabacionBD("UPDATE Configuracion_BD SET PwdCambioEmp='" & Replace(cambio, "'", "''") & "'")
        End If
        ' The reader is closed only after the branch, because dtr.Read was the test that chose the
        ' branch.
        dtr.Close()

        If (cambio = "1") Then
            bChecked = True
        Else
            bChecked = False
        End If

        ' The notice appears only when the new value differs from the current AllowNegativeStock.
        ' The value is saved right after, so a second click with the same state shows nothing.
        If bChecked <> (AllowNegativeStock = True) Then
            MsgBox("Estos cambios se tendran en cuenta a partir de la próxima sesión.", vbInformation, "Atención")
        End If
        AllowNegativeStock = bChecked
    End Sub

    ''' <summary>
    ''' Uses the same position mapping as the gift card slider. For example, position 3 gives 30
    ''' days.
    ''' </summary>
    Private Sub OnDiasCadScroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles slDiasCad.Scroll
        If slDiasCad.Value = 1 Then
            lbldiasCad.Text = "ilimitado"
            lbldiasCad.Tag = 0
        ElseIf slDiasCad.Value = 2 Then
            lbldiasCad.Text = "desactivado"
            lbldiasCad.Tag = -1
        Else
            lbldiasCad.Text = (slDiasCad.Value - 2) * 30 & " dias"
            lbldiasCad.Tag = (slDiasCad.Value - 2) * 30
        End If

        grabarDiasCaducidadValeDescuento()
    End Sub

    Public Sub grabarDiasCaducidadValeDescuento()
        ' Asignar los dias de caducidad de los vales de descuento en la variables y grabarlo en Configuracion BD
        Dim CaducidadDias_ValeDescuento As Integer = CInt(lbldiasCad.Tag)
        ' The chosen voucher expiry is kept in WarningThreshold.
        WarningThreshold = CaducidadDias_ValeDescuento
        Dim Modificar As String = "Se ha realizado un cambio en la configuracion sobre la caducidad para los Valese de descuento."
        Modificar = Modificar & vbCrLf & "Se ha establecido una caducidad a " & CaducidadDias_ValeDescuento & " dias."
        Dim LiCid As Integer = Database.GrabacionBD("SELECT Configuracion_BD_ID FROM Configuracion_BD WHERE Configuracion_BD_ID = (SELECT MAX(Configuracion_BD_ID) FROM Configuracion_BD)")
        ' As with gift cards, there is no WHERE clause, so every Configuracion_BD row gets the new
        ' voucher expiry.
        Dim LidVoucher As Integer = Database.GrabacionBD("UPDATE Configuracion_BD SET DiasValidez_ValeDescuento=" & CaducidadDias_ValeDescuento & "")
    End Sub


    Private Sub chkLineaXProducto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLineaXProducto.CheckedChanged
        ' LinePerProduct is set before the save and label update, which both read it.
        LinePerProduct = chkLineaXProducto.Checked
        Call ModificarProductoXLinea(LinePerProduct)
        If LinePerProduct Then
            chkLineaXProducto.Text = "SI        introducción del Producto - Cantidad"
        Else
            chkLineaXProducto.Text = "NO        introducción de Productos descompuesto"
        End If
    End Sub

    ''' <summary>
    ''' Setting Checked raises CheckedChanged when the value actually changes, which saves to the
    ''' Articulos table again. The text is also set here for the case where Checked does not change.
    ''' </summary>
    Private Sub RefreshLineaXProductoState()
        If LinePerProduct Then
            chkLineaXProducto.Checked = True
            chkLineaXProducto.Text = "SI        introducción del Producto - Cantidad"
        Else
            chkLineaXProducto.Checked = False
            chkLineaXProducto.Text = "NO        introducción de Productos descompuesto"
        End If
    End Sub

    Public Sub ModificarProductoXLinea(ByVal pide As Boolean)
        'MODIFICAR LINEA X PRODUCTO POR UNA QUE EXISTA O DISTINTO (solo para datos de prueba)
        Dim id As Integer = Database.GrabacionBD("SELECT Articulos_ID FROM Articulos WHERE Codigo = '" & Replace(DeviceId, "'", "''") & "'")
        ' Stores "Si" or "No" in Pedir_Cant_SN for each article whose Codigo equals DeviceId, with
        ' quotes doubled. If no article has that code, no row changes.
        Dim liNext As Integer = Database.GrabacionBD("UPDATE Articulos SET Pedir_Cant_SN='" & IIf(pide, "Si", "No") & "' WHERE Articulos_ID in(SELECT Articulos_ID FROM Articulos WHERE codigo='" & Replace(DeviceId, "'", "''") & "')")
    End Sub


    Private Sub OnDiasDevolucionScroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles slDiasDevolucion.Scroll
        If slDiasDevolucion.Value = 1 Then
            lblDiasDevolucion.Text = "ilimitado"
            lblDiasDevolucion.Tag = 0
        ElseIf slDiasDevolucion.Value = 2 Then
            lblDiasDevolucion.Text = "desactivado"
            lblDiasDevolucion.Tag = -1
        Else
            lblDiasDevolucion.Text = (slDiasDevolucion.Value - 2) * 30 & " dias"
            lblDiasDevolucion.Tag = (slDiasDevolucion.Value - 2) * 30
        End If

        grabarDiasCaducidadDevoluciones()
    End Sub

    ''' <summary>
    ''' Works like the other two savers: it reads the returns slider's label Tag and writes it to
    ''' DiasValidez_Devoluciones.
    ''' </summary>
    Public Sub grabarDiasCaducidadDevoluciones()
        ' Asignar los dias de caducidad de las devoluciones en la variables y grabarlo en Configuracion BD
        Dim CaducidadDias_ValeDescuento As Integer = CInt(lblDiasDevolucion.Tag)
        ' The returns expiry is kept in MaxDiscountPercent.
        MaxDiscountPercent = CaducidadDias_ValeDescuento
        Dim Modificar As String = "Se ha realizado un cambio en la configuracion sobre la caducidad para las Devoluciones."
        Modificar = Modificar & vbCrLf & "Se ha establecido una caducidad a " & CaducidadDias_ValeDescuento & " dias."
        Dim LiCid As Integer = Database.GrabacionBD("SELECT Configuracion_BD_ID FROM Configuracion_BD WHERE Configuracion_BD_ID = (SELECT MAX(Configuracion_BD_ID) FROM Configuracion_BD)")
        ' With no WHERE clause, every Configuracion_BD row gets the new returns expiry.
        Dim LidVoucher As Integer = Database.GrabacionBD("UPDATE Configuracion_BD SET DiasValidez_Devoluciones=" & CaducidadDias_ValeDescuento & "")
    End Sub

    Private Sub ShowDiscountVouchers(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValeDescuento.Click
        Dim clientesSF As New Point(Me.Location)
        Dim tamanoSF As New Size(Me.Size)

        ' The dialog gets this form's position and size. Using disposes it once ShowDialog
        ' returns.
        Using siguiente As New Ticket.frmValesDescuento(Connection, BusinessName, BusinessCode, FormResizer, clientesSF, tamanoSF)
            Dim dr As DialogResult = siguiente.ShowDialog()
        End Using
    End Sub

    Private Sub ShowGiftCards(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTarjetasRegalo.Click
        Dim clientesSF As New Point(Me.Location)
        Dim tamanoSF As New Size(Me.Size)

        ' Opens the gift card dialog the same way as the voucher dialog, modal and disposed when
        ' it closes.
        Using siguiente As New Ticket.frmTarjetasRegalo(Connection, BusinessName, BusinessCode, FormResizer, clientesSF, tamanoSF)
            Dim dr As DialogResult = siguiente.ShowDialog()
        End Using
    End Sub

End Class
