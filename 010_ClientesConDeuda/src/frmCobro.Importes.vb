' Handles the amount side of the payment form: it works out the change, splits a mixed card/cash
' payment, lets the user pick an employee from a touch panel, and writes gift-card records.
' RecalculateMixedPayment fills in the mixed cash and change boxes and then calls
' UpdateChangeAmount. UpdateChangeAmount then decides whether the employee panel is shown and
' whether tmrResalto runs. Employee buttons built by CargarEmpleados send clicks to
' OnEmployeeClicked, which keeps the chosen employee number in lblNomEmpleado.Tag. The gift-card
' methods build SQL fragments for the Database2 update and insert helpers, turning decimal commas
' into dots.
Imports System.Data.SqlClient
Imports ClassImpresora
Imports Utilidades
Imports BotonAyuda
Imports PanelTactil
Imports EnvioMensajes
Imports Avisos
Imports FacturacionElectronicaPV
Imports Holders
Imports Holders.AppState

Partial Public Class frmCobro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compares the amount handed over with txtTotal. For example, with a total of 12.50, handing
    ''' over 20 gives change of 7.50 and hides the employee panel, while handing over 10 gives
    ''' change of 0 and shows the panel with its timer running.
    ''' </summary>
    Private Sub UpdateChangeAmount()
        Dim Entrega As Double, Total As Double
        Entrega = 0
        If frPagoMixto.Visible Then
            ' In mixed mode both boxes must have text; if either is empty, Entrega stays 0, so the
            ' change is 0 and the employee panel is shown.
            If txtMixtoTarjeta.Text.Length > 0 And txtMixtoEfectivo.Text.Length > 0 Then
                Entrega = CDbl(txtMixtoEfectivo.Text) + CDbl(txtMixtoTarjeta.Text)
            End If
        Else
            If txtEntrega.Text.Length > 0 Then
                Entrega = txtEntrega.Text
            End If
        End If
        Total = txtTotal.Text
        If Entrega >= Total Then
            txtCambio.Text = FormatNumber(Entrega - Total, gNumDecimales, TriState.UseDefault, TriState.False, TriState.True)
        Else
            txtCambio.Text = FormatNumber(0, gNumDecimales, TriState.UseDefault, TriState.False, TriState.True)
        End If
        _highlightedPanel = frEmpleados
        frEmpleados.Visible = Not (Entrega >= Total) 'si la entrega es mayor termino obligo seleccionar el empleado. Si es menor puede que este fiado y puedo seleccionarlo.
        tmrResalto.Enabled = Not (Entrega >= Total)
    End Sub

    Private Sub OnKeypadClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click, Button9.Click, Button10.Click, Button11.Click, Button6.Click, Button7.Click, Button8.Click, Button5.Click, Button4.Click, Button3.Click, Button1.Click, Button2.Click
        EscribirTeclado(sender)
    End Sub

    ''' <summary>
    ''' Only works while _mixedPaymentActive. _updatingMixedAmounts is set to 1 while this code
    ''' writes the cash and change boxes, and is set back to 0 afterwards.
    ''' </summary>
    Private Sub RecalculateMixedPayment(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMixtoTarjeta.TextChanged
        If _mixedPaymentActive = True Then
            _updatingMixedAmounts = 1
            If txtMixtoTarjeta.Text.Length > 0 Then
                Dim ImporteTarjeta As Double = txtMixtoTarjeta.Text
                Dim ImporteEfectivo As Double = 0
                If txtMixtoEfectivo.Text.Length > 0 Then
                    ImporteEfectivo = txtMixtoEfectivo.Text
                End If
                Dim Total As Double = txtTotal.Text
                ' Cash is whatever the card leaves unpaid. With a total of 30, a card amount of 10
                ' gives cash 20 and change 0, while a card amount of 45 gives cash 0 and change
                ' 15.
                ImporteEfectivo = Total - ImporteTarjeta
                If ImporteEfectivo < 0 Then
                    txtMixtoEfectivo.Text = FormatNumber(0, gNumDecimales, TriState.UseDefault, TriState.False, TriState.True)
                    txtMixtoCambio.Text = FormatNumber(-ImporteEfectivo, gNumDecimales, TriState.UseDefault, TriState.False, TriState.True)
                Else
                    txtMixtoEfectivo.Text = FormatNumber(ImporteEfectivo, gNumDecimales, TriState.UseDefault, TriState.False, TriState.True)
                    txtMixtoCambio.Text = FormatNumber(0, gNumDecimales, TriState.UseDefault, TriState.False, TriState.True)
                End If
            Else
                ' When the card box is empty, all of the total goes to cash and the mixed change
                ' box is left as it was.
                txtMixtoEfectivo.Text = txtTotal.Text
            End If
            _updatingMixedAmounts = 0
        End If
        UpdateChangeAmount()
    End Sub

    ''' <summary>
    ''' Builds one touch-panel button per row from the ConsEmp query and passes the whole list to
    ''' PanelEmpleados in one call.
    ''' </summary>
    Public Sub CargarEmpleados()
        Dim _limiteEntrega As Integer = 0
        Dim _letras As New List(Of Object)
        Dim idx As Integer
        Dim Consulta As String = ConsEmp
        Dim Empleados As DataTableReader = Database2.ConsultaBD_DataTableReader(Consulta)
        Dim ColorFondo As Color
        Dim Emp As Employee
        Dim Obj As ObjetoPanel
        While Empleados.Read
            ' A stored colour longer than three characters is read as an ARGB integer with alpha
            ' forced to 255. Otherwise the row counter picks a default colour in turn, using the
            ' counter modulo the number of default colours.
            If Empleados("COLORFONDO").ToString.Length > 3 Then
                ColorFondo = Color.FromArgb(255, Color.FromArgb(CInt(Empleados("COLORFONDO"))))
            Else
                idx = _limiteEntrega Mod gColoresFondoPanelTactilDefecto.Length
                ColorFondo = cargarColorDefecto(idx)
            End If
            Emp = New Employee(Empleados("IDEMP").ToString, Empleados("CODIGO").ToString, Empleados("NOMBRE").ToString, Empleados("APELLIDO1").ToString, Empleados("APELLIDO2").ToString, Empleados("USR").ToString, Empleados("PIN").ToString(), 0)
            Obj = crearPanelObjetoColor(Emp, "",
                CStr(IIf(IsDBNull(Empleados("APELLIDO1")), "", Empleados("APELLIDO1"))),
                clrFondoBotonTactilDefecto, clrColorLetraBotonTactilDefecto, ColorFondo,
                CStr(Empleados("CODIGO") & " " & Empleados("NOMBRE").ToString.Substring(0, 1) & "."),
                True)
            AddHandler Obj.ClickBoton, AddressOf OnEmployeeClicked
            _letras.Add(Obj)
            _limiteEntrega += 1
        End While
        PanelEmpleados.MostrarLista(_letras)
    End Sub

    Private Sub OnEmployeeClicked(sender As Object, Obj As ObjetoPanel)
        ' When Valor is the same object as ObjectHolder.Value, the selection is cleared to
        ' CodEmpNull. In that branch cmdTerminarVenta keeps whatever visibility it already had.
        If Obj.Valor Is ObjectHolder.Value Then
            lblNomEmpleado.Tag = CodEmpNull
            lblNomEmpleado.Text = ""
        Else
            Dim _Empleado As Employee = CType(Obj.Valor, Employee)
            lblNomEmpleado.Tag = _Empleado.NumEmpleado
            lblNomEmpleado.Text = _Empleado.Nombre & " " & _Empleado.Apellidos
            cmdTerminarVenta.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Returns the number of DetallesPago rows for the payment. It returns 0 when no row comes back
    ''' or the count is null.
    ''' </summary>
    Public Function ContarDetallesPago(ByVal numPago As Long) As Long
        ContarDetallesPago = 0
        Dim Consulta As String = "SELECT Count(NumeroDetallePago) as NumDetalles FROM DetallesPago where NumeroPago=" & numPago
        Dim DT As DataTableReader = Database2.ConsultaBD_DataTableReader(Consulta)
        If DT.Read Then
            ContarDetallesPago = IIf(IsDBNull(DT("NumDetalles")), 0, DT("NumDetalles"))
        End If
        DT.Close()
    End Function

    Public Sub GraboFacturaAplicadaEnTarjetaRegalo(ByVal numTarjeta As Long, ByVal NumeroFacturaReal As Long)

        ' Adds the invoice number onto the ZFMAplica value already stored for card ZFNum.
        Dim SQLStr As String = "ZFMAplica = ZFMAplica+" & NumeroFacturaReal & " where ZFNum=" & numTarjeta
        Database2.Update_BD_Local("FONBOS", SQLStr, gUsuarioLZ, gPWDLZ, "IDEMP=" & numTarjeta, gUsarBDCentral, "", "", "", 0)

    End Sub

    Private Sub SaveInvoiceLinkToGiftCard(ByVal NumeroFacturaReal As Double, ByVal Importe As Double, ByVal numTarjeta As Long)

        ' The card is matched by number and amount. The amount's decimal comma becomes a dot, so
        ' 12,5 is written as 12.5 in the SQL.
        Dim Condicion As String = "ZFNum=" & numTarjeta & " and ZFMImporte=" & Replace(Importe, ",", ".")
        Dim SQLStr As String = "ZFMAplica = " & NumeroFacturaReal & ","
        ' An invoice number of 0 also sets ZFMBorrado = 1 on the matched row.
        If NumeroFacturaReal = 0 Then
            SQLStr += "ZFMBorrado = 1"
        End If
        Database2.Update_BD_Local("FONBOS", SQLStr, gUsuarioLZ, gPWDLZ, Condicion, gUsarBDCentral, "", "", "", 0)

    End Sub

    Public Sub GraboinformacionVentaenTarjetaRegalo(ByVal numTarjeta As Long, ByVal NumeroFacturaReal As Long, ByVal NuevoImporte As Double, ByVal AnteriorImporte As Double, fechacaja As Date)

        ' Reads the invoice's customer name; Nombre is an empty string when no cabFAC row matches.
        Dim strConsulta As String = "select * from cabFAC where AUTONUM=" & NumeroFacturaReal
        Dim Nombre As String
        Dim tablaFac As DataTableReader = Database2.ConsultaBD_DataTableReader(strConsulta)
        If tablaFac.Read Then
            Nombre = tablaFac("NOMBRECLIENTE")
        Else
            Nombre = ""
        End If

        Dim Aplicado As Double = NuevoImporte
        ' The balance is the previous amount minus the amount applied, so a previous 50 with 20
        ' applied leaves 30.
        Dim Saldo As Double = AnteriorImporte - Aplicado
        Dim strSQL As String = "ZFNum=" & numTarjeta & ","
        strSQL += "ZFMImporteini=" & Replace(AnteriorImporte, ",", ".") & ","
        strSQL += "ZFMImporte=" & Replace(NuevoImporte, ",", ".") & ","
        strSQL += "ZFMSaldo=" & Replace(Saldo, ",", ".") & ","
        strSQL += "FechaFactura='" & fechacaja.ToShortDateString & "',"
        strSQL += "Hora='" & DateTime.Now.ToShortTimeString & "',"
        strSQL += "ZFMAplica=" & NumeroFacturaReal & ","
        ' Single quotes in the name are doubled so the value stays one SQL string literal.
        strSQL += "ZFMCliente='" & Replace(Nombre, "'", "''") & "'"
        Database2.Insert_BD_Local("FONBOSmovs", strSQL, gUsuarioLZ, gPWDLZ, "")
    End Sub

End Class
