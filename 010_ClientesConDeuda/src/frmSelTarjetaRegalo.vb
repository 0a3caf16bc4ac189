Imports Holders
Imports Utilidades

Public Class frmSelTarjetaRegalo
    Dim c As Colorear

    ''' <summary>
    ''' Nothing on a Long or Double is 0, so callers see 0 until a card is accepted; the amount is
    ''' set only in compruebaTRegalo on success.
    ''' </summary>
    Friend _selectedVoucherNumber As Long = Nothing
    Friend _selectedVoucherAmount As Double = Nothing

    Dim cn As ConexionBD

    Public Sub New(posicion As Point, tamaño As Size)
        cn = New ConexionBD(Connection)
        c = New Colorear(Connection, GnModulo_ConexionNueva, GnModulo_empleado_id, Reflection.Assembly.GetExecutingAssembly.GetName.Name + "." + Me.GetType.ToString)

        ' InitializeComponent runs inside lanzarPrincipal, so it must come before traducirIdioma,
        ' which works on the created controls.
        lanzarPrincipal(tamaño, posicion)

        traducirIdioma()
    End Sub

    Private Sub traducirIdioma()
        If (GnModulo_Idioma <> DefectoIdioma) Then
            Traduce_Idiomas = New Idiomas
            Traduce_Idiomas.TraducirFormulario(Connection, Me)
        End If
    End Sub

    'Ubicacion y tamaño del la vantana
    Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        c.ColorearFormulario(Me)  'envío el formulario completo

        FormResizer.CambiarTamaño(Me, Width, Height, tamaño.Width, tamaño.Height)
        Top = posicion.Y
        Left = posicion.X


    End Sub

    Private Sub cmdAplicaTRegalo_Click(sender As Object, e As EventArgs) Handles cmdAplicaTRegalo.Click
        'necesito comprobar si esta tarjeta ya se ha usado, da un mensaje al salir

        If txtnumVale.Text.Length > 0 Then
            Dim vale_factura As Long = 0
            Dim vale_empleado As String = ""
            Dim vale_delafecha As String = ""
            ' Date(1, 1, 1) marks a card with no expiry date; the same value is tested again
            ' below.
            Dim vale_caducidad As New Date(1, 1, 1)
            Dim res As Boolean
            res = compruebaTRegalo(txtnumVale.Text, vale_factura, vale_empleado, vale_delafecha, vale_caducidad)

            If res Then
                ' The amount was already stored by compruebaTRegalo, so only the number is set
                ' here.
                _selectedVoucherNumber = txtnumVale.Text
                DialogResult = Windows.Forms.DialogResult.OK
            Else

                ' vale_factura is above 0 only when the card's balance is 0 or less. Unknown and
                ' expired cards leave it at 0 and show only the "not valid" heading.
                If vale_factura > 0 Then
                    Panel2.Visible = True
                    lblFactura.Text = vale_factura
                    lblEmpleado.Text = vale_empleado
                    lblFecha.Text = vale_delafecha
                    lblCaducidad.Text = vale_caducidad.ToShortDateString

                    If vale_caducidad = New Date(1, 1, 1) Then
                        lblCaducidad.Text = "No Caduca"
                    End If
                Else
                    Panel2.Visible = False
                End If
                frNoExisteVale.Visible = True
                txtnumVale.Focus()
            End If

        Else
            Dim r = MsgBox("Debe Introducir un Número de Tarjeta Regalo", MsgBoxStyle.OkOnly, "Validar Tarjeta Regalo")
            Dim rt As Boolean = txtnumVale.Focus
        End If

    End Sub


    ''' <summary>
    ''' comprueba si una tarjeta es valida devolviendo el importe de esta
    ''' </summary>
    ''' <param name="numTarjeta_Regalo"> número de la tarjeta</param>
    ''' <param name="tarjeta_regalo_factura"> numero de la factura en la que se vendio la tarjeta</param> 
    ''' <param name="tarjeta_regalo_empleado"> numero del empleado que vendió la tarjeta</param>
    ''' <param name="tarjeta_regalo_delafecha"> fecha de la tarjeta </param>
    ''' <param name="tarjeta_regalo_caducidad"> fecha de caducidad de la tarjeta</param>
    ''' <returns> True si la tarjeta es válida sino False </returns>
    ''' <remarks></remarks>
    Private Function compruebaTRegalo(ByVal numTarjeta_Regalo As Long, ByRef tarjeta_regalo_factura As Long, ByRef tarjeta_regalo_empleado As String, ByRef tarjeta_regalo_delafecha As String, ByRef tarjeta_regalo_caducidad As Date) As Boolean
        compruebaTRegalo = False

        ' Only issued ('i') gift-card rows match, and only the first row read is used.
        Dim SQL As String = "SELECT célula, importe_tarjeta_regalo as Importe, día_caducidad_tarjeta_regalo as Caduca, estado_reembolso as Reembolso" + _
                    vbCrLf + ", tarjeta_regalo_canjeada" + _
                    vbCrLf + " FROM Reembolsos_de_Clientes" + _
                    vbCrLf + " WHERE (estado_reembolso = 'i') AND (tipo_reembolso = 'Tarjeta Regalo')" + _
                    vbCrLf + " AND  célula=" + CStr(numTarjeta_Regalo)

        Dim Reemb As DataTableReader = cn.ConsultaBD_DataTableReader(SQL)

        If Reemb.Read Then
            If IsDBNull(Reemb.Item("Importe")) = False Then
                If (Reemb.Item("Importe") > 0) Then

                    tarjeta_regalo_caducidad = Reemb.Item("Caduca")

                    ' si no ha caducado, devuelve el importe 
                    If tarjeta_regalo_caducidad = New Date(1, 1, 1) Or tarjeta_regalo_caducidad.Date >= Date.Today Then
                        _selectedVoucherAmount = Reemb.Item("Importe")
                        compruebaTRegalo = True
                    End If
                Else
                    ' si esta canjeada no es valida y devuelve la factura donde se utilizo y el empleado
                    tarjeta_regalo_factura = Reemb.Item("tarjeta_regalo_canjeada")
                    ' If no cash payment row is found, empleado and fecha stay empty.
                    SQL = "SELECT  referencia, ir_a_factura, fecha_en_caja FROM Acumulados WHERE (trabajo = 'Pago en Efectivo') AND referencia = " & tarjeta_regalo_factura

                    Dim AcumuladosCanje As DataTableReader = cn.ConsultaBD_DataTableReader(SQL)
                    If AcumuladosCanje.Read Then
                        ' For example, ir_a_factura 1250 and referencia 98 give "1250 -
                        ' Complementario: 98".
                        tarjeta_regalo_empleado = AcumuladosCanje.Item("ir_a_factura") & " - Complementario: " & AcumuladosCanje.Item("referencia")
                        tarjeta_regalo_delafecha = CStr(AcumuladosCanje.Item("fecha_en_caja"))
                    End If
                End If
            End If
        End If


    End Function

    Private Sub txtnumVale_GotFocus(sender As Object, e As EventArgs) Handles txtnumVale.GotFocus
        txtnumVale.BackColor = Color.Yellow
        ' Selecting all the text lets a retyped number replace the rejected one.
        txtnumVale.SelectAll()
    End Sub

    Private Sub txtnumVale_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtnumVale.KeyPress
        Dim comp As New Comprobaciones
        e.KeyChar = comp.textoNumerico(e.KeyChar, sender)
    End Sub

    Private Sub cmdCancelaTRegalo_Click(sender As Object, e As EventArgs) Handles cmdCancelaTRegalo.Click
        ' Clearing both values to 0 means a caller that reads them after Cancel gets no card.
        _selectedVoucherNumber = Nothing
        _selectedVoucherAmount = Nothing
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub txtnumVale_LostFocus(sender As Object, e As EventArgs) Handles txtnumVale.LostFocus
        txtnumVale.BackColor = Color.White
    End Sub
End Class
