' Shows or hides configuration controls on the main form according to the database name, the
' access level and the connection string. It also opens the related setup forms. ApplyPermissions
' runs a fixed sequence of visibility checks; several controls are set more than once, so the last
' check that applies decides. Most button handlers get their form through an Instance factory with
' the same five shared fields and show it non-modally. Contracts, incidents, returns, prices and
' password change first pass a gate that can show a modal notice and stop instead.
Imports System.Data.OleDb
Imports Helpers

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

#Region "Interfaces Públicas (Métodos)"

    'Comprobaremos si tiene que ver los controles siguiendo el orden de la función 'CargarCheckConteoCierreCiego()'
    Private Sub ApplyPermissions()

        ' cmdEliminarDatosPrueba is only reconsidered when the database name equals the first
        ' table string exactly or contains any of the others. VB's Or does not short-circuit, so
        ' every Contains call runs.
        If _databaseName = StringTable.GetString(12887) Or _databaseName.Contains(StringTable.GetString(32582)) Or _databaseName.Contains(StringTable.GetString(12847)) _
        Or _databaseName.Contains(StringTable.GetString(22036)) Or _databaseName.Contains(StringTable.GetString(12828)) Or _databaseName.Contains(StringTable.GetString(12872)) _
        Or _databaseName.Contains(StringTable.GetString(21957)) Or _databaseName.Contains(StringTable.GetString(22029)) Or _databaseName.Contains(StringTable.GetString(21978)) _
        Or _databaseName.Contains(StringTable.GetString(32599)) Or _databaseName.Contains(StringTable.GetString(32620)) Or _databaseName.Contains(StringTable.GetString(12925)) _
        Or _databaseName.Contains(StringTable.GetString(21995)) Or _databaseName.Contains(StringTable.GetString(22012)) Or _databaseName.Contains(StringTable.GetString(32639)) Then
            ' The button changes only when the result of HaEliminadoDatosPrueba matches a
            ' table-derived Boolean. Otherwise it keeps its designer visibility.
            If HaEliminadoDatosPrueba() = (NumberTable.GetNumber(12960) <> 0) Then
                Me.cmdEliminarDatosPrueba.Visible = NumberTable.GetNumber(12964) <> 0
            End If
        End If

        'Ocultamos espera dinamica en deposito y las locuciones
        If _databaseName.Contains(StringTable.GetString(32599)) Or _databaseName.Contains(StringTable.GetString(32620)) Or _databaseName.Contains(StringTable.GetString(12872)) Or _databaseName.Contains(StringTable.GetString(32639)) Then
            ' The access-level check further down sets these same two controls again, so for that
            ' level it overrides this result.
            Me.DynamicDepositCheckBox.Visible = NumberTable.GetNumber(12968) <> 0
            Me.LocucionVozMini2.Visible = NumberTable.GetNumber(12972) <> 0
        End If


        ' Each of the three Contains results must equal its own table-derived Boolean; And also
        ' evaluates every operand. This lets one test require a substring to be absent while
        ' another requires it to be present.
        If (_databaseName.Contains(StringTable.GetString(32599)) = (NumberTable.GetNumber(12976) <> 0) And _databaseName.Contains(StringTable.GetString(32620)) = (NumberTable.GetNumber(12980) <> 0) And _databaseName.Contains(StringTable.GetString(12872)) = (NumberTable.GetNumber(12984) <> 0)) Then
            Me.cmdHorario.Visible = NumberTable.GetNumber(12988) <> 0
        End If


        ' These two are set unconditionally, before CargarCheckConteoCierreCaja runs.
        chkConteoCierre.Visible = NumberTable.GetNumber(12992) <> 0
        Me.LocucionVozMini6.Visible = NumberTable.GetNumber(12996) <> 0

        ' Runs between the unconditional settings and the remaining checks, so anything those
        ' later checks touch still ends up with their value.
        CargarCheckConteoCierreCaja()

        ' In this test the exact-equality comparison uses a different string from the first block;
        ' the rest are substring tests.
        If _databaseName.Contains(StringTable.GetString(12887)) Or _databaseName.Contains(StringTable.GetString(32582)) Or _databaseName.Contains(StringTable.GetString(12847)) Or _databaseName = StringTable.GetString(22036) Or _databaseName.Contains(StringTable.GetString(32639)) Then
            Me.cmdFacturas.Visible = NumberTable.GetNumber(13008) <> 0
        End If

        'Ocultamos espera dinamica en deposito y las locuciones
        If _accessLevel = NumberTable.GetNumber(13012) Then
            ' Runs after the name-based hiding above, so when the access level matches, this
            ' decides the final visibility of both controls.
            Me.DynamicDepositCheckBox.Visible = NumberTable.GetNumber(13016) <> 0
            Me.LocucionVozMini2.Visible = NumberTable.GetNumber(13020) <> 0
        End If

        ' chkBloqueoSinStock and its voice label follow the same pattern: one name is compared for
        ' equality, the rest as substrings.
        If _databaseName.Contains(StringTable.GetString(32599)) Or _databaseName.Contains(StringTable.GetString(32620)) Or _databaseName.Contains(StringTable.GetString(12872)) _
        Or _databaseName.Contains(StringTable.GetString(12847)) Or _databaseName.Contains(StringTable.GetString(32639)) Or _databaseName.Contains(StringTable.GetString(22036)) _
        Or _databaseName.Contains(StringTable.GetString(12828)) Or _databaseName = StringTable.GetString(12887) Or _databaseName.Contains(StringTable.GetString(32582)) Then
            Me.chkBloqueoSinStock.Visible = NumberTable.GetNumber(13032) <> 0
            Me.LocucionVozMini9.Visible = NumberTable.GetNumber(13036) <> 0
        End If

        ' Only the connection string is lower-cased; the table strings are matched as given, and
        ' Contains is case-sensitive.
        If LCase(_connection.ConnectionString).Contains(StringTable.GetString(3023)) Or LCase(_connection.ConnectionString).Contains(StringTable.GetString(3032)) Then
            Me.Button1.Visible = NumberTable.GetNumber(13040) <> 0
            ' cmd_Otros moves into Button1's slot. Location is a Point structure, so this copies
            ' the coordinates rather than linking the two buttons.
            Me.cmd_Otros.Location = Me.Button1.Location
            Me.cmdCopiaSeguridad.Visible = NumberTable.GetNumber(13044) <> 0
        End If

        Me.chkCierreCiego.Visible = NumberTable.GetNumber(13048) <> 0


        ' Called last, after chkCierreCiego's visibility is already fixed.
        CargarCheckConteoCierreCiego()
    End Sub

    ''' <summary>
    ''' The result starts from one table value and is replaced by another as soon as the query
    ''' returns any row. Only the presence of a row matters; no column is read.
    ''' </summary>
    Public Function HaEliminadoDatosPrueba() As Boolean

        Dim LeerDR As DataTableReader = _database.ConsultaBD_DataTableReader(StringTable.GetString(32658))
        Dim mEliminado As Boolean = NumberTable.GetNumber(13052) <> 0

        If LeerDR.Read() Then mEliminado = NumberTable.GetNumber(13056) <> 0
        ' The reader is closed before returning, on both the row and no-row paths.
        LeerDR.Close()

        Return mEliminado

    End Function

#End Region

#Region "Interfaces Privadas (Métodos)"


    Private Sub OpenPrinterSetup(sender As System.Object, e As System.EventArgs) Handles cmdImpresoras.Click

        ' Instance receives the connection, disk path, company code, resizer and application path;
        ' the form is shown modelessly, so this handler returns at once.
        Dim mFrmImp As Ticket.frmAltaImpresoras = Ticket.frmAltaImpresoras.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
        mFrmImp.Show()

    End Sub


    ''' <summary>
    ''' CheckedChanged fires on every change of Checked, including changes made from code. Each
    ''' toggle therefore writes to the database.
    ''' </summary>
    Private Sub RecordCashCount(sender As System.Object, e As System.EventArgs) Handles chkConteoCierre.CheckedChanged

        Dim mResultadoMSBBD As Integer
        ' Two writes run in order: first a statement taken from the string table, then the UPDATE
        ' below. Each return value overwrites the previous one and neither is inspected.
        mResultadoMSBBD = _database.GrabacionBD(StringTable.GetString(32806))
        ' EstadoPermiso gets one of two table strings depending on Checked. The remainder of the
        ' statement comes from the string table.
        mResultadoMSBBD = _database.GrabacionBD("UPDATE CajaDiariaPermisos SET EstadoPermiso='" & IIf(Me.chkConteoCierre.Checked = True, StringTable.GetString(22462), StringTable.GetString(28209)) & StringTable.GetString(10185))

    End Sub


    Private Sub chkConteoCierre_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles chkConteoCierre.MouseMove

        ' The MouseMove handlers below all put fixed help text into txtHelp. The text stays there
        ' until another control's handler replaces it.
        Me.txtHelp.Text = "De esta manera el Cajero podrá hacer el recuento del total de dinero en efectivo y porcentajes de tarjeta con un margen de error."

    End Sub

    Private Sub chkContraseñas_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles chkContraseñas.MouseMove

        Me.txtHelp.Text = "Se trata de las contraseñas registradas en la Base de Datos."

    End Sub


    Private Sub DynamicDepositCheckBox_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles DynamicDepositCheckBox.MouseMove

        Me.txtHelp.Text = "Si el comercio no cuenta con el suficiente espacio, ampliamos la capacidad del PC que se le suministre, añadiendo más capacidad en el disco duro, impresora de mayor capacidad de gestión conectada a la red ethernet. Por ejemplo: Recibo de porte."

    End Sub

    Private Sub chkPrivacidad_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles chkPrivacidad.MouseMove

        Me.txtHelp.Text = "Información acerca del PC En que BBDD nos conectamos, que versión usamos, sistema operativo del PC. Datos del comercio, teléfono, domicilio. Datos acerca del Técnico de Selralin."

    End Sub

    Private Sub chkCajaDiaria_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles chkCajaDiaria.MouseMove

        Me.txtHelp.Text = "Si la caja diaria está activa, al volver, arrancar la aplicación, los datos se seguirán conservando. Si no está activa, los datos se pierden. "

    End Sub

    Private Sub chkActivarFiltroTerminal_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles chkActivarFiltroTerminal.MouseMove

        Me.txtHelp.Text = "Cuando desde el Panel de Control del programa sea necesario cierre de Caja, el  botón de Cerrar Caja, solo le aparecerá al Usuario " & _
                          """Terminal"" que se ha dado de alta en la Base de Datos."


    End Sub

    Private Sub OpenCashDrawerSetup(sender As System.Object, e As System.EventArgs) Handles cmdConfCajetin.Click

        ' Same factory pattern as the printer setup; shown modelessly.
        Dim mCajetin As Ticket.frm_ConfCajetin = Ticket.frm_ConfCajetin.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
        mCajetin.Show()

    End Sub

    Private Sub OpenLanguageSelector(sender As System.Object, e As System.EventArgs) Handles cmdIdiomas.Click

        ' The language form is opened through the same Instance factory and arguments.
        Dim mCambio As CambioIdiomas.frm_Idiomas = CambioIdiomas.frm_Idiomas.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
        mCambio.Show()


    End Sub


    Private Sub OpenContractSettings(sender As System.Object, e As System.EventArgs) Handles cmdContratro.Click

        ' The gate needs both parts: an exact database-name match, and the access-level comparison
        ' equalling a table Boolean. Comparing (x = n) = b lets the table choose whether the level
        ' must match or must differ. When the gate holds, the notice is shown modally and the
        ' contract form never opens.
        If _databaseName = StringTable.GetString(12887) And (_accessLevel = NumberTable.GetNumber(13068)) = (NumberTable.GetNumber(13072) <> 0) Then
            Dim myFrmModCaducado As New Avisos.frmModCaducado(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
            myFrmModCaducado.ShowDialog()
            Exit Sub
        End If

        'TIENES PERMISOS PARA MODIFICAR --> Modificamos, Visualizamos, Navegamos
        Dim mFrmCon As frm_ContratoConfi
        ' Reached only when the gate above did not apply.
        mFrmCon = frm_ContratoConfi.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
        mFrmCon.Show()

    End Sub

    Private Sub OpenIncidents(sender As System.Object, e As System.EventArgs) Handles cmdIncidencias.Click

        ' Same gate as in OpenContractSettings, with its own table values.
        If _databaseName = StringTable.GetString(12887) And (_accessLevel = NumberTable.GetNumber(13084)) = (NumberTable.GetNumber(13088) <> 0) Then
            Dim myFrmModCaducado As New Avisos.frmModCaducado(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
            myFrmModCaducado.ShowDialog()
            Exit Sub
        End If

        'TIENES PERMISOS PARA MODIFICAR --> Modificamos, Visualizamos, Navegamos
        Dim mFrmInc As Incidencias.frm_Incidencias = Incidencias.frm_Incidencias.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
        mFrmInc.Show()

    End Sub

    Private Sub OpenReturns(sender As System.Object, e As System.EventArgs) Handles cmdRetiradas.Click

        ' Same gate, again with separate table values, so each button can be configured
        ' independently.
        If _databaseName = StringTable.GetString(12887) And (_accessLevel = NumberTable.GetNumber(13100)) = (NumberTable.GetNumber(13104) <> 0) Then
            Dim myFrmModCaducado As New Avisos.frmModCaducado(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
            Dim resultado As DialogResult = myFrmModCaducado.ShowDialog()
            Exit Sub
        End If

        'TIENES PERMISOS PARA MODIFICAR --> Modificamos, Visualizamos, Navegamos
        Dim mFrmRep As Retiradas.frm_Retiradas = Retiradas.frm_Retiradas.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
        mFrmRep.Show()

    End Sub

    Private Sub OpenInvoices(sender As System.Object, e As System.EventArgs) Handles cmdFacturas.Click

        ' When UsesInvoiceRegistry returns True, frm_Facturas opens; on False,
        ' frm_RegistroFacturas opens.
        If UsesInvoiceRegistry() Then
            Dim mFrmFac As Facturas.frm_Facturas = Facturas.frm_Facturas.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
            mFrmFac.Show()
        Else
            Dim mFrmFac2 As Facturas.frm_RegistroFacturas = Facturas.frm_RegistroFacturas.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
            mFrmFac2.Show()
        End If


    End Sub

    Private Function UsesInvoiceRegistry() As Boolean

        ' Only the first row of FazLibroRegFac is used.
        Dim LeerDR As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT * FROM FazLibroRegFac")

        If LeerDR.Read = True Then
            ' CBool on a DBNull value throws InvalidCastException, so a null FazLibroRegFactura
            ' stops the invoice button. The reader is left open in that case.
            UsesInvoiceRegistry = CBool(LeerDR("FazLibroRegFactura"))
            LeerDR.Close()
        Else
            LeerDR.Close()
            ' An empty table falls back to a table-derived default, with the reader already
            ' closed.
            UsesInvoiceRegistry = NumberTable.GetNumber(13108) <> 0
        End If

    End Function

    Private Sub OpenPrices(sender As System.Object, e As System.EventArgs) Handles cmdPrecios.Click

        ' Same modal-notice gate as the other handlers, with its own table values.
        If _databaseName = StringTable.GetString(12887) And (_accessLevel = NumberTable.GetNumber(13120)) = (NumberTable.GetNumber(13124) <> 0) Then
            Dim myFrmModCaducado As New Avisos.frmModCaducado(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
            Dim resultado As DialogResult = myFrmModCaducado.ShowDialog()
            Exit Sub
        End If

        'TIENES PERMISOS PARA MODIFICAR --> Modificamos, Visualizamos, Navegamos
        Dim mFrmRep As Precios.frm_Precios = Precios.frm_Precios.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
        mFrmRep.Show()

    End Sub

    Private Sub OpenPasswordChange(sender As System.Object, e As System.EventArgs) Handles cmdPWDireccion.Click

        ' Same gate; when it applies, the password form is not opened.
        If _databaseName = StringTable.GetString(12887) And (_accessLevel = NumberTable.GetNumber(13136)) = (NumberTable.GetNumber(13140) <> 0) Then
            Dim myFrmModCaducado As New Avisos.frmModCaducado(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
            Dim resultado As DialogResult = myFrmModCaducado.ShowDialog()
            Exit Sub
        End If

        Dim fNewFrmCambPWDireccion As frm_CambioPWDireccion = frm_CambioPWDireccion.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
        fNewFrmCambPWDireccion.Show()

    End Sub

    Private Sub ValidateCopiesText(sender As System.Object, e As System.EventArgs) Handles txtNumCopias.TextChanged

        ' When the text has a given length or equals a given string, it is replaced. Setting Text
        ' raises TextChanged again, so the handler re-enters once with the new value before this
        ' call finishes.
        If Me.txtNumCopias.Text.Length = NumberTable.GetNumber(13144) Or Me.txtNumCopias.Text = StringTable.GetString(8743) Then
            Me.txtNumCopias.Text = StringTable.GetString(23483)
        End If

        ' ModoCambios runs only when both _isEditMode and _canEdit are set, including on the
        ' re-entrant call after a replacement.
        If _isEditMode Then
            If _canEdit Then
                ModoCambios()
            End If
        End If


    End Sub

    Private Sub OpenTicketSelection(sender As System.Object, e As System.EventArgs) Handles cmdTicket.Click


        ' The ticket form opens without any gate, through the same factory arguments as the other
        ' setup forms.
        Dim mFrmTic As Ticket.frmSelDisTicket = Ticket.frmSelDisTicket.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
        mFrmTic.Show()

    End Sub

#End Region

End Class
