' Swaps the main button panel for sub-panels (opening schedule, test-data deletion), opens modal
' child windows, and reacts to several configuration check boxes. Each sub-panel is opened by
' hiding fr_botones, cmd_Generales, cmd_Otros, Button1, Button2 and LocucionVoz1, and its accept
' and cancel handlers show that same set again. The schedule is read from and written to the
' configuration table using _diskPath and _companyCode in both the query and the update condition.
' Handlers that change settings call ModoCambios only when both _isEditMode and _canEdit are true.
Imports System.IO.Ports
Imports Utilidades.Varios
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Utilidades
Imports ConfRegional
Imports LocucionVoz
Imports BotonAyuda
Imports CopiaSeguridad
Imports Ticket
Imports CambioIdiomas
Imports FacturacionElectronicaPV.FuncionesComunes
Imports FacturacionElectronicaPV.ConexionNet

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

#Region "Grupo de procedimientos que controlan la visibilidad de los botones"
    ''' <summary>
    ''' The schedule frame takes the location of fr_Otros, so it shows in that screen area while the
    ''' main buttons are hidden.
    ''' </summary>
    Private Sub cmdHorario_Click(sender As System.Object, e As System.EventArgs) Handles cmdHorario.Click
        cmd_Generales.Visible = False
        cmd_Otros.Visible = False

        Me.Button1.Visible = False
        Me.Button2.Visible = False

        Me.frHorario.Location = Me.fr_Otros.Location

        Me.fr_botones.Visible = False
        Me.frHorario.Visible = True
        Me.LocucionVoz1.Visible = False

    End Sub
    ''' <summary>
    ''' Shows again every control that cmdHorario_Click hid.
    ''' </summary>
    Private Sub cmdCancelarHorario_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancelarHorario.Click
        Me.frHorario.Visible = False
        Me.fr_botones.Visible = True
        cmd_Generales.Visible = True
        cmd_Otros.Visible = True
        Me.Button1.Visible = True
        Me.Button2.Visible = True
        Me.LocucionVoz1.Visible = True
    End Sub
    ''' <summary>
    ''' When a row is found, each bound starts at 00:00 or 24:00 and is replaced only when the
    ''' stored value's text is longer than five characters. For example, a date-time holding 08:15
    ''' gives "08:15" in txtDesde and "15" in txtDesdeMinutos.
    ''' </summary>
    Private Sub LoadScheduleFromDatabase()
        Dim sentencia As String

        sentencia = ConsultaHorario & _diskPath & _companyCode & FinConsulta

        Dim dr As DataTableReader
        dr = _database.ConsultaBD_DataTableReader(sentencia)
        ' Read returns False when no configuration row matches, which leaves the full-day range of
        ' 00:00 to 24:00.
        If dr.Read Then
            Me.txtDesde.Text = "00:00"
            Me.txtDesdeMinutos.Text = "00"
            If dr(CampoDesdeHorario).ToString().Length > 5 Then
                Me.txtDesde.Text = Format(dr(CampoDesdeHorario), "HH:mm")
                Me.txtDesdeMinutos.Text = Format(dr(CampoDesdeHorario), "mm")
            End If
            Me.txtHasta.Text = "24:00"
            Me.txtHastaMinutos.Text = "00"
            If dr(CampoHastaHorario).ToString().Length > 5 Then
                Me.txtHasta.Text = Format(dr(CampoHastaHorario), "HH:mm")
                Me.txtHastaMinutos.Text = Format(dr(CampoHastaHorario), "mm")
            End If
        Else ' Si no hay ningun valor seteado entonces ponemos por defecto mochila de 0-24
            Me.txtDesde.Text = "00:00"
            Me.txtHasta.Text = "24:00"
            Me.txtDesdeMinutos.Text = "00"
            Me.txtHastaMinutos.Text = "00"
        End If

        ' The reader is closed only on the normal path; an exception thrown above leaves it open.
        dr.Close()
    End Sub
    ''' <summary>
    ''' Builds an update fragment that wraps each text between constant pieces, doubling single
    ''' quotes so a typed quote cannot end the SQL literal. The condition uses the same path and
    ''' company code as the load query, so the saved row is the one LoadScheduleFromDatabase reads.
    ''' </summary>
    Private Sub SaveSchedule(sender As System.Object, e As System.EventArgs) Handles cmdAceptarHorario.Click

        Dim actualizacionBD As String, condicion As String

        actualizacionBD = ClaveDesdeHorario & Me.txtDesde.Text.Replace("'", "''") & ClavePoint & Me.txtDesdeMinutos.Text.Replace("'", "''") & FinLinea
        actualizacionBD = actualizacionBD & ClaveHastaHorario & Me.txtHasta.Text.Replace("'", "''") & ClavePoint & Me.txtHastaMinutos.Text.Replace("'", "''") & FinLinea

        condicion = CondicionHorario & _diskPath & _companyCode & FinConsulta

        Call _database.Update_BD_Local(TablaConfiguracion, actualizacionBD, "", True, condicion, True, "", "", "", RegistroConfiguracionNumerico)

        ' These are the same controls that cmdCancelarHorario_Click restores. Keep the two lists
        ' in step or a button stays hidden after saving.
        Me.frHorario.Visible = False
        Me.fr_botones.Visible = True
        cmd_Generales.Visible = True
        cmd_Otros.Visible = True
        Me.Button1.Visible = True
        Me.Button2.Visible = True
        Me.LocucionVoz1.Visible = True

    End Sub
    ''' <summary>
    ''' If the database name is the restricted one and the access level is 1, the
    ''' Avisos.frmModCaducado dialog is shown in place of the permissions window. Otherwise the
    ''' permissions form is obtained through its Instance method and shown modally, and its result
    ''' is ignored.
    ''' </summary>
    Private Sub OpenPrincipalWindow(sender As System.Object, e As System.EventArgs) Handles cmdPermisos.Click

        ' And evaluates both comparisons. Neither has a side effect, so the result matches
        ' AndAlso.
        If (_databaseName = NombreBaseDatosRestringida And _accessLevel = 1) Then
            Dim fAviso As New Avisos.frmModCaducado(Me._connection, Me._diskPath, Me._companyCode, Me._resizer, Me._applicationPath)
            fAviso.ShowDialog()
        Else
            Dim fPermisosUsuario As PermisosUsuarios.frmPrincipal
            fPermisosUsuario = PermisosUsuarios.frmPrincipal.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
            Dim Rtdo As DialogResult = fPermisosUsuario.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Uses the same restricted-database gate as OpenPrincipalWindow, here in front of the viewer
    ''' configuration window.
    ''' </summary>
    Private Sub OpenViewerWindow(sender As Object, e As System.EventArgs) Handles cmdConfigVisor.Click

        If (_databaseName = NombreBaseDatosRestringida And _accessLevel = 1) Then
            Dim fAviso As New Avisos.frmModCaducado(Me._connection, Me._diskPath, Me._companyCode, Me._resizer, Me._applicationPath)
            Dim Rtdo As DialogResult = fAviso.ShowDialog()
        Else
            Dim fVisor As Visor.frmPrincipal
            fVisor = Visor.frmPrincipal.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
            Dim Rtdo As DialogResult = fVisor.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' The deletion frame is placed at fixed coordinates (left 100, top 400) instead of reusing
    ''' another frame's location.
    ''' </summary>
    Private Sub ApplyCleanupVisibility(sender As Object, e As System.EventArgs) Handles cmdEliminarDatosPrueba.Click
        Me.cmd_Generales.Visible = False
        Me.cmd_Otros.Visible = False
        Me.frEliminarDatosPrueba.Top = 400
        Me.frEliminarDatosPrueba.Left = 100


        Me.fr_botones.Visible = False
        Me.Button1.Visible = False
        Me.Button2.Visible = False
        Me.frEliminarDatosPrueba.Visible = True
        Me.LocucionVoz1.Visible = False

    End Sub

    ''' <summary>
    ''' ConfirmDeleteTestData also calls this handler directly, on both of its paths, to close the
    ''' panel.
    ''' </summary>
    Private Sub ApplyCleanupHiddenLayout(sender As Object, e As System.EventArgs) Handles cmdCancelarEliminarDatosPrueba.Click
        Me.frEliminarDatosPrueba.Visible = False
        Me.fr_botones.Visible = True
        cmd_Generales.Visible = True
        cmd_Otros.Visible = True
        Me.Button1.Visible = True
        Me.Button2.Visible = True
        Me.LocucionVoz1.Visible = True
    End Sub
    ''' <summary>
    ''' Checks whether VeriFactu or TicketBAI is active through a ConexionNet built on the same
    ''' connection. If either is active, the user is warned and the panel closes without deleting
    ''' anything. Otherwise EliminadosDatosPrueba runs before the panel closes.
    ''' </summary>
    Private Sub ConfirmDeleteTestData(sender As System.Object, e As System.EventArgs) Handles cmdAceptarEliminarDatosPrueba.Click

        Dim AppTTV As New FacturacionElectronicaPV.ConexionNet(_database._conexion)
        ' Or runs both checks even when the first already returns True.
        If (FacturacionElectronicaPV.FuncionesComunes.TieneActivadoVeriFactu(AppTTV) Or FacturacionElectronicaPV.FuncionesComunes.TieneActivadoTicketbai(AppTTV)) = True Then
            Dim resp As MsgBoxResult = MsgBox("No se puede borrar los datos de prueba si Tiene VeriFactu o Ticketbai activado", MsgBoxStyle.Exclamation, "Aviso")
            ApplyCleanupHiddenLayout(cmdCancelarEliminarDatosPrueba, e)
            Exit Sub
        Else
            EliminadosDatosPrueba()
            ApplyCleanupHiddenLayout(cmdCancelarEliminarDatosPrueba, e)
            Me.LocucionVoz1.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Shown is raised only the first time the form is displayed. The schedule boxes are filled at
    ''' that moment, and focus then goes to the name box.
    ''' </summary>
    Private Sub ReloadAndFocusName(sender As Object, e As EventArgs) Handles Me.Shown
        LoadScheduleFromDatabase()
        Me.txtnombre.Focus()
    End Sub
#End Region
    ''' <summary>
    ''' Puts the NO_imagen resource in the logo box and empties its Tag. The change is flagged only
    ''' under the edit-mode gate.
    ''' </summary>
    Private Sub cmdNoImagen_Click(sender As Object, e As EventArgs) Handles cmdNoImagen.Click
        Me.piclogo.Image = My.Resources.NO_imagen
        Me.piclogo.Tag = ""
        If _isEditMode Then
            If _canEdit Then
                Call ModoCambios()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes to the database on every change of the check box, including changes made from code,
    ''' and does not wait for edit mode. It first runs ActivaFiltroTerminal, then a statement
    ''' holding RegistroActivado or RegistroDesactivado according to the new state.
    ''' </summary>
    Private Sub SaveFilterRecords(sender As Object, e As EventArgs) Handles chkActivarFiltroTerminal.CheckedChanged
        ' Filtramos operaciones por terminal
        Dim filas As Integer
        ' 1) Actualizamos el estado en caso de que cambien los checkboxes para tenerlo actualizado de cara a nuevas operaciones
        filas = _database.GrabacionBD(ActivaFiltroTerminal)
        filas = _database.GrabacionBD(NombreConstanteFiltroTerminalCaracteristica & IIf(chkActivarFiltroTerminal.Checked = True, RegistroActivado, RegistroDesactivado) & FinFiltroTerminal)


    End Sub

    ''' <summary>
    ''' On Cancel, the handler is detached before Checked is reverted, so the revert does not raise
    ''' this event again and repeat the prompt. It is then reattached, and ModoCambios is not
    ''' called.
    ''' </summary>
    Private Sub ConfirmModeChange(sender As Object, e As EventArgs) Handles chkCajaDiaria.CheckedChanged
        If _isEditMode Then
            If _canEdit Then
                Dim Rtdo As MsgBoxResult = MsgBox("Esta acción afecta todos los terminales puestos en tienda, si es tienda multipuesto, se recomienda tenerlos cerrados o que estén en la caja donde se va hacer el cambio.", MsgBoxStyle.OkCancel, "Seleccione una opción")
                If Rtdo = MsgBoxResult.Cancel Then
                    RemoveHandler chkCajaDiaria.CheckedChanged, AddressOf ConfirmModeChange
                    chkCajaDiaria.Checked = Not chkCajaDiaria.Checked
                    AddHandler chkCajaDiaria.CheckedChanged, AddressOf ConfirmModeChange
                    Exit Sub
                End If
                Call ModoCambios()
            End If
        End If
    End Sub

    Private Sub HandleFormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Opens the import dialog modally with the database connection, the colorizer and the resizer.
    ''' </summary>
    Private Sub OpenImportDialog(sender As Object, e As EventArgs) Handles Button1.Click
        Dim f As New frmImportaDatos(Me._database._conexion, Me._colorizer, Me._resizer)
        Dim Rtdo As DialogResult = f.ShowDialog()

    End Sub

    ''' <summary>
    ''' Lays the fields out relative to the check box. The text box goes 6 pixels to its right, the
    ''' label aligns with the text box, and the accept button goes 6 pixels past the text box. For
    ''' example, a check box at left 20 with width 100 puts the text box at 126.
    ''' </summary>
    Private Sub ToggleSqlServerFields(sender As Object, e As EventArgs) Handles chkSqlServer.CheckedChanged
        If Me.chkSqlServer.Checked Then
            Me.txtServidorSqlServer.Visible = True
            Me.lblServidorSqlServer.Visible = True
            Me.cmdAceptarSqlServer.Visible = True
            Me.txtServidorSqlServer.Left = Me.chkSqlServer.Left + Me.chkSqlServer.Width + 6
            Me.lblServidorSqlServer.Left = Me.txtServidorSqlServer.Left
            Me.cmdAceptarSqlServer.Left = Me.txtServidorSqlServer.Left + Me.txtServidorSqlServer.Width + 6
            ' The value returned by Focus is ignored, so the call only moves the focus.
            If Me.txtServidorSqlServer.Focus Then
            End If
        Else
            Me.txtServidorSqlServer.Visible = False
            Me.lblServidorSqlServer.Visible = False
            Me.cmdAceptarSqlServer.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' A non-empty server name is written to the path formed by appending NOMBRE to
    ''' Application.StartupPath, and the form then closes. With an empty name, OK exits the
    ''' application and Cancel leaves the form open.
    ''' </summary>
    Private Sub SaveSqlServerConfig(sender As Object, e As EventArgs) Handles cmdAceptarSqlServer.Click
        If Me.txtServidorSqlServer.Text.Length > 0 Then
            Const NOMBRE = "Server.Configuration"
            If File.Exists(Application.StartupPath & NOMBRE) Then
                File.Delete(Application.StartupPath & NOMBRE)
            End If

            File.WriteAllText(Application.StartupPath & NOMBRE, Me.txtServidorSqlServer.Text)
            Me.Close()
        Else
            Dim Rtdo As MsgBoxResult = MsgBox("Debe rellenar el servidor sql server, o acepte salir del aplicativo", MsgBoxStyle.OkCancel, My.Resources.Principal.Aviso)
            If Rtdo = MsgBoxResult.Ok Then
                Application.Exit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the database notice dialog modally, with the same arguments used for the other notice
    ''' windows.
    ''' </summary>
    Private Sub ShowDatabaseWarning(sender As Object, e As EventArgs) Handles Button2.Click
        Dim fAviso As New Avisos.frmAvisoBaseDatos(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
        Dim Rtdo As DialogResult = fAviso.ShowDialog()
    End Sub

    Private Sub chkSqlServer_MouseMove(sender As Object, e As MouseEventArgs) Handles chkSqlServer.MouseMove
        Me.txtHelp.Text = "A partir de la version 1.0.0.0 en la configuracion general se activa si queremos utilizar MDF Server (SqlServer )"
    End Sub

    ''' <summary>
    ''' The four double-numbering fields follow the check box state, so unchecking it hides them
    ''' while their values stay as they are.
    ''' </summary>
    Private Sub ToggleDoubleNumbering(sender As Object, e As EventArgs) Handles chkDobleNumeracion.CheckedChanged
        Me.Label23.Visible = Me.chkDobleNumeracion.Checked
        Me.Label26.Visible = Me.chkDobleNumeracion.Checked
        Me.txtUltBoleta.Visible = Me.chkDobleNumeracion.Checked
        Me.txtBoletaInicial.Visible = Me.chkDobleNumeracion.Checked

        If _isEditMode Then
            If _canEdit Then
                Call ModoCambios()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a Redimensionar from the connection, path and company code and passes it to the
    ''' barcode designer, where the other child windows receive the shared _resizer.
    ''' </summary>
    Private Sub OpenBarcodeDesigner(sender As Object, e As EventArgs) Handles cmdEtiqueta.Click
        Dim RedimensionarEtiqueta As New Utilidades.Redimensionar(Me._connection, Me._diskPath, Me._companyCode)
        Dim fModRedimensionar As New CodigoBarras.frm_principal(Me._connection, Me._diskPath, Me._companyCode, RedimensionarEtiqueta, Me._applicationPath)

        Dim rtdo As DialogResult = fModRedimensionar.ShowDialog
    End Sub
End Class
