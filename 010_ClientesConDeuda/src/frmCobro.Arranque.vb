' Prepares the form for collecting a client's debt on one payment. The constructor stores the
' payment id and builds the colorizer. lanzarPrincipal then creates the controls, colours, resizes
' and positions them, after which the form is translated and the amount boxes are filled. The
' total box shows GetDebtBalance: the payment's PCONSUMO from Pagos, minus the PCONSUMO of a
' PagoMixto row for the same payment. Client, invoice and debt amount are stored only at the end.
Imports Holders
Imports Utilidades.Comprobaciones

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmCobro
    Inherits System.Windows.Forms.Form

    Private _paymentId As Long
    Private _invoiceNumber As Long
    Private _amountPaid As Double
    Private _components As System.ComponentModel.IContainer
    Private _blinkCount As Integer = 0
    Private _updatingMixedAmounts As Boolean = False
    Private _mixedPaymentActive As Boolean = False
    Private _defaultPaymentMethodId As Integer = 0
    Private _validator As New Utilidades.Comprobaciones
    Private _voucherNumber As Long = 0
    Private _taxRate As Double = 0
    Private _voucherAmount As Double = 0
    Private _change As Double = 0
    Private _voucherFullAmount As Double = 0
    Private _depositBalance As Double = 0
    Private _depositUsed As Boolean

    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal cliente As Long, ByVal nomCliente As String, ByVal pago As Long, numFactura As Long, importeDeuda_param As Double)

        ' Set first because GetDebtBalance reads the balance by this id further down.
        _paymentId = pago

        ' Keyed by assembly name plus the form's type name; it must exist before lanzarPrincipal,
        ' which calls ColorearFormulario on it.
        _colorizer = New Utilidades.Colorear(AppState.Connection, AppState.CurrentUser, AppState.CurrentTerminal, Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)

        ' Ubicamos nuestro formulario en la posición adecuada.
        lanzarPrincipal(tamaño, posicion)

        TranslateForm()

        txtTotal.Text = FormatNumber(GetDebtBalance(_paymentId), AppState.AmountDecimals)

        txtEntrega.Text = FormatNumber(0, AppState.AmountDecimals)
        txtCambio.Text = FormatNumber(0, AppState.AmountDecimals)

        lblNomCliente.Text = nomCliente

        _clientId = cliente
        _invoiceNumber = numFactura
        _amountPaid = importeDeuda_param

    End Sub
    Private Function GetDebtBalance(ByVal idPago As Long) As Double
        Dim totalFactura As Double = 0

        Dim rsUltimaFactura As DataTableReader

        rsUltimaFactura = AppState.Database2.ConsultaBD_DataTableReader("select PCONSUMO from Pagos where idPago = " & idPago)

        If rsUltimaFactura.Read Then
            totalFactura = IIf(IsDBNull(rsUltimaFactura("PCONSUMO")), 0, rsUltimaFactura("PCONSUMO"))
        End If

        ' A missing row or null PCONSUMO gives 0, which returns 0 and skips the mixed-payment
        ' subtraction. Example: PCONSUMO 100 with a PagoMixto PCONSUMO of 40 returns 60.
        If totalFactura > 0 Then

            rsUltimaFactura = AppState.Database2.ConsultaBD_DataTableReader("select * from PagoMixto where idPago = " & idPago)

            If rsUltimaFactura.Read Then
                Dim PMixtoTarjeta As Double = IIf(IsDBNull(rsUltimaFactura("PCONSUMO")), 0, rsUltimaFactura("PCONSUMO"))

                totalFactura -= PMixtoTarjeta

            End If
        End If


        Return totalFactura

    End Function

    Private Sub TranslateForm()
        ' traducir
        If AppState.Language <> "spanish" Then
            ' Only non-Spanish languages are translated, and each call replaces the shared
            ' translator with a new one.
            AppState.Translator = New Utilidades.Idiomas
            AppState.Translator.TraducirFormulario(AppState.Connection, Me)
        End If
    End Sub

    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)

        InitializeComponent()

        ' Runs right after InitializeComponent so the controls exist to be coloured, and before
        ' the resize.
        _colorizer.ColorearFormulario(Me)

        ' Cambiamos el tamaño de la pantalla en función del usuario.
        AppState.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)

        ' Establecemos la posición adecuada de la pantalla.
        Me.Top = posicion.Y
        Me.Left = posicion.X

    End Sub

End Class
