' Acts as the main menu of a messaging module built on an OLE DB connection, which it either opens
' itself (parameterless constructor) or receives from its caller (the constructor used by
' Instance). After colouring, resizing and optionally translating itself, it checks on Load
' whether a configured query returns any row and uses that flag to enable or disable the menu
' buttons. It also picks a branding panel from the active database name. Every button handler
' opens a child form, passing along the same connection, the remote disk and processor strings,
' the resizer and the language. A shared field keeps a single instance that is cleared when the
' form closes.
Imports System.Data.OleDb
Imports System.IO
Public Class frmPrincipal

#Region "Variables"
    Dim cn As OleDbConnection
    Dim RE As Utilidades.Redimensionar
    Dim varColores As Utilidades.Colorear
    ''' <summary>
    ''' Declared before formatoFecha because VB runs field initializers in textual order, so
    ''' formatoFecha can read it.
    ''' </summary>
    Dim varIniciales As New Utilidades.VariablesIniciales
    Dim IdiomaActual As String
    Dim TI As Utilidades.Idiomas
    Dim NombreBaseDatosActiva As String
    Dim Ancho As Double, Alto As Double
    Dim DiscoRemoto, ProcRemota As String

    ''' <summary>
    ''' Holds the one instance handed out by Instance. It is set back to Nothing in FormClosing so
    ''' the next Instance call builds a fresh form.
    ''' </summary>
    Shared instancia_frmPrincipal As frmPrincipal

    Dim cBase As Utilidades.ConexionBD
    ''' <summary>
    ''' Only ever assigned True, either by CargarDatos finding a row or by an accepted registration
    ''' dialog. It decides whether PantallaInicial enables or disables the menu buttons.
    ''' </summary>
    Dim DatosIntroducidos As Boolean = False
    Dim formatoFecha As String = varIniciales.formatoFecha
#End Region

    ''' <summary>
    ''' Reads the database and processor values from the local configuration file, opens the main
    ''' connection through ConexionBD, and builds the resizer and colourer from those values. Unlike
    ''' the other constructor, it does not copy cd and proc into DiscoRemoto and ProcRemota.
    ''' </summary>
    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim cd As String = ""
        Dim proc As String = ""
        ' Both strings come back empty when the configuration query returns no row.
        LeerDatosconexion(cd, proc)
        cBase = Utilidades.ConexionBD.AbrirConexion()
        ' cBase is created here, but Load replaces it with a new ConexionBD wrapping cn.
        cn = cBase._conexion
        RE = New Utilidades.Redimensionar(cn,
                                          cd,
                                          proc)

        'Pinta el objeto de la clase Colorear
        varColores = New Utilidades.Colorear(cn,
                                  cd,
                                  proc,
                                  System.Reflection.Assembly.GetExecutingAssembly.GetName.Name &
                                  varIniciales.VI & Me.GetType.ToString())

        'Colorear el formulario
        varColores.ColorearFormulario(Me)

        Me.Top = 0
        Me.Left = 0

        IdiomaActual = varIniciales.VI
        ' Must run after cn is assigned, because obtenerNombreBD reads its DataSource and
        ' ConnectionString.
        NombreBaseDatosActiva = obtenerNombreBD()
    End Sub
    ''' <summary>
    ''' Reuses the caller's connection and resizer instead of opening its own. Note that cBase is
    ''' left Nothing until Load creates it.
    ''' </summary>
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, _tam As Utilidades.Redimensionar, _idioma As String)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        cn = conexion
        RE = _tam

        DiscoRemoto = disco
        ProcRemota = proc

        'Pinta el objeto de la clase Colorear
        varColores = New Utilidades.Colorear(cn,
                                     disco,
                                     proc,
                                  System.Reflection.Assembly.GetExecutingAssembly.GetName.Name &
                                  varIniciales.VI & Me.GetType.ToString())

        'Colorear el formulario
        varColores.ColorearFormulario(Me)

        ' Ancho and Alto get their values only through this call. They are then used as the target
        ' size when rescaling from the form's current Width and Height.
        RE.ObtenerDimensiones(Ancho, Alto)
        RE.CambiarTamaño(Me, Me.Width, Me.Height, Ancho, Alto, False)
        TraducirFormulario(_idioma)
        NombreBaseDatosActiva = obtenerNombreBD()
    End Sub
    ''' <summary>
    ''' The first call builds the form from the arguments. Later calls, while the form is still
    ''' open, only activate the existing window and ignore every argument, including a different
    ''' language.
    ''' </summary>
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, _tam As Utilidades.Redimensionar, _idioma As String) As frmPrincipal
        Get
            If instancia_frmPrincipal Is Nothing Then
                instancia_frmPrincipal = New frmPrincipal(conexion, disco, proc, _tam, _idioma)
            Else
                instancia_frmPrincipal.Activate()
            End If
            Return instancia_frmPrincipal
        End Get
    End Property

#Region "Subs"
    ''' <summary>
    ''' Translation happens only when the requested language differs from varIniciales.VI, so the
    ''' default language keeps the designer texts.
    ''' </summary>
    Private Sub TraducirFormulario(_idioma As String)
        Dim cBas As New Utilidades.ConexionBD(cn)

        'Traducir el formulario.
        If Not _idioma = varIniciales.VI Then

            TI = New Utilidades.Idiomas
            TI.TraducirFormulario(cn, Me)

        End If
    End Sub
    ''' <summary>
    ''' Opens Conexion.accdb in the application startup folder with its own short-lived connection.
    ''' It reads the first row of the configured query into the two ByRef outputs, then closes that
    ''' connection.
    ''' </summary>
    Private Sub LeerDatosconexion(ByRef bdatos As String, ByRef procesador As String)
        bdatos = ""
        procesador = ""

        'Conectar con la BD.
        Dim cadenaConex As String = varIniciales.con & Application.StartupPath & "\Conexion.accdb"

        Dim conex As New OleDbConnection(cadenaConex)
        conex.Open()

        Dim cBas As New Utilidades.ConexionBD(conex)
        Dim DR As DataTableReader = cBas.ConsultaBD_DataTableReader(varIniciales.campoIdiomaConex)
        If DR.Read Then

            bdatos = DR(varIniciales.campoBD)
            procesador = DR(varIniciales.campoProc)

        End If

        conex.Close()
    End Sub
    Private Sub AbrirConexion()
        Dim connectionString As String = varIniciales.strConex
        cn = New OleDbConnection(connectionString)
        Try
            cn.Open()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Takes the DataSource file name up to its first dot and uppercases it. For example, a
    ''' DataSource ending in "\SalonFisio.accdb" gives "SalonFisio" and then "SALONFISIO".
    ''' </summary>
    Function obtenerNombreBD() As String
        Dim RetNomBD As String = ""
        RetNomBD = Split(IO.Path.GetFileName(cn.DataSource), ".")(0)
        ' The connection string is lowercased before the search, so SQLNubeCNstr2 only matches if
        ' it is itself lowercase. For these server-style connections the database name comes from
        ' cn.Database instead of the file name.
        If LCase(cn.ConnectionString).Contains(varIniciales.SQLNubeCNstr2) Or LCase(cn.ConnectionString).Contains("catalog=") Then
            RetNomBD = cn.Database
        End If
        Return UCase(RetNomBD)
    End Function

#End Region

#Region "Programa"

    ''' <summary>
    ''' Rebuilds the menu state and can be called again, as the registration handler does.
    ''' CargarDatos runs first so DatosIntroducidos is current before the buttons are set.
    ''' </summary>
    Public Sub PantallaInicial()
        'Comprobar si hay datos en tabla 
        CargarDatos()

        ' INFOSHOP is tested before SALON. The chosen alternative panel is moved onto PanelTPV's
        ' position and PanelTPV is hidden. Names matching neither test show the Solver panel with
        ' the raw database name as its label.
        If NombreBaseDatosActiva.Contains("INFOSHOP") Then
            PanelGratiSoft.Location = PanelTPV.Location
            PanelTPV.Visible = False
            PanelGratiSoft.Visible = True
            lblNomComercialGS.Text = TextoEtiquetas()

        ElseIf NombreBaseDatosActiva.Contains("SALON") Then
            ' Here PanelTPV stays visible. TextoEtiquetas only matches the exact name "SALON", so
            ' a name like "SALONFISIO" falls through its Select and appears unchanged.
            Label1.Text = TextoEtiquetas()

        Else
            PanelSolver.Location = PanelTPV.Location
            PanelTPV.Visible = False
            PanelSolver.Visible = True
            lblNomComercialSolver.Text = NombreBaseDatosActiva

        End If

        ' Both branches touch the same set of buttons and labels, so their enabled state always
        ' mirrors the flag.
        If DatosIntroducidos = True Then

            btnEnvioPuntual.Enabled = True
            lblEnvioPuntual.Enabled = True

            btnPlantillas.Enabled = True
            lblPlantilas.Enabled = True

            btnCorreosEnviados.Enabled = True
            lblCorreosEnviados.Enabled = True

            btnEnvioPuntual.Enabled = True
            lblEnvioPuntual.Enabled = True

            ' pdv
            cmdCadBonos.Enabled = True
            cmdCitas.Enabled = True
            cmdCumples.Enabled = True
            cmdDeudas.Enabled = True

            lblCadBonos.Enabled = True
            lblCitas.Enabled = True
            lblCumples.Enabled = True
            lblDeudas.Enabled = True

        Else
            btnEnvioPuntual.Enabled = False
            lblEnvioPuntual.Enabled = False

            btnPlantillas.Enabled = False
            lblPlantilas.Enabled = False

            btnCorreosEnviados.Enabled = False
            lblCorreosEnviados.Enabled = False

            btnEnvioPuntual.Enabled = False
            lblEnvioPuntual.Enabled = False

            ' pdv
            cmdCadBonos.Enabled = False
            cmdCitas.Enabled = False
            cmdCumples.Enabled = False
            cmdDeudas.Enabled = False

            lblCadBonos.Enabled = False
            lblCitas.Enabled = False
            lblCumples.Enabled = False
            lblDeudas.Enabled = False

        End If

        ' Bonus and appointment controls are only made visible here and never hidden. For other
        ' databases their visibility is whatever the designer set.
        If NombreBaseDatosActiva.ToUpper.Contains("SALONBELLEZA") Or
           NombreBaseDatosActiva.ToUpper.Contains("SALONCAPILAR") Or
           NombreBaseDatosActiva.ToUpper.Contains("SALONESTETICA") Or
           NombreBaseDatosActiva.ToUpper.Contains("SALONFISIO") Or
           NombreBaseDatosActiva.ToUpper.Contains("SALONMANICURA") Then
            lblCadBonos.Visible = True
            cmdCadBonos.Visible = True
            lblCitas.Visible = True
            cmdCitas.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Relies on cBase being set, which the Load handler ensures before calling PantallaInicial.
    ''' Any returned row sets the flag; no rows leaves it as it was.
    ''' </summary>
    Public Sub CargarDatos()
        Dim DR As DataTableReader
#Region "Cargando datos"

        Dim instruccion As String = varIniciales.ConsultaFe
        DR = cBase.ConsultaBD_DataTableReader(instruccion)
#End Region
        If DR.Read Then
            DatosIntroducidos = True
        End If
        DR.Close()
    End Sub
    ''' <summary>
    ''' Maps an exact database name to a display text with leading spaces. Any name not listed is
    ''' returned unchanged.
    ''' </summary>
    Friend Function TextoEtiquetas() As String
        Dim NombreBaseDatosSelec As String = NombreBaseDatosActiva
        Select Case NombreBaseDatosSelec

            Case "GRATISOFT"
                NombreBaseDatosSelec = "      Software"
            Case "SALON"
                NombreBaseDatosSelec = "      Terminos"
            Case "PELUQUERIA"
                NombreBaseDatosSelec = "      Peluquería"
            Case "CARNICERIA"
                NombreBaseDatosSelec = "      Carnicería"
            Case "TALLER"
                NombreBaseDatosSelec = "     Mecánica"
            Case "FLORISTERIA"
                NombreBaseDatosSelec = "    Floristería"
            Case "PANADERIA"
                NombreBaseDatosSelec = "     Panadería"
            Case "PESCADERIA"
                NombreBaseDatosSelec = "    Pescadería"
            Case "ZAPATERIA"
                NombreBaseDatosSelec = "     Zapatería"
            Case "RESTAURANTE"
                NombreBaseDatosSelec = "    Restaurante"
            Case "SUPERMERCADO"
                NombreBaseDatosSelec = "   Supermercado"
            Case "FRUTERIA"
                NombreBaseDatosSelec = "      Frutería"
            Case "LIBRERIA"
                NombreBaseDatosSelec = "     Librería"
            Case "QUIOSCO"
                NombreBaseDatosSelec = "      Quiosco"
            Case "TIENDATEXTIL"
                NombreBaseDatosSelec = "     Tienda"
            Case "ALMACENPINTURA"
                NombreBaseDatosSelec = "    Pinturería"
            Case "ALMACENRECAMBIOS"
                NombreBaseDatosSelec = "     Recambios"
            Case "HERBOLARIO"
                NombreBaseDatosSelec = "     Herbolario"
            Case "MERCERIA"
                NombreBaseDatosSelec = "     Mercería"
            Case "IGLESIA"
                NombreBaseDatosSelec = "      Iglesia"
            Case "ECOMMERCE"
                NombreBaseDatosSelec = "     Tienda On Line"
            Case "MARQUETERIA"
                NombreBaseDatosSelec = "   Marquetería"
            Case "GESTORIA"
                NombreBaseDatosSelec = "     Gestoría"
            Case "BRICOLAJE"
                NombreBaseDatosSelec = "    Bricolaje"
            Case "VIVERO"
                NombreBaseDatosSelec = "      Vivero"
            Case "ALMACENAGRARIO"
                NombreBaseDatosSelec = "Almacén Agrario"
            Case "GAS"
                NombreBaseDatosSelec = "       GAS"
        End Select
        Return NombreBaseDatosSelec
    End Function
    ''' <summary>
    ''' When the registration dialog returns OK, the flag is set directly and the screen is rebuilt,
    ''' so the buttons become enabled even without re-running the query.
    ''' </summary>
    Private Sub bt_Alta_Click(sender As Object, e As EventArgs) Handles bt_Alta.Click, lblAlta.Click
        'Abrir el formulario alta servicios
        Dim Al As New frmAltaServicio(cn, DiscoRemoto, ProcRemota, RE, IdiomaActual)
        Dim ret As DialogResult = Al.ShowDialog
        If ret = DialogResult.OK Then

            DatosIntroducidos = True
            PantallaInicial()

        End If
    End Sub
    Private Sub btnEnvioPuntual_Click(sender As Object, e As EventArgs) Handles btnEnvioPuntual.Click, lblEnvioPuntual.Click
        Dim Envio As New frmMensaje(cn, DiscoRemoto, ProcRemota, RE, IdiomaActual, -1, "")
        Dim ret As DialogResult = Envio.ShowDialog
    End Sub
    Private Sub btnPlantillas_Click(sender As Object, e As EventArgs) Handles btnPlantillas.Click, lblPlantilas.Click
        ' Opened as a non-modal single instance, so repeated clicks bring back the same templates
        ' window.
        Dim myPlantilla As frmPlantillas = frmPlantillas.Instance(cn, DiscoRemoto, ProcRemota, RE, IdiomaActual, False)
        myPlantilla.Show()
    End Sub
    Private Sub btnCorreosEnviados_Click(sender As Object, e As EventArgs) Handles btnCorreosEnviados.Click, lblCorreosEnviados.Click
        Dim frmF As New frmFechas(cn, DiscoRemoto, ProcRemota, RE, IdiomaActual)
        ' The statistics window opens only if the date dialog is accepted, using the range chosen
        ' there.
        If frmF.ShowDialog = DialogResult.OK Then
            Dim frmCE As New frmEstadisticas(cn, DiscoRemoto, ProcRemota, RE, IdiomaActual, frmF.fecha1, frmF.fecha2)
            frmCE.Show()
        End If
    End Sub
    Private Sub frmPrincipal_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing the shared field lets Instance create a new form after this one closes.
        instancia_frmPrincipal = Nothing
    End Sub
    Private Sub BT_Salir_Click(sender As Object, e As EventArgs) Handles bt_salir.Click
        Me.Close()
    End Sub
    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Created before PantallaInicial because the Instance constructor leaves cBase Nothing and
        ' CargarDatos needs it.
        cBase = New Utilidades.ConexionBD(cn)

        PantallaInicial()
        ' Applied after the panels are arranged, using the colourer's bar colour.
        Me.BackColor = varColores.ObtenerColor_Barras
    End Sub
    Private Sub cmdCumples_Click(sender As Object, e As EventArgs) Handles cmdCumples.Click, lblCumples.Click

        ' Loads all clients and passes True as the last argument. Unlike the debts and bonus
        ' lists, this window is obtained through its Instance property.
        Dim ds As DataSet = Utilidades.ConsultaSQL.CargarTodosClientes(cn)

        Dim myVentana As frmListaClientesPromos = frmListaClientesPromos.Instance(cn, DiscoRemoto, ProcRemota, RE, IdiomaActual, lblCumples.Text, ds, lblCumples.Text, True)
        Dim ret As DialogResult = myVentana.ShowDialog

    End Sub

    Private Sub cmdDeudas_Click(sender As Object, e As EventArgs) Handles cmdDeudas.Click, lblDeudas.Click

        Dim ds As New DataSet
        Dim cadSQL As String = varIniciales.ConsultaSQLDeudas
        Dim adp As New OleDbDataAdapter(cadSQL, cn)
        ' Fills a table named varIniciales.nombreTabla, which the list form receives through the
        ' DataSet.
        Dim NumReg As Integer = adp.Fill(ds, varIniciales.nombreTabla)
        Dim myVentana As New frmListaClientesPromos(cn, DiscoRemoto, ProcRemota, RE, IdiomaActual, lblDeudas.Text, ds, lblDeudas.Text, False)
        Dim ret As DialogResult = myVentana.ShowDialog

    End Sub

    Private Sub cmdCadBonos_Click(sender As Object, e As EventArgs) Handles cmdCadBonos.Click, lblCadBonos.Click
        Dim ds As New DataSet
        ' The query ends with a date range from now to thirty days ahead, each side formatted with
        ' formatoFecha, and the closing "#)" finishes the Access date literal and the parenthesis.
        Dim cadSQL As String = varIniciales.ConsultaSQLTarjetasPrepago & Format(Date.Now, formatoFecha) &
                               varIniciales.hasta & Format(Date.Now.AddDays(30), formatoFecha) & "#)"
        Dim adp As New OleDbDataAdapter(cadSQL, cn)
        Dim NumReg As Integer = adp.Fill(ds, varIniciales.nombreTabla)

        Dim myVentana As New frmListaClientesPromos(cn, DiscoRemoto, ProcRemota, RE, IdiomaActual, lblCadBonos.Text, ds, lblCadBonos.Text, False)
        myVentana.ShowDialog()

    End Sub

    Private Sub cmdCitas_Click(sender As Object, e As EventArgs) Handles cmdCitas.Click, lblCitas.Click

        ' Appointments open as a non-modal single instance.
        Dim myCitas As frmCitas = frmCitas.Instance(cn, DiscoRemoto, ProcRemota, RE, IdiomaActual)
        myCitas.Show()
    End Sub
    Private Sub cmdAsistenteIA_Click(sender As Object, e As EventArgs) Handles cmdAsistenteIA.Click
        ' Runs only if the executable sits in the startup folder.
        Dim EjePT72 As String = Application.StartupPath & "\PT72H_GraSof_Act.exe"
        If (IO.File.Exists(EjePT72)) Then
            Dim Proceso As String = varIniciales.PT72
            Dim procesos As Process() = System.Diagnostics.Process.GetProcessesByName(Proceso)

            ' Every running process with the configured name is killed and awaited. Failures are
            ' ignored, for example when a process has already exited.
            For Each pren As Process In procesos
                Try
                    pren.Kill()
                    pren.WaitForExit()
                Catch ex As Exception

                End Try
            Next

            ' A one-second pause after the kills, before the new process is started with empty
            ' arguments.
            Threading.Thread.Sleep(1000)

            Dim webAddress As String = ""
            Dim myProcess As New Process()
            myProcess.StartInfo.FileName = EjePT72
            myProcess.StartInfo.Arguments = webAddress
            Dim RetOpenProg As Boolean = myProcess.Start()

        End If
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        ' Clicking the picture reveals the executing assembly's name in a label that otherwise
        ' stays hidden.
        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        lblDll.Visible = True
    End Sub

#End Region


End Class
