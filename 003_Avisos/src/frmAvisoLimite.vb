' Shows a notice window whose appearance and options depend on whether the connected database's
' name contains "GRATUITA". Each constructor stores the connection and caller context, then builds
' a Colorear keyed by assembly and form type name and paints the form. It then copies four of its
' colors into c, resizes the form, computes nombreBD and translates controls unless the language
' is ESP. nombreBD later chooses which panel appears on Load and which web page cmdComprar opens.
' Option Compare Text makes the "<>" and Select Case string comparisons case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports Utilidades

Public Class frmAvisoLimite
    Dim conexion As OleDbConnection
    Dim redimensionar As Utilidades.Redimensionar
    Dim clasecolor As Utilidades.Colorear
    Dim _idioma As String
    Dim objTraduccion As Utilidades.Idiomas
    Dim ratio1 As Double
    Dim ratio2 As Double
    Dim discoActual As String = ""
    Dim procActual As String = ""
    Dim nombreBD As String
    'Para los colores en el cambio de color
    Dim contador As Integer = 0
    ''' <summary>
    ''' Only slots 0 to 3 are filled and rotated; they hold the parent, child, grandchild and
    ''' great-grandchild colors in that order.
    ''' </summary>
    Dim c(5) As System.Drawing.Color

    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal _tam As Utilidades.Redimensionar, ByVal _idioma As String, ByVal _tabla As String)

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        discoActual = disco
        procActual = proc
        Me._idioma = _idioma
        Me.redimensionar = _tam

        'Guardo la conexion
        Me.conexion = conexion

        'Creo la clase que gestiona los colores de los formularios
        clasecolor = New Colorear(conexion, disco, proc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)

        'Cargo los colores del formulario
        clasecolor.ColorearFormulario(Me)

        ' Cargo colores de las barras de botones
        inicializarColores()

        'Inicializaciones necesarias para el rendimensionamiento
        redimensionar.ObtenerDimensiones(ratio1, ratio2)
        ' This overload passes False as the last argument, where the five-argument overload passes
        ' True.
        redimensionar.CambiarTamaño(Me, Width, Height, ratio1, ratio2, False)

        Me.nombreBD = Me.obtenerNombreBD

        'Traduzco los controles del formulario
        cargarIdioma(_idioma)

        ' These labels are set after cargarIdioma, so they replace any translated text; an
        ' unrecognized table name leaves the designer text.
        Select Case UCase(_tabla)
            Case "AVISOS_BIENES_MUEBLES"
                Label1.Text = "AVISOS DE LOS BIENES MUEBLES DEL "
            Case "INVENTARIO"
                Label1.Text = "AVISOS DE LOS BIENES DEL INVENTARIO DEL "
            Case "CENTROS"
                Label1.Text = "AVISOS DE "
            Case "INVENTARIO_JURIDICO"
                Label1.Text = "AVISOS DE "
        End Select
    End Sub

    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal _tam As Utilidades.Redimensionar, ByVal _idioma As String)

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        discoActual = disco
        procActual = proc
        Me._idioma = _idioma
        Me.redimensionar = _tam

        'Guardo la conexion
        Me.conexion = conexion

        'Creo la clase que gestiona los colores de los formularios
        clasecolor = New Colorear(conexion, disco, proc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)

        'Cargo los colores del formulario
        clasecolor.ColorearFormulario(Me)

        ' Cargo colores de las barras de botones
        inicializarColores()

        'Inicializaciones necesarias para el rendimensionamiento
        redimensionar.ObtenerDimensiones(ratio1, ratio2)
        redimensionar.CambiarTamaño(Me, Width, Height, ratio1, ratio2, True)

        Me.nombreBD = Me.obtenerNombreBD

        'Traduzco los controles del formulario
        cargarIdioma(_idioma)

    End Sub

    '''<summary>
    ''' Inicializa la matriz de colores para el cambio de color
    '''</summary>
    Private Sub inicializarColores()
        c(0) = clasecolor.ObtenerColorPadre
        c(1) = clasecolor.ObtenercolorHijo
        c(2) = clasecolor.ObtenercolorNieto
        c(3) = clasecolor.ObtenercolorBisNieto
    End Sub

    ''' <summary>
    ''' Derives an uppercase database name so callers can test for "GRATUITA" regardless of its
    ''' original case.
    ''' </summary>
    Function obtenerNombreBD() As String
        Dim CadenaDeConexion As String
        Dim Datoxt As String = ""
        ' GetFileName already drops any backslash path, so the Split keeps the whole name; for
        ' example, "SERVIDOR\Gratuita" yields "Gratuita" and then "GRATUITA".
        CadenaDeConexion = System.IO.Path.GetFileName(conexion.DataSource)
        Dim sNombresBreve() As String = Split(CadenaDeConexion, "\")
        Datoxt = sNombresBreve(0)

        ' For Access files the name comes from conexion.Database instead of the data source.
        If conexion.ConnectionString.ToLower.Contains(".mdb") Or conexion.ConnectionString.ToLower.Contains(".accdb") Then
            Datoxt = conexion.Database
        End If


        Return UCase(Datoxt)

    End Function


    Private Sub cargarIdioma(ByVal _idioma As String)
        Dim objconex As Utilidades.ConexionBD
        objconex = New Utilidades.ConexionBD(conexion)
        'Traduzco los controles contenidos en la base de datos
        If (_idioma <> "ESP") Then
            ' Under Option Compare Text, "esp" in any case also skips translation.
            objTraduccion = New Utilidades.Idiomas
            objTraduccion.TraducirFormulario(conexion, Me)
        End If

    End Sub

    Private Sub cmdComprar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdComprar.Click
        Dim direccion As String
        ' Because nombreBD is uppercase, a lowercase "gratuita" in the source name still selects
        ' the first page; the form closes after the page is launched.
        If nombreBD.Contains("GRATUITA") Then
            direccion = "https://www.tienda.example/gratuita"
        Else
            direccion = "https://www.tienda.example/comprar"
        End If
        Dim proceso As Process = Process.Start(direccion)
        Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()
    End Sub

    Private Sub tmrResalto_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrResalto.Tick
        ' Each tick moves every color one frame up, with c(0) wrapping to c(3). Four ticks restore
        ' the starting order, so the twenty rotations end on the original colors. The twenty-first
        ' tick disables the timer.
        If contador < 20 Then
            Dim aux As System.Drawing.Color = c(0)
            c(0) = c(1)
            c(1) = c(2)
            c(2) = c(3)
            c(3) = aux
            frPadre.BackColor = c(0)
            frhijo.BackColor = c(1)
            frNieto.BackColor = c(2)
            frbisnieto.BackColor = c(3)
            contador = contador + 1
        Else
            tmrResalto.Enabled = False
        End If
    End Sub

    Private Sub frmAvisoLimite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The free-version panel takes Panel3's position and replaces it, so both never show
        ' together.
        If nombreBD.Contains("GRATUITA") Then
            PanelGrati.Location = Panel3.Location
            Panel3.Visible = False
            PanelGrati.Visible = True
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The renewal form gets the same connection, drive, process, resizer and language, and is
        ' shown modally over this notice.
        Dim frm As New frmRenovacion(conexion, discoActual, procActual, redimensionar, _idioma)
        frm.ShowDialog()
    End Sub

End Class
