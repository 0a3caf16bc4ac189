' Lets the user set a line of text for an external display and the port it is reached through,
' send it as a test, and store both per disk and processor in T_PANEL_HMI. A form gets its
' connection and settings in one of two ways. Usually a caller passes them through the shared
' Instance property, which keeps one form open. Otherwise the parameterless constructor reads them
' from informes.mdb and opens baseConfig.mdb. Both constructors end in lanzarPrincipal, which
' creates, colors, scales and translates the controls. Load then reads the project name and the
' saved text and port.
Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports Utilidades.ConexionBD
Imports Utilidades.Traduceme
Imports Utilidades
Imports System.Runtime.InteropServices

Public Class frmPrincipal
    ''' <summary>
    ''' Query helper on ConexionBD_Principal; built in both constructors and rebuilt in Load on the
    ''' same connection.
    ''' </summary>
    Dim c As Utilidades.ConexionBD
    Dim nombre_proyecto As String
    ''' <summary>
    ''' Port name set by elegirPuertoSerie from the checked option button; utVisor opens it and
    ''' GuardarConfiguracion stores it. It stays Nothing until a button is checked.
    ''' </summary>
    Dim puerto_serie As String
    Dim ConexionBD_Informes As OleDbConnection
    Dim ConexionBD_Principal As OleDbConnection
    ' True when the form opened ConexionBD_Principal itself (parameterless constructor); it releases it when disposed.
    Private conexionPropia As Boolean
    Dim m As Utilidades.Redimensionar
    Dim objColores As Utilidades.Colorear
    Dim variablesIniciales As New Utilidades.VariablesIniciales
    Dim discoPrincipal As String
    Dim procesador As String
    ''' <summary>
    ''' Width and height the controls were last scaled for; lanzarPrincipal and every resize handler
    ''' reset them after scaling.
    ''' </summary>
    Private anchoNormal As Double
    Private altoNormal As Double
    ''' <summary>
    ''' State seen by the previous Resize event, so a restore from maximized can be recognised.
    ''' </summary>
    Private estadoAnterior As FormWindowState = FormWindowState.Normal
    Dim idioma As String
    Dim ruta_discoYproc As String
    ''' <summary>
    ''' Upper-case name from obtenerNombreBD; PantallaInicial changes Frame4 only when it contains
    ''' PANTALLA.
    ''' </summary>
    Dim nombreBD As String

    Dim miIdioma As Utilidades.Idiomas
    Dim colorClaro As Color
    Dim colorOscuro As Color


    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

#Region "carga formulario"
    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        c = New Utilidades.ConexionBD(ConexionBD_Principal)
        cargarDatos()
        PantallaInicial()
    End Sub


    Public Sub PantallaInicial()

        If nombreBD.Contains("PANTALLA") Then
            ' The IIf yields 0 or 1, which Visible turns into False or True, so any nonzero
            ' setting shows the frame.
            Me.Frame4.Visible = (IIf(variablesIniciales.PantInicial_CambioIdiomaVisible = 0, 0, 1))
        End If

        ' When the setting is nonzero, checking opt_Com1 raises CheckedChanged and puerto_serie
        ' becomes COM1. cargarConfiguracion may then replace it with the saved port.
        Dim a = (IIf(variablesIniciales.ValorBoton1Marcado_InterfazComunicacion = 0, 0, 1))
        opt_Com1.Checked = CBool(a)

        cargarConfiguracion()

    End Sub

    Private Sub cmd_Ayuda_Click(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click
        ' When the manual is missing the click does nothing.
        If File.Exists(Application.StartupPath & "\MANUAL.PDF") Then
            System.Diagnostics.Process.Start(Application.StartupPath & "\MANUAL.PDF")
        End If

    End Sub
#End Region

#Region "diferentes personalizaciones"
    Private Sub fr_botones_MouseMove(sender As Object, e As EventArgs)
        sender.BackColor = objColores.ObtenerColor_Foco
    End Sub

    Private Sub frHijo_MouseMove(sender As Object, e As EventArgs)
        sender.BackColor = objColores.ObtenercolorTextBox
    End Sub
#End Region

#Region "configuracion"
    Public Sub GuardarConfiguracion(texto As String, puerto As String)
        ' LIKE is given the values with no wildcards added, and the update below uses the same
        ' filter to pick its row.
        Dim rConfiguracion As DataTableReader = c.ConsultaBD_DataTableReader("select * from T_PANEL_HMI where disco like '" & discoPrincipal & "' and procesador like '" & procesador & "' ")
        Dim sqlConfig As String = ""

        ' An existing row is updated, otherwise one is inserted, so saving again does not add a
        ' second row for the pair.
        If rConfiguracion.Read Then
            ' Single quotes are doubled so the text fits inside the SQL string literal.
            c.Update_BD_Local("T_PANEL_HMI", " Con1_1 ='" & Replace(texto, "'", "''") & "', " _
                                  & " Con1_2 ='" & puerto & "', " _
                                 , "", CBool(NumGrab), "select * from T_PANEL_HMI where disco like '" & discoPrincipal & "' and procesador like '" & procesador & "' " _
                                 , CBool(NumSinMens), "", "", "", GlobalVigiaConexio)
        Else
            'si no existe Insert.
            sqlConfig = "insert into T_PANEL_HMI (Disco, Procesador, Con1_1,  Con1_2 ) VALUES ('" & Me.discoPrincipal & "','" & Me.procesador & "','" & Replace(texto, "'", "''") & "', '" & puerto & "')"

            Dim a As Integer = c.GrabacionBD(sqlConfig)
        End If

        ' Re-reads the stored row so the buttons and txtLinea1 show what was saved.
        cargarConfiguracion()
    End Sub

    Public Sub cargarConfiguracion()

        Dim rConfiguracion As DataTableReader = c.ConsultaBD_DataTableReader("select * from T_PANEL_HMI where disco like '" & discoPrincipal & "' and procesador like '" & procesador & "' ")
        If rConfiguracion.Read Then
            ' Only these five names select a button; any other stored value leaves the current
            ' choice.
            Select Case rConfiguracion("Con1_2")
                Case "COM1"
                    opt_Com1.Checked = True
                Case "COM2"
                    opt_Com2.Checked = True
                Case "COM3"
                    opt_Com3.Checked = True
                Case "COM4"
                    opt_Com4.Checked = True
                Case "USB"
                    opt_USB.Checked = True
            End Select

            txtLinea1.Text = CStr(rConfiguracion("Con1_1"))
        Else
            'centro el texto
            Dim blancos As Integer = (17 - Len(nombre_proyecto)) / 2
            ' With no saved row the name is centered in 17 characters. Converting (17 - length) /
            ' 2 to Integer rounds halves to even, so a 10-character name gets 4 spaces each side
            ' (18 in all). An 8-character name also gets 4 (16 in all), and names over 17 get
            ' none.
            Dim espacios As String = construirEspacios(blancos)
            txtLinea1.Text = espacios & nombre_proyecto & espacios
        End If
    End Sub

    Private Sub cargarDatos()
        'consulto el nombre de proyecto.
        Dim rConfiguracion As DataTableReader = c.ConsultaBD_DataTableReader("select nombre_proyecto from T_VAR_GLOBALES")
        ' Only the first row is used; with none, nombre_proyecto stays Nothing and the centering
        ' treats it as empty.
        If rConfiguracion.Read Then
            nombre_proyecto = rConfiguracion("nombre_proyecto")
        End If
    End Sub

    ''' <summary>
    ''' Zero or a negative count returns an empty string, since the loop body never runs.
    ''' </summary>
    Public Function construirEspacios(cant As Integer) As String
        Dim blancos As String = ""
        For i = 1 To cant
            blancos = blancos & " "
        Next
        Return blancos
    End Function

    Private Function graboBDT_VISOR() As Boolean
        Dim rtn As Boolean = False
        Try
            ' A new utVisor is made per send, on the port chosen at that moment.
            Dim objVisor As New utVisor(puerto_serie)

            ' Any exception from opening or writing to the display counts as a failed send;
            ' MostrarTexto answers False when the text was sent.
            rtn = Not objVisor.MostrarTexto(txtLinea1.Text, VelEnvio, DuracionTexto)
        Catch ex As Exception
            rtn = False
        End Try
        Return rtn
    End Function

    Private Sub cmdProbar_Click(sender As Object, e As EventArgs) Handles cmdProbar.Click
        Dim grabado As Boolean
        grabado = graboBDT_VISOR()
        ' A successful test shows nothing; only failure is reported.
        If grabado = True Then
        Else
            MsgBox("no hay conexion con el visor, verifique el puerto seleccionado", MsgBoxStyle.DefaultButton2, "error")
        End If
    End Sub

    ''' <summary>
    ''' Shared by all five buttons; when none is checked, puerto_serie keeps its previous value.
    ''' </summary>
    Private Sub elegirPuertoSerie(sender As Object, e As EventArgs) Handles opt_USB.CheckedChanged, opt_Com4.CheckedChanged, opt_Com3.CheckedChanged, opt_Com2.CheckedChanged, opt_Com1.CheckedChanged
        If opt_Com1.Checked = True Then
            puerto_serie = "COM1"
        End If
        If opt_Com2.Checked = True Then
            puerto_serie = "COM2"
        End If
        If opt_Com3.Checked = True Then
            puerto_serie = "COM3"
        End If
        If opt_Com4.Checked = True Then
            puerto_serie = "COM4"
        End If

        If opt_USB.Checked = True Then
            puerto_serie = "USB"
        End If
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Dim grabado As Boolean
        grabado = graboBDT_VISOR()
        ' Saved only after the display accepted the text, so a failed send never changes the
        ' stored configuration.
        If grabado = True Then
            GuardarConfiguracion(txtLinea1.Text, puerto_serie)
        Else
            MsgBox("no hay conexion con el visor, verifique el puerto seleccionado", MsgBoxStyle.DefaultButton2, "error")
        End If
    End Sub

#End Region

    Private Sub frHijo_Paint(sender As Object, e As PaintEventArgs) Handles frHijo.Paint
    End Sub

    Private Sub frmPrincipal_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Clearing the shared instance makes the next Instance call build a new form instead of
        ' activating a closed one.
        instancia = Nothing
    End Sub

    Private Sub frmPrincipal_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        ' A connection passed in by the caller is left for the caller to release.
        If conexionPropia AndAlso ConexionBD_Principal IsNot Nothing Then ConexionBD_Principal.Dispose()
    End Sub

#Region "Logo en la idiomas"
    Private Sub ImagenTitulo_Click(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        lblDll.Visible = True
    End Sub
#End Region

#Region "singleton"
    Private Shared instancia As frmPrincipal
    ''' <summary>
    ''' An existing form is activated and returned, and the arguments are ignored. They only take
    ''' effect when a new form is built.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String) As frmPrincipal
        Get
            If instancia Is Nothing Then
                instancia = New frmPrincipal(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                instancia.Activate()
            End If

            Return instancia
        End Get
    End Property

    ''' <summary>
    ''' The order matters: disk and processor are set before Colorear uses them. Everything is set
    ''' before lanzarPrincipal, where the controls are created.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)
        ConexionBD_Principal = conexion
        c = New Utilidades.ConexionBD(ConexionBD_Principal)
        discoPrincipal = disco
        procesador = proc

        objColores = New Utilidades.Colorear(ConexionBD_Principal, discoPrincipal, procesador, Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)
        m = tamaño
        idioma = idiomaTrad

        ruta_discoYproc = discoPrincipal & procesador
        ' Builds the informes.mdb connection object without opening it.
        AbroConexionInformes()

        nombreBD = obtenerNombreBD()

        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' Reads the disk and processor from informes.mdb and opens baseConfig.mdb itself. A failed
    ''' open is thrown to the caller.
    ''' </summary>
    Public Sub New()

        ' Must come first, because Redimensionar and Colorear below are given the disk and
        ' processor it reads.
        ObtenerDisco_Procesador(discoPrincipal, procesador)
        conectarBD()

        c = New Utilidades.ConexionBD(ConexionBD_Principal)

        m = New Utilidades.Redimensionar(ConexionBD_Principal, discoPrincipal, procesador)
        objColores = New Utilidades.Colorear(ConexionBD_Principal, discoPrincipal, procesador, Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)
        ruta_discoYproc = discoPrincipal & procesador

        AbroConexionInformes()

        nombreBD = obtenerNombreBD()

        idioma = variablesIniciales.IdiomaTraductor

        ' Pantalla_Principal of the first T_VAR_GLOBALES row replaces the default language unless
        ' it is null.
        Dim rIdioma As DataTableReader = c.ConsultaBD_DataTableReader("select * from t_var_globales")

        If rIdioma.Read Then
            idioma = IIf(IsDBNull(rIdioma("Pantalla_Principal")), variablesIniciales.IdiomaTraductor, rIdioma("Pantalla_Principal"))
        End If

        lanzarPrincipal()

    End Sub
#End Region

#Region "lanzo principal"
    ''' <summary>
    ''' Creates the controls, so it runs once per form, at the end of a constructor.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()

        objColores.ColorearFormulario(Me)
        Dim tamañoTexto As Size
        m.ObtenerDimensiones(anchoNormal, altoNormal)
        ' txtLinea1's designer size is saved before scaling and restored after, so the display
        ' line keeps its size. TextBox2 is given the same size.
        tamañoTexto = txtLinea1.Size
        m.CambiarTamaño(Me, Me.Width, Me.Height, Me.anchoNormal, Me.altoNormal, True)

        txtLinea1.Size = tamañoTexto
        txtLinea1.BackColor = Color.Black
        txtLinea1.ForeColor = Color.LightGreen

        TextBox2.Size = tamañoTexto
        TextBox2.BackColor = Color.Black
        TextBox2.ForeColor = Color.LightGreen


        ' From here the current size is the baseline the resize handlers scale from.
        Me.anchoNormal = Me.Width
        Me.altoNormal = Me.Height

        TraducirFormulario()

        Me.colorOscuro = objColores.Obtenercolorletra()
        Me.colorClaro = cmd_Salir.FlatAppearance.BorderColor

    End Sub
    Private Sub TraducirFormulario()
        ' Translation runs only for a language other than the default, whose texts are the
        ' designer's.
        If idioma <> variablesIniciales.IdiomaTraductor Then
            miIdioma = New Utilidades.Idiomas
            miIdioma.TraducirFormulario(ConexionBD_Principal, Me)
        End If

    End Sub

    Public Sub AbroConexionInformes()
        Dim stConexion As String
        stConexion = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\informes.mdb"
        ConexionBD_Informes = New OleDbConnection(stConexion)
    End Sub

    Private Sub conectarBD()
        Dim stConexion As String
        stConexion = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\baseConfig.mdb"
        ConexionBD_Principal = New OleDbConnection(stConexion)
        conexionPropia = True

        ConexionBD_Principal.Open()

    End Sub

    Public Function obtenerNombreBD() As String
        Dim nomBD As String = ""
        ' Takes the file name up to its first dot, e.g. C:\app\baseConfig.mdb gives baseConfig.
        ' When the connection string names panhmipant or panhmiproc in any case, the connection's
        ' Database is used instead.
        nomBD = Split(IO.Path.GetFileName(ConexionBD_Principal.DataSource), ".")(0)
        If LCase(ConexionBD_Principal.ConnectionString).Contains("panhmipant") Or LCase(ConexionBD_Principal.ConnectionString).Contains("panhmiproc") Then
            nomBD = ConexionBD_Principal.Database
        End If

        ' Upper-cased so the PANTALLA check matches any original case.
        Return UCase(nomBD)
    End Function
#End Region

#Region "auto redimension"
    Private Sub frmPrincipal_ResizeBegin(sender As Object, e As EventArgs) Handles MyBase.ResizeBegin
        'Guardamos el ancho origen y alto origen
        anchoNormal = Me.Width
        altoNormal = Me.Height
    End Sub

    Private Sub frmPrincipal_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd
        'asignamos un valor al formulario segun el ancho origen
        'para calcular el ancho del control existente
        Dim anchoF As Double = Me.Width
        Dim altoF As Double = Me.Height
        Me.Width = anchoNormal
        Me.Height = altoNormal
        m.CambiarTamaño(Me, anchoNormal, altoNormal, anchoF, altoF, True)

        ' The scaled size becomes the baseline for the next resize.
        anchoNormal = Me.Width
        altoNormal = Me.Height

    End Sub
    Private Sub frmPrincipal_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Maximizing, or restoring from it, raises no ResizeBegin or ResizeEnd, so the same scaling is done here.
        Dim estadoPrevio As FormWindowState = estadoAnterior
        estadoAnterior = WindowState
        ' Entering maximized, or returning to normal from it, rescales; minimizing does not.
        If WindowState = FormWindowState.Maximized OrElse (WindowState = FormWindowState.Normal AndAlso estadoPrevio = FormWindowState.Maximized) Then 'Cuando se maximice la ventana o se restaure desde maximizada
            Dim anchoF As Double = Me.Width
            Dim altoF As Double = Me.Height
            Me.Width = anchoNormal
            Me.Height = altoNormal
            m.CambiarTamaño(Me, anchoNormal, altoNormal, anchoF, altoF, True)

            anchoNormal = Me.Width
            altoNormal = Me.Height
        End If
    End Sub
#End Region

#Region "Control de visibilidad de labels"
#Region "zoom 1"
    'eventos del boton de zoom1
    Private Sub fr_Zoom1_Click(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        'desde maximizada, frmPrincipal_Resize ya reescala al restaurar; ReducirResolucion reescalaria dos veces
        If WindowState = FormWindowState.Maximized Then WindowState = FormWindowState.Normal Else m.ReducirResolucion(Me)
    End Sub
    Private Sub fr_Zoom1_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub fr_Zoom1_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub
#End Region

#Region "zoom 2"
    'eventos del boton de zoom2
    Private Sub fr_Zoom2_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub fr_Zoom2_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub
    Private Sub fr_Zoom2_Click(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        ' Advances the color index, then recolors the whole form with it.
        objColores.AumentarIndicecol()
        objColores.ColorearFormulario(Me)
    End Sub

#End Region

#Region "zoom 3"

    Private Sub fr_Zoom3_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub fr_Zoom3_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub fr_Zoom3_Click(sender As Object, e As EventArgs) Handles fr_Zoom3.Click
    End Sub

#End Region

#Region "zoom 4"

    Private Sub fr_Zoom4_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub fr_Zoom4_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

#End Region

#End Region

#Region "idioma"
    Private Sub Bandera_MouseMove(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub Bandera_MouseLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    Private Sub tmrIdiomas_Tick(sender As Object, e As EventArgs) Handles tmrIdiomas.Tick
        ' Disabled first, so each enabling runs this once.
        tmrIdiomas.Enabled = False

        Frame4.Height = lbIdiomas.Top - 10

    End Sub
#End Region

#Region "obtenerFichero"
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Both outputs start empty, so with no T_PANEL_HMI row the disk and processor are empty
        ' strings.
        disco = ""
        procesador = ""

        Dim stConexion As String
        stConexion = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\informes.mdb"
        Dim coneccion As OleDbConnection = New OleDbConnection(stConexion)
        ' Opening precedes Try, so a failed open is thrown with nothing to close. Once open,
        ' Finally closes the connection even if the query fails.
        coneccion.Open()
        Try

            ' This local helper hides the form's c field and queries informes.mdb only.
            Dim c As ConexionBD = New ConexionBD(coneccion)

            Dim rVar As DataTableReader = c.ConsultaBD_DataTableReader("select * from T_PANEL_HMI")

            If rVar.Read Then
                disco = rVar("Disco")
                procesador = rVar("Procesador")
            End If

        Finally
            coneccion.Close()
        End Try
    End Sub
#End Region

End Class
