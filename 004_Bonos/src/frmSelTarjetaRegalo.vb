' Lets the user type a gift voucher number and checks it against BonosRegalo, closing with OK when
' the voucher has a positive balance and no past expiry date. The caller then reads the number
' from _voucherResult and the amount from _balance. For a voucher with no balance left, a second
' query fetches the employee and date of its sale so the error panel can show them. The
' constructor must build _colorear before lanzarPrincipal runs, because lanzarPrincipal uses it.
Imports App

Public Class frmSelTarjetaRegalo
    ''' <summary>
    ''' False converts implicitly to 0, which means no voucher was chosen; cancelling resets it to
    ''' that value.
    ''' </summary>
    Friend _voucherResult As Long = False
    Friend _balance As Double = False
    Private _colorear As Utilidades.Colorear
    Private _conexion As Utilidades.ConexionBD
    Sub New(posicion As Point, tamaño As Size)
        _conexion = New Utilidades.ConexionBD(g_Cnx)
        _colorear = New Utilidades.Colorear(g_Cnx, g_UsuarioConectado, g_iOrigenConexion, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + "." + Me.GetType().ToString())

        ' InitializeComponent runs inside this call, so translation must come after it, once the
        ' controls exist.
        lanzarPrincipal(tamaño, posicion)
        ' Traducimos este formulario
        traducirFrm()
    End Sub
    Private Sub traducirFrm()
        ' Translation is skipped for Access connections.
        If g_iOrigenConexion <> g_iACCESS Then
            Dim Etiquetas As New Utilidades.Idiomas
            Etiquetas.TraducirFormulario(g_Cnx, Me)
        End If
    End Sub
    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        InitializeComponent()

        _colorear.ColorearFormulario(Me)
        AppServices.FormLayout.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, True)
        Me.Top = posicion.Y
        Me.Left = posicion.X

    End Sub
    Private Sub txtnumVale_GotFocus(sender As Object, e As EventArgs) Handles txtnumVale.GotFocus
        txtnumVale.BackColor = Color.Yellow
        txtnumVale.SelectAll()
    End Sub

    Private Sub txtnumVale_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnumVale.KeyPress
        Dim microTPV As New Utilidades.Comprobaciones
        e.KeyChar = microTPV.textoNumerico(e.KeyChar, sender)
    End Sub

    Private Sub cmdAplicaTRegalo_Click(sender As Object, e As EventArgs) Handles cmdAplicaTRegalo.Click
        If txtnumVale.Text.Length > 0 Then
            Dim Serie As Long = 0
            Dim empleado As String = ""
            Dim fecha As String = ""
            Dim Caducidad As Date = New DateTime(1900, 1, 1)
            ' Serie stays 0 unless existeTarjeta finds a spent voucher, so the details panel
            ' appears only in that case.
            If existeTarjeta(CLng(txtnumVale.Text), Serie, empleado, fecha, Caducidad) Then
                _voucherResult = txtnumVale.Text
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                If Serie > 0 Then
                    Panel2.Visible = True
                    lblFactura.Text = Serie
                    lblEmpleado.Text = empleado
                    lblFecha.Text = fecha
                    lblCaducidad.Text = Caducidad.ToShortDateString
                    ' The value 1900-01-01 marks a voucher with no expiry date, so a readable text
                    ' replaces the date.
                    If Caducidad = New DateTime(1900, 1, 1) Then
                        lblCaducidad.Text = "(Sin fecha caducidad)"
                    End If
                Else
                    Panel2.Visible = False
                End If
                frNoExisteVale.Visible = True
                txtnumVale.Focus()
            End If
        Else
            MsgBox("Debe indicarse un número de vale", MsgBoxStyle.Information, "Falta algún dato")
            txtnumVale.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the voucher is valid, and in that case also stores its balance in
    ''' _balance. The ByRef values are filled only for a voucher whose balance is zero or negative.
    ''' </summary>
    Private Function existeTarjeta(Nfactura As Long, ByRef Serie As Long, ByRef empleado As String, ByRef fecha As String, ByRef caducidad As Date) As Boolean
        ' Vamos a saber si la tarjeta indicada existe y es válida
        ' Devolvemos el Importe de la tarjeta
        Dim existe As Boolean = False

        Dim cSql As String = "SELECT saldo, caducidad, serie FROM BonosRegalo where serieFactura = " & Nfactura
        Dim dt As DataTableReader = _conexion.ConsultaBD_DataTableReader(cSql)
        ' Only the first matching row is read.
        If dt.Read Then
            If Not IsDBNull(dt!saldo) Then
                If dt!saldo > 0 Then
                    caducidad = dt!caducidad
                    ' For example, a voucher with balance 20 that expired yesterday fails here, so
                    ' it is rejected while Serie stays 0 and no sale details are shown.
                    If caducidad = New DateTime(1900, 1, 1) Or caducidad > Date.Now Then
                        _balance = dt!saldo
                        existe = True
                    End If
                Else
                    Serie = dt!serie
                    ' The stored series is used as the sale number, joining ventas to ticket to
                    ' get the employee and the sale date.
                    cSql = "SELECT tv.empleado, tv.nombre, tf.fecha, tf.serie FROM ventas tv inner join ticket tf on tf.id = tv.numfactura WHERE tv.numfactura = " & Serie
                    dt = _conexion.ConsultaBD_DataTableReader(cSql)
                    If dt.Read Then
                        empleado = dt!empleado & " - " & dt!nombre
                        fecha = dt!fecha
                    End If
                End If
            End If
        End If
        Return existe
    End Function

    Private Sub txtnumVale_LostFocus(sender As Object, e As EventArgs) Handles txtnumVale.LostFocus
        txtnumVale.BackColor = Color.White
    End Sub

    Private Sub cmdCancelaTRegalo_Click(sender As Object, e As EventArgs) Handles cmdCancelaTRegalo.Click
        ' Esto provocará que la tarjeta de regalo no funcione
        _voucherResult = False
        ' Resetting the balance as well means the caller sees no amount after a cancel.
        _balance = False
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
