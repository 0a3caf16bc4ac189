' Shows a window that slides up from its bottom edge, offers a web link chosen from the connected
' database's name, then slides back down and closes. The constructor colours and sizes the form
' and stores the database name, which both Load and the link click test. Load collapses the form
' and sets the link text. The open and close timers change height and top together in 5-pixel
' steps, and the wait timer and exit button both start the close timer.
Namespace RenbeDex
Public Class frmActualizacion

    Private _conexion As OleDb.OleDbConnection
    Private _tam As RedimensionarNet
    Private _colores As ColorearNet
    Private sEnlace As String
    Private _idioma As IdiomasNet
    Private _nombreBD As String
    Private sEnlace2 As String
    Dim _b As ConexionNet


    Dim _disco As String
    Dim _procesos As String
    Dim nAbrirWeb As Long = 0

    Dim wpos As DateTime

    Dim altoInicial As Integer
    Dim PosicionInicial As Integer


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal _tam As RedimensionarNet, ByVal posicion As Point, ByVal tamaño As Size, ByVal _idioma As String)

        ' This call is required by the designer.
        InitializeComponent()

        Me._conexion = conexion
        Me._b = New ConexionNet(Me._conexion)

        Me._tam = _tam
        Me._disco = disco
        Me._procesos = proc

        ' The colouring key joins the assembly name with this form's type name, so the stored
        ' colours are specific to this form.
        Me._colores = New ColorearNet(_conexion, disco, proc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & My.Resources.cFrm & Me.GetType.ToString)
        ' Pone el color de los objetos del formulario
        _colores.ColorearFormulario(Me)

        Me._tam.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
        Me.Top = posicion.Y
        Me.Left = posicion.X

        ' This must run after _conexion is assigned, because it reads the connection's DataSource
        ' and ConnectionString.
        _nombreBD = obtenerNombreBD()

    End Sub

    ''' <summary>
    ''' Takes the data source file name up to the first resource separator, uses the connection's
    ''' Database instead when either resource marker appears in the lower-cased connection string,
    ''' and returns the result upper-cased.
    ''' </summary>
    Public Function obtenerNombreBD() As String

        Dim resultado As String = ""

        resultado = Split(IO.Path.GetFileName(_conexion.DataSource), My.Resources.cPunto)(0)

        If LCase(_conexion.ConnectionString).Contains(My.Resources.cBDAccess) Or LCase(_conexion.ConnectionString).Contains(My.Resources.cBDAccess2) Then
            resultado = _conexion.Database
        End If

        Return UCase(resultado)

    End Function


    Private Sub frmActualizacion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Despite the names, altoInicial holds the original top and PosicionInicial the original
        ' height.
        altoInicial = Me.Top
        PosicionInicial = Me.Height

        ' Collapsing to zero height and moving Top down by the full height keeps the bottom edge
        ' fixed, so a form at top 100 and height 200 starts at top 300 with height 0.
        Me.Height = 0
        Me.Top = Me.Top + PosicionInicial

        Dim miEnlace As String = My.Resources.cHTTPS & My.Resources.cCodice & My.Resources.cPuntoCom

        If UCase(_nombreBD).Contains(My.Resources.cCodiceBD) Then
            miEnlace = My.Resources.cHTTPS & My.Resources.cDallevio & My.Resources.cPuntoCom
        End If

        ' When both markers match, this later check wins.
        If UCase(_nombreBD).Contains(My.Resources.cCodiceGlob) Then
            miEnlace = My.Resources.cHTTPS & My.Resources.cCodiceCo & My.Resources.cPuntoCom2
        End If

        lblWeb.Text = miEnlace
        Label1.Text = Label1.Text.Replace(My.Resources.xWeb, miEnlace)

    End Sub


    Private Sub tmrEspera_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrEspera.Tick
        cmdSalir_Click(sender, Nothing)
    End Sub

    Private Sub tmrAbrir_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAbrir.Tick

        Me.Height = Me.Height + 5
        Me.Top = Me.Top - 5

        ' In the example above, 40 ticks reach height 200 and top 100, and the clamp restores the
        ' exact values when the height is not a multiple of 5.
        If Me.Height >= PosicionInicial Then
            tmrAbrir.Enabled = False
            Me.Height = PosicionInicial
            Me.Top = altoInicial

        End If

    End Sub

    Private Sub tmrCerrar_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCerrar.Tick

        Me.Height = Me.Height - 5
        Me.Top = Me.Top + 5

        If Me.Height <= 5 Then
            tmrCerrar.Enabled = False
            Me.Close()
        End If

    End Sub


    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        ' Turning off the opening timer keeps the two timers from changing the height at the same
        ' time.
        tmrAbrir.Enabled = False
        tmrCerrar.Enabled = True
    End Sub

    Private Sub cmdComprarPromo_Click(sender As Object, e As EventArgs) Handles cmdComprarPromo.Click
        Panel1.Location = frPromocion_1.Location
        Panel1.Visible = True
    End Sub


    Private Sub lblWeb_Click(sender As Object, e As EventArgs) Handles lblWeb.Click
        ' The address opened here is set apart from the label text, but it follows the same
        ' database-name checks, where the last match wins.
        Dim miEnlace As String = "www.codice.com"

        If UCase(_nombreBD).Contains(My.Resources.cCodiceBD) Then
            miEnlace = "https://www.dallevio.com/planes.aspx#review-box"
        End If

        If UCase(_nombreBD).Contains(My.Resources.cCodiceGlob) Then
            miEnlace = "https://www.codice.com.co/#view-plans"
        End If

        Process.Start(miEnlace)
    End Sub


End Class
End Namespace
