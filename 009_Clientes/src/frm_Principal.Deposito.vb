' Client-screen handlers for the main form: recovering a client record, toggling a client's
' deposit on or off, checking required fields, filtering phone and postcode keystrokes, and
' opening optional modules compiled in by conditional symbols. The deposit flow shows
' FrameDeposito in Panel1's place and fills it from the selected grid row. Accepting it calls
' guardarOpsDinDep, which writes the flag and then reloads the grid, reselects the client and
' redisplays it. License checks run before recovery, before the deposit panel and when the form is
' first shown, and can close the form.
Imports System.Data.OleDb
Imports Utilidades
Imports App.Reports

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtcodigo As System.Windows.Forms.TextBox
    Friend WithEvents txtUltimaVisita As System.Windows.Forms.TextBox
    Friend WithEvents txtTlfMovil As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtapellidos As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Shown in Panel1's place and never alongside it: each handler that shows one hides the other.
    ''' </summary>
    Friend WithEvents FrameDeposito As System.Windows.Forms.Panel
    Friend WithEvents cmdAceptarDinDep As System.Windows.Forms.Button
    ''' <summary>
    ''' Its visibility is the state read by guardarOpsDinDep, so it must stay visible only when the
    ''' selected client's deposit is active.
    ''' </summary>
    Friend WithEvents lbl_desactivar As System.Windows.Forms.Label
    Friend WithEvents lbl_depositodisponible As System.Windows.Forms.Label
    Friend WithEvents lblCliente As System.Windows.Forms.Label
    Friend WithEvents lbl_intro As System.Windows.Forms.Label
    Friend WithEvents cmdCancelarDinDep As System.Windows.Forms.Button
    Friend WithEvents lblDinDepActivado As System.Windows.Forms.Label
    Friend WithEvents lblSaldoDinDep As System.Windows.Forms.Label


    Private Sub ValidateLicenseOnLoad(sender As System.Object, e As System.EventArgs) Handles cmdRecuperar.Click
        Dim licencia As String
        licencia = _license.ObtenerTipoLic()

        ' Any license type other than "FULL" only gets the expiry dialog, and nothing is
        ' recovered.
        If licencia <> "FULL" Then
            Dim MFormCaduc As New Avisos.frmModCaducado(_accessConnection, _discoName, _licenseOwner, _resizer, _alertText)
            MFormCaduc.ShowDialog()
        Else

            Dim recupera As New Recuperar.Clientes
            Dim strClientes As String
            strClientes = recupera.Recuperar(_accessConnection)

            ' An empty result means nothing was recovered, so the grid is left as it was.
            If Not strClientes = "" Then
                cargarGridClientes()

                ' The result must hold at least a code and a name separated by a comma, for
                ' example "15,Ana" gives CodId "15" and Nombre "Ana". The grid is reloaded first
                ' so the recovered row can be found.
                Dim CodId, Nombre As String
                CodId = Split(strClientes, ",")(0)
                Nombre = Split(strClientes, ",")(1)
                BuscarEnGrid(CodId, Nombre, "COLUMNA_CODIGO", "COLUMNA_NOMBRE", grid_Clientes)
                MostrarCliente()
            End If
        End If
    End Sub
    Private Sub ShowDepositPanel(sender As System.Object, e As System.EventArgs) Handles cmddeposito.Click

        ' License type 2 shows the expiry dialog, clears the shared instance and closes this form
        ' instead of opening the panel.
        If _license.ObtenerTipoLic = 2 Then
            Dim MFormCaduc As New Avisos.frmModCaducado(_accessConnection, _discoName, _licenseOwner, _resizer, _alertText)
            MFormCaduc.ShowDialog()
            _instance = Nothing
            Me.Close()
            Exit Sub
        End If

        FrameDeposito.Top = Panel1.Top
        FrameDeposito.Left = Panel1.Left
        Panel1.Visible = False

        FrameDeposito.Visible = True
        ' Needs a selected grid row. An active deposit shows the balance and the deactivate label;
        ' an inactive one shows only the accept, cancel and activation controls.
        If grid_Clientes.CurrentRow.Cells("DepositoActivado").Value = True Then
            lblCliente.Visible = True
            lblCliente.Text = txtnombre.Text & " " & txtapellidos.Text
            lblSaldoDinDep.Visible = True
            lbl_depositodisponible.Visible = True
            lbl_intro.Visible = True
            cmdAceptarDinDep.Visible = True
            cmdCancelarDinDep.Visible = True
            lbl_desactivar.Visible = True
            cmdAceptarDinDep.Visible = True
            cmdCancelarDinDep.Visible = True

            Dim Dindisponible As Double = 0.0
            ' A DBNull balance is shown as zero.
            If IsDBNull(grid_Clientes.CurrentRow.Cells("DinDepActual").Value) = False Then
                Dindisponible = grid_Clientes.CurrentRow.Cells("DinDepActual").Value
            End If

            ' Two decimals, a leading zero, digit grouping, and parentheses for negatives, so -5
            ' shows as "(5.00)".
            lblSaldoDinDep.Text = FormatNumber(Dindisponible, 2, TriState.True, TriState.True, TriState.True)

            lbl_desactivar.Visible = True
            cmdCancelarDinDep.Visible = True 'cmdcancelar-- se usa para terminar la edicion de deposito (para salir sin modificar los datos)
            lblDinDepActivado.Visible = True

        Else
            lblCliente.Visible = False
            lblSaldoDinDep.Visible = False
            lbl_depositodisponible.Visible = False
            lbl_desactivar.Visible = False
            lbl_intro.Visible = False


            lblCliente.Text = txtnombre.Text & " " & txtapellidos.Text
            cmdAceptarDinDep.Visible = True
            cmdCancelarDinDep.Visible = True
            lblDinDepActivado.Visible = True
        End If
        txtUltimaVisita.Visible = True

    End Sub

    ''' <summary>
    ''' Returns to the client panel without writing anything.
    ''' </summary>
    Private Sub HideDepositPanels(sender As System.Object, e As System.EventArgs) Handles cmdCancelarDinDep.Click
        FrameDeposito.Visible = False
        Panel1.Visible = True
    End Sub

    ''' <summary>
    ''' Saves first, so the grid is already refreshed when Panel1 reappears.
    ''' </summary>
    Private Sub SaveAndHideDeposit(sender As System.Object, e As System.EventArgs) Handles cmdAceptarDinDep.Click
        guardarOpsDinDep()

        FrameDeposito.Visible = False
        Panel1.Visible = True
    End Sub

    ''' <summary>
    ''' Stores the opposite of the state the panel was opened with: an active deposit
    ''' (lbl_desactivar visible) is written as 0 and an inactive one as 1, so each accept toggles
    ''' it.
    ''' </summary>
    Public Sub guardarOpsDinDep()
        Dim Dep As String

        Dep = ""


        If lbl_desactivar.Visible = True Then
            Dep = Dep & "DepositoActivado = " & 0 & ","
        Else
            Dep = Dep & "DepositoActivado = " & 1 & ","
        End If


        ' The key string joins name/value pairs with ';' and puts '{}' between each name and its
        ' value. For example, _clientId 42 and _currentRecordKey 3 give
        ' "CodCliente={}42;CodClinica={}3;CodEmpresa={}".
        _database.Update_BD_Local("Clientes", Dep, _nomTiendaCliente, _migracionCliente,
                                "CodCliente={}" & _clientId _
                                & ";CodClinica={}" & _currentRecordKey & ";CodEmpresa={}" _
                                , False, "Clientes", ";Funcion={}", "", _currentClientCode)

        ' Reloads and reselects the client by code so the form shows the stored flag.
        cargarGridClientes()
        BuscarEnGrid(_clientId, "", "COLUMNA_CODIGO", "", grid_Clientes)
        MostrarCliente()

    End Sub

    ''' <summary>
    ''' Each keystroke is replaced by whatever textoSoloNumeros returns for it. The same filter is
    ''' used on the landline and postcode boxes.
    ''' </summary>
    Private Sub NumericKeyPressFilterOne(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtTlfMovil.KeyPress
        Dim ClsComprobar As New Utilidades.Comprobaciones
        e.KeyChar = ClsComprobar.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub NumericKeyPressFilterTwo(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtTlfFijo.KeyPress
        Dim ClsComprobar As New Utilidades.Comprobaciones
        e.KeyChar = ClsComprobar.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub NumericKeyPressFilterThree(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCP.KeyPress
        Dim ClsComprobar As New Utilidades.Comprobaciones
        e.KeyChar = ClsComprobar.textoSoloNumeros(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Checks code, name, surnames and mobile phone in that order. Whitespace-only text counts as
    ''' empty. Only the first empty field is reported and focused before False is returned.
    ''' </summary>
    Private Function ValidateClientFields() As Boolean
        If Trim(txtcodigo.Text).Length > 0 Then
            If Trim(txtnombre.Text).Length > 0 Then
                If Trim(txtapellidos.Text).Length > 0 Then
                    If Trim(txtTlfMovil.Text).Length > 0 Then

                        Return True
                    Else
                        MsgBox("Debe insertar el Telefono Movil del Cliente", , "Clientes")
                        txtTlfMovil.Focus()
                        Return False
                    End If
                Else
                    MsgBox("Debe insertar los Apellidos del Cliente", , "Clientes")
                    txtapellidos.Focus()
                    Return False
                End If
            Else
                Dim resp As MsgBoxResult = MsgBox("Debe insertar el Nombre del Cliente", , "Clientes")
                txtnombre.Focus()
                Return False
            End If
        Else
            Dim resp As MsgBoxResult = MsgBox("Debe insertar el Codigo del Cliente", , "Clientes")
            txtcodigo.Focus()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Without the Historial symbol this handler is empty and the button does nothing. With it, the
    ''' history form opens non-modally.
    ''' </summary>
    Private Sub ShowHistory(sender As System.Object, e As System.EventArgs) Handles cmdHistorico.Click

#If Historial Then
        Dim fHistorial As New frmHistorial(_accessConnection, _discoName, _licenseOwner, _resizer, _alertText, _nomTiendaCliente, _migracionCliente, _currentClientCode, _clientId)

        fHistorial.Show()
#End If
    End Sub

    ''' <summary>
    ''' Runs once the form is visible. When IsLicenseValid returns True, the form shows the expiry
    ''' dialog and closes itself.
    ''' </summary>
    Private Sub ShowExpiredIfInvalid(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ''Añadimos el matiz de que compruebe si lleva licencia FULL
        If IsLicenseValid() Then
            Dim MFormCaduc As New Avisos.frmModCaducado(_accessConnection, _discoName, _licenseOwner, _resizer, _alertText)
            MFormCaduc.ShowDialog()
            _instance = Nothing
            Me.Close()
        End If

    End Sub

    Private Function IsLicenseValid() As Boolean
        'La función debuelve una variable boolean
        Dim licencia As String
        licencia = _license.ObtenerTipoLic()
        Dim Resultado As Boolean = False
        ' Type 0 returns False, type 1 returns whatever ComprobarFechas gives, and any other type
        ' keeps the initial False.
        Select Case licencia
            Case 0
                Resultado = False
            Case 1
                Resultado = _license.ComprobarFechas(licencia)
        End Select

        Return Resultado
    End Function

    Private Sub OpenSmsModule(sender As System.Object, e As System.EventArgs) Handles cmdSMS.Click

        Dim CuotaEnviada As Boolean = False
        Dim miDtr As DataTableReader

        ' Any row in CuotasEnviadasSms counts as sent. The query runs even when the SMS module is
        ' not compiled in.
        miDtr = _database.ConsultaBD_DataTableReader("SELECT * FROM CuotasEnviadasSms")
        If miDtr.Read Then
            CuotaEnviada = True
        End If

#If SMS Then
        ' Once sent, the SMS form opens for the current client. Before that, the user is told so
        ' and the form opens with 0.
        If CuotaEnviada Then
            Dim fSmsPrincipal As SMS.frmPrincipal = SMS.frmPrincipal.Instance(_accessConnection, _discoName, _licenseOwner, _resizer, _alertText, _clientId, "")
            fSmsPrincipal.ShowDialog()
        Else
            Dim resp As MsgBoxResult = MsgBox("No puedes hacer el envio de SMS hasta que se envie a la API", MsgBoxStyle.Information, "SMS")
            'Con 0 rellena todos los clientes
            Dim fSmsPrincipal As SMS.frmPrincipal = SMS.frmPrincipal.Instance(_accessConnection, _discoName, _licenseOwner, _resizer, _alertText, 0, "")
            fSmsPrincipal.ShowDialog()
        End If
#End If

    End Sub

    Private Sub OpenTechnicalSheet(sender As System.Object, e As System.EventArgs) Handles cmdFichaTecnica.Click
#If FichaTecnica Then
        ' Only compiled with the FichaTecnica symbol; the sheet opens modally for the current
        ' client.
        Dim fleta As FichaTecnica.frmPrincipal = FichaTecnica.frmPrincipal.Instance(_accessConnection, _discoName, _licenseOwner, _resizer, _alertText, _clientId, _currentClientCode)

        Dim resp As DialogResult = fleta.ShowDialog()
#End If
    End Sub

    Private Sub ShowClinicalHistory(sender As System.Object, e As System.EventArgs) Handles cmdHistorialClinico.Click
#If Navigation Then
        ' OPCION_1 together with OPCION_2 or OPCION_3 opens the special history, and OPCION_1
        ' alone opens the alternate one. Without OPCION_1 the standard clinical history opens.
        If _launchArgs.Contains("OPCION_1") Then
            If _launchArgs.Contains("OPCION_2") Or _launchArgs.Contains("OPCION_3") Then
                Navigation.OpenSpecialClinicalHistory(_accessConnection, _discoName, _licenseOwner, _resizer, _alertText, _clientId)
            Else
                Navigation.OpenAlternateClinicalHistory(_accessConnection, _discoName, _licenseOwner, _resizer, _alertText, _clientId)
            End If
        Else
            Navigation.OpenClinicalHistory(_accessConnection, _discoName, _licenseOwner, _resizer, _alertText, _clientId)
        End If
#End If
    End Sub


End Class
