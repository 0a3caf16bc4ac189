' Shows a pop-up notice about an expiry date, either an annual renewal or a maintenance or update
' problem, and offers to open an online store. Either constructor sets up the connection, form
' colours, position and language, then calls mostrarInformacionCaducidad. That method fills in the
' date and chooses which frame is visible. On Load the window is collapsed to zero height, and
' tmrAbrir's ticks grow it back upward; cmdSalir or tmrEspera starts tmrCerrar, which shrinks the
' window and then closes it.
Imports System.Data.OleDb
Imports Utilidades
Imports System.IO

Public Class frmAviso
    Dim conexion As OleDbConnection
    Dim tam As Redimensionar
    Dim colorFormulario As Colorear
    Dim c_Inicio As VariablesIniciales = New VariablesIniciales
    Dim Idioma As String
    Dim traductor As Idiomas
    Dim nombrePrg As String

    'Tipos de avisos
    Public Const aviso_anual As String = "AvisoAnual"
    Public Const aviso_cadMto As String = "CadMantenimiento"
    Public Const aviso_actualizacion_indebida As String = "ActualizacionIndebida"

    ''' <summary>
    ''' nAltura holds the designed height and nCompensado the designed Top, both captured in
    ''' frmAviso_Load before the form is collapsed; tmrAbrir uses them to finish at the exact final
    ''' size and place.
    ''' </summary>
    Dim nAltura As Integer
    Dim nCompensado As Integer

    ''' <summary>
    ''' This constructor works on its own: it reads disco and proc from the configuration database,
    ''' opens its own connection, gets the expiry date through Utilidades1 and shows the
    ''' annual-renewal notice in the default language. obtenerPathDiscos and inicializarConexion
    ''' must run first, because Redimensionar, Colorear and Utilidades1 are built from the
    ''' connection and paths they produce.
    ''' </summary>
    Sub New()
        ' Llamada necesaria para el diseñador
        InitializeComponent()

        Dim disco As String = ""
        Dim proc As String = ""

        'miro cual es el path de discos
        obtenerPathDiscos(disco, proc)

        'inicializo la conexion con la bd
        inicializarConexion()

        tam = New Utilidades.Redimensionar(conexion, disco, proc)

        'Busco el color del formulario
        colorFormulario = New Utilidades.Colorear(conexion, disco, proc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & Utilidades.Constantes.Comunes.PATH_SEPARATOR & Me.GetType().ToString)

        colorFormulario.ColorearFormulario(Me)

        ' The position comes from saved start-up variables, not from a caller.
        Me.Top = c_Inicio.ObtenerVariableEntera("GestionAvisos.Top")
        Me.Left = c_Inicio.ObtenerVariableEntera("GestionAvisos.Left")

        '<-----'Traducción de Idioma ----->
        Idioma = Utilidades.Comunes.COD_IDIOMA_DEFECTO

        cargarIdioma(Idioma)
        '<--- FIN_Traduccion de idioma --/>

        nombrePrg = obtenerNombreBD()

        Dim util As Utilidades1
        util = New Utilidades1(New ConexionBD(conexion), disco, proc, Utilidades.Constantes.Comunes.BD_PROCESOS, Application.StartupPath)

        Dim fechaCad As Date = util.ObtenerFechaCaducidad()
        Dim tipoAviso As String = Utilidades.Constantes.Avisos.aviso_anual
        mostrarInformacionCaducidad(fechaCad, tipoAviso)

    End Sub

    ''' <summary>
    ''' This constructor is for callers that already hold a connection, a Redimensionar and the
    ''' wanted position, size, language, date and notice type; the form is resized from its designed
    ''' size to tamaño before it is placed.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal _tam As Redimensionar, ByVal posicion As Point, ByVal tamaño As Size, ByVal _idioma As String, ByVal fechaCad As Date, ByVal tipoAviso As String)
        ' Llamada necesaria para el diseñador
        InitializeComponent()

        Me.conexion = conexion
        tam = _tam
        colorFormulario = New Utilidades.Colorear(Me.conexion, disco, proc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & Utilidades.Constantes.Comunes.PATH_SEPARATOR & Me.GetType().ToString)
        colorFormulario.ColorearFormulario(Me)

        'Redimension del formulario
        tam.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)

        Me.Top = posicion.Y
        Me.Left = posicion.X

        '<-----'Traducción de Idioma ----->
        cargarIdioma(_idioma)
        '<--- FIN_Traduccion de idioma --/>

        nombrePrg = obtenerNombreBD()
        'Asigno valores iniciales:
        lblTipoPrograma.Text = nombrePrg

        mostrarInformacionCaducidad(fechaCad, tipoAviso)
    End Sub

    Function obtenerNombreBD() As String
        Dim nombreBd As String = ""
        ' The name is the data source file name up to its first dot, so C:\datos\gmp.mdb gives
        ' "gmp". When the connection string contains ntsql or sqlsrv in any case, the Database
        ' property is used instead. The result is upper-cased before AbrirTiendaWeb compares it
        ' with NOMBRE_CORTO_GMP.
        Dim ar() As String = Split(Path.GetFileName(conexion.DataSource), ".")
        nombreBd = ar(0)

        If LCase(conexion.ConnectionString).Contains("ntsql") Or LCase(conexion.ConnectionString).Contains("sqlsrv") Then
            nombreBd = conexion.Database
        End If

        Return UCase(nombreBd)
    End Function
    Private Sub mostrarInformacionCaducidad(ByVal fechaCad As Date, ByVal tipoAviso As String)
        ' The placeholder is replaced only while the label still contains it, so a later call
        ' leaves the date already written there.
        If lblInfoCad.Text.Contains(Constantes.Avisos.FECHA_CADUCIDAD_PLACEHOLDER) Then
            lblInfoCad.Text = lblInfoCad.Text.Replace(Constantes.Avisos.FECHA_CADUCIDAD_PLACEHOLDER, fechaCad.ToShortDateString)
        End If

        ' Solo el base trae label para mantenimiento
        frAvisoCaducidadMantenimiento.Location = frAvisoRenovacion.Location
        frAvisoCaducidadMantenimiento.Size = frAvisoRenovacion.Size

        ' Both frames now have the same bounds, so whichever one becomes visible appears in the
        ' same spot; an unmatched tipoAviso leaves both frames with their designer visibility.
        Select Case tipoAviso
            Case Constantes.Avisos.aviso_anual
                frAvisoRenovacion.Visible = True
            Case Constantes.Avisos.aviso_cadMto
                frAvisoCaducidadMantenimiento.Visible = True
            ' An improper update reuses the maintenance frame and shows the program-name label,
            ' with lblActualizacionIndebida laid exactly over it in white on a dark red panel.
            Case Constantes.Avisos.aviso_actualizacion_indebida
                frAvisoCaducidadMantenimiento.Visible = True
                lblTipoPrograma.Visible = True
                lblActualizacionIndebida.Size = lblTipoPrograma.Size
                lblActualizacionIndebida.Location = lblTipoPrograma.Location
                lblActualizacionIndebida.Visible = True
                Panel3.BackColor = Color.DarkRed
                lblActualizacionIndebida.ForeColor = Color.WhiteSmoke
        End Select

    End Sub
    ''' <summary>
    ''' Reads the first row of Configuracion through a separate short-lived connection; if the table
    ''' has no rows, disco and proc stay empty. Finally closes that connection even when the query
    ''' throws.
    ''' </summary>
    Private Sub obtenerPathDiscos(ByRef disco As String, ByRef proc As String)
        'Devuelve el disco de datos, donde se encuentra el programa 
        disco = ""
        proc = ""
        Dim path As String = Utilidades.Constantes.ConexionBD.RUTA_CONFIGURACION_CONEXION
        Dim conexion2 As OleDbConnection
        conexion2 = New OleDbConnection(path)
        conexion2.Open()
        Try
            Dim bd As ConexionBD
            bd = New ConexionBD(conexion2)
            Dim dtr As DataTableReader
            dtr = bd.ConsultaBD_DataTableReader("select disco,proc from Configuracion")

            If dtr.Read Then
                disco = dtr.Item("disco")
                proc = dtr.Item("proc")
            End If
        Finally
            conexion2.Close()
        End Try
    End Sub
    ''' <summary>
    ''' If Open throws, the exception is swallowed and conexion is left as an unopened connection.
    ''' </summary>
    Private Sub inicializarConexion()

        Dim path As String
        path = Constantes.ConexionBD.RUTA_CONFIGURACION_CONEXION
        conexion = New OleDbConnection(path)

        Try
            conexion.Open()
        Catch ex As Exception
            Return
        End Try
    End Sub
    Private Sub cargarIdioma(ByVal Idioma As String)
        Dim bd_Idioma As ConexionBD = New Utilidades.ConexionBD(conexion)

        ' The form is translated only for a language other than the default; for the default
        ' language the designer text is kept.
        If Idioma <> Comunes.COD_IDIOMA_DEFECTO Then
            traductor = New Utilidades.Idiomas
            traductor.TraducirFormulario(conexion, Me)
        End If

    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        tmrCerrar.Enabled = True
    End Sub

    ''' <summary>
    ''' Collapses the form to zero height and moves Top down by the full height, so the bottom edge
    ''' is already at its final place: Top 400 and Height 200 start as Top 600 and height 0.
    ''' </summary>
    Private Sub frmAviso_Load(sender As Object, e As EventArgs) Handles Me.Load
        nCompensado = Me.Top
        nAltura = Me.Height
        Me.Height = 0
        Me.Top = Me.Top + nAltura
        Panel2.BackColor = colorFormulario.ObtenercolorFondoBoton
    End Sub

    ''' <summary>
    ''' Each tick adds 5 pixels of height and moves Top up 5 so the bottom edge stays fixed. When
    ''' the height reaches nAltura it is snapped to the exact value, because a height of 203 would
    ''' otherwise stop at 205.
    ''' </summary>
    Private Sub tmrAbrir_Tick(sender As Object, e As EventArgs) Handles tmrAbrir.Tick
        Me.Height = Me.Height + 5
        Me.Top = Me.Top - 5
        If Me.Height >= nAltura Then
            tmrAbrir.Enabled = False
            Me.Height = nAltura
            Me.Top = nCompensado
        End If
    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles frAvisoRenovacion.Paint, frAvisoCaducidadMantenimiento.Paint

    End Sub

    Private Sub lblRenovacion_Paint(sender As Object, e As PaintEventArgs) Handles lblRenovacion.Paint, lblInfoCad.Paint, Label3.Paint, Label4.Paint, Label2.Paint, lblMantenimientoCaducado.Paint
        ' Each listed label becomes transparent when it paints, so the frame background shows
        ' through.
        sender.BackColor = Color.Transparent
    End Sub
    ''' <summary>
    ''' The store URL depends on nombrePrg: a name equal to NOMBRE_CORTO_GMP opens the GMP store,
    ''' and any other name opens the Midas one.
    ''' </summary>
    Sub AbrirTiendaWeb()
        Dim uri As String
        If nombrePrg = Utilidades.Constantes.Aplicaciones.NOMBRE_CORTO_GMP Then
            uri = Constantes.Algoritmos.URL_TIENDA_GMP
        Else
            uri = Constantes.Algoritmos.URL_TIENDA_MIDAS
        End If

        Dim proceso As Process = Process.Start(uri)
    End Sub

    Private Sub cmdComprar_Click(sender As Object, e As EventArgs) Handles cmdComprar.Click
        AbrirTiendaWeb()
        ' Buying closes the form at once, without the shrink animation.
        Me.Close()
    End Sub

    Private Sub pnlSeparacionCabecera_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint

    End Sub

    ''' <summary>
    ''' This mirrors tmrAbrir: it shrinks 5 pixels per tick and moves Top down so the bottom edge
    ''' stays fixed, then closes once the height reaches zero or stops shrinking.
    ''' </summary>
    Private Sub tmrCerrar_Tick(sender As Object, e As EventArgs) Handles tmrCerrar.Tick
        Dim altoAntes As Integer = Me.Height
        Me.Height = Me.Height - 5
        Me.Top = Me.Top + 5
        ' Mono no deja una ventana con menos de 2 píxeles de alto: también se cierra cuando ya no encoge.
        If Me.Height <= 0 Or Me.Height = altoAntes Then
            tmrCerrar.Enabled = False
            Me.Close()
        End If
    End Sub

    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        ' The waiting timer acts like a click on the exit button and starts the closing animation.
        cmdSalir_Click(sender, EventArgs.Empty)
    End Sub
End Class
