' Edits one payment-detail row chosen in a grid: the constructor copies the row's cells into
' read-only boxes, and three overlapping panels let the user pick a new date, amount or payment
' method, while a fourth button changes the employee directly. Each confirm path first asks for an
' employee through CodEmpleado. It then calls Update_BD_Local with a field assignment built from
' the new value and a string built from the row's original values. The form closes with OK only
' when that employee dialog returns one; cancelling leaves the data untouched.
Imports Utilidades
Imports PanelTactil
Imports Holders
Public Class frmModificarDetallePago
    ''' <summary>
    ''' Read from the row in the constructor; the update strings read the id again from
    ''' filaDetallePago instead.
    ''' </summary>
    Dim idDetallePago As Long
    Dim filaDetallePago As DataGridViewRow

    ''' <summary>
    ''' Created before lanzarPrincipal runs, because that method colors the form through it right
    ''' after InitializeComponent.
    ''' </summary>
    Dim ColoresForm As Colorear
    ''' <summary>
    ''' Format for both the row's original date and the new date in the update calls; the
    ''' constructor swaps it for MSG_FormatoFechaDNet on some connections.
    ''' </summary>
    Dim FORMATOFECHA As String = MSG_20_Formato
    Dim MOSTRARFECHAASISTEMA As Boolean = False

    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal DetallePago As DataGridViewRow)
        ColoresForm = New Colorear(AppState.Connection, AppState.IdTerminal, AppState.IdUsuario,
                                  String.Concat(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                                                MSG_19_NombreDLL, Me.GetType.ToString))

        ' Builds the controls before the translation and the text boxes below touch them.
        lanzarPrincipal(tamaño, posicion)
        TraducirFormulario()

        ' The row is kept in filaDetallePago so every confirm handler can rebuild the
        ' original-values string from these same cells.
        Me.txtFechaPago.Text = DetallePago.Cells(MSG_FechaPago).Value
        Me.txtFPago_Pago.Text = DetallePago.Cells(MSG_Pagos).Value
        Me.txtImportePago.Text = DetallePago.Cells(MSG_ImportePago).Value
        Me.txtnomempleadoPago.Text = DetallePago.Cells(MSG_EmpleadosPago).Value
        Me.txtnomempleadoPago.Tag = DetallePago.Cells(MSG_CodEmpleadoPago).Value
        idDetallePago = DetallePago.Cells(MSG_IdDetallePago).Value
        Me.filaDetallePago = DetallePago
        ' The connection string is lowercased before the two driver markers are searched, so a
        ' match picks the alternative date format for all later updates.
        If LCase(AppState.Database2._conexion.ConnectionString).Contains(MSG_driverDotNet) Or LCase(AppState.Database2._conexion.ConnectionString).Contains(MSG_driverAccessConnection) Then
            MOSTRARFECHAASISTEMA = True
            FORMATOFECHA = MSG_FormatoFechaDNet
        End If
    End Sub


    Private Sub TraducirFormulario()
        ' Translation only runs for a non-default language, and each call replaces the shared
        ' AppState.Traducir instance.
        If AppState.NombreIdiomaDefecto <> MSG_Castellano Then
            AppState.Traducir = New Idiomas
            AppState.Traducir.TraducirFormulario(AppState.Connection, Me)
        End If

    End Sub

    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        InitializeComponent()
        ColoresForm.ColorearFormulario(Me)

        ' Scales from the designed size to the caller's size before placing the form, so the
        ' position is applied to the final bounds.
        AppState.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, True)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdModFecha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModFecha.Click
        ' The three edit panels share one location, so the others are hidden before one is shown.
        ocultarTodos()
        frFecha.Visible = True
    End Sub

    Private Sub txtImporteNuevo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImporteNuevo.GotFocus
        txtImporteNuevo.BackColor = ColoresForm.ObtenerColor_Foco
        ' Selecting all text means the first keystroke replaces the old amount.
        txtImporteNuevo.SelectAll()
    End Sub

    Private Sub txtImporteNuevo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImporteNuevo.KeyPress
        Dim Comprobar As New Comprobaciones
        ' The helper's return value replaces the typed key, letting it filter input using the box
        ' and AppState._Decimales.
        e.KeyChar = Comprobar.textoNumerico(e.KeyChar, sender, AppState._Decimales)
    End Sub

    Private Sub txtImporteNuevo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImporteNuevo.LostFocus
        txtImporteNuevo.BackColor = ColoresForm.ObtenercolorTextBox
    End Sub

    Private Sub cmdModImporte_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdModImporte.Click
        ocultarTodos()
        frImporte.Visible = True
        txtImporteNuevo.Focus()
    End Sub

    Private Sub frmModificarDetallePago_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Panels are placed and hidden before the payment-method buttons are loaded into
        ' panelFormasPago.
        situarControles()
        ocultarTodos()
        CargarFormaPago()
    End Sub

    Private Sub situarControles()
        frFecha.Left = cmdModFecha.Left
        ' All three panels sit 2 pixels below cmdModFecha and overlap each other.
        frFecha.Top = cmdModFecha.Top + cmdModFecha.Height + 2
        frImporte.Location = frFecha.Location
        frFPago.Location = frFecha.Location

    End Sub

    Private Sub ocultarTodos()
        frFecha.Visible = False
        frImporte.Visible = False
        frFPago.Visible = False
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        frImporte.Visible = False
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        frFecha.Visible = False
    End Sub

    Private Sub cmdModEmpleado_Click(sender As Object, e As EventArgs) Handles cmdModEmpleado.Click
        Dim codempleados As AppState.Employee

        ' Nothing comes back when the employee dialog is cancelled, and then no update is made.
        codempleados = CodEmpleado()

        If Not codempleados Is Nothing Then
            ' Built from the row's original id, date, employee code and amount, not from edited
            ' values; the amount's decimal separator is swapped from MSG_SeparadorDecimalTablas to
            ' MSG_SeparadorDecimalCodigo.
            Dim act As String = MSG_UpdateDetallePago & filaDetallePago.Cells(MSG_IdDetallePago).Value _
                                & MSG_CommaSingleQuotationMark & Format(filaDetallePago.Cells(MSG_FechaPago).Value, FORMATOFECHA) _
                                & MSG_CierreFechaPago & MSG_AperturaCodEmpleado & filaDetallePago.Cells(MSG_CodEmpleadoPago).Value _
                                & MSG_AperturaImportePago & Replace(filaDetallePago.Cells(MSG_ImportePago).Value, MSG_SeparadorDecimalTablas, MSG_SeparadorDecimalCodigo)

            ' The chosen employee's Valor is used both as the new employee code and as the last
            ' argument.
            AppState.Database2.Update_BD_Local(MSG_DetallePago, MSG_CodEmpleadoMayuscula & codempleados.Valor & MSG_ComillaCierre, AppState._bbddLocal, AppState._conexionCentral, _
                                     act, True, 0, MSG_Almacen, "", codempleados.Valor)

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Function CodEmpleado() As AppState.Employee
        Dim ventana As AppState.Employee = Nothing
        Dim TamañoForm As Size = Me.frFecha.Size
        ' Converts the date panel's form-relative position to screen coordinates so the employee
        ' picker opens over that panel with the same size.
        Dim posicionForm As New Point(Me.Left + Me.frFecha.Left, Me.Top + Me.frFecha.Top)
        Using frmcodEmpleado As New frmEmpleados(posicionForm, TamañoForm, True)
            If frmcodEmpleado.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Valor is read before Using disposes the dialog.
                ventana = frmcodEmpleado.Valor
            End If
        End Using
        Return ventana
    End Function

    Private Sub CargarFormaPago()

        Dim ListaObjetos As New List(Of Object)
        Dim registros As Integer = 0
        Dim consulta As String = Consultas.CargarFPago
        Dim TRDFPago As DataTableReader
        TRDFPago = AppState.Database2.ConsultaBD_DataTableReader(consulta)
        Dim ColorDefecto As Color
        Dim i As Integer = 0
        ' registros counts every row read, including those with their own color, so the fallback
        ' index keeps cycling through 0 to 3.
        While TRDFPago.Read()
            Dim FormasPago = New AppState.PaymentMethod(TRDFPago(NOMTABLFPAGO4).ToString, TRDFPago(NOMTABLFPAGO1).ToString,
                                             TRDFPago(NOMTABLFPAGO2).ToString, TRDFPago(NOMTABLFPAGO3).ToString,
                                             TRDFPago(NOMTABLFPAGO5).ToString, True)

            If TRDFPago(NOMTABLFPAGO6).ToString.Length > 0 Then
                ' The stored integer is read as an ARGB value and its alpha forced to 255, so the
                ' button is always opaque.
                ColorDefecto = Color.FromArgb(255, Color.FromArgb(CInt(TRDFPago(NOMTABLFPAGO6))))

            Else
                ' Example: the fifth row has registros 4, so i is 0 and the first fallback color
                ' is used again.
                i = registros Mod 4
                ColorDefecto = cargarColorDefecto(i) ' Colores para el botonera del panel ticket
            End If
            ' A DBNull in the NOMTABLFPAGO2 column becomes an empty string for the button.
            Dim NuevoBoton As ObjetoPanel = _
            AppState.Nuevo_Botones(FormasPago, FormasPago.Nombre, IIf(IsDBNull(TRDFPago(NOMTABLFPAGO2)), "", TRDFPago(NOMTABLFPAGO2)), _
                                  AppState.ColorFuenteBoton, AppState.ColorFondoBoton, ColorDefecto, "", False)

            AddHandler NuevoBoton.ClickBoton, AddressOf Boton_ClickBotonCliente
            ListaObjetos.Add(NuevoBoton)
            registros = registros + 1
        End While
        ' The whole list is handed to the panel at once, after the reader is exhausted.
        panelFormasPago.MostrarLista(ListaObjetos)
    End Sub

    Private Sub Boton_ClickBotonCliente(ByVal sender As Object, ByVal Boton As ObjetoPanel)
        Dim _boton As ObjetoPanel = New ObjetoPanel
        _boton = Boton
        Dim nombre As String
        ' The ObjectHolder.Value sentinel marks the no-payment-method button: its tag becomes
        ' MSG_SinFormaPago and the label is cleared.
        If _boton.Valor Is ObjectHolder.Value Then
            nombre = MSG_SinFormaPago
            lblNomFPago.Text = ""
        Else
            Dim Fpago As AppState.PaymentMethod
            Fpago = _boton.Valor
            nombre = Fpago.Valor
            lblNomFPago.Text = Fpago.Nombre
        End If
        ' The tag holds the value that cmdAceptarFPago checks and writes; the label text only
        ' shows the name.
        lblNomFPago.Tag = nombre

    End Sub

    ''' <summary>
    ''' Every index from 0 to 3 gives the same button background; an index outside that range falls
    ''' through and yields the default Color.
    ''' </summary>
    Public Function cargarColorDefecto(ByVal indice As Integer) As Color
        Select Case indice
            Case 0
                Return ColoresForm.ObtenercolorFondoBoton
            Case 1
                Return ColoresForm.ObtenercolorFondoBoton
            Case 2
                Return ColoresForm.ObtenercolorFondoBoton
            Case 3
                Return ColoresForm.ObtenercolorFondoBoton
        End Select
    End Function

    Private Sub cmdModFPago_Click(sender As Object, e As EventArgs) Handles cmdModFPago.Click
        ocultarTodos()
        frFPago.Visible = True
    End Sub

    Private Sub cmdCancelarFPago_Click(sender As Object, e As EventArgs) Handles cmdCancelarFPago.Click
        frFPago.Visible = False
    End Sub

    Private Sub cmdAceptarFPago_Click(sender As Object, e As EventArgs) Handles cmdAceptarFPago.Click
        ' The tag stored by Boton_ClickBotonCliente is compared with 0; when equal, nothing
        ' happens and the panel stays open.
        If (lblNomFPago.Tag <> 0) Then
            Dim codempleados As AppState.Employee
            codempleados = CodEmpleado()

            If Not codempleados Is Nothing Then
                Dim act As String = MSG_UpdateDetallePago & filaDetallePago.Cells(MSG_IdDetallePago).Value _
                                    & MSG_CommaSingleQuotationMark & Format(filaDetallePago.Cells(MSG_FechaPago).Value, FORMATOFECHA) _
                                    & MSG_CierreFechaPago & MSG_AperturaCodEmpleado & filaDetallePago.Cells(MSG_CodEmpleadoPago).Value _
                                    & MSG_AperturaImportePago & Replace(filaDetallePago.Cells(MSG_ImportePago).Value, MSG_SeparadorDecimalTablas, MSG_SeparadorDecimalCodigo)

                ' The tag value is written between MSG_FormaDePagoMayuscula and the closing quote
                ' mark.
                AppState.Database2.Update_BD_Local(MSG_DetallePago, MSG_FormaDePagoMayuscula & lblNomFPago.Tag & MSG_ComillaCierre, AppState._bbddLocal, AppState._conexionCentral, _
                                         act, True, 0, MSG_Almacen, "", codempleados.Valor)

                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub cmdAceptarImporte_Click(sender As Object, e As EventArgs) Handles cmdAceptarImporte.Click
        Dim codempleados As AppState.Employee
        Dim importeNuevo As Decimal

        ' Parsed with the current culture, so group separators and a sign are accepted; on failure
        ' focus returns to the box and no employee is asked for.
        If Not Decimal.TryParse(txtImporteNuevo.Text, Globalization.NumberStyles.Number, Globalization.CultureInfo.CurrentCulture, importeNuevo) Then
            txtImporteNuevo.Focus()
            Exit Sub
        End If

        codempleados = CodEmpleado()

        If Not codempleados Is Nothing Then
            Dim act As String = MSG_UpdateDetallePago & filaDetallePago.Cells(MSG_IdDetallePago).Value _
                                & MSG_CommaSingleQuotationMark & Format(filaDetallePago.Cells(MSG_FechaPago).Value, FORMATOFECHA) _
                                & MSG_CierreFechaPago & MSG_AperturaCodEmpleado & filaDetallePago.Cells(MSG_CodEmpleadoPago).Value _
                                & MSG_AperturaImportePago & Replace(filaDetallePago.Cells(MSG_ImportePago).Value, MSG_SeparadorDecimalTablas, MSG_SeparadorDecimalCodigo)

            ' The decimal is turned back into text in the current culture, then its separator is
            ' swapped the same way as the original amount.
            AppState.Database2.Update_BD_Local(MSG_DetallePago, MSG_ImportePagoMayuscula & Replace(importeNuevo.ToString(), MSG_SeparadorDecimalTablas, MSG_SeparadorDecimalCodigo) & MSG_ComillaCierre, AppState._bbddLocal, AppState._conexionCentral, _
                                     act, True, 0, MSG_Almacen, "", codempleados.Valor)

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub cmdAceptarFecha_Click(sender As Object, e As EventArgs) Handles cmdAceptarFecha.Click
        Dim codempleados As AppState.Employee

        codempleados = CodEmpleado()

        If Not codempleados Is Nothing Then

            Dim act As String = MSG_UpdateDetallePago & filaDetallePago.Cells(MSG_IdDetallePago).Value _
                                & MSG_CommaSingleQuotationMark & Format(filaDetallePago.Cells(MSG_FechaPago).Value, FORMATOFECHA) _
                                & MSG_CierreFechaPago & MSG_AperturaCodEmpleado & filaDetallePago.Cells(MSG_CodEmpleadoPago).Value _
                                & MSG_AperturaImportePago & Replace(filaDetallePago.Cells(MSG_ImportePago).Value, MSG_SeparadorDecimalTablas, MSG_SeparadorDecimalCodigo)

            ' SelectionEnd takes the last day of the calendar selection, formatted with
            ' FORMATOFECHA like the original date.
            AppState.Database2.Update_BD_Local(MSG_DetallePago, MSG_FechaPagoMayuscula & Format(mc_Fecha.SelectionEnd, FORMATOFECHA) & MSG_ComillaCierre, AppState._bbddLocal, AppState._conexionCentral, _
                                     act, True, 0, MSG_Almacen, "", codempleados.Valor)

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
