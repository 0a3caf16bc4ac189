' Employee handling and side panels of the cash-register form. The Shown handler runs startup
' checks and optional electronic-invoicing reminders and pending-send dialogs, then requires an
' employee before loading initial data. An employee is picked through either frmPedirClave or
' frmEmpleados, depending on AppGlobals.AllowNegativeStock, and the chosen PersonRecord goes to
' CambiarEmpleado. The observations list and the consumption grid share one screen area, and
' buttons switch between them. Each click handler first checks frModificandoCerrada.Visible and
' only shows a warning while that frame is on screen.
Imports App

Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

    Private Sub ToggleObservation(sender As Object, e As EventArgs) Handles cmdNuevaObservacion.Click
        If frModificandoCerrada.Visible Then
            MsgBox(_FRPrincipal.Advertencia.frmCajaModificandoCerrada, MsgBoxStyle.Exclamation, _FRPrincipal.Titulo)
        Else
            ' Visible = 0 compares the Boolean with zero, so this branch runs when the text box is
            ' hidden. The first click lays the text box exactly over the list and empties it for
            ' typing, and the next click takes the Else branch to save.
            If txtObservaciones.Visible = 0 Then
                cmdNuevaObservacion.Text = _FRPrincipal.BotonNuevoInfo.txtIngresarObs
                txtObservaciones.Top = lb_Observaciones.Top
                txtObservaciones.Left = lb_Observaciones.Left
                txtObservaciones.Width = lb_Observaciones.Width
                txtObservaciones.Height = lb_Observaciones.Height
                lb_Observaciones.Visible = False
                txtObservaciones.Visible = True
                txtObservaciones.Text = ""
                txtObservaciones.Focus()
            Else
                ' Saving path: the caption goes back to its normal text plus the customer name,
                ' the note is written, and LoadGridData refills lb_Observaciones for the customer
                ' in txtnomCliente.Tag before the list is shown again.
                cmdNuevaObservacion.Text = _FRPrincipal.BotonNuevoInfo.txtNC & txtnomCliente.Text
                Dim Empleado As AppGlobals.PersonRecord = lbl_Empleado.Tag
                ' lbl_Empleado.Tag must hold a PersonRecord here. The note is stored with
                ' that employee, the customer in txtnomCliente.Tag and the current time.
                AppGlobals.SaveRecordsToDb(AppGlobals.Database, Empleado.Code, txtObservaciones.Text, txtnomCliente.Tag, Date.Now)
                AppGlobals.LoadGridData(AppGlobals.Connection, txtnomCliente.Tag, lb_Observaciones, _currentUser)
                lb_Observaciones.Visible = True
                txtObservaciones.Visible = False
            End If
        End If
    End Sub
    Private Sub ShowConsumption(sender As Object, e As EventArgs) Handles cmd_Consumo.Click
        If frModificandoCerrada.Visible Then
            MsgBox(_FRPrincipal.Advertencia.frmCajaModificandoCerrada, MsgBoxStyle.Exclamation, _FRPrincipal.Titulo)
        Else
            ' The consumption grid takes the place of the observations list. Both observation
            ' buttons are hidden while it shows, and the timer is started along with
            ' ColorearConsumo.
            gridConsumo.Visible = True
            gridConsumo.ClearSelection()
            lb_Observaciones.Visible = False
            cmdModificarObservacion.Visible = False
            cmdNuevaObservacion.Visible = False
            tmrHistorialConsumo.Enabled = True
            ColorearConsumo()
        End If
    End Sub


    Private Sub ShowObservationsList(sender As Object, e As EventArgs) Handles cmd_Observaciones.Click
        If frModificandoCerrada.Visible Then
            MsgBox(_FRPrincipal.Advertencia.frmCajaModificandoCerrada, MsgBoxStyle.Exclamation, _FRPrincipal.Titulo)
        Else
            ' Reverses ShowConsumption by hiding the grid and restoring the list and both buttons,
            ' with nothing selected.
            gridConsumo.Visible = False
            lb_Observaciones.Visible = True
            lb_Observaciones.ClearSelection()
            cmdModificarObservacion.Visible = True
            cmdNuevaObservacion.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Lets the user pick an employee. When pQueEmpleadoDebeUsarse is True, DosBotones is forced to
    ''' False, and with AllowNegativeStock set, the password dialog frmPedirClave replaces the
    ''' frmEmpleados list. Only then is the pick applied through CambiarEmpleado and ChildPanel
    ''' hidden. A cancelled dialog changes nothing.
    ''' </summary>
    Private Sub OpenEmployeeSelector(pQueEmpleadoDebeUsarse As Boolean)
        ' The dialog is placed 310 pixels right of the touch-items frame inside ChildPanel and
        ' sized to fill the panel below that frame's top.
        Dim Posicion As New Point(ChildPanel.Left + fr_ItemsTactil.Left + 310, ChildPanel.Top + fr_ItemsTactil.Top)
        Dim Tamaño As New Size(fr_ItemsTactil.Width, ChildPanel.Height - fr_ItemsTactil.Top)
        Dim DosBotones As Boolean = AppGlobals.AllowDiscount
        If pQueEmpleadoDebeUsarse Then
            DosBotones = False
        End If
        If pQueEmpleadoDebeUsarse And AppGlobals.AllowNegativeStock Then
            Dim Val2 As New frmPedirClave(Posicion, Tamaño, False)
            Dim R2 As DialogResult = Val2.ShowDialog
            If R2 = Windows.Forms.DialogResult.OK Then
                If pQueEmpleadoDebeUsarse Then
                    ' frmPedirClave.Valor yields a single PersonRecord, while frmEmpleados.Valor
                    ' is a list whose first element is the employee.
                    Dim Empleado As AppGlobals.PersonRecord = Val2.Valor
                    CambiarEmpleado(Empleado)
                    ChildPanel.Visible = False
                End If
            End If
            Val2.Dispose()
        Else
            Dim Val As New frmEmpleados(Posicion, Tamaño, DosBotones)
            Dim R As DialogResult = Val.ShowDialog
            If R = Windows.Forms.DialogResult.OK Then
                If pQueEmpleadoDebeUsarse Then
                    Dim Empleado As AppGlobals.PersonRecord = Val.Valor(0)
                    CambiarEmpleado(Empleado)
                    ChildPanel.Visible = False
                End If
            End If
            Val.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Asks for the employee of a sale and returns what frmEmpleados.Valor holds. On cancel the
    ''' returned list is empty, so callers must check Count before reading element 0. The second
    ''' button is offered when SaleMode is "ConsumoFinal" or for a deposit, and otherwise only if
    ''' AllowDiscount is set.
    ''' </summary>
    Public Function ObtenerEmpleadoVenta(Optional IngDinDeposito As Boolean = False) As List(Of Object)
        Dim Posicion As New Point(ChildPanel.Left + fr_ItemsTactil.Left + 310, ChildPanel.Top + fr_ItemsTactil.Top)
        ' 85 is taken off the height here, so this dialog is shorter than the one in
        ' OpenEmployeeSelector.
        Dim Tamaño As New Size(fr_ItemsTactil.Width, ChildPanel.Height - fr_ItemsTactil.Top - 85)
        Dim Retorno As New List(Of Object)
        Dim DosBotones As Boolean = AppGlobals.AllowDiscount
        If AppGlobals.SaleMode = "ConsumoFinal" Or IngDinDeposito Then
            DosBotones = True
        End If

        Dim Val As New frmEmpleados(Posicion, Tamaño, DosBotones)
        Dim R As DialogResult = Val.ShowDialog
        If R = Windows.Forms.DialogResult.OK Then
            Retorno = Val.Valor
        End If
        Val.Dispose()
        Return Retorno
    End Function
    Private Sub OnEmployeeButtonClick(sender As Object, e As EventArgs) Handles cmd_CambioEmpleado.Click
        If frModificandoCerrada.Visible Then
            MsgBox(_FRPrincipal.Advertencia.frmCajaModificandoCerrada, MsgBoxStyle.Exclamation, _FRPrincipal.Titulo)
        Else

            OpenEmployeeSelector(True)
        End If
    End Sub
    ''' <summary>
    ''' Handles Shown, so it runs once the form is first displayed. A failed CheckLicense shows
    ''' frmModCaducado and closes the form without any other step.
    ''' </summary>
    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles Me.Shown
        If CheckLicense() = False Then
            Dim Caducado As New Avisos.frmModCaducado(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.FormResizer, AppGlobals.DocumentPrefix)
            Caducado.ShowDialog()
            Me.Close()
        Else
            If AppGlobals.VeriFactuActive Then
                Dim ConsultorBD = New FacturacionElectronicaPV.ConexionNet(AppGlobals.Connection)
                Dim FV As Date = FacturacionElectronicaPV.FuncionesComunes.ObtenerFVeriFactu(ConsultorBD, AppGlobals.BusinessName, AppGlobals.BusinessCode)


                Dim FACT As Date = Date.Now
                ' The current time is moved by a day count read from EmbeddedData. The reminder
                ' dialog appears only when that shifted date is still before the date returned by
                ' ObtenerFVeriFactu.
                FACT = FACT.AddDays(EmbeddedData.ReadDouble(41580))
                If FACT.Date < FV Then
                    Dim PosInfo As New Point(0, 0)
                    Dim TamInfo As New Size(0, 0)
                    Dim _InfoVeriFactu As New FacturacionElectronicaPV.frmRecordatorioVF(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.DocumentPrefix, PosInfo, TamInfo)
                    Dim R3 As DialogResult = _InfoVeriFactu.ShowDialog()
                    If R3 = Windows.Forms.DialogResult.OK Then
                        ' Clearing VeriFactuActive here also skips the second pending-sends
                        ' block, which requires it.
                        AppGlobals.VeriFactuActive = False
                    End If
                End If
            End If

            ' _allowDiscounts acts as a once-only flag for both pending-send blocks. Whichever
            ' block runs first sets it to True, so at most one of the two dialogs is shown, and
            ' neither if the flag is already True. Each block also requires VariasComandas() to
            ' return True.
            If AppGlobals.TicketBaiActive And AppGlobals.TicketBaiPendingSends Then
                If AppGlobals.VariasComandas() Then
                    If _allowDiscounts = False Then
                        _allowDiscounts = True
                        Dim PosInfo As New Point(0, 0)
                        Dim TamInfo As New Size(0, 0)
                        Dim EnvPen As New FacturacionElectronicaPV.frmEnviosPendientes(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.DocumentPrefix, PosInfo, TamInfo)
                        Dim R3 As DialogResult = EnvPen.ShowDialog()
                        If R3 = Windows.Forms.DialogResult.OK Then

                        End If
                    End If

                End If

            End If
            If AppGlobals.VeriFactuActive And AppGlobals.VeriFactuPendingSends Then
                If AppGlobals.VariasComandas() Then
                    If _allowDiscounts = False Then
                        _allowDiscounts = True
                        Dim PosInfo As New Point(0, 0)
                        Dim TamInfo As New Size(0, 0)
                        Dim _EnviosVF As New FacturacionElectronicaPV.FrmEnviosPendientesVF(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.DocumentPrefix, PosInfo, TamInfo)
                        Dim R3 As DialogResult = _EnviosVF.ShowDialog()
                        If R3 = Windows.Forms.DialogResult.OK Then

                        End If
                    End If

                End If
            End If

            ' An employee is required before CargarDatosIniciales loads the form's data.
            PromptForEmployee()
            CargarDatosIniciales()
        End If
    End Sub

    ''' <summary>
    ''' Asks for the employee at startup, like OpenEmployeeSelector but with the dialog 330 pixels
    ''' across and 85 shorter, and here cancelling closes the form. ChildPanel is shown while the
    ''' dialog is open and hidden once an employee is set. Focus returns to the customer name box in
    ''' both cases.
    ''' </summary>
    Private Sub PromptForEmployee()
        Dim Posicion As New Point(ChildPanel.Left + fr_ItemsTactil.Left + 330, ChildPanel.Top + fr_ItemsTactil.Top)
        Dim Tamaño As New Size(fr_ItemsTactil.Width, ChildPanel.Height - fr_ItemsTactil.Top - 85)
        If AppGlobals.AllowNegativeStock Then
            Dim Val2 As New frmPedirClave(Posicion, Tamaño)
            ChildPanel.Visible = True
            Dim R2 As DialogResult = Val2.ShowDialog
            If R2 = Windows.Forms.DialogResult.OK Then
                Dim Empleado As AppGlobals.PersonRecord = Val2.Valor
                CambiarEmpleado(Empleado)
                ChildPanel.Visible = False
            Else
                Me.Close()
            End If
            txtnomCliente.Focus()
            Val2.Dispose()
        Else
            Dim Val As New frmEmpleados(Posicion, Tamaño)
            ChildPanel.Visible = True
            Dim R As DialogResult = Val.ShowDialog
            If R = Windows.Forms.DialogResult.OK Then
                Dim Empleado As AppGlobals.PersonRecord = Val.Valor(0)
                CambiarEmpleado(Empleado)
                ChildPanel.Visible = False
            Else
                Me.Close()
            End If
            txtnomCliente.Focus()
            Val.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Sets the two global restriction flags for employee codigo from whether rows exist, not from
    ''' their values. Both flags are reset to False first, so a previous employee's restrictions
    ''' don't remain. For example, an employee with one row in INFObjetos_Empleados_Permisos gets
    ''' PriceChangeRestricted = True whatever its Permiso value.
    ''' </summary>
    Public Sub CargarPermisosAdicionales(codigo As Long)
        AppGlobals.PriceChangeRestricted = False
        Dim DR As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader("SELECT [Permiso] FROM [INFObjetos_Empleados_Permisos] WHERE [INFObjetos_Empleados_Permisos].[INFObjetos_Empleados_CodigoGuid]=" & codigo)
        If DR.Read Then
            AppGlobals.PriceChangeRestricted = True
        End If
        ' Each reader is closed before DR is reused for the next query.
        DR.Close()
        AppGlobals.DiscountChangeRestricted = False
        ' The second query's text comes from StringTable with codigo appended. It is read the same
        ' way, so one row is enough to set the flag.
        DR = AppGlobals.Database.ConsultaBD_DataTableReader(StringTable.GetString(78343) & codigo)
        If DR.Read Then
            AppGlobals.DiscountChangeRestricted = True
        End If
        DR.Close()

    End Sub
End Class
