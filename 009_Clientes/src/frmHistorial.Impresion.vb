' Prints documents from a customer's history grid and switches that grid between an invoice view
' and a ticket view. A cell click reads the row's background colour to choose the document kind
' and the cell that holds its number. The clicked column, Imp Fac or Imp Tick, then chooses the
' print routine. The two view buttons set _isCajaView and reload the data, and ImpresionTicket
' reads that flag to choose between a boleta and a ticket. RowComparer orders grid rows by their
' FECHA date.
Imports System.Drawing.Printing

Partial Public Class frmHistorial

    Inherits System.Windows.Forms.Form

    'Configuramos los parámetros de impresión de Tickets

    Private Sub ConfigurarBotones()
        'Mostramos determinados botones.
        cmdBonos.Visible = camposFicheros.cargarValorConfigurar(Modulo_Clientes)

        ' cmdBonos first takes its visibility from the Modulo_Clientes setting. When
        ' textoConfigurar is "cmdBonos", the setting for idVentanaConfigurar overrides it; any
        ' other text keeps the module value.
        Select Case textoConfigurar
            Case "cmdBonos"
                cmdBonos.Visible = camposFicheros.cargarValorConfigurar(idVentanaConfigurar)

            Case Else
                Exit Sub
        End Select
    End Sub

    Private Sub AbrirBonos(sender As Object, e As EventArgs) Handles cmdBonos.Click
        ' Opens the bonos window modally with this form's connection and client context, tagged
        ' "Clientes"; the click handler returns only after that window closes.
        Dim objeto As New frmBonos(_connection, _diskPath, _procedureName, _resizer, _cadenaSistema, _clientStoreName, _isClientMigrated, _employeeCode, _clientId, "Clientes")
        objeto.ShowDialog()
    End Sub
    Private Sub GridCellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridConsumo.CellClick

        ' A click on the header row gives a negative RowIndex, so leaving here keeps Rows() from
        ' being indexed with -1.
        If e.RowIndex < 0 Then Exit Sub

        ' The row's background colour decides which document it holds and which cell carries its
        ' number. Any row, the first included, takes this credit-note branch when
        ' LightYellow.
        If e.RowIndex >= 0 AndAlso gridConsumo.Rows(e.RowIndex).DefaultCellStyle.BackColor <> Color.Yellow AndAlso gridConsumo.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LightYellow Then

            Dim num As Long
            Dim ultimaFila As Integer
            ' Credit-note rows carry their number in NUMERO, while the other row kinds use NUM or
            ' NUMERO BONO.
            num = CLng(gridConsumo.Rows(e.RowIndex).Cells("NUMERO").Value)

            ultimaFila = e.ColumnIndex


            ' The Case values are the current column positions, looked up on every click. A click
            ' on any other column prints nothing.
            Select Case ultimaFila
                Case gridConsumo.Columns("Imp Fac").Index
                    ImprimirFacturaAbono(num)

                Case gridConsumo.Columns("Imp Tick").Index
                    ImpresionTicketAbono(num)

            End Select
        ElseIf gridConsumo.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LightGreen Then


            Dim num As Long
            Dim ultimaFila As Integer
            ' Green rows are bonos, identified by NUMERO BONO. Both print columns send the bono to
            ' the same ticket printout, whatever _isCajaView holds.
            num = CLng(gridConsumo.Rows(e.RowIndex).Cells("NUMERO BONO").Value)

            ultimaFila = e.ColumnIndex


            Select Case ultimaFila
                Case gridConsumo.Columns("Imp Fac").Index, gridConsumo.Columns("Imp Tick").Index
                    Dim objeto As New Ticket.Imprimir(_database, _connectionKey, NumDecimales)

                    objeto.ImprimirTicket(impresoraTicket, numCaracteresImp, num, "", "", secuenciaCorte, puerto, False, False, False)
            End Select

        ElseIf gridConsumo.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LightBlue Then

            Dim idTarRegalo As Long
            Dim ultimaFila As Integer
            ' Blue rows are gift cards. CInt narrows the NUM value to Integer and throws
            ' OverflowException for values outside that range.
            idTarRegalo = CLng(gridConsumo.Rows(e.RowIndex).Cells("NUM").Value)

            ultimaFila = e.ColumnIndex


            Select Case ultimaFila
                Case gridConsumo.Columns("Imp Fac").Index, gridConsumo.Columns("Imp Tick").Index
                    ImprimirTarjetaRegalo(CInt(idTarRegalo))

            End Select
        Else
            ' Rows of any other colour, plain Yellow included, are ordinary sales numbered by NUM.
            Dim num As Long
            Dim ultimaFila As Integer
            num = CLng(gridConsumo.Rows(e.RowIndex).Cells("NUM").Value)

            ultimaFila = e.ColumnIndex


            Select Case ultimaFila
                Case gridConsumo.Columns("Imp Fac").Index
                    ImprimirFactura(num)

                Case gridConsumo.Columns("Imp Tick").Index
                    ImpresionTicket(num)
            End Select
        End If

    End Sub
    Public Sub ImprimirFactura(numero As Long)
        ' The invoice window's position scales with this form's size. For example, a 1540×560 form
        ' gives (1540/1.54−280, 560/5.6−54) = (720, 46). CInt rounds any fractional result to the
        ' nearest integer.
        Dim posicion As New Point(CInt(Me.Width / 1.54 - 280), CInt(Me.Height / 5.6 - 54))
        Dim caj As New Size(93, 17)

        ' _auxConnection must be closed on entry, because Open throws on an already open
        ' connection. It is closed again whether or not CrearFactura returns normally.
        _auxConnection.Open()
        Try
            Dim factura As New Ticket.ImprimirFactura(_connection, _auxConnection,
            posicion, caj, _colorizer, _resizer, _cadenaSistema, "")
            factura.CrearFactura(numero)
        Finally
            _auxConnection.Close()
        End Try
    End Sub
    Public Sub ImpresionTicket(numero As Long)
        Dim objeto As New Ticket.Imprimir(_database, _connectionKey, NumDecimales)
        ' In the ticket view (_isCajaView True, set by cmdTickets) the sale prints as a boleta; in
        ' the invoice view it prints as a ticket.
        If _isCajaView = True Then
            objeto.ImprimirBoleta(impresoraTicket, numCaracteresImp, numero, "", "", secuenciaCorte, puerto)
        Else
            objeto.ImprimirTicket(impresoraTicket, numCaracteresImp, numero, "", "", secuenciaCorte, puerto, False, False, False)
        End If

    End Sub
    Public Sub ImprimirFacturaAbono(numero As Long)
        ' Uses the same size-derived position and the same box size as ImprimirFactura.
        Dim posicion As New Point(CInt(Me.Width / 1.54 - 280), CInt(Me.Height / 5.6 - 54))
        Dim caj As New Size(93, 17)


        ' _auxConnection has the same rule as in ImprimirFactura: closed on entry, and closed
        ' again whether or not CrearAbonoModificacion returns.
        _auxConnection.Open()
        Try
            Dim imprimirFactura As New Ticket.ImprimirFactura(_connection, _auxConnection,
            posicion, caj, _colorizer, _resizer, _cadenaSistema, "")
            imprimirFactura.CrearAbonoModificacion(numero, "NUM")
        Finally
            _auxConnection.Close()
        End Try

    End Sub
    Public Sub ImpresionTicketAbono(numero As Long)
        Dim objeto As New Ticket.Imprimir(_database, _connectionKey, NumDecimales)

        ' Credit-note tickets always go through ImprimirTicket, whatever _isCajaView holds.
        objeto.ImprimirTicket(impresoraTicket, numCaracteresImp, numero, "", "", secuenciaCorte, puerto, False, False, False)

    End Sub
    Public Sub ImprimirTarjetaRegalo(num As Integer)
        ' Unlike the other ticket printouts, this one passes _diskPath joined with _procedureName
        ' as the second constructor argument instead of _connectionKey.
        Dim objeto As New Ticket.Imprimir(_database, _diskPath & _procedureName, NumDecimales)

        objeto.ImprimirTarjetaRegalo(impresoraTicket, numCaracteresImp, num, secuenciaCorte, puerto)

    End Sub

    ''' <summary>
    ''' The chosen view's button takes the focus colour and the other button the normal colour, so
    ''' only one looks selected. LoadClienteData then refills the grid for the new _isCajaView
    ''' value.
    ''' </summary>
    Private Sub SeleccionarFacturas(sender As Object, e As EventArgs) Handles cmdFacturas.Click
        cmdFacturas.BackColor = _colorizer.ObtenerColor_Foco
        cmdTickets.BackColor = _colorizer.ObtenercolorFondoBoton

        _isCajaView = False

        LoadClienteData()
    End Sub

    ''' <summary>
    ''' Mirror of SeleccionarFacturas for the ticket view.
    ''' </summary>
    Private Sub SeleccionarTickets(sender As Object, e As EventArgs) Handles cmdTickets.Click
        cmdFacturas.BackColor = _colorizer.ObtenercolorFondoBoton
        cmdTickets.BackColor = _colorizer.ObtenerColor_Foco

        _isCajaView = True

        LoadClienteData()
    End Sub

    ' Clase RowComparer usada para ordenar filas personalizadas
    Public Class RowComparer
        Implements IComparer

        ''' <summary>
        ''' Set once in the constructor. Only Descending reverses the order; every other SortOrder
        ''' value sorts ascending.
        ''' </summary>
        Dim _direccionOrden As System.Windows.Forms.SortOrder

        Public Sub New(ByVal sortOrder As System.Windows.Forms.SortOrder)
            _direccionOrden = sortOrder
        End Sub
        ' Método que compara dos filas personalizadas
        ' en base a una columna de fechas.
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
            Implements System.Collections.IComparer.Compare

            ' Both arguments must be DataGridViewRow; any other object makes CType throw
            ' InvalidCastException.
            Dim DataGridViewRow1 As DataGridViewRow = CType(x, DataGridViewRow)
            Dim DataGridViewRow2 As DataGridViewRow = CType(y, DataGridViewRow)

            ' CType also throws when a FECHA cell holds DBNull or a value that can't convert to
            ' Date.
            Dim CompareDate1 As Date = _
                CType(DataGridViewRow1.Cells("FECHA").Value, Date)
            Dim CompareDate2 As Date = CType( _
                DataGridViewRow2.Cells("FECHA").Value, Date)

            ' The result is negative when the first row's date is earlier, zero when the dates are
            ' equal, and positive when it is later. With Descending, an earlier row's -1 becomes
            ' 1, so the later date sorts first.
            Dim CompareResult As System.Int32 = CompareDate1.CompareTo(CompareDate2)

            If _direccionOrden = System.Windows.Forms.SortOrder.Descending Then
                ' Ordena en sentido descendente.
                CompareResult = -CompareResult
            End If

            Return CompareResult

        End Function
    End Class

End Class
