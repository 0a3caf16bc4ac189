' Code for the main client form: it opens the email and vouchers dialogs, turns on edit mode when
' the contact or origin options change, hands out one shared form instance, sets up the form's
' colours and size, and works out the database name. lanzarPrincipal must run before the form is
' used, because it creates the controls and sets _canModify, which the change handlers check.
' _currentBalance and _depositBalance are shared with the resizer and, after launch, hold the
' form's width and height.
Imports System.Data.OleDb
Imports System.Reflection

Imports Utilidades

Partial Public Class frm_Principal
   Inherits Form

   Friend WithEvents txtEmail As TextBox
   Friend WithEvents lblDll As Label

   'Implantamos patrón singleton

   Private Sub EnviarCorreoClick(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEmail.Click
      ' Email counts as configured only when the stored query returns at least one row.
      Dim configurado As Boolean = False
      Dim lector As DataTableReader
      Dim consulta As String = App.Reports.StringTable.GetString(39293)
      lector = _database.ConsultaBD_DataTableReader(consulta)
      If lector.Read() Then configurado = True
#If ServicioCorreos Then
      ' When email is configured, the send dialog opens. Otherwise the user sees a message and the
      ' configuration dialog opens instead.
      If configurado Then
         Dim frmEnvio As New ServicioCorreos.FrmEnvioCorreo(_accessConnection, _currentBalance, _depositBalance, _discoName, _licenseOwner, txtEmail.Text)
         Dim resultadoEnvio As DialogResult = frmEnvio.ShowDialog()
         ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
         frmEnvio.Dispose()
      Else
         MsgBox(App.Reports.StringTable.GetString(39360), CType(App.Reports.IntConstants.GetValue(9372), MsgBoxStyle), App.Reports.StringTable.GetString(39465))
         Dim frmConfiguracion As New ServicioCorreos.frmPrincipal(_accessConnection, _discoName, _licenseOwner, _alertText)
         Dim resultadoConfiguracion As DialogResult = frmConfiguracion.ShowDialog()
         frmConfiguracion.Dispose()
      End If
#End If
   End Sub

   Private Sub OpenBonosClick(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBonos.Click
#If Bonos Then
      ' This is compiled only when the Bonos symbol is defined; otherwise the button does nothing.
      Dim bonos As New frmBonos(_accessConnection, _discoName, _licenseOwner, _resizer, _alertText, _nomTiendaCliente, _migracionCliente, _currentClientCode, _clientId, App.Reports.StringTable.GetString(6616))
      bonos.ShowDialog()
#End If
   End Sub

   Private Sub EnableChangesOnWhatsAppChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkWA.CheckedChanged
      ' Each option handler calls ModoCambios only when both _canModify and _hasPendingChanges are
      ' true.
      If _canModify Then
         If _hasPendingChanges Then ModoCambios()
      End If
   End Sub

   Private Sub EnableChangesOnSmsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSMS.CheckedChanged
      If _canModify Then
         If _hasPendingChanges Then ModoCambios()
      End If
   End Sub

   Private Sub OnGridCellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles gridResumen.CellClick
   End Sub

   Private Sub ShowDllOnTitleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ImagenTitulo.Click
      ' Clicking the title image shows the running assembly's name.
      lblDll.Text = Assembly.GetExecutingAssembly().GetName().Name
      lblDll.Visible = True
   End Sub

   Private Sub EnableChangesOnNacionalChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbNacional.CheckedChanged
      If _canModify Then
         If _hasPendingChanges Then ModoCambios()
      End If
   End Sub

   Private Sub EnableChangesOnExtranjeroChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbExtranjero.CheckedChanged
      If _canModify Then
         If _hasPendingChanges Then ModoCambios()
      End If
   End Sub

   'Propiedad para obtener solo una instancia
   Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String,
                                            ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As frm_Principal
      Get
         ' Only the first call builds the form; later calls ignore their arguments and just bring
         ' the existing form to the front.
         If _instance Is Nothing Then
            _instance = New frm_Principal(conexion, disco, proc, tamaño, idiomaTrad)
         Else
            _instance.Activate()
         End If
         Return _instance
      End Get
   End Property

   Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String,
                                            ByVal tamaño As Redimensionar, ByVal idiomaTrad As String,
                                            ByVal _codigocliente_mostrar As Long) As frm_Principal
      Get
         If _instance Is Nothing Then
            ' The client code to show is used only when no instance exists yet.
            _instance = New frm_Principal(conexion, disco, proc, tamaño, idiomaTrad, _codigocliente_mostrar)
         Else
            _instance.Activate()
         End If
         Return _instance
      End Get
   End Property

   Public Sub lanzarPrincipal()
      ' _hasPendingChanges stays true while InitializeComponent builds the controls and is reset
      ' to false afterwards.
      _hasPendingChanges = True
      InitializeComponent()
      ' The permissions key joins the assembly name, the _PERMISOS resource and the form's type
      ' name.
      _colorizer = New Colorear(_accessConnection, _discoName, _licenseOwner, Assembly.GetExecutingAssembly().GetName.Name & My.Resources._PERMISOS & Me.GetType.ToString)
      _hasPendingChanges = False

      _colorizer.ColorearFormulario(Me)
      ' The resizer first loads its dimensions into _currentBalance and _depositBalance and scales
      ' the form. Those fields are then overwritten with the form's resulting width and height.
      _resizer.ObtenerDimensiones(_currentBalance, _depositBalance)
      _resizer.CambiarTamaño(Me, Me.Width, Me.Height, _currentBalance, _depositBalance, tactil)
      _currentBalance = Me.Width
      _depositBalance = Me.Height

      ' Until this line runs, _canModify keeps its earlier value, so the change handlers still
      ' depend on it.
      _canModify = _colorizer.ObtenerRestriccionModificar(Me.Name)
   End Sub

   Private Sub ApplyTranslation()
      ' Translation is skipped when the language equals the _CASTELLANO resource.
      If _alertText <> My.Resources._CASTELLANO Then
         'Traduciomos los textos a su idioma correspondiente
         _hasPendingChanges = 1
         _languages = New Idiomas()
         _languages.TraducirFormulario(_accessConnection, Me)
         _hasPendingChanges = 0
      End If
   End Sub

   Public Sub AbroConexionInformes()
      Dim cadenaConexion As String
      ' The connection string is the provider resource, the application folder and the base
      ' resource joined together. The connection is created here but not opened.
      cadenaConexion = My.Resources._PROVEEDOR + Application.StartupPath + My.Resources._BASE
      _auxConnection = New OleDbConnection(cadenaConexion)
   End Sub

   Public Function obtenerNombreBD() As String
      Dim nombreBD As String = ""
      ' The default name is the part of the data source's file name before the first punto
      ' separator.
      nombreBD = Split(System.IO.Path.GetFileName(_accessConnection.DataSource), My.Resources.punto)(0)
      ' If the lower-cased connection string contains either resource marker, the connection's
      ' Database property is used instead. The result is upper-cased in every case.
      If LCase(_accessConnection.ConnectionString).Contains(My.Resources._ESBDde_informes) Or LCase(_accessConnection.ConnectionString).Contains(My.Resources._DATABASE) Then
         nombreBD = _accessConnection.Database
      End If
      Return UCase(nombreBD)
   End Function
End Class
