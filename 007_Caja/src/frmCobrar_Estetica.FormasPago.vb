' Payment-method selection for a checkout form. LoadPaymentOptions builds one touch button per
' Tb_Forma_Pago row and routes every click to OnPaymentOptionClicked. The click handler stores the
' chosen code in lblNomFPago.Tag and its name in _paymentMethodName. It then decides whether to
' open the mixed-payment fields, show the finish button or return focus to the cash field. The
' read-only properties expose private fields to callers.
Imports App

Partial Public Class frmCobrar_Estetica
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' These properties only return private fields that the rest of the class assigns; none of them
	''' computes anything.
	''' </summary>
	Public ReadOnly Property FueAbono() As Boolean
		Get
			Return _isDeposit
		End Get
	End Property
	Public ReadOnly Property FueDeuda() As Boolean
		Get
			Return _generateDebt
		End Get
	End Property
	Public ReadOnly Property NroTicketCajon() As String
		Get
			Return _clientCode
		End Get
	End Property

	Public ReadOnly Property NumFacturaReal() As Long
		Get
			Return _invoiceId
		End Get
	End Property
	Public ReadOnly Property FormaPago() As String
		Get
			Return _paymentMethodName
		End Get
	End Property
	Public ReadOnly Property Entrega() As Double
		Get
			Return _cashAmount
		End Get
	End Property
	Public ReadOnly Property Total() As Double
		Get
			Return _totalAmount
		End Get
	End Property
	Public ReadOnly Property Devolucion() As Double
		Get
			Return _changeAmount
		End Get
	End Property
	Public ReadOnly Property FueBoleta() As Boolean
		Get
			Return _isReceipt
		End Get
	End Property

	''' <summary>
	''' Setting Cancel before closing lets the code that showed this dialog tell an abandoned
	''' checkout from a completed one.
	''' </summary>
	Private Sub OnCloseClicked(sender As Object, e As EventArgs) Handles cmdSalirCobrar.Click
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub LoadPaymentOptions()
		Dim l_Listado As New List(Of Object)
		Dim l_Pos As Integer = 100
		Dim l_SQL As String = "SELECT* from Tb_Forma_Pago order by Forma_Orden3;"
		Dim l_ColorFondo As System.Drawing.Color

		' Any positive CreditedSaleNumber switches the button order to Forma_Orden4.
		If AppGlobals.CreditedSaleNumber > 0 Then l_SQL = "SELECT* from Tb_Forma_Pago order by Forma_Orden4;"

		Dim l_DataTableReader As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(l_SQL)
		Dim l_cont As Integer = 0

		While l_DataTableReader.Read
			' Each record becomes the button's value and is read back as p.Valor when the button
			' is clicked.
			Dim d As New AppGlobals.FlaggedRecord(l_DataTableReader("Codigo").ToString, l_DataTableReader("Forma_Descripcion").ToString, l_DataTableReader("Forma_Orden1").ToString,
								   l_DataTableReader("Forma_Orden2").ToString, l_DataTableReader("Forma_Orden3").ToString, False)

			If l_DataTableReader("ColorFondo").ToString.Length > 0 Then
				' The stored value is read as an integer color, and the outer FromArgb replaces
				' its alpha with 255; rows with an empty value take the colorizer's button color.
				l_ColorFondo = Drawing.Color.FromArgb(255, System.Drawing.Color.FromArgb(CInt(l_DataTableReader("ColorFondo"))))
			Else
				l_cont = l_Pos Mod 10
				l_ColorFondo = _colorizer.ObtenercolorFondoBoton
			End If

			' A null Forma_Orden1 becomes an empty string before it is passed on.
			objFPago = AppGlobals.CreateTouchButton(d, d.Name, IIf(IsDBNull(l_DataTableReader("Forma_Orden1")), "", l_DataTableReader("Forma_Orden1")),
										   AppGlobals.BackgroundColor, AppGlobals.SuccessColor, l_ColorFondo, AppGlobals.SuccessColor, "",
										   False)

			' Every button shares one handler, which tells them apart only by the record attached
			' to the button.
			AddHandler objFPago.ClickBoton, AddressOf OnPaymentOptionClicked

			l_Listado.Add(objFPago)
			l_Pos += 10
		End While
		l_DataTableReader.Close()
		' The panel receives the buttons in the order the query returned the rows.
		panelFormasPago.MostrarLista(l_Listado)
	End Sub

	'Boton de formas de pago
	Private Sub OnPaymentOptionClicked(sender As Object, BotonPanel As PanelTactil.ObjetoPanel)
		'Forma de Pago seleccionada
		If AppGlobals.TicketBaiActive Or AppGlobals.VeriFactuActive Then
			Dim ventaCerrada As Boolean = False
			Dim numFactura As Long = 0
			Dim importe As Double = 0
			Dim reimprimir As Boolean = False
			If AppGlobals.DocumentType = "" Then reimprimir = True
			' The closed-sale check runs only when CreditedSaleNumber is 1; reimprimir is True when no
			' default printer is set.
			If AppGlobals.CreditedSaleNumber = 1 Then ventaCerrada = AppGlobals.CurrentSale.VentaYaCerrada(AppGlobals.Database, AppGlobals.CurrentSaleNumber, numFactura, reimprimir)
			' The customer check runs only for an open sale when the receipt/invoice frame is
			' visible and the invoice option is selected.
			If ventaCerrada = False And AppGlobals.CreditedSaleNumber = 1 Then
				If (frBoletaFactura.Visible = True) Then
					If (optFactura.Checked = True) Then
						EnsureCustomerSelected(sender)
					End If
				End If
			End If
		End If

		' Clearing the mixed-payment fields on every click stops an earlier mixed entry from
		' carrying over to another method.
		frPagoMixto.Visible = False
		txtMixtoTarjeta.Text = ""
		txtMixtoEfectivo.Text = ""
		Dim p As New PanelTactil.ObjetoPanel
		Dim FormaPagoTag As String
		p = BotonPanel
		' The shared ObjectHolder instance marks the debt button, which gets the "_DEUDA_V" tag
		' and no name; every other value is cast to a FlaggedRecord.
		If p.Valor Is ObjectHolder.Instance Then
			FormaPagoTag = "_DEUDA_V"
			lblNomFPago.Text = ""
		Else
			Dim objFormaPago As AppGlobals.FlaggedRecord = p.Valor
			FormaPagoTag = objFormaPago.Code
			lblNomFPago.Text = objFormaPago.Name
		End If
		lblNomFPago.Tag = FormaPagoTag

		Select Case FormaPagoTag
			Case FormaPagoTipo.btnPagoMixtoV
				frPagoMixto.Top = Label2.Top
				frPagoMixto.Left = txtEntrega.Left
				frPagoMixto.Visible = True
				txtEntrega.Text = FormatNumber(0, AppGlobals.DecimalPlaces)
				txtMixtoEfectivo.Focus()
			' Copying the total into the amount handed over means no change is due, so the sale
			' can finish at once.
			Case BotonOpcionesVentaTipo.btnPagaraVisaVenta
				txtEntrega.Text = txtTotal.Text
				cmdTerminarVenta.Visible = True
			Case Else
				If txtEntrega.Text.Length > 0 Then
					' With a total of 20, an amount of 25 shows the finish button, while 15 sends
					' focus back to the amount field.
					If CDbl(txtEntrega.Text) >= CDbl(txtTotal.Text) = True Then
						cmdTerminarVenta.Visible = True
					Else
						txtEntrega.Focus()
					End If
				Else
					txtEntrega.Focus()
				End If
		End Select

		' The FormaPago property returns this text, which is empty for the debt option.
		_paymentMethodName = lblNomFPago.Text
	End Sub

	'CARGAR COMBO
	Public Sub CargarCombo()
		cmbRepDom.Items.Clear()
		Dim f0 As Integer = cmbRepDom.Items.Add("DOMICILIO")
		Dim f1 As Integer = cmbRepDom.Items.Add("RECOGIDO TIENDA")
		Dim f2 As Integer = cmbRepDom.Items.Add("QR/ENLACE")
		Dim f3 As Integer = cmbRepDom.Items.Add("REPARTIDOR")
		cmbRepDom.SelectedIndex = 0
		' The first item is always selected here, so BackupIntervalDays becomes 1 and BackupPath
		' becomes "DOMICILIO".
		AppGlobals.BackupIntervalDays = cmbRepDom.SelectedIndex + 1
		AppGlobals.BackupPath = cmbRepDom.Text
	End Sub
End Class
