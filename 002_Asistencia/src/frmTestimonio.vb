' Shows a form where the user types a message of up to 1024 characters and sends it by mail,
' together with data read from the database: company name, product name, license type and expiry,
' and several counters. The form is kept as a single instance: the shared Instance property
' creates it, and FormClosing clears it. Both constructors set up the connection, the colour and
' size helpers and the language, and then call lanzarPrincipal, which builds the controls. Sending
' runs from cmdEnviar_Click into enviarMensaje, which checks for internet, gathers values through
' the Obtener* functions and the Utilidades1 helper, builds the header text and hands it to
' ServicioCorreos.
Imports System.Data.OleDb
Imports System.Globalization
Imports System.IO
Imports Utilidades
Imports System.Text.RegularExpressions


Partial Public Class frmTestimonio
    ''' <summary>
    ''' Main database connection, either passed in by the caller or opened by AbrirConexion.
    ''' ConexionBD, the translator and obtenerNombreBD all use it.
    ''' </summary>
    Private conexion As OleDbConnection
    Private conexionInformes As OleDbConnection
    Private dimensionador As Redimensionar
    Private cambiador As Colorear
    Private varIniciales As VariablesIniciales
    ''' <summary>
    ''' Field values that are joined into ConexionBaseDatosOle and into several query strings.
    ''' enviarMensaje and ObtenerCodigoSite declare locals with the same names, so inside them only
    ''' Me.disco and Me.procesador refer to these fields.
    ''' </summary>
    Private disco As String
    Private procesador As String
    ''' <summary>
    ''' Passed to ObtenerDimensiones and CambiarTamaño, then overwritten in lanzarPrincipal with the
    ''' form's size after resizing.
    ''' </summary>
    Dim tamPantallaX As Double
    Dim tamPantallaY As Double
    Private idioma As String
    Private ConexionBaseDatosOle As String
    ''' <summary>
    ''' Upper-cased database name from obtenerNombreBD. enviarMensaje uses it to pick the product
    ''' name and the mail key.
    ''' </summary>
    Private rutina As String
    Private traductor As Idiomas
    Private ColorLetra, colorLetraBoton As Color

    ''' <summary>
    ''' The single live form. Instance sets it and FormClosing sets it back to Nothing, so the next
    ''' Instance call builds a new form.
    ''' </summary>
    Private Shared _instance As frmTestimonio
    Private bd As ConexionBD

    ''' <summary>
    ''' The arguments are used only when no form exists yet. Later calls ignore them and just
    ''' activate the form already open.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As frmTestimonio
        Get
            If _instance Is Nothing Then
                _instance = New frmTestimonio(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' conexion and bd must be assigned before obtenerNombreBD, because it reads
    ''' conexion.DataSource and bd._conexion. lanzarPrincipal comes last because it needs cambiador,
    ''' dimensionador and idioma to be ready.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String)
        varIniciales = New VariablesIniciales
        Me.conexion = conexion
        Me.bd = New ConexionBD(Me.conexion)
        Me.disco = disco
        Me.procesador = proc
        ' The key given to Colorear is the assembly name, the "vacio" resource text and the full
        ' type name, joined together.
        Me.cambiador = New Colorear(Me.conexion, Me.disco, Me.procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName().Name & My.Resources.ResourceManager.GetString("vacio") & Me.GetType().ToString)
        Me.dimensionador = tamaño
        Me.idioma = idiomaTrad
        Me.ConexionBaseDatosOle = disco + procesador

        AbroConexionInformes()
        Me.rutina = obtenerNombreBD()

        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' Standalone constructor. It reads disco and procesador from the reports database, then asks
    ''' the user to choose the database file. If no connection object was created, it throws
    ''' OperationCanceledException, so the form is never built.
    ''' </summary>
    Public Sub New()
        varIniciales = New VariablesIniciales
        ObtenerDisco_Procesador(disco, procesador)
        AbrirConexion()
        If conexion Is Nothing Then Throw New OperationCanceledException()
        Me.bd = New ConexionBD(Me.conexion)
        Me.dimensionador = New Redimensionar(Me.conexion, Me.disco, Me.procesador)
        Me.cambiador = New Colorear(Me.conexion, Me.disco, Me.procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName().Name & My.Resources.ResourceManager.GetString("vacio") & Me.GetType().ToString)
        Me.ConexionBaseDatosOle = disco + procesador

        AbroConexionInformes()
        Me.rutina = obtenerNombreBD()

        ' The language starts as the "estatico" resource value and is replaced by the Config row
        ' 'idioma'. When there is no row or the value is DBNull, the default stays.
        Me.idioma = My.Resources.ResourceManager.GetString("estatico")
        Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT Valor FROM [Config] WHERE Parametro = 'idioma'")
        If rs.Read Then
            Me.idioma = IIf(IsDBNull(rs.Item("Valor")), My.Resources.ResourceManager.GetString("estatico"), rs.Item("Valor"))
        End If
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' InitializeComponent runs here instead of in the constructors, so the controls exist before
    ''' they are coloured, resized and translated. colorLetraBoton is read from cmd_Salir only after
    ''' Colorear has styled it.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()

        'Llamamos al ajuste de los colores de componentes
        cambiador.ColorearFormulario(Me)
        'redimensionamos
        dimensionador.ObtenerDimensiones(tamPantallaX, tamPantallaY)
        dimensionador.CambiarTamaño(Me, Me.Width, Me.Height, tamPantallaX, tamPantallaY)

        tamPantallaX = Me.Width
        tamPantallaY = Me.Height

        ponerIdioma()

        ColorLetra = cambiador.Obtenercolorletra
        colorLetraBoton = Me.cmd_Salir.FlatAppearance.BorderColor
    End Sub

    ''' <summary>
    ''' Translation runs only when the language differs from the "estatico" resource value. In that
    ''' case the Idiomas instance translates the form using the main connection.
    ''' </summary>
    Private Sub ponerIdioma()
        If Me.idioma <> My.Resources.ResourceManager.GetString("estatico") Then
            traductor = New Idiomas
            traductor.TraducirFormulario(conexion, Me)
        End If
    End Sub

    ''' <summary>
    ''' The local variable hides the field of the same name, so the field ConexionBaseDatosOle stays
    ''' as disco + procesador. The connection is created here but not opened.
    ''' </summary>
    Public Sub AbroConexionInformes()
        Dim ConexionBaseDatosOle As String = My.Resources.ResourceManager.GetString("conexionreportes")
        conexionInformes = New OleDbConnection(ConexionBaseDatosOle)
    End Sub

    Private Sub AbrirConexion()
        Dim openFile As New OpenFileDialog
        openFile.Title = "Abrir fichero BD"
        openFile.InitialDirectory = "c:\"
        openFile.Filter = "Access|*.mdb|Access 2007|*.accdb"
        openFile.FilterIndex = 1
        openFile.RestoreDirectory = True
        If openFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim path_BD As String = openFile.FileName
                ' The database is opened only for paths longer than 4 characters. If the dialog is
                ' cancelled or the path is shorter, conexion is not assigned here. A failure in
                ' Open is reported below and leaves the connection created but closed.
                If path_BD.Length > 4 Then
                    Dim ConexionBaseDatosOle As String = My.Resources.ResourceManager.GetString("conexionBD") & path_BD
                    conexion = New OleDbConnection(ConexionBaseDatosOle)
                    conexion.Open()
                End If

            Catch ex As Exception
                Dim result As DialogResult = MessageBox.Show("Ha habido un error al abrir la base de Datos (" & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Takes the file name part of the connection's DataSource and keeps the text before the first
    ''' separator resource. If the separator is absent, the whole file name, extension included, is
    ''' kept. For connection strings that contain either resource key, the database name from the
    ''' connection is used instead. The result is upper-cased.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombrebbdd As String = ""
        nombrebbdd = Split(Path.GetFileName(conexion.DataSource), My.Resources.ResourceManager.GetString("_"), 2)(0)
        ' Or, not OrElse, so both Contains checks always run. The connection string is lower-cased
        ' first, so the resource texts are matched against lower-case text.
        If LCase(bd._conexion.ConnectionString).Contains(My.Resources.ResourceManager.GetString("dataSource=")) Or _
            LCase(bd._conexion.ConnectionString).Contains(My.Resources.ResourceManager.GetString("initialCatalog=")) Then
            nombrebbdd = conexion.Database
        End If
        Return UCase(nombrebbdd)
    End Function

    ''' <summary>
    ''' Both outputs are cleared first, so they stay empty when Empresas returns no row. Open sits
    ''' outside the Try, so a failed Open propagates without reaching the Finally Close.
    ''' </summary>
    Public Shared Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""

        Dim ConexionBaseDatosOle As String = My.Resources.ResourceManager.GetString("conexionreportes")
        Dim conexionAux As OleDbConnection = New OleDbConnection(ConexionBaseDatosOle)
        conexionAux.Open()
        Try
            Dim bd As New ConexionBD(conexionAux)
            Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT TOP 1 Disco,Procesador FROM Empresas")
            If rs.Read Then
                disco = rs.Item("Disco")
                procesador = rs.Item("Procesador")
            End If
        Finally
            conexionAux.Close()
        End Try
    End Sub

#Region "Eventos Iniciales y Componentes"

    ''' <summary>
    ''' Recomputes the counter label on every change, using the current length followed by the
    ''' "carActuales" resource text.
    ''' </summary>
    Private Sub txtConsulta_TextChanged(sender As Object, e As EventArgs) Handles txtConsulta.TextChanged
        lblCararac.Text = txtConsulta.Text.Length & My.Resources.ResourceManager.GetString("carActuales")
    End Sub

    ''' <summary>
    ''' Only a length of exactly 1024 shows the length message and puts focus back on the text box.
    ''' Every other length goes on to enviarMensaje.
    ''' </summary>
    Private Sub cmdEnviar_Click(sender As Object, e As EventArgs) Handles cmdEnviar.Click
        If txtConsulta.Text.Length = 1024 Then
            Dim r As MsgBoxResult = MsgBox(My.Resources.ResourceManager.GetString("lonMensaje"), MsgBoxStyle.OkOnly)
            txtConsulta.Focus()
        Else
            enviarMensaje()
        End If
    End Sub

#Region "Cambios Color"

    ''' <summary>
    ''' sender is late-bound here, so this handler relies on the sender having a BackColor property.
    ''' The focus colour and the normal colour both come from Colorear.
    ''' </summary>
    Private Sub txtConsulta_GotFocus(sender As Object, e As EventArgs) Handles txtConsulta.GotFocus
        sender.BackColor = cambiador.ObtenerColor_Foco
    End Sub

    Private Sub txtConsulta_LostFocus(sender As Object, e As EventArgs) Handles txtConsulta.LostFocus
        sender.BackColor = cambiador.ObtenercolorTextBox
    End Sub

#End Region

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' bd is rebuilt on the current connection. lblNomempresa is placed right after Label6 and
    ''' filled from Config, showing the "vacio" resource text when the name is DBNull. Panel4 is
    ''' moved onto fr_botones, so the progress panel covers the buttons while a message is being
    ''' sent.
    ''' </summary>
    Private Sub frmTestimonio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        bd = New ConexionBD(conexion)
        lblNomempresa.Left = Label6.Left + Label6.Width
        Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT Nombre FROM [Config]")
        If rs.Read Then
            lblNomempresa.Text = IIf(IsDBNull(rs.Item("Nombre")), My.Resources.ResourceManager.GetString("vacio"), rs.Item("Nombre"))
        End If
        rs.Close()

        Panel4.Location = fr_botones.Location
    End Sub


    Private Sub frmTestimonio_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _instance = Nothing
    End Sub

    ''' <summary>
    ''' Each time the form is activated, the cursor goes back to the message box.
    ''' </summary>
    Private Sub frmTestimonio_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        txtConsulta.Focus()
    End Sub


    ''' <summary>
    ''' When internet is not available, only a warning is shown. Otherwise the progress bar starts
    ''' at 1 and rises by one at four fixed points, plus exactly once in whichever rutina branch
    ''' runs, so it reaches 6 when the mail has been sent.
    ''' </summary>
    Private Sub enviarMensaje()
        If existeConexionInternet() Then
            Panel4.Visible = True
            progreso.Value = 1
            With progreso
                .Value += 1
                ' The local disco hides the field. In this method, disco holds the name read from
                ' the database, and Me.disco holds the field value. Both are written into the
                ' header at different places.
                Dim mensaje, url, disco, fechaCad, tipoLic, cabecera, destino, clave, codempresa, persona As String
                mensaje = ""
                url = ""
                disco = ""
                ' codempresa holds the English name of the current region, not a value from the
                ' database.
                codempresa = RegionInfo.CurrentRegion.EnglishName
                tipoLic = My.Resources.ResourceManager.GetString("testimonio")
                destino = My.Resources.ResourceManager.GetString("promocionempresa")
                ' The checkbox switches the destination from the "promocionempresa" resource to
                ' the "autorizarclave" resource.
                If chkAutorizar.Checked = True Then
                    destino = My.Resources.ResourceManager.GetString("autorizarclave")
                End If
                Dim reg As DataTableReader
                reg = bd.ConsultaBD_DataTableReader("SELECT Nombre FROM [Config]")
                If reg.Read Then
                    mensaje = IIf(IsDBNull(reg.Item("Nombre")), My.Resources.ResourceManager.GetString("vacio"), reg.Item("Nombre"))
                End If
                ' The mensaje text is built from the company name: spaces are removed first. FormD
                ' then splits each accented letter into a base letter and a combining mark, so a
                ' pattern that strips non-alphanumeric characters keeps the base letter.
                mensaje = mensaje.Replace(My.Resources.ResourceManager.GetString("espacio"), "")
                mensaje = mensaje.Normalize(System.Text.NormalizationForm.FormD)
                Dim reg_exp As Regex = New Regex(My.Resources.ResourceManager.GetString("[^a-zA-Z0-9]"))
                mensaje = reg_exp.Replace(mensaje, "")
                reg = bd.ConsultaBD_DataTableReader(My.Resources.ResourceManager.GetString("consultaNombre") & Me.disco & procesador & My.Resources.ResourceManager.GetString("condicionHoras"))
                If reg.Read Then
                    disco = reg.Item(My.Resources.ResourceManager.GetString("campoNombre"))
                End If

                .Value += 1
                url = My.Resources.ResourceManager.GetString("persona")
                Dim uti As Utilidades1 = New Utilidades1(bd, Me.disco, procesador, rutina, Application.StartupPath)
                Dim tLic As Integer = uti.ObtenerTipoLic
                ' Codes 0 to 4 and 8 map to license resource texts. Any other code, such as 5, 6
                ' or 7, gets "licError".
                Select Case tLic
                    Case 0
                        tipoLic = My.Resources.ResourceManager.GetString("testimonio")
                    Case 1
                        tipoLic = My.Resources.ResourceManager.GetString("demolitado")
                    Case 2
                        tipoLic = My.Resources.ResourceManager.GetString("demolimitado")
                    Case 3
                        tipoLic = My.Resources.ResourceManager.GetString("vacaciones")
                    Case 4
                        tipoLic = My.Resources.ResourceManager.GetString("tipoweb")
                    Case 8
                        tipoLic = My.Resources.ResourceManager.GetString("Ilimitado")
                    Case Else
                        tipoLic = My.Resources.ResourceManager.GetString("licError")
                End Select

                ' Code 8 gets the "licIlimitada" text instead of a date. For every other code, the
                ' expiry date is shown as a short date in the current culture.
                If tLic = 8 Then
                    fechaCad = My.Resources.ResourceManager.GetString("licIlimitada")
                Else
                    fechaCad = uti.ObtenerFechaCaducidad.ToShortDateString
                End If

                ' If rutina equals the "demo" resource, nombre becomes "version2". That value also
                ' contains "demo", so the key falls through to "democlave". Because the "mast"
                ' check comes first, it wins when rutina contains both texts.
                Dim nombre As String = rutina
                If rutina = My.Resources.ResourceManager.GetString("demo") Then
                    nombre = My.Resources.ResourceManager.GetString("version2")
                End If
                .Value += 1
                persona = ""
                clave = My.Resources.ResourceManager.GetString("procesador")
                If rutina.Contains(My.Resources.ResourceManager.GetString("mast")) Then
                    nombre = Replace(nombre, My.Resources.ResourceManager.GetString("mast"), "")
                    nombre = My.Resources.ResourceManager.GetString("version1") & nombre
                    clave = My.Resources.ResourceManager.GetString("autorizacion")
                    .Value += 1
                ElseIf rutina.Contains(My.Resources.ResourceManager.GetString("demo")) Then
                    clave = My.Resources.ResourceManager.GetString("democlave")
                    .Value += 1
                Else
                    .Value += 1
                End If

                ' These three values are converted to text when they are joined into the header.
                ' The two numeric ones become 0 when their query returns no row.
                Dim codPersona As String = ObtenerKeysMax()
                Dim numPersona As String = ObtenerCodigoSite()
                Dim numPeticiones As String = ObtenerNumeroKeys()
                ' The header joins, in a fixed order, the company label, the product name, the
                ' cleaned name, the user's text, the current date and time in the current culture,
                ' the destination, both disco values, the region, the license, the processor, the
                ' expiry and the three counters. Each value is separated by its numbered resource
                ' fragment.
                cabecera = My.Resources.ResourceManager.GetString("_r") & lblNomempresa.Text & My.Resources.ResourceManager.GetString("cabecera1") & nombre & _
                My.Resources.ResourceManager.GetString("cabecera2") & nombre & My.Resources.ResourceManager.GetString("cabecera3") & mensaje & _
                My.Resources.ResourceManager.GetString("cabecera4") & txtConsulta.Text & My.Resources.ResourceManager.GetString("cabecera5") & _
                DateTime.Now & My.Resources.ResourceManager.GetString("cabecera6") & destino & My.Resources.ResourceManager.GetString("cabecera7") & _
                disco & My.Resources.ResourceManager.GetString("cabecera8") & codempresa & My.Resources.ResourceManager.GetString("cabecera9") & _
                tipoLic & My.Resources.ResourceManager.GetString("cabecera10") & Me.disco & My.Resources.ResourceManager.GetString("cabecera11") & _
                procesador & My.Resources.ResourceManager.GetString("cabecera12") & fechaCad & My.Resources.ResourceManager.GetString("cabecera13") & _
                numPeticiones & My.Resources.ResourceManager.GetString("cabecera14") & codPersona & My.Resources.ResourceManager.GetString("cabecera15") & _
                numPersona & My.Resources.ResourceManager.GetString("cabecera16")

                ' The mail is built with the cleaned name, a subject line based on the product,
                ' the header and the selected key, and EnviarAsistencia then sends it. After it
                ' returns, the progress panel is hidden and lblInfoNoDatos is shown.
                Dim mail As ServicioCorreos.EnviarCorreo = New ServicioCorreos.EnviarCorreo(bd, mensaje, My.Resources.ResourceManager.GetString("prefijoCorreo") & nombre & My.Resources.ResourceManager.GetString("cabecera3") & mensaje, cabecera, clave, Nothing, "", My.Resources.ResourceManager.GetString("asunto"))
                mail.EnviarAsistencia()
                .Value += 1
                Panel4.Visible = False
                lblInfoNoDatos.Visible = True
            End With
        Else
            Dim r As MsgBoxResult = MsgBox(My.Resources.ResourceManager.GetString("alertConexionTest"), MsgBoxStyle.Exclamation, My.Resources.ResourceManager.GetString("AlertCorreo"))
        End If
    End Sub

    Public Sub CrearArchivo(ByVal cadena As String)


    End Sub

    ''' <summary>
    ''' Val reads the leading numeric part of the field. The result is 0 when there is no row or the
    ''' text does not start with a number. Here disco and procesador are the fields.
    ''' </summary>
    Friend Function ObtenerNumeroKeys() As Long
        Dim numPeticionsites As Long = 0
        Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader(My.Resources.ResourceManager.GetString("consultaHorasNumerokeys") & disco & procesador & My.Resources.ResourceManager.GetString("condicionHoras"))
        If rs.Read Then
            numPeticionsites = Val(rs.Item(My.Resources.ResourceManager.GetString("numeroKeys")))
        End If
        rs.Close()
        Return numPeticionsites
    End Function

    ''' <summary>
    ''' condicionKey is empty, so the query is the "consulKeysMax" resource text exactly as stored.
    ''' The result is 0 when there is no row or the value is DBNull.
    ''' </summary>
    Friend Function ObtenerKeysMax() As Long
        Dim numerositeddllsobre As Long = 0
        Dim tablaemp As String = My.Resources.ResourceManager.GetString("consulKeysMax")
        Dim condicionKey As String = ""
        Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader(tablaemp & condicionKey)
        If rs.Read Then
            If IsDBNull(rs.Item(My.Resources.ResourceManager.GetString("keysMax"))) = False Then
                numerositeddllsobre = rs.Item(My.Resources.ResourceManager.GetString("keysMax"))
            End If
        End If
        rs.Close()
        Return numerositeddllsobre
    End Function

    ''' <summary>
    ''' The local disco and procesador hide the fields. The query joins the field Me.disco with the
    ''' local disco after the local disco has been passed to localizarProcesador. The result is an
    ''' empty string when there is no row or the code is DBNull.
    ''' </summary>
    Friend Function ObtenerCodigoSite() As String
        Dim varIni As VariablesIniciales = New VariablesIniciales
        Dim disco As String = ""
        Dim procesador As String = ""
        procesador = varIni.localizarProcesador(disco)
        Dim numerosite As String = ""
        Dim consulta As String = My.Resources.ResourceManager.GetString("numeroSiteCodigo") & Me.disco & disco & My.Resources.ResourceManager.GetString("condicionHoras")
        Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If rs.Read Then
            If IsDBNull(rs.Item(My.Resources.ResourceManager.GetString("codigo"))) = False Then
                numerosite = rs.Item(My.Resources.ResourceManager.GetString("codigo"))
            End If
        End If
        rs.Close()
        Return numerosite
    End Function

    ''' <summary>
    ''' The ping is tried only when a network is available, and it waits up to 1000 ms. Any ping
    ''' that fails or does not answer in time counts as no connection.
    ''' </summary>
    Private Function existeConexionInternet() As Boolean
        Dim existe As Boolean = False
        If My.Computer.Network.IsAvailable Then
            If My.Computer.Network.Ping(My.Resources.ResourceManager.GetString("urlPing"), 1000) Then
                existe = True
            End If
        End If
        Return existe
    End Function

    ''' <summary>
    ''' Clicking the title image shows the executing assembly's name in lblDll.
    ''' </summary>
    Private Sub ImagenTitulo_Click(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName().Name
        lblDll.Visible = True
    End Sub

#End Region

End Class
