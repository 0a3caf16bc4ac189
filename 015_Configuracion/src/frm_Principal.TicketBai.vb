' Handles the configuration screen's controls for electronic invoicing (TicketBai, VeriFactu,
' rectifying invoices), barcode format, blind cash closing, help text and launching sibling
' executables. Checkbox handlers act only while both _isEditMode and _canEdit are true. Code that
' sets a checkbox itself first clears _canEdit, so the CheckedChanged event it raises skips that
' handler's dialogs and its ModoCambios call. Some settings are written to the CONFIGURACION table
' as soon as they change. Others are left to ModoCambios. lanzarPrincipal builds the controls with
' _canEdit off, then applies colours and rescales the form.
Imports System.IO
Imports VB = Microsoft.VisualBasic

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' TicketBai and VeriFactu exclude each other. Checking TicketBai clears VeriFactu with
    ''' _canEdit off, so OnVeriFactuChanged does nothing, and then the activation dialog opens.
    ''' Unchecking TicketBai only shows a warning dialog, and the box stays unchecked whatever that
    ''' dialog returns.
    ''' </summary>
    Private Sub OnTicketBaiChanged(sender As Object, e As EventArgs) Handles chkTicketBai.CheckedChanged
        If _isEditMode Then
            If _canEdit Then
                If chkTicketBai.Checked Then
                    _canEdit = False
                    chkVeriFactu.Checked = False
                    _canEdit = True

                    Dim posicion As New Point(390, 170)
                    Dim tamaño As New Size(850, 374)
                    Dim formulario2 As New FacturacionElectronicaPV.frmActivarTB(_database._conexion, _diskPath, _companyCode, "JALVOVAN", posicion, tamaño)
                    Dim dialRes2 As System.Windows.Forms.DialogResult
                    dialRes2 = formulario2.ShowDialog

                    ' The dialog result is not read. Only the form's ActivarTicketbai property
                    ' decides whether the check stands, and a False value undoes it without
                    ' re-entering this handler.
                    If formulario2.ActivarTicketbai = False Then
                        _canEdit = False
                        chkTicketBai.Checked = False
                        _canEdit = True
                    End If
                Else
                    Dim posicion As New Point(390, 170)
                    Dim tamaño As New Size(850, 374)
                    Dim formulario2 As New Configuracion.frmAvisoQuitarTB(_connection, _diskPath, _companyCode, _resizer, _applicationPath, posicion, tamaño)
                    Dim dialRes2 As System.Windows.Forms.DialogResult
                    dialRes2 = formulario2.ShowDialog
                End If

                ' ModoCambios runs after both branches, including when the activation was undone.
                ModoCambios()
            End If
        End If
    End Sub


    ''' <summary>
    ''' The return value of Start is not examined. The form closes with Cancel whether or not
    ''' Plantillas.exe started.
    ''' </summary>
    Private Sub LaunchAndClose(sender As Object, e As EventArgs) Handles Button3.Click
        Dim proceso As New Process
        proceso.StartInfo.FileName = Application.StartupPath & "\Plantillas.exe"
        Dim res As Boolean = proceso.Start
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only checking the box opens the activation dialog. If the dialog returns Cancel, the check
    ''' is undone with _canEdit off. Unchecking only calls ModoCambios.
    ''' </summary>
    Private Sub OnFacturasRectChanged(sender As Object, e As EventArgs) Handles chkFacturasRect.CheckedChanged
        If _isEditMode Then
            If _canEdit Then

                If Me.chkFacturasRect.Checked Then
                    Dim posicion As New Point(290, 320)
                    Dim tamaño As New Size(850, 374)
                    Dim formulario2 As New frmActivarFactRect(_database._conexion, _diskPath, _companyCode, _resizer, "JALVOVAN", posicion, tamaño)

                    If formulario2.ShowDialog = Windows.Forms.DialogResult.Cancel Then

                        _canEdit = False
                        chkFacturasRect.Checked = False

                        _canEdit = True
                    End If
                End If
                ModoCambios()
            End If
        End If
    End Sub


    Private Sub OnHelpHoverTicketBai(sender As Object, e As MouseEventArgs) Handles chkTicketBai.MouseMove
        txtHelp.Text = "TicketBai"
    End Sub

    Private Sub OnHelpHoverFacturasRect(sender As Object, e As MouseEventArgs) Handles chkFacturasRect.MouseMove
        txtHelp.Text = "Impresión formato libre" + Chr(13) + Chr(10) + "Permite utilizar impresión de facturas rectificativas"

    End Sub
    Private Sub OpenUserPermissions(sender As Object, e As EventArgs) Handles cmdCajonInteligente.Click
        Dim frmPermisosAutocobro As PermisosUsuarios.frmPermisosAutocobro = PermisosUsuarios.frmPermisosAutocobro.Instance(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
        Dim res As System.Windows.Forms.DialogResult = frmPermisosAutocobro.ShowDialog
    End Sub
    ''' <summary>
    ''' This handler has no _isEditMode or _canEdit test, so it also writes when the box is changed
    ''' in code. Deleting before inserting leaves one CIERRE_FRONT_CIEGO row holding S or N.
    ''' </summary>
    Private Sub SaveClosingMode(sender As Object, e As EventArgs) Handles chkCierreCiego.CheckedChanged


        ' Delete existing entry
        _database.GrabacionBD("Delete From [CONFIGURACION] where Titulo = 'CIERRE_FRONT_CIEGO'")
        ' Crear registro nuevo con el nuevo código
        Dim rs As Integer = _database.GrabacionBD("Insert into [CONFIGURACION] (Titulo, Contenido, Observaciones) values ('CIERRE_FRONT_CIEGO', '" & IIf(chkCierreCiego.Checked, "S", "N") & "', '')")

    End Sub

    Private Sub OnHelpHoverClosingMode(sender As Object, e As MouseEventArgs) Handles chkCierreCiego.MouseMove
        txtHelp.Text = "Cierre ciego" + Chr(13) + Chr(10) + "Oculta los importes esperados al realizar el cierre de caja"
    End Sub

    Private Sub OnPanelPaint(sender As Object, e As PaintEventArgs) Handles fr_cabecera.Paint

    End Sub

    Private Sub OpenInvoiceNotes(sender As Object, e As EventArgs) Handles cmdObsFactura.Click
        Dim frmObservacionesFactura As New frmObservacionesFactura(_connection, _diskPath, _companyCode, _resizer, _applicationPath)
        frmObservacionesFactura.Show()
    End Sub

    Private Sub LblInfo_Zoom2_Click(sender As Object, e As EventArgs) Handles LblInfo_Zoom2.Click

    End Sub


    ''' <summary>
    ''' The launch happens only if Precios.exe exists in the startup folder. Otherwise the click
    ''' does nothing and the form stays open.
    ''' </summary>
    Private Sub LaunchExternalTool(sender As Object, e As EventArgs) Handles cmdCierreAño.Click
        ' Lanzamos la aplicación 
        If File.Exists(Application.StartupPath & "\Precios.exe") Then
            Dim proceso As New Process
            proceso.StartInfo.FileName = Application.StartupPath & "\Precios.exe"
            Dim res As Boolean = proceso.Start
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Restarts SincroRaldaren.exe. Any instances already running are killed and waited for, and
    ''' then a new one is started. If the executable is missing, nothing happens, including no
    ''' kills.
    ''' </summary>
    Private Sub RestartExternalTool(sender As Object, e As EventArgs) Handles cmdAsistenteIA.Click
        Dim rutmen As String = Application.StartupPath & "\SincroRaldaren.exe"
        If File.Exists(rutmen) Then

            Dim NombreRutMen As String = "SincroRaldaren"

            ' Every running SincroRaldaren process is killed and awaited first. Errors from a
            ' process that has already exited are ignored.
            Dim procesos() As Process = Process.GetProcessesByName(NombreRutMen)
            For Each procesoActivo As Process In procesos
                Try
                    procesoActivo.Kill()
                    procesoActivo.WaitForExit()
                Catch ex As Exception

                End Try
            Next

            ' The two-second pause comes after all kills have completed and before the new
            ' instance starts.
            Threading.Thread.Sleep(2000)

            Dim rutmenconfinst As String = ""
            Dim proceso As New Process
            proceso.StartInfo.FileName = rutmen
            ' Arguments is an empty string, so the new instance starts with no arguments.
            proceso.StartInfo.Arguments = rutmenconfinst
            Dim resultProc As Boolean
            resultProc = proceso.Start
        End If

    End Sub

    ''' <summary>
    ''' Checking VeriFactu clears TicketBai with _canEdit off, so no TicketBai activation dialog
    ''' appears. Unchecking VeriFactu shows a warning dialog whose result is ignored.
    ''' </summary>
    Private Sub OnVeriFactuChanged(sender As Object, e As EventArgs) Handles chkVeriFactu.CheckedChanged
        If _isEditMode Then
            If _canEdit Then
                If chkVeriFactu.Checked Then
                    _canEdit = False
                    chkTicketBai.Checked = False
                    _canEdit = True

                Else
                    Dim posicion As New Point(390, 170)
                    Dim tamaño As New Size(850, 374)

                    Dim formulario2 As New FacturacionElectronicaPV.frmAvisoQuitarVF(_database._conexion, _diskPath, _companyCode, "JALVOVAN", posicion, tamaño)
                    Dim dialRes2 As System.Windows.Forms.DialogResult
                    dialRes2 = formulario2.ShowDialog
                End If

                ModoCambios()

            End If

        End If
    End Sub

    ''' <summary>
    ''' Clicking the title image shows the executing assembly's simple name in lblDll.
    ''' </summary>
    Private Sub ShowAssemblyName(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
        lblDll.Visible = True
    End Sub

    ''' <summary>
    ''' This handler only refreshes the change state through ModoCambios. Nothing is written to the
    ''' database here.
    ''' </summary>
    Private Sub OnChangeModeRefresh(sender As Object, e As EventArgs) Handles chkNoCambiarFechaVenta.CheckedChanged
        If _isEditMode Then
            If _canEdit Then
                ModoCambios()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checking the new EAN13 option clears the code128 and EAN13 boxes and their flags. Unchecking
    ''' it leaves them as they are.
    ''' </summary>
    Private Sub OnEan13NewChanged(sender As Object, e As EventArgs) Handles chk_ean13_nuevo.CheckedChanged
        codigoean13_nuevo = chk_ean13_nuevo.Checked
        If codigoean13_nuevo Then
            check_code128.Checked = False
            codigocode128 = False
            check_ean13.Checked = False
            codigoean13 = False
        End If
        ' All three barcode keys are deleted, but only CODIGOEAN13_NUEVO is inserted again.
        ' Checking writes ('CODIGOEAN13_NUEVO', 'S', ''). Unchecking writes 'N' and also leaves no
        ' CODIGOEAN13 or CODIGOCODE128 row.
        _database.Delete_BD_Local("CONFIGURACION", _configKey, _localMode, "CODIGOEAN13")
        _database.Delete_BD_Local("CONFIGURACION", _configKey, _localMode, "CODIGOEAN13_NUEVO")
        _database.Delete_BD_Local("CONFIGURACION", _configKey, _localMode, "CODIGOCODE128")
        _database.Insert_BD_Local("CONFIGURACION", "('CODIGOEAN13_NUEVO', '" & IIf(codigoean13_nuevo, "S", "N") & "', '')", _configKey, _localMode, "")
    End Sub

    ''' <summary>
    ''' Creates a Jet OLE DB connection to _informes.mdb in the startup folder. The connection is
    ''' not opened here.
    ''' </summary>
    Public Sub AbroConexionInformes()
        Dim strConexion As String
        strConexion = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\_informes.mdb"
        _reportConnection = New OleDb.OleDbConnection(strConexion)
    End Sub
    ''' <summary>
    ''' _canEdit stays False while InitializeComponent runs, so CheckedChanged events raised by the
    ''' initial checkbox states hit the guarded handlers without opening dialogs.
    ''' </summary>
    Public Sub lanzarPrincipal()
        _canEdit = False
        InitializeComponent()
        _canEdit = True
        _colorizer = New Utilidades.Colorear(_connection, _diskPath, _companyCode, Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString())
        _colorizer.ColorearFormulario(Me)


        Panel4.BackColor = Color.White

        ' The resizer supplies reference dimensions, and the form is scaled from them. The form's
        ' resulting size then becomes the new _originalWidth and _originalHeight.
        _resizer.ObtenerDimensiones(_originalWidth, _originalHeight)
        _resizer.CambiarTamaño(Me, Me.Width, Me.Height, _originalWidth, _originalHeight, True)
        _originalWidth = Me.Width
        _originalHeight = Me.Height
    End Sub

    ''' <summary>
    ''' Returns the data source file name up to its first dot, in upper case. For example, a
    ''' DataSource of C:\Datos\Tienda.sdf gives TIENDA.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim res As String = ""
        res = VB.Split(IO.Path.GetFileName(_connection.DataSource), ".")(0)
        ' The test is case-insensitive. If the connection string contains "informes" or "_a.vdm",
        ' the connection's Database property is used instead of the file name.
        If LCase(_connection.ConnectionString).Contains("informes") Or LCase(_connection.ConnectionString).Contains("_a.vdm") Then
            res = _connection.Database
        End If
        obtenerNombreBD = UCase(res)
    End Function

End Class
