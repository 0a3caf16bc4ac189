' Builds T-SQL scripts that record a debt sale ticket and a voucher record, and runs the debt
' information overlay. SaveSaleTicket declares variables from form fields and form state, and then
' closes the script with a call to sp_Insert_Deuda_Hist. For a mixed payment it also submits
' separate cash and card scripts that share the same debt id. All scripts go through
' Insert_BD_Local. RefreshDebtInfo shows the balance from CalculateBalance and disables the main
' panels, and either cmdAceptarDeuda_Click or HideDebtInfo enables them again. Only the accept
' path goes on to EfectuarVenta.
Imports System.Globalization
Imports Utilidades
Imports Bonos.cAjustes
Imports Bonos.BBDD_Ticket
Imports Bonos.Constantes
Imports Bonos.ClasesPropias.BBDD


Partial Public Class frm_VenderBono
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' idDeuda is written into the main script and into both mixed-payment scripts, so the three
    ''' inserts refer to the same debt.
    ''' </summary>
    Private Sub SaveSaleTicket(ByVal idDeuda As Long)

        Dim vStrSql As String = ""
        ' This date goes only into @FechaVenta. @Fecha uses _currentDate instead.
        Dim Fecha As Date = _sale.AsignarDiaVenta(_database, App.AppServices.Settings)

        ' The result is kept on the form and reused below, both for ObtenerValorImpuesto and to
        ' set @EsSinIva to 1 when tax is not included.
        _taxIncluded = _sale.ObtenerImpuestoIncluido(_database)

        Dim ImporteSinIva As Double
        ' Val reads only the leading number and gives 0 for empty text, so it does not throw the
        ' way CInt would.
        Dim sesiones As Integer = Val(txtNumSesiones.Text)
        ' The price is net of discount, taken from the Tags rather than the box text. For example,
        ' a Tag of 100 and a discount of 10 give 90, rounded to _decimalDigits.
        Dim Precio As Double = FormatNumber((txtPrecio.Tag - txtDesc.Tag), _decimalDigits)

        ImporteSinIva = _sale.ObtenerValorImpuesto(_taxIncluded, Precio, _taxRate)

        ' 0-Cabecera
        vStrSql = C00_TSQL_VAR_INI_DOC &
        "DECLARE @id_deuda INT " & vbCrLf &
        "SET @id_deuda=" & CStr(idDeuda) & vbCrLf
        vStrSql &= "DECLARE @Fecha DATETIME " & vbCrLf &
        "SET @Fecha='" & _currentDate.ToShortDateString & "'" & vbCrLf
        vStrSql &= "DECLARE @IdCliente INT " & vbCrLf &
        "SET @IdCliente=" & txtCliente.Tag & vbCrLf
        vStrSql &= "DECLARE @NombreCliente VARCHAR(50) " & vbCrLf &
        "SET @NombreCliente='" & Replace(_displayText, "'", "''") & "'" & vbCrLf
        ' Converting the Double to text uses the current culture, so any decimal comma is swapped
        ' for a dot for SQL. For example, 90,5 becomes 90.5.
        vStrSql &= "DECLARE @Precio DECIMAL(10,2) " & vbCrLf &
        "SET @Precio=" & Replace(Precio, ",", ".") & vbCrLf
        vStrSql &= "DECLARE @IdFormaPago INT " & vbCrLf &
        "SET @IdFormaPago=" & lblNomFPago.Tag & vbCrLf
        vStrSql &= "DECLARE @Descuento NUMERIC(18,2) " & vbCrLf &
        "SET @Descuento=" & Replace(txtDesc.Tag, ",", ".") & vbCrLf
        ' Both time variables take the current clock time, not the sale date.
        vStrSql &= "DECLARE @Hora VARCHAR(10) " & vbCrLf &
        "SET @Hora='" & Date.Now.ToShortTimeString & "'" & vbCrLf
        vStrSql &= "DECLARE @IdServicio INT " & vbCrLf &
        "SET @IdServicio=" & _giftCardNumber & vbCrLf
        vStrSql &= "DECLARE @Hora_Salida VARCHAR(10) " & vbCrLf &
        "SET @Hora_Salida='" & Date.Now.ToShortTimeString & "'" & vbCrLf
        vStrSql &= "DECLARE @Idc_Tipo_IVA INT " & vbCrLf &
        "SET @Idc_Tipo_IVA=" & Constantes.ActividadNoIva & vbCrLf
        vStrSql &= "DECLARE @ImporteSinIva DECIMAL(10,2) " & vbCrLf &
        "SET @ImporteSinIva=" & Replace(ImporteSinIva, ",", ".") & vbCrLf

        Dim dbl As Double

        ' These inserts run immediately, before the main script is sent, one for each concept.
        If lblNomFPago.Tag = FORMA_PAGO_MIXTO Then

            Dim strConcepto As String = C00_TSQL_VAR_INI_DOC &
                      "DECLARE @Concepto VARCHAR(250) " & vbCrLf &
                      "SET @Concepto='Efectivo'" & vbCrLf
            strConcepto &= "DECLARE @id_deuda INT " & vbCrLf &
                      "SET @id_deuda=" & CStr(idDeuda) & vbCrLf
            strConcepto &= "DECLARE @Importe DECIMAL(10,2) " & vbCrLf &
                      "SET @Importe=" & If(txtMixtoEfectivo.Text.Length > 0, CDbl(txtMixtoEfectivo.Text), 0.0).ToString(CultureInfo.InvariantCulture) & vbCrLf

            _database.Insert_BD_Local("Insert_BD_Local",
                            strConcepto, _tienda, _migracion, "")

            strConcepto = C00_TSQL_VAR_INI_DOC &
                      "DECLARE @Concepto VARCHAR(250) " & vbCrLf &
                      "SET @Concepto='Tarjeta'" & vbCrLf
            strConcepto &= "DECLARE @id_deuda INT " & vbCrLf &
                      "SET @id_deuda=" & CStr(idDeuda) & vbCrLf
            strConcepto &= "DECLARE @Importe DECIMAL(10,2) " & vbCrLf &
                      "SET @Importe=" & If(txtMixtoTarjeta.Text.Length > 0, CDbl(txtMixtoTarjeta.Text), 0.0).ToString(CultureInfo.InvariantCulture) & vbCrLf

            _database.Insert_BD_Local("Insert_BD_Local",
                  strConcepto, _tienda, _migracion, "")

        End If

        vStrSql &= "DECLARE @IdTipoDeuda INT " & vbCrLf &
            "SET @IdTipoDeuda=" & DEUDA_TIPO_VENTA & vbCrLf
        vStrSql &= "DECLARE @EsSinIva BIT " & vbCrLf &
            "SET @EsSinIva=" & IIf(_taxIncluded, 0, 1) & vbCrLf
        vStrSql &= "DECLARE @FechaVenta DATETIME " & vbCrLf &
            "SET @FechaVenta='" & Fecha.ToShortDateString & "'" & vbCrLf
        vStrSql &= "DECLARE @Concepto VARCHAR(250) " & vbCrLf &
            "SET @Concepto='" & Replace(_descripcionVenta, "'", "''") & "'" & vbCrLf
        vStrSql &= "DECLARE @Texto_Ticket VARCHAR(500) " & vbCrLf
        vStrSql &= "SET @Texto_Ticket='Deudas'" & vbCrLf
        ' The arguments are positional, so their order must match the procedure's parameter list.
        vStrSql &= "Exec sp_Insert_Deuda_Hist " &
            "@id_deuda, @Fecha, @IdCliente, @NombreCliente,@Precio, @IdFormaPago, @Descuento, @Hora, @Concepto, @Hora , @IdServicio, @Idc_Tipo_IVA, @Texto_Ticket" & vbCrLf
        vStrSql &= C00_TSQL_VAR_FIN_DOC
        ' The notice block is added after the variable section is closed by C00_TSQL_VAR_FIN_DOC.
        vStrSql &= C00_TSQL_AVISO_INI_DOC & "01_ProximosBonos.ConsultarProximosBonos.PulsadoCobrarDeuda" & C00_TSQL_AVISO_FIN_DOC

        ' The voucher total is added only as an SQL comment line, so it never changes the
        ' statements that run. A total of VALOR_CERO or less adds nothing.
        dbl = ObtenerImporteValesDescuento()
        If dbl > VALOR_CERO Then
            vStrSql &= "-- Importe Conjunto Vales Descuento: " & dbl & vbCrLf
        Else
            vStrSql &= ""
        End If

        _database.Insert_BD_Local("Insert_BD_Local",
                        vStrSql, _tienda, _migracion, "")

    End Sub


    ''' <summary>
    ''' Builds one script of declared variables for the voucher, and the voucher number is fetched
    ''' from ObtenerNumBono while the script is built. The customer name comes from txtCliente.Text
    ''' here, but from _displayText in SaveSaleTicket.
    ''' </summary>
    Private Sub SaveVoucherRecord(ByVal idCuota As Long)

        Dim vStrSql As String = ""

        vStrSql = C00_TSQL_VAR_INI_DOC &
            "DECLARE @NumBono INT " & vbCrLf &
            "SET @NumBono=" & CStr(_sale.ObtenerNumBono(_database)) & vbCrLf
        vStrSql &= "DECLARE @IdCliente INT " & vbCrLf &
            "SET @IdCliente=" & txtCliente.Tag & vbCrLf
        vStrSql &= "DECLARE @NombreCliente VARCHAR(50) " & vbCrLf &
            "SET @NombreCliente='" & Replace(txtCliente.Text, "'", "''") & "'" & vbCrLf

        ' The product text is the service id from txtServicio.Tag, prefixed with BONO_STR only
        ' when the billing mode equals LITERAL_COMO_BONO.
        If _billingMode = cAjustes.LITERAL_COMO_BONO Then
            vStrSql &= "DECLARE @Producto VARCHAR(100) " & vbCrLf &
                "SET @Producto='" & cAjustes.BONO_STR & " " & txtServicio.Tag & "'" & vbCrLf
        Else
            vStrSql &= "DECLARE @Producto VARCHAR(100) " & vbCrLf &
                "SET @Producto='" & txtServicio.Tag & "'" & vbCrLf
        End If

        vStrSql &= "DECLARE @Precio_Bono DECIMAL(10,2) " & vbCrLf &
            "SET @Precio_Bono=" & CDbl(txtPrecio.Text).ToString(CultureInfo.InvariantCulture) & vbCrLf
        vStrSql &= "DECLARE @Descuento NUMERIC(18,2) " & vbCrLf &
            "SET @Descuento=" & Replace(txtDesc.Tag, ",", ".") & vbCrLf
        vStrSql &= "DECLARE @Fecha_Venta DATETIME " & vbCrLf &
            "SET @Fecha_Venta='" & _currentDate.ToShortDateString & "'" & vbCrLf
        vStrSql &= "DECLARE @Fecha_Inicio_Bono DATETIME " & vbCrLf &
            "SET @Fecha_Inicio_Bono='" & dtpFechaDesde.Value.ToShortDateString & "'" & vbCrLf
        vStrSql &= "DECLARE @Fecha_Fin_Bono DATETIME " & vbCrLf &
            "SET @Fecha_Fin_Bono='" & dtpFechaHasta.Value.ToShortDateString & "'" & vbCrLf
        ' CInt throws on an empty or non-numeric session count, and the number of people is always
        ' 1.
        vStrSql &= "DECLARE @Sesiones_Bono INT " & vbCrLf &
            "SET @Sesiones_Bono=" & CInt(txtNumSesiones.Text).ToString(CultureInfo.InvariantCulture) & vbCrLf
        vStrSql &= "DECLARE @Num_Personas_Bono INT " & vbCrLf &
            "SET @Num_Personas_Bono=" & CStr(1) & vbCrLf
        vStrSql &= "DECLARE @IdCuota INT " & vbCrLf &
            "SET @IdCuota=" & CStr(idCuota) & vbCrLf

        _database.Insert_BD_Local("Insert_BD_Local",
                        vStrSql, _tienda, _migracion, "")
    End Sub

    ''' <summary>
    ''' The customer's amount label and Panel6 are updated only when TieneDeuda returns True. The
    ''' balance line and the overlay are shown in every case.
    ''' </summary>
    Private Sub RefreshDebtInfo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeuda.Click

        Dim ImporteConjuntoValesDescuento As Double = cAjustes.VALOR_CERO

        If _sale.TieneDeuda(_database, txtCliente.Tag, ImporteConjuntoValesDescuento) Then

            lblDeudaCliente.Text = FormatNumber(ImporteConjuntoValesDescuento, _decimalDigits, TriState.UseDefault, TriState.True, TriState.False)

            Panel6.Visible = True

        End If

        Dim importe_l As Double = CalculateBalance()

        lblInfoDeuda.Text = "Cliente: " & txtCliente.Text & " Debe: " & FormatNumber(importe_l, _decimalDigits, TriState.UseDefault, TriState.True, TriState.True)

        ' Disabling these panels leaves only the overlay usable until accept or cancel enables
        ' them again.
        fr_botones.Enabled = False
        Panel1.Enabled = False

        frInfoDeuda.Top = 0
        frInfoDeuda.Left = 0

        ' The overlay is placed at the top-left corner and sized to Panel5, so it covers that
        ' area.
        frInfoDeuda.Size = Panel5.Size
        frInfoDeuda.Visible = True

    End Sub

    ''' <summary>
    ''' Returns the price minus what has been paid, with empty boxes counted as 0. For a mixed
    ''' payment, cash and card are added together: a price of 50 with 20 in cash and 20 on card
    ''' gives 10. Overpaying gives a negative result, so 60 tendered on 50 gives -10.
    ''' </summary>
    Private Function CalculateBalance() As Double

        Dim importe As Double

        If lblNomFPago.Tag = FORMA_PAGO_MIXTO Then

            importe = If(txtMixtoEfectivo.Text.Length > 0,
                     CDbl(txtMixtoEfectivo.Text),
                     0) +
               If(txtMixtoTarjeta.Text.Length > 0,
                     CDbl(txtMixtoTarjeta.Text),
                     0)

        Else
            If (txtEntrega.Text.Length > 0) Then
                importe = CDbl(txtEntrega.Text)
            Else
                importe = 0.0
            End If
        End If

        Return If(txtPrecio.Text.Length > 0, CDbl(txtPrecio.Text), 0.0) - importe

    End Function


    Private Sub cmdAceptarDeuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptarDeuda.Click

        fr_botones.Enabled = True
        Panel1.Enabled = True

        frInfoDeuda.Visible = False

        ' A missing code becomes 0, while an empty or zero code becomes the cash payment id. A
        ' code of Nothing therefore ends as 0, not as cash.
        If lblNomFPago.Tag Is Nothing Then
            lblNomFPago.Tag = 0
        Else

            If lblNomFPago.Tag.ToString.Length = 0 OrElse lblNomFPago.Tag = 0 Then
                lblNomFPago.Tag = ID_FORMA_PAGO_EFECTIVO
            End If
        End If


        ' The sale continues with this button's sender and arguments.
        EfectuarVenta(sender, e)

    End Sub

    ''' <summary>
    ''' Cancelling only closes the overlay and enables the panels again, and no sale is made.
    ''' </summary>
    Private Sub HideDebtInfo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelarDeuda.Click

        fr_botones.Enabled = True
        Panel1.Enabled = True

        frInfoDeuda.Visible = False

    End Sub

End Class
