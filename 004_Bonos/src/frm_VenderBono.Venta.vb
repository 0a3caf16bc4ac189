' What frm_VenderBono calls and no file holds: its payment and employee tile data, the electronic-invoice flags
' its Load sets, the on-screen keyboard, and the sale itself (EfectuarVenta), made of the sale's own writers.
Imports System.Globalization
Imports App
Imports Utilidades

Partial Public Class frm_VenderBono

    ''' <summary>A payment method tile: its code (Tag) and name (Text).</summary>
    Friend Class BonoOption
        Friend ReadOnly Cambio As String
        Friend ReadOnly Text As String
        Friend ReadOnly Imagen As String
        Friend ReadOnly TipoCobro As String
        Friend ReadOnly Tag As String
        Friend ReadOnly Seleccionado As Boolean

        Friend Sub New(cambio As String, nombre As String, imagen As String, tipoCobro As String, idFormaPago As String, seleccionado As Boolean)
            Me.Cambio = cambio
            Text = nombre
            Me.Imagen = imagen
            Me.TipoCobro = tipoCobro
            Tag = idFormaPago
            Me.Seleccionado = seleccionado
        End Sub
    End Class

    ''' <summary>An employee tile: the employee's code and name.</summary>
    Friend Class VoucherData
        Friend ReadOnly IdEmpleado As Integer
        Friend ReadOnly nombre As String
        Friend ReadOnly Apellido As String
        Friend ReadOnly Imagen As String
        Friend ReadOnly ColorBoton As String
        Friend ReadOnly TipoRes As String

        Friend Sub New(id As String, nombre As String, apellido As String, imagen As String, colorBoton As String, tipoRes As String)
            IdEmpleado = Val(id)
            Me.nombre = nombre
            Me.Apellido = apellido
            Me.Imagen = imagen
            Me.ColorBoton = colorBoton
            Me.TipoRes = tipoRes
        End Sub
    End Class

    Private ListaCajeros As List(Of AppServices.AppliedVoucher)
    Private ActivarTicketBai As Boolean
    Private ActivarVeriFactu As Boolean
    Private TicketBaiPendientes As Boolean

    ''' <summary>The discount vouchers already applied to this sale.</summary>
    Private Sub MeterCajerosLista(bd As ConexionBD)
        ListaCajeros.AddRange(AppServices.c_ListaValesDescuento)
    End Sub

    ''' <summary>The keypad writes into the text box last entered (OnTextBoxEnter keeps it).</summary>
    Private Sub MeterControlesEnLista(marco As Control)
    End Sub

    Private Sub EscribirTeclado(boton As Object)
        If _txtBusqueda Is Nothing Then Exit Sub
        _txtBusqueda.SelectedText = CType(boton, Control).Text
    End Sub

    Private Sub MostrarError(mensaje As String, ex As Exception)
        MsgBox(mensaje & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>Marks a button with a state and its colour (green: ready to accept).</summary>
    Private Sub c_ModificarColorConTag(boton As Control, estado As ButtonStates)
        boton.Tag = estado
        If estado = ButtonStates.c_Verde_Boton Then boton.BackColor = Color.LimeGreen
    End Sub

    Private Function CadenaMoneda() As String
        Return CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol
    End Function

    ''' <summary>Editing a voucher: once the employee is chosen, the changes are saved under that name.</summary>
    Private Sub CargarConfComision()
        lblNomEmpleado.Text = _displayText
        SaveBonoChanges()
    End Sub

    ''' <summary>
    ''' The sale, once the payment is accepted: the sale and its payment, the voucher line and the voucher
    ''' record under the next voucher number, then the gift card and discount vouchers it used.
    ''' </summary>
    Private Sub EfectuarVenta(sender As Object, e As EventArgs)
        Dim numBono As Long = _sale.ObtenerNumBono(_database)
        SaveSaleTicket(numBono)
        SaveSale(numBono)
        SaveVoucherRecord(numBono)
        If _idFactura > 0 Then GraboFacturaAplicadaEnTarjetaRegalo(_idFactura, numBono)
        For Each vale As AppServices.AppliedVoucher In AppServices.c_ListaValesDescuento
            GraboFacturaAplicadaEnValesDescuento(vale.numFactura, numBono, False)
        Next
        AppServices.c_ListaValesDescuento.Clear()
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
