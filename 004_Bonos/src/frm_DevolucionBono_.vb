' Handles the money side of returning a bono from this form: it loads payment-method buttons,
' records the chosen method, writes a payment record built from an invoice's header row, and marks
' a bono as returned before deleting it. Clicking a payment button stores that method's code in
' lblNomFPago.Tag, and GuardarCabeceraAbono later reads that Tag, so a method should be chosen
' before the record is saved. If no method was chosen, the Tag is Nothing and an empty value is
' concatenated. A timer makes the bono frame flash, and the print checkbox saves its state as a
' per-seller setting.
Imports System.ComponentModel
Imports Caja
Imports FacturacionElectronicaPV
Imports PanelTactil
Imports Utilidades

Partial Public Class frm_DevolucionBono
    Inherits System.Windows.Forms.Form

#Region "Bonos"

    ''' <summary>
    ''' Reads the header row of invoice numfac and, if found, appends one insert record for abono
    ''' numAbono to gc_sTabla_CAJA_FORMAPAGO. If the invoice has no row, nothing is written and no
    ''' error is raised.
    ''' </summary>
    Public Sub GuardarCabeceraAbono(numAbono As Long, numfac As Long)
        Dim strGrabacion As String = ""

        Dim DrFactura As DataTableReader

        DrFactura = _database.ConsultaBD_DataTableReader(gc_sSelectCabeceraFormaPago & numfac)
        If DrFactura.Read() Then
            ' The values are positional and each one, including the last, is followed by the same
            ' "','" separator. Adding, removing or reordering a line shifts every later value into
            ' a different column.
            strGrabacion = strGrabacion & gc_sGrabacionCCAbono & numAbono & "','" 'Num doc
            strGrabacion = strGrabacion & DateTime.Now.ToShortDateString & "','"
            strGrabacion = strGrabacion & gc_sClienteEmpresaVarios & DrFactura(gc_sCodCliente) & "','"
            strGrabacion = strGrabacion & _clientName2 & "','"
            ' The amount comes from the form, not from the invoice. Empty text falls back to
            ' gc_sValorCero, and text "15" becomes 15 through CDbl under the current culture.
            strGrabacion = strGrabacion & CDbl(IIf(txtPrecio.Text.Length = 0, gc_sValorCero, txtPrecio.Text)) & "','"
            ' This is the payment code that OnPaymentOptionClick stored in the Tag.
            strGrabacion = strGrabacion & lblNomFPago.Tag & "','"
            strGrabacion = strGrabacion & DrFactura(gc_sEmpresa) & "','"
            strGrabacion = strGrabacion & DrFactura(gc_sCauta) & "','"
            strGrabacion = strGrabacion & _codigoEmpleado & "','"
            strGrabacion = strGrabacion & DrFactura(gc_sCodCakey) & "','"
            ' Flag conversion: a True caja value is written as 1 and anything else as 0.
            strGrabacion = strGrabacion & IIf(DrFactura(gc_sCaja) = True, 1, 0) & "','"
            strGrabacion = strGrabacion & DrFactura(gc_seBSerie) & "','"
            strGrabacion = strGrabacion & DrFactura(gc_seBNumeroTicket) & "','"
            strGrabacion = strGrabacion & DrFactura(gc_seBSerie_B) & "','"
            strGrabacion = strGrabacion & DrFactura(gc_seBNumeroTicket_B) & "','"
            ' This flag is inverted compared with the caja one: a True horario is written as 0 and
            ' False as 1.
            strGrabacion = strGrabacion & IIf(DrFactura(gc_sHorario) = True, 0, 1) & "','" 'horario

            'Fecha de Expedicion del Ticket
            strGrabacion = strGrabacion & _sale.AsignarDiaVenta(_database, VendedorEfectivo).ToShortDateString & "','"
            ' The day computed by AsignarDiaVenta comes just before this value, so both the
            ' assigned sale day and the invoice's own sale date are stored.
            strGrabacion = strGrabacion & DrFactura(gc_bFechaVenta) & "','"

            strGrabacion = strGrabacion & DrFactura(gc_sHoraVenta) & "','"

            _database.Insert_BD_Local(gc_sTabla_CAJA_FORMAPAGO, strGrabacion, _tienda, _migracion, "")

        End If
    End Sub

    ''' <summary>
    ''' The bono is first flagged with dbnc_si in its gc_seNumBonoDevuelto field and then deleted.
    ''' Both calls use the same filter, so the update must run first, while the row still exists.
    ''' numBono is appended to the filter as given.
    ''' </summary>
    Public Sub EliminarBono(numBono As String)
        _database.Update_BD_Local(gc_sTabla_BONOS,
                                      gc_sCodCaja_Abono, _tienda, _migracion,
                                      gc_sNumBono & numBono, dbnc_si, gc_seNumBonoDevuelto, "", "", _codigoEmpleado)
        _database.Delete_BD_Local(gc_sTabla_BONOS, _tienda, _migracion, gc_sNumBono & numBono)
    End Sub

#End Region

#Region "Apartado Bono carga Dinamico (TAG)"

    Private Sub txtPrecio_TextChanged(sender As Object, e As EventArgs) Handles txtPrecio.TextChanged
    End Sub


    ''' <summary>
    ''' Each tmrResalto tick swaps the frame between the focus colour and the theme's nieto colour.
    ''' If the frame has any other colour, the first tick sets the focus colour.
    ''' </summary>
    Private Sub ToggleFocusColor(sender As Object, e As EventArgs) Handles tmrResalto.Tick
        If frBonoDeuda.BackColor = _colorTheme.ObtenerColor_Foco Then
            frBonoDeuda.BackColor = _colorTheme.ObtenercolorNieto
        Else
            frBonoDeuda.BackColor = _colorTheme.ObtenerColor_Foco

        End If
    End Sub


    ''' <summary>
    ''' Read-only holder whose seven string values are fixed in the constructor.
    ''' </summary>
    Private Class BonoDetails
        Private _code As String
        Private _displayName As String
        Private _category As String
        Private _reference As String
        Private _observation As String
        Private _notes As String
        Private _account As String
        Public Sub New(code As String, displayName As String, category As String, reference As String, observation As String, notes As String, account As String)
            _code = code
            _displayName = displayName
            _category = category
            _reference = reference
            _observation = observation
            _notes = notes
            _account = account
        End Sub
        Public ReadOnly Property Code() As String
            Get
                Return _code
            End Get
        End Property
        Public ReadOnly Property DisplayName() As String
            Get
                Return _displayName
            End Get
        End Property
        Public ReadOnly Property Category As String
            Get
                Return _category
            End Get
        End Property

        Public ReadOnly Property Reference As String
            Get
                Return _reference
            End Get
        End Property

        Public ReadOnly Property Observation As String
            Get
                Return _observation
            End Get
        End Property

        Public ReadOnly Property Notes As String
            Get
                Return _notes
            End Get
        End Property

        Public ReadOnly Property Account As String
            Get
                Return _account
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Read-only holder for one payment method. LoadPaymentOptions attaches an instance to each
    ''' panel button as Valor, and OnPaymentOptionClick reads it back.
    ''' </summary>
    Private Class PaymentOption
        Private _code As String
        Private _displayName As String
        Private _reference As String
        Private _observation As String
        Private _notes As String
        Private _isEnabled As Boolean
        Public Sub New(code As String, displayName As String, reference As String, observation As String, notes As String, isEnabled As Boolean)
            _code = code
            _displayName = displayName
            _reference = reference
            _observation = observation
            _notes = notes
            _isEnabled = isEnabled
        End Sub
        Public ReadOnly Property Code() As String
            Get
                Return _code
            End Get
        End Property
        Public ReadOnly Property DisplayName() As String
            Get
                Return _displayName
            End Get
        End Property
        Public ReadOnly Property Reference() As String
            Get
                Return _reference
            End Get
        End Property
        Public ReadOnly Property Observation() As String
            Get
                Return _observation
            End Get
        End Property
        Public ReadOnly Property Notes() As String
            Get
                Return _notes
            End Get
        End Property

        Public ReadOnly Property IsEnabled As Boolean
            Get
                Return _isEnabled
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Builds one button per row of the payment-method query and hands the whole list to
    ''' panelFormasPago in a single call after the loop. An empty query shows an empty panel.
    ''' </summary>
    Private Sub LoadPaymentOptions()
        Dim Lista As New List(Of Object)
        Dim numBoton As Integer = ic_iIniciar
        Dim strSelect As String = gc_sSelectNombreBotonFormaDePago
        Dim drLista As DataTableReader
        drLista = _database.ConsultaBD_DataTableReader(strSelect)

        Dim registrosPorPagina As Integer
        registrosPorPagina = ic_iFin

        While drLista.Read
            objFPago = New ObjetoPanel
            objFPago.VisibleLabel = False
            If drLista.Item(gc_sColorBoton).ToString.Length > ic_iCero Then
                ' The stored value is read as an ARGB integer, and Color.FromArgb(alpha, base)
                ' keeps its RGB but replaces the alpha with ic_iVein.
                objFPago.ColorBoton = System.Drawing.Color.FromArgb(ic_iVein, Drawing.Color.FromArgb(CInt(drLista.Item(gc_sColorBoton))))
            Else
                registrosPorPagina = numBoton Mod ic_iCuatro
                ' Rows with no stored colour use the theme's button background instead.
                objFPago.ColorBoton = _colorTheme.ObtenercolorFondoBoton
            End If
            objFPago.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objFPago.ColorLetraLabel = lblTitulo.ForeColor
            objFPago.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom

            objFPago.FuenteTextoBoton = New Font(gc_sFuente, ic_iDoce, FontStyle.Regular)
            objFPago.TextoBoton = drLista.Item(gc_sTextoFORMAPAGOCAJA)

            CType(objFPago, Control).Anchor = AnchorStyles.Top Or AnchorStyles.Left

            ' Columns 4 and 5 are read by position, so the query's column order matters here.
            ' Every option built in this method is created enabled.
            Dim formapago As New PaymentOption(drLista.Item(gc_sCodigoFPago).ToString, drLista.Item(gc_sTextoFORMAPAGOCAJA).ToString, drLista.Item(gc_sValor).ToString, drLista.Item(4).ToString, drLista.Item(5).ToString, True)
            objFPago.Valor = formapago

            ' Every button shares one click handler, which tells them apart by the PaymentOption
            ' in Valor.
            AddHandler objFPago.ClickBoton, AddressOf OnPaymentOptionClick

            Lista.Add(objFPago)

            ' The counter advances by ic_iDiez for each row read.
            numBoton = numBoton + ic_iDiez

        End While
        panelFormasPago.MostrarLista(Lista)

    End Sub

    ''' <summary>
    ''' Records the clicked method. A button with no Valor falls back to the gc_sFormaPagoEfectivo
    ''' code with a gc_sVacio label.
    ''' </summary>
    Private Sub OnPaymentOptionClick(sender As Object, objBoton As ObjetoPanel)
        Dim objFpago As New ObjetoPanel
        objFpago = objBoton
        Dim numeroFPago As String
        If objFpago.Valor Is Nothing Then
            numeroFPago = gc_sFormaPagoEfectivo
            lblNomFPago.Text = gc_sVacio
        Else

            Dim fp As PaymentOption
            fp = objFpago.Valor
            numeroFPago = fp.Code
            lblNomFPago.Text = fp.DisplayName
        End If

        ' The Tag, not the label text, carries the code that GuardarCabeceraAbono writes.
        lblNomFPago.Tag = numeroFPago
        ' Panel4 and cmdAceptar are made visible only here, after a method has been picked.
        Panel4.Visible = True

        cmdAceptar.Visible = True
    End Sub

#End Region

    ''' <summary>
    ''' Updates _printEnabled at once and also saves the choice through two GrabacionBD calls keyed
    ''' by VendedorEfectivo.
    ''' </summary>
    Private Sub chkImprimir_CheckedChanged(sender As Object, e As EventArgs) Handles chkImprimir.CheckedChanged
        Dim stringImpr As String
        ' When checked, gc_sMomentoCampoTicket is stored as the value; when unchecked, gc_sVacio
        ' is stored.
        stringImpr = IIf(chkImprimir.Checked, gc_sMomentoCampoTicket, gc_sVacio)

        _printEnabled = chkImprimir.Checked

        Dim hecho As Integer = _database.GrabacionBD(gc_sGrabacionConf + VendedorEfectivo +
                            CampoCodigo + IdentificadorConfClientes)

        hecho = _database.GrabacionBD(gc_sGrabacionConf + gc_sConfCliente_Impr_Bonos + VendedorEfectivo +
                                CampoCodigo + gc_sCampoValor + stringImpr + gc_sGrabacionFinCampos)
    End Sub
End Class
