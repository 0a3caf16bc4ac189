' A single-instance form that edits the free-text observations printed on invoices and a flag that
' controls invoice printing. The constructor stores the caller's connection, derives an uppercase
' database name, builds the themed and rescaled UI, and translates it when a non-default language
' file is given. On load the connection is wrapped in a ConexionBD helper. The text is read from
' AT_OBSERVACIONES, and the flag is read as the existence of an ATICKETS row with IdTickets = -1.
' The cambios field hides the accept/cancel panel while values are filled by code, and Aceptar
' writes both values and then reloads them.
Imports System.Data.OleDb
Imports ConfRegional
Imports CopiaSeguridad
Imports Utilidades
Imports System.IO

Public Class frmObservacionesFactura
    Dim conexion As OleDbConnection
    Dim conexion_2 As OleDbConnection
    Dim objRedimensionar As Redimensionar
    Dim ColorTheme As Colorear
    Dim vg As VariablesIniciales
    Dim disco As String
    Dim proc As String
    Dim directorio As String
    Dim anchoform As Double
    Dim altoform As Double
    Dim rutaform As String
    Dim nombreBD As String
    Dim rutaTraduccion As Idiomas
    Dim Database As Utilidades.ConexionBD
    ''' <summary>
    ''' False while controls are filled by code, so TextChanged and CheckedChanged do not show
    ''' fm_boton. True once user edits should count as pending changes.
    ''' </summary>
    Dim cambios As Boolean

#Region "Singleton"
    'Si el formulario tiene alguna variable leida por parámetro, en el Instance habrá que pasársela, para que cree el formulario con los datos del parámetro
    'Declaración necesaria para aplicar el patrón Singleton aquí
    Private Shared defaultInstance As frmObservacionesFactura

    ''' <summary>
    ''' A new form is created only when none exists. Otherwise the arguments are ignored and the
    ''' existing form is activated. frm_salir clears defaultInstance on closing, so the next call
    ''' builds a fresh form.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As frmObservacionesFactura
        Get
            If defaultInstance Is Nothing Then
                defaultInstance = New frmObservacionesFactura(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                defaultInstance.Activate()
            End If
            Return defaultInstance
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The order matters: disco, proc, the scaling object and the connection must be set before
    ''' lanzarPrincipal uses them for theming and sizing, and nombreBD must be derived before
    ''' PantallaInicial reads it.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String)

        Me.vg = New VariablesIniciales
        Me.disco = disco
        Me.proc = proc
        Me.directorio = Me.disco + Me.proc
        Me.objRedimensionar = tamaño

        Me.conexion = conexion
        AbroConexionInformes()

        Me.nombreBD = obtenerNombreBD()
        lanzarPrincipal()

        ' Any language file other than Castellano.xml triggers translation. Otherwise the designer
        ' texts stay as they are.
        If idiomaTrad <> "Castellano.xml" Then
            rutaTraduccion = New Idiomas
            rutaTraduccion.TraducirFormulario(Me.conexion, Me)
        End If
    End Sub

    Public Sub AbroConexionInformes()
        ' Points the ACE provider at Configuracion.accdb in the executable's folder. The
        ' connection is created here but not opened.
        Dim rutaInforme As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + Application.StartupPath + "\Configuracion.accdb"
        conexion_2 = New OleDbConnection(rutaInforme)
    End Sub

    ''' <summary>
    ''' Replaces conexion with a connection to a user-chosen .accdb or .mdb file. An error from Open
    ''' is caught without a message, while other errors in the outer block show a message box.
    ''' </summary>
    Private Sub SelectDatabase()
        Dim dbopenfile As New OpenFileDialog
        dbopenfile.Title = "Select a Database"
        dbopenfile.InitialDirectory = Application.StartupPath
        dbopenfile.Filter = "Database Files|*.accdb;*.mdb"
        dbopenfile.FilterIndex = 1
        dbopenfile.RestoreDirectory = True

        If dbopenfile.ShowDialog() = DialogResult.OK Then
            Try
                Dim pathdb As String = dbopenfile.FileName
                If pathdb.Length > 0 Then
                    Dim connectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + pathdb
                    conexion = New OleDbConnection(connectionString)
                    Try
                        conexion.Open()
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception
                Dim result = MessageBox.Show("Error al seleccionar base de datos" & ex.Message)
            End Try
        Else
        End If
    End Sub


    Public Sub lanzarPrincipal()
        ' Kept False during InitializeComponent so designer-set values do not trigger ModoCambios.
        cambios = False

        InitializeComponent()

        cambios = True

        Me.ColorTheme = New Colorear(Me.conexion, Me.disco, Me.proc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType.ToString)
        Me.ColorTheme.ColorearFormulario(Me)

        ' Passes the stored reference size and the current size to CambiarTamaño to rescale the
        ' form. The resulting size is then kept as the new reference.
        Me.objRedimensionar.ObtenerDimensiones(Me.anchoform, Me.altoform)
        Me.objRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Me.anchoform, Me.altoform, False)

        Me.anchoform = Me.Width
        Me.altoform = Me.Height
    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""

        ' Example: a DataSource ending in CLIENTE-2.accdb yields "CLIENTE", the part before the
        ' first dash. When the connection string mentions .mdb or .accdb, conexion.Database is
        ' used instead. The result is uppercased before it is returned.
        nombre = Split(IO.Path.GetFileName(conexion.DataSource), "-")(0)
        If LCase(conexion.ConnectionString).Contains(".mdb") Or LCase(conexion.ConnectionString).Contains(".accdb") Then
            nombre = conexion.Database
        End If

        Return UCase(nombre)
    End Function

#Region "cargar el formulario"

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub

    Private Sub frm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        chImprimir.Focus()
    End Sub

    Private Sub frm_salir(ByVal sender As System.Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        defaultInstance = Nothing
    End Sub

    Private Sub frm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Database = New Utilidades.ConexionBD(Me.conexion)

        PantallaInicial()
    End Sub

    Public Sub PantallaInicial()
        CargarContratoConfidencialidad()

        ' Frame4 is only ever made visible here, never hidden.
        If Me.nombreBD.Contains("CLIENTE") Then
            Me.Frame4.Visible = True
        End If
    End Sub

    Public Sub CargarContratoConfidencialidad()
        cambios = False
        Me.txtContrato.Text = ""
        ' Only the first row is read. A missing row or a NULL value leaves the text box empty.
        Dim DR As DataTableReader = Database.ConsultaBD_DataTableReader("AT_OBSERVACIONES")

        If DR.Read Then
            Me.txtContrato.Text = IIf(IsDBNull(DR("AT_OBSERVACIONES")), "", DR("AT_OBSERVACIONES"))
        End If
        DR.Close()
        ' The print flag is the mere existence of a sentinel row, so any returned row checks the
        ' box.
        Dim sql As String = "SELECT AT_IMPRIMIR_FACTURA FROM ATICKETS WHERE IdTickets = -1"
        DR = Database.ConsultaBD_DataTableReader(sql)
        If DR.Read Then
            Me.chImprimir.Checked = True
        Else
            Me.chImprimir.Checked = False
        End If
        DR.Close()
        cambios = True
    End Sub

    Private Sub frm_Ayuda(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Ayuda.Click, cmdAyudaHtml.Click
        Dim layoutFile As String = ""

        ' layoutFile stays empty unless the database name matches the constant.
        If Me.nombreBD = ConstantesVbHistorico.valor31 Then
            layoutFile = ConstantesVbHistorico.valor155
        Else
        End If

        ' The help path is built from the startup folder, constant pieces, and the lowercased form
        ' title with a constant substring removed case-insensitively.
        Me.objRedimensionar.AbrirAyuda(layoutFile, Application.StartupPath + ConstantesVbHistorico.valor156 + LCase(Replace(Me.lblTitulo.Text, ConstantesVbHistorico.valor29, "", 1, -1, CompareMethod.Text)) + ConstantesVbHistorico.valor157)
    End Sub

    Private Sub bandera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bandera.Click
        Dim frm_Principal As ConfRegional.frm_Principal = ConfRegional.frm_Principal.Instance(Me.conexion, Me.disco, Me.proc, Me.objRedimensionar, Me.rutaform)
        frm_Principal.Show()
    End Sub

    Private Sub txtContrato_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContrato.GotFocus
        sender.BackColor = Me.ColorTheme.ObtenerColor_Foco
    End Sub
    Private Sub txtContrato_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContrato.LostFocus
        sender.BackColor = Me.ColorTheme.ObtenercolorTextBox
    End Sub
#End Region

    Private Sub txtContrato_TextChanged(sender As Object, e As EventArgs) Handles txtContrato.TextChanged
        ' The counter shows current length against MaxLength. It updates even during loads by
        ' code, unlike the change panel.
        Me.lblCarac.Text = Me.txtContrato.Text.Length & ConstantesVbHistorico.valor158 & Me.txtContrato.MaxLength

        If cambios Then
            ModoCambios()
        End If
    End Sub
    Public Sub ModoCambios()
        ' Places the panel at a fixed top of 420, 20 pixels to the right of the help button.
        fm_boton.Top = 420
        fm_boton.Left = cmd_Ayuda.Left + cmd_Ayuda.Width + 20
        fm_boton.Visible = True
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Cancelar()

    End Sub
    ''' <summary>
    ''' The reload runs with cambios False, so refilling the controls does not show the panel again.
    ''' </summary>
    Private Sub Cancelar()
        fm_boton.Visible = False
        CargarContratoConfidencialidad()
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' Single quotes are doubled so the text fits inside an SQL literal; for example, l'hora
        ' becomes l''hora.
        Dim sql As String = ConstantesVbHistorico.valor159 + Replace(Me.txtContrato.Text, "'", "''") + ConstantesVbHistorico.valor148
        Database.Update_BD_Local("AT_OBSERVACIONES", sql, "", True, "", False, "", "", "", 0)
        ' Both branches first delete the rows matched by the shared condition, and a row is
        ' inserted only when the box is checked.
        If Me.chImprimir.Checked Then
            Database.Delete_BD_Local("ATICKETS", "", True, ConstantesVbHistorico.valor160)
            Database.Insert_BD_Local("ATICKETS", ConstantesVbHistorico.valor161, "", True, "")
        Else
            Database.Delete_BD_Local("ATICKETS", "", True, ConstantesVbHistorico.valor160)
        End If

        ' Hides the panel and reloads from the database, so the form shows what was actually
        ' stored.
        Cancelar()
    End Sub

    Private Sub chImprimir_CheckedChanged(sender As Object, e As EventArgs) Handles chImprimir.CheckedChanged
        ' The same guard as in TextChanged: toggles made by code during a load do not count as
        ' changes.
        If cambios Then
            ModoCambios()
        End If
    End Sub

End Class
