' Builds and runs the main employee form as a single shared instance, wiring its database
' connections, license check, the commissions form and edit-tracking handlers. Callers get the
' form through Instance, then call lanzarPrincipal to build and size its controls. Every edit
' handler works only when both _canEdit and _inEditMode are true, and then calls ModoCambios.
' _activeInstance is cleared on close or when the license dialog shuts the form, so the next
' Instance call builds a fresh form.
Imports System.Data.OleDb
Imports Empleados.Utilidades
Imports Utilidades

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Propiedades"

    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String,
            ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As frm_Principal
        Get
            ' A form is created only when none is active; otherwise the open one is brought to
            ' front and all the arguments passed in are ignored.
            If _activeInstance Is Nothing Then
                _activeInstance = New frm_Principal(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _activeInstance.Activate()
            End If

            Return _activeInstance
        End Get
    End Property

#End Region

#Region "Métodos Públicos"

    Public Sub lanzarPrincipal()
        _inEditMode = True 'traspaso todos los controles en modo edicion

        InitializeComponent()

        _inEditMode = False
        _colorer.ColorearFormulario(Me)

        'Tamaño del formulario
        _resizer.ObtenerDimensiones(_baseWidth, _baseHeight)
        ' Scales the form from the stored base size to its current size, then takes the resulting
        ' size as the new base for later resizing.
        _resizer.CambiarTamaño(Me, Me.Width, Me.Height, _baseWidth, _baseHeight, False)
        _baseWidth = Me.Width
        _baseHeight = Me.Height
        ' Edit permission is looked up by form name only after InitializeComponent has run, so
        ' handlers fired during initialization see the value _canEdit had before this line.
        _canEdit = _colorer.ObtenerRestriccionModificar(Me.Name)

    End Sub

    Public Sub AbroConexionInformes()
        Dim conexionUtilidades As String

        conexionUtilidades = CADENAOLEDB & Application.StartupPath & DATABASE
        ' The connection is only created here, not opened; the caller must open it.
        _auxConnection = New OleDbConnection(conexionUtilidades)

    End Sub

#End Region

#Region "Métodos Privados"

    Private Sub OpenMainConnection()
        Dim conexionEmpleados As String

        conexionEmpleados = CADENAOLEDB & DIR_EMPLEADOS & DATABASE
        _connection = New OleDbConnection(conexionEmpleados)

        Try
            ' Any open failure is rethrown unchanged, so callers get the original exception.
            _connection.Open()
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombre As String
        Dim path() As String


        nombre = ""

        ' For a DataSource of C:\Datos\empleados.mdb, GetFileName gives empleados.mdb and the
        ' split takes empleados, returned as EMPLEADOS.
        path = Split(System.IO.Path.GetFileName(_connection.DataSource), ".")
        nombre = path(0)

        ' The check is case-insensitive because of LCase; a connection string holding uid or user
        ' takes the Database property instead of the file name.
        If LCase(_connection.ConnectionString).Contains("uid") Or LCase(_connection.ConnectionString).Contains("user") Then
            nombre = _connection.Database
        End If

        obtenerNombreBD = UCase(nombre)

    End Function

#Region "CARGAR PARAMETROS"

    Private Sub HandleLicenseCheck(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' When IsLicenseValid returns True, the module dialog is shown modally and the form then
        ' closes, releasing the shared instance.
        If IsLicenseValid() Then

            Dim msgCad As Avisos.frmModCaducado = New Avisos.frmModCaducado(_connection, _diskPath, _licenseCompany, _resizer, _licenseSerial)
            msgCad.ShowDialog()
            _activeInstance = Nothing

            Me.Close()
        End If
    End Sub

    Private Function IsLicenseValid() As Boolean
        Dim resultado As Boolean
        Dim tipoLic As String

        resultado = False
        tipoLic = _licenseChecker.ObtenerTipoLic()
        ' CDbl throws if the license type text is not numeric; dates are checked only when the
        ' type equals AccesoCaja.Control_horario, otherwise the result stays False.
        If CDbl(tipoLic) = AccesoCaja.Control_horario Then
            resultado = _licenseChecker.ComprobarFechas(CInt(tipoLic))
        End If

        Return resultado
    End Function

#End Region

#Region "COMISIONES"

    Private Sub OpenCommissionsForm(sender As Object, e As EventArgs) Handles cmdContConfi.Click
        Dim frmCargar As Comisiones.frm_Principal

        ' The commissions form is also obtained through its own Instance property, so repeated
        ' clicks reuse one window.
        frmCargar = Comisiones.frm_Principal.Instance(_connection, _diskPath, _licenseCompany, _resizer, _licenseSerial)
        frmCargar.Show()

    End Sub

#End Region

#Region "COMPORTAMIENTO DEL FORMULARIO"

    Private Sub HandleFormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' Clearing the shared reference lets the next Instance call create a new form instead of
        ' activating a disposed one.
        _activeInstance = Nothing

    End Sub

#End Region

#Region "ALTA FOTO"

    Private Sub ClearPhotoAndChangeMode(sender As Object, e As EventArgs) Handles cmdQuitarFoto.Click

        'dejo la foto de ejemplo y elimino el Tag para saber que no hay foto
        If _canEdit Then
            If _inEditMode Then
                ' Both guards must pass, so the photo cannot be cleared in read-only mode or
                ' outside edit mode.
                picFoto.Image = My.Resources.fotowebF
                picFoto.Tag = ""
                ModoCambios()
            End If
        End If

    End Sub

#End Region

#Region "COLOR"

    Private Sub ClearColorSample(sender As Object, e As EventArgs) Handles cmdQuitarColor.Click

        If _canEdit Then
            If _inEditMode Then
                lblEjemploColor.Visible = CBEstadoActivo
                picColor.BackColor = System.Drawing.Color.Empty
                ' The label copies the emptied color from the picture box so the sample shows no
                ' color.
                lblEjemploColor.BackColor = picColor.BackColor
                picColor.Image = My.Resources.fotowebF
                picColor.Tag = ""
                ModoCambios()
            End If
        End If
    End Sub

#End Region

#Region "Caja"

    Private Sub chkCaja_CheckedChanged(sender As Object, e As EventArgs) Handles chkCaja.CheckedChanged

        If _canEdit Then
            If _inEditMode Then
                ModoCambios()
            End If
        End If

    End Sub

#End Region

#Region "Control horario"

    Private Sub HandleFieldChanged(sender As Object, e As EventArgs) Handles chkControlHorario.CheckedChanged

        If _canEdit Then
            If _inEditMode Then
                ModoCambios()
            End If
        End If

    End Sub

#End Region

#Region "TITULO PRINCIPAL"

    Private Sub ShowAssemblyName(sender As Object, e As EventArgs) Handles ImagenTitulo.Click

        ' Shows the simple name of the running assembly, without version or culture.
        AssemblyLabel.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        AssemblyLabel.Visible = CBEstadoActivo

    End Sub

#End Region

#Region "NIVELES DE ACCESO"

    Private Sub chkNivelAcceso_CheckedChanged(sender As Object, e As EventArgs) Handles chkNivelAcceso.CheckedChanged

        If _canEdit Then
            If _inEditMode Then
                ' Like the other checkbox handlers, a change only marks the record as modified
                ' when editing is both allowed and active.
                ModoCambios()
            End If
        End If

    End Sub

#End Region

#End Region

End Class
