' A notice window that shows either a normal or an urgent panel over the same area, colours itself
' from database settings, and slides open and shut by animating its height. The parameterless
' constructor reads server and disk from a configuration database, opens its own connection and
' always starts in urgent mode. The other constructor reuses the caller's connection, sizing
' helper, position, size, language and notice type. Load collapses the form and moves it down so
' tmrAbrir's ticks can grow it back, and cmdSalir starts tmrCerrar to shrink and close it. Option
' Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports System.Drawing.Drawing2D
Imports Utilidades

Public Class frmAvisoError
    Dim con As OleDb.OleDbConnection
    Dim _redimension As Redimensionar
    Dim _colorear As Colorear
    Dim var_ini As New VariablesIniciales
    Dim idioma As String
    Dim trad As Idiomas
    ''' <summary>
    ''' These are the only two values CambiarTipoAviso reacts to; any other type string turns no
    ''' panel on.
    ''' </summary>
    Public Const aviso_normal As String = "AvisoNormal"
    Public Const aviso_urgente As String = "AvisoUrgente"

    ''' <summary>
    ''' The order matters: configuration values and the connection must exist before Redimensionar,
    ''' Colorear and Utilidades1 receive them.
    ''' </summary>
    Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        Dim servidor As String = ""
        Dim disco As String = ""
        Call Datos_Fichero_Configuracion(servidor, disco)

        'Conexión con la Base de Datos
        Call Conectar()

        ' Redimensionar
        _redimension = New Redimensionar(con, servidor, disco)

        'Color
        _colorear = New Colorear(con, servidor, disco, Reflection.Assembly.GetExecutingAssembly().GetName().Name & My.Resources.texto_para_separar & Me.GetType.ToString)
        _colorear.ColorearFormulario(Me)

        Me.Top = My.Resources.columna_inicial
        Me.Left = My.Resources.fila_inicial

        'Idiomas
        idioma = My.Resources.castellano
        Call cargar_idioma(idioma)

        Dim u As Utilidades.Utilidades1 = New Utilidades.Utilidades1(New Utilidades.ConexionBD(con), servidor, disco, My.Resources.NombreTablaAviso, System.Windows.Forms.Application.StartupPath)
        Dim _fechaCaducidad As DateTime = u.ObtenerFechaCaducidad()

        ' This constructor has no type parameter, so it always shows the urgent panel.
        Dim TipoAviso As String = aviso_urgente
        Call CambiarTipoAviso(TipoAviso)
    End Sub

    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal _tam As Utilidades.Redimensionar, ByVal posicion As Point, ByVal tamaño As Size, ByVal _idioma As String, ByVal tipoAviso As String)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        'Conexión con la Base de Datos
        con = conexion
        _redimension = _tam

        'Color
        _colorear = New Colorear(con, disco, proc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & My.Resources.texto_para_separar & Me.GetType.ToString)
        _colorear.ColorearFormulario(Me)

        ' Rescales the form and its controls from their current size to the size the caller
        ' passed, before the form is positioned.
        _redimension.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, True)

        Me.Top = posicion.Y
        Me.Left = posicion.X

        Call cargar_idioma(_idioma)
        Call CambiarTipoAviso(tipoAviso)
    End Sub

    ''' <summary>
    ''' Stacks frUrgente and frMasInfo exactly over frAviso, so visibility alone decides which panel
    ''' shows; this method only turns one panel on and hides none.
    ''' </summary>
    Private Sub CambiarTipoAviso(ByVal TipoAviso As String)

        'colocamos los paneles en la parte superior
        frUrgente.Location = frAviso.Location
        frUrgente.Size = frAviso.Size

        frMasInfo.Location = frAviso.Location
        frMasInfo.Size = frAviso.Size

        Select Case TipoAviso

            Case aviso_normal

                frAviso.Visible = True
            Case aviso_urgente

                frUrgente.Visible = True

        End Select

    End Sub

    ''' <summary>
    ''' Only the first row of the configuration query is used; with no row, both values stay empty.
    ''' The Finally closes the connection even if the query throws.
    ''' </summary>
    Private Sub Datos_Fichero_Configuracion(ByRef servidor As String, ByRef disco As String)
        servidor = ""
        disco = ""
        Dim conString As String = My.Resources.conex_bd_configuracion
        Dim connection As OleDb.OleDbConnection = New OleDb.OleDbConnection(conString)
        connection.Open()
        Try
            Dim _conexionBD As Utilidades.ConexionBD = New Utilidades.ConexionBD(connection)
            Dim dr As System.Data.DataTableReader
            dr = _conexionBD.ConsultaBD_DataTableReader(My.Resources.consulta_conf_bd)
            If dr.Read() Then
                servidor = dr(My.Resources.datos_bd_servidor)
                disco = dr(My.Resources.datos_bd_disco)
            End If
        Finally
            connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Open errors are swallowed, so con can be left unopened and later users of it get a closed
    ''' connection.
    ''' </summary>
    Private Sub Conectar()
        Dim connectionString As String
        connectionString = My.Resources.conex_bd_porDefecto

        con = New OleDb.OleDbConnection(connectionString)
        Try
            con.Open()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Castellano is the base language, so translation runs only for other languages.
    ''' </summary>
    Private Sub cargar_idioma(ByVal _idioma As String)
        Dim _conexionBD As Utilidades.ConexionBD = New Utilidades.ConexionBD(con)
        If Not _idioma = My.Resources.castellano Then
            trad = New Idiomas
            trad.TraducirFormulario(con, Me)
        End If
    End Sub

    ''' <summary>
    ''' Closing is not immediate: tmrCerrar's ticks shrink the form and close it.
    ''' </summary>
    Private Sub cmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        tmrCerrar.Enabled = True
    End Sub

    ''' <summary>
    ''' Unlike CambiarTipoAviso, this method hides both other panels explicitly.
    ''' </summary>
    Private Sub cmdMasInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMasInfo.Click

        frMasInfo.Visible = True
        frAviso.Visible = False
        frUrgente.Visible = False

    End Sub

    ''' <summary>
    ''' Shared by Load and tmrAbrir: despl holds the full height to grow back to, and topInicial
    ''' holds the final Top.
    ''' </summary>
    Dim despl As Integer
    Dim topInicial As Integer

    ''' <summary>
    ''' Say the form is 300 high at Top 100: it drops to altoInicial in height with Top 400. Each
    ''' tmrAbrir tick adds desplazamiento to the height and subtracts it from Top until the height
    ''' reaches 300.
    ''' </summary>
    Private Sub MostrarForm(sender As Object, e As EventArgs) Handles MyBase.Load

        topInicial = Me.Top
        despl = Me.Height

        Me.Height = My.Resources.altoInicial
        Me.Top = Me.Top + despl

        Panel2.BackColor = _colorear.ObtenercolorFondoBoton()

        ' Blinking starts only if the constructor's CambiarTipoAviso made the urgent panel
        ' visible.
        If frUrgente.Visible Then

            tmrUrgente.Enabled = True

        End If

    End Sub

    Private Sub tmrAbrir_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAbrir.Tick

        Me.Height = Me.Height + My.Resources.desplazamiento
        Me.Top = Me.Top - My.Resources.desplazamiento

        ' A step can overshoot the target, so height and Top are snapped back to the exact values
        ' saved at Load.
        If Me.Height >= despl Then

            tmrAbrir.Enabled = False
            Me.Height = despl

            Me.Top = topInicial

        End If

    End Sub

    ''' <summary>
    ''' One handler paints all three overlaid panels with a vertical gradient from ObtenercolorHijo
    ''' at the top to white at the bottom; sender is late-bound to read its size.
    ''' </summary>
    Private Sub Paneles_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frAviso.Paint, frUrgente.Paint, frMasInfo.Paint

        Dim x As Integer = My.Resources.fila_inicial
        Dim y As Integer = My.Resources.columna_inicial
        Dim ancho As Integer = sender.Width
        Dim alto As Integer = sender.Height

        Using brocha As New Drawing2D.LinearGradientBrush(New Point(y, x), New Point(y, x + alto), _colorear.ObtenercolorHijo, Color.White)
            e.Graphics.FillRectangle(brocha, y, x, ancho, alto)
        End Using
        x = x + (alto + My.Resources.SistemaCoordenadasWindows)

    End Sub

    ''' <summary>
    ''' Same gradient as the panels, but starting from ObtenercolorNieto.
    ''' </summary>
    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

        Dim x As Integer = My.Resources.fila_inicial
        Dim y As Integer = My.Resources.columna_inicial
        Dim ancho As Integer = sender.Width
        Dim alto As Integer = sender.Height

        Using brocha As New Drawing2D.LinearGradientBrush(New Point(y, x), New Point(y, x + alto), _colorear.ObtenercolorNieto, Color.White)
            e.Graphics.FillRectangle(brocha, y, x, ancho, alto)
        End Using
        x = x + (alto + My.Resources.SistemaCoordenadasWindows)

    End Sub

    ''' <summary>
    ''' A transparent background lets the panel gradient show through. lblUrgente keeps its colour
    ''' so that this handler does not undo tmrUrgente's blinking.
    ''' </summary>
    Private Sub Titulo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label1.Paint, Label2.Paint, Label3.Paint, Label4.Paint, Label6.Paint, Label7.Paint, Label5.Paint, Label10.Paint, Label11.Paint, lblInfoCad.Paint, lblRenovacion.Paint, lblUrgente.Paint

        sender.BackColor = Color.Transparent
        If sender.Name <> "lblUrgente" Then sender.ForeColor = Color.Black

    End Sub

    Private Sub tmrCerrar_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCerrar.Tick

        Dim altoAntes As Integer = Me.Height
        Me.Height = Me.Height - My.Resources.desplazamiento
        Me.Top = Me.Top + My.Resources.desplazamiento

        ' Closing mirrors opening: the form shrinks downward until it reaches altoCerrado (or, as
        ' Mono keeps a window at least 2 pixels high, stops shrinking) and only then closes.
        If Me.Height <= My.Resources.altoCerrado Or Me.Height = altoAntes Then

            tmrCerrar.Enabled = False
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Toggles on every tick; any colour other than DarkRed counts as off, so the first tick turns
    ''' the label DarkRed.
    ''' </summary>
    Private Sub tmrUrgente_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUrgente.Tick

        If lblUrgente.ForeColor = Color.DarkRed Then

            lblUrgente.ForeColor = Color.Black

        Else

            lblUrgente.ForeColor = Color.DarkRed

        End If

    End Sub

End Class
