' Checks for an active discount voucher, validates voucher text, emails a sale's ticket as a PDF,
' and keeps the card and cash parts of a mixed payment in step. ExisteValeActivo queries the
' voucher table for today's date and the purchase amount, and returns its values through ByRef
' parameters. EnviarEmail regenerates the ticket PDF with one of two ticket classes, chosen by
' AppGlobals.VeriFactuActive, waits for the file to appear, and then mails it. The two TextChanged
' handlers share a pair of flags, so that editing one box rewrites the other without that write
' triggering a rewrite back.
Imports System.Drawing.Printing
Imports Ticket.ImprimirFactura
Imports System.Windows.Forms.TextBox
Imports Utilidades.Colorear
Imports FacturacionElectronicaPV
Imports Ticket
Imports LocucionVoz
Imports System.IO
Imports System.Data.SqlClient
Imports Utilidades.ValidarDatos
Imports FacturacionElectronicaPV.FacturarDesdeVentas
Imports App
Partial Public Class frmCobrar_Estetica
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True and fills descuento, dias and proxcompra from a voucher whose minimum amount is
    ''' at or below IMPORTE and whose date range covers today. All three outputs are reset to 0
    ''' first, so a False result leaves them at zero.
    ''' </summary>
    Public Function ExisteValeActivo(ByVal IMPORTE As Double, ByRef descuento As Double, ByRef dias As Integer, ByRef proxcompra As Double) As Boolean
        Dim valeactivo As Boolean = False
        descuento = 0
        dias = 0
        proxcompra = 0
        Dim formatofecha As String = M_Utilidades.ObtenerFormatoFecha
        Dim contienevale As Boolean = False
        ' When the connection string contains either of two fixed names, dates are written as
        ' yyyy-MM-dd instead of in the configured format.
        If LCase(AppGlobals.Database._conexion.ConnectionString).Contains("pelvafen") Or LCase(AppGlobals.Database._conexion.ConnectionString).Contains("fenlenix") Then
            contienevale = True
            formatofecha = "yyyy-MM-dd"
        End If
        ' Any dot in the amount's text becomes a comma, so 12.5 goes into the query as 12,5.
        Dim cadenasql As String = "SELECT * FROM SS_VALES_DESCUENTO WHERE IMPORTE_MINIMO <= '" & Replace(IMPORTE, ".", ",") & "' AND FECHA_INICIO <= '" & Format(Now, formatofecha) & "' AND FECHA_FIN >= '" & Format(Now, formatofecha) & "'"
        Dim dr As DataTableReader
        dr = AppGlobals.Database.ConsultaBD_DataTableReader(cadenasql)
        ' Only the first returned row is used, and a row whose importe is not above zero gives no
        ' voucher.
        If dr.Read Then
            If dr("importe") > 0 Then
                valeactivo = True
                descuento = dr("VALOR2")
                dias = dr("VALOR3")
                proxcompra = dr("VALOR4")
                Dim tipotarifa As Long = IIf(IsDBNull(dr("TIPO_DESCUENTO")), 0, dr("TIPO_DESCUENTO"))
                ' Type 2 treats VALOR2 as a percentage of IMPORTE: VALOR2 10 with IMPORTE 50 gives
                ' descuento 5. Any other type keeps VALOR2 as a fixed amount.
                If tipotarifa = 2 Then
                    descuento = IMPORTE * (descuento / 100)
                End If
            End If
        End If
        dr.Close()
        Return valeactivo
    End Function

    ''' <summary>
    ''' Accepts text shaped like A-B,C where A, B and C are all non-empty. For example, "7-3,5"
    ''' passes, while "7-3" and "-3,5" fail. Only the first two pieces of each split are checked.
    ''' </summary>
    Private Function IsVoucherFormatValid(ByVal ConceptoSpliteado As String) As Boolean
        Dim Contiene = False
        If ConceptoSpliteado.Length > 2 Then
            If ConceptoSpliteado.Contains("-") Then
                Dim StringNumero() As String
                StringNumero = Split(ConceptoSpliteado, "-")
                Dim string1 = StringNumero(0)
                Dim string2 = StringNumero(1)
                If string1.Length > 0 And string2.Length > 0 Then
                    If string2.Contains(",") Then
                        If Split(string2, ",")(0).Length > 0 And Split(string2, ",")(1).Length > 0 Then
                            Contiene = True
                        End If
                    End If
                End If
            End If
        End If
        Return Contiene
    End Function

    Public Sub EnviarEmail(numeroVenta As Long, email As String)
        ' An empty address shows an error box, and no ticket is generated.
        If email.Length > 0 Then
            Dim NombreTicket = "Ticket_" & numeroVenta & ".PDF"
            Dim NombreTicketXlm = "Ticket_" & numeroVenta
            Dim Ruta As String = Application.StartupPath & "\" & Facturacion_Electronica_Configuracion.Carpeta_Tickets & "\" & NombreTicket
            ' An earlier PDF for this sale is deleted, so any file found later is the newly
            ' generated one.
            If System.IO.File.Exists(Ruta) Then
                My.Computer.FileSystem.DeleteFile(Ruta)
            End If
            If System.IO.File.Exists(Ruta) = False Then
                ' Centres the ticket area on the form, using the size of Textos.
                Dim ubicacion As New System.Drawing.Point((Width / 2) - (Textos.Width / 2), (Height / 2) - (Textos.Height / 2))
                Dim s As New Size(Textos.Width, Textos.Height)
                ' The secondary connection stays open only while the ticket is created, and both
                ' ticket classes receive it.
                AppGlobals.SecondaryConnection.Open()
                ' With VeriFactuActive set, fresh colour and resize helpers are built. Otherwise
                ' the form's _colorizer and the shared AppGlobals.FormResizer are passed.
                If AppGlobals.VeriFactuActive Then
                    Dim Colorear As New FacturacionElectronicaPV.ColorearNet(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "_" & Me.GetType().ToString())
                    Dim Redimensionar As New FacturacionElectronicaPV.RedimensionarNet(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode)
                    Dim impresionTicket As New ImprimirFacturaVF_T(AppGlobals.Connection, AppGlobals.SecondaryConnection, ubicacion, s, Colorear, Redimensionar, AppGlobals.DocumentPrefix, Ruta)
                    impresionTicket.CrearTicket(numeroVenta)
                Else
                    Dim impresionTicket As New Ticket.ImprimirFactura(AppGlobals.Connection, AppGlobals.SecondaryConnection, ubicacion, s, _colorizer, AppGlobals.FormResizer, AppGlobals.DocumentPrefix, Ruta)
                    impresionTicket.CrearTicket(numeroVenta)
                End If
                AppGlobals.SecondaryConnection.Close()
                Dim i As Long = 0
                ' Spins until the PDF exists or the counter reaches one billion. The mail is sent
                ' only if the file is there afterwards.
                While Not ((i < 1000000000) = False Or System.IO.File.Exists(Ruta))
                    i += 1
                End While
                If System.IO.File.Exists(Ruta) Then
                    Dim Lista As New List(Of String)
                    Lista.Add(Ruta)
                    ' The ticket PDF is the only attachment in the list.
                    Dim Mensaje As New ServicioCorreos.EnviarCorreo(AppGlobals.Database, _currencySymbol, "Ticket", "", email, Lista, "", "Gracias por elegirnos te enviamos una copia de tu Ticket por si te interesara conservarlo, te deseamos un muy buen día.")
                    Dim seenvio As Boolean = Mensaje.EnviarTicket()
                Else
                End If
            End If
        Else
            Dim Boton As MsgBoxResult = MsgBox("No existe el email", MsgBoxStyle.Critical, "Error")
        End If
    End Sub

    Private Sub HandleKeyboardClick(sender As Object, e As EventArgs) Handles Button3.Click, Button12.Click, Button11.Click, Button8.Click, Button7.Click, Button6.Click, Button5.Click, Button4.Click, Button2.Click, Button10.Click, Button1.Click, Button9.Click
        EscribirTeclado(sender)
    End Sub

    ''' <summary>
    ''' Cash becomes the total minus the card amount. When the card amount exceeds the total, cash
    ''' shows 0 and the excess goes to change; for example, total 50 and card 60 gives cash 0 and
    ''' change 10. _cashAmountHandlerOn is cleared while cash is written, so OnCashAmountChanged
    ''' does not rewrite the card box, and it is restored afterwards.
    ''' </summary>
    Private Sub OnCardAmountChanged(sender As Object, e As EventArgs) Handles txtMixtoTarjeta.TextChanged
        If _cardAmountHandlerOn = True Then
            _cashAmountHandlerOn = False
            If txtMixtoTarjeta.Text.Length > 0 Then
                ' Implicit conversion from text to Double throws on non-numeric text.
                Dim Tarjeta As Double = txtMixtoTarjeta.Text
                Dim Efectivo As Double = 0
                If txtMixtoEfectivo.Text.Length > 0 Then
                    Efectivo = txtMixtoEfectivo.Text
                End If
                Dim Importe As Double = txtTotal.Text
                Efectivo = Importe - Tarjeta
                If Efectivo < 0 Then
                    txtMixtoEfectivo.Text = FormatNumber(0, AppGlobals.DecimalPlaces)
                    txtMixtoCambio.Text = FormatNumber(-Efectivo, AppGlobals.DecimalPlaces)
                Else
                    txtMixtoEfectivo.Text = FormatNumber(Efectivo, AppGlobals.DecimalPlaces)
                    txtMixtoCambio.Text = FormatNumber(0, AppGlobals.DecimalPlaces)
                End If
            Else
                ' An empty card box puts the whole total into cash.
                txtMixtoEfectivo.Text = txtTotal.Text
            End If
            _cashAmountHandlerOn = True
        End If
        UpdateChangeDisplay()
    End Sub

    ''' <summary>
    ''' Mirror of OnCardAmountChanged: card becomes the total minus the cash amount, so total 50
    ''' with cash 20 gives card 30 and change 0. _cardAmountHandlerOn is held off while the card box
    ''' is written.
    ''' </summary>
    Private Sub OnCashAmountChanged(sender As Object, e As EventArgs) Handles txtMixtoEfectivo.TextChanged
        If _cashAmountHandlerOn = True Then
            _cardAmountHandlerOn = False
            If txtMixtoEfectivo.Text.Length > 0 Then
                Dim Efectivo As Double = txtMixtoEfectivo.Text
                Dim Tarjeta As Double = 0
                If txtMixtoTarjeta.Text.Length > 0 Then
                    Tarjeta = txtMixtoTarjeta.Text
                End If
                Dim Importe As Double = txtTotal.Text
                Tarjeta = Importe - Efectivo
                If Tarjeta < 0 Then
                    txtMixtoTarjeta.Text = FormatNumber(0, AppGlobals.DecimalPlaces)
                    txtMixtoCambio.Text = FormatNumber(-Tarjeta, AppGlobals.DecimalPlaces)
                Else
                    txtMixtoTarjeta.Text = FormatNumber(Tarjeta, AppGlobals.DecimalPlaces)
                    txtMixtoCambio.Text = FormatNumber(0, AppGlobals.DecimalPlaces)
                End If
            Else
                ' An empty cash box puts the whole total onto the card.
                txtMixtoTarjeta.Text = txtTotal.Text
            End If
            _cardAmountHandlerOn = True
        End If
        ' The change display is refreshed even when this handler was suppressed by the other one.
        UpdateChangeDisplay()
    End Sub
End Class
