Imports System.Data.OleDb 'libreria para el acceso a datos por ole
Imports Utilidades

Public Class frmAvisoCaducidadTPV
    'Parametros necesarios para la creacion del formulario
    Dim parConexion As OleDbConnection
    Dim tam As Redimensionar
    Dim miColorear As Colorear
    Dim iniciales As New VariablesIniciales()
    Dim idiomaUsuario As String 'Para obtener el idioma para la traduccion
    Dim miIdioma As Idiomas 'Objeto para traducir el formulario
    Dim tipoPrograma As String
    Dim altoComp As Integer 'Para guardar el alto del componente
    Dim posComp As Integer 'Para guardar la posición del componente

    Public Sub New()

        ' Llamada requerida para el diseñador.
        InitializeComponent()

        ' Crear conexión a la BD e inicializar entorno y colores
        Dim disco As String = ""
        Dim proc As String = ""
        obtenerDatosIniciales(disco, proc)
        crearConexionBD() 'Creamos al conex a la BD
        tam = New Redimensionar(parConexion, disco, proc)
        miColorear = New Colorear(parConexion, disco, proc, My.Application.Info.AssemblyName & "." & Me.GetType.ToString)
        miColorear.ColorearFormulario(Me)
        Me.Top = iniciales.obtenerTop
        Me.Left = iniciales.obtenerLeft
        idiomaUsuario = iniciales.obtenerIdioma
        tipoPrograma = obtenerNombreBD()

        Dim misUtilidades As New Utilidades1(New ConexionBD(parConexion), disco, proc, tipoPrograma, Application.StartupPath)
        Dim fechaCad As Date = misUtilidades.ObtenerFechaCaducidad()
        ' ToShortDateString follows the current culture's date format.
        lblInfoCad.Text = lblInfoCad.Text.Replace("%FECHA%", fechaCad.ToShortDateString)
    End Sub

    'Constructor de la clase. A este formulario hay que pasarle el ancho y  alto que ocupará
    'en la ventana principal
    Public Sub New(conexion As OleDb.OleDbConnection, disco As String, proc As String, _tam As Utilidades.Redimensionar, _
                   posicion As Point, tamaño As Size, _idioma As String, fechaCad As Date)
        ' Llamada requerida para el diseñador.
        InitializeComponent()
        parConexion = conexion
        tam = _tam
        miColorear = New Colorear(parConexion, disco, proc, My.Application.Info.AssemblyName & "." & Me.GetType.ToString)
        miColorear.ColorearFormulario(Me)
        'El ajuste del tamaño sólo lo hace si es menor que el inicial:
        tam.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, True)
        Me.Top = posicion.Y
        Me.Left = posicion.X
        'Mostramos los datos del contrato
        traducirFormulario(_idioma)
        tipoPrograma = obtenerNombreBD()
        lblTipoPrograma.Text = tipoPrograma
        lblInfoCad.Text = lblInfoCad.Text.Replace("%FECHA%", fechaCad.ToShortDateString)
        ' Trial licences show Label5 with the trial end date instead of lblInfoCad.
        If tipoPrograma.Contains("TEMPORAL") Then
            Label4.Text = "Periodo de prueba TEMPORAL para Microsoft Office 365"
            Label5.Text = Label5.Text.Replace("%FECHA%", fechaCad.ToShortDateString)
            lblInfoCad.Visible = False
            Label5.Visible = True
        End If

    End Sub


    ''' <summary>
    ''' Método que se encarga de traducir los controles de este formulario
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub traducirFormulario(ByVal idioma As String)
        Dim miConex As New ConexionBD(parConexion)
        'Si el idioma no es castellano, traducimos
        If idioma <> "ES-ES" Then
            miIdioma = New Idiomas
            miIdioma.TraducirFormulario(parConexion, Me)
        End If

    End Sub

    ''' <summary>
    ''' Procedimiento que se encargará de obtener el disco y el procedimiento que
    ''' será parámetro en el resto de acceso a datos
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub obtenerDatosIniciales(ByRef disco As String, ByRef proc As String)
        disco = ""
        proc = ""
        Dim conex As String = "Provider=Microsoft.ACE.OLEDB.12.0; Persist Security Info=False; Data Source= configGlobal.mdb"
        'Abrimos la conexión
        Dim miConex As New OleDbConnection(conex)
        ' An open failure here propagates out of the constructor; only crearConexionBD swallows
        ' one.
        miConex.Open()
        Dim miPCConex As New ConexionBD(miConex)
        Dim miReaderV As DataTableReader = miPCConex.ConsultaBD_DataTableReader("select * from variables")
        ' If the variables table has no rows, disco and proc stay empty.
        If miReaderV.Read Then
            disco = CStr(miReaderV.Item("d"))
            proc = CStr(miReaderV.Item("p"))
        End If
        miConex.Close()
    End Sub

    ''' <summary>
    ''' Método que se encargará de crear el objeto de conexion a la BD
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub crearConexionBD()
        '1.-Crear conexión a la BD
        Dim strConex As String = "Provider=Microsoft.ACE.OLEDB.12.0; Persist Security Info=False; Data Source= configGlobal.mdb"
        ' The connection object exists even when Open fails, so later calls receive it closed.
        parConexion = New OleDbConnection(strConex)
        Try
            parConexion.Open()
        Catch ex As Exception
            'Por si acaso no existe el disco, error inesperado..
        End Try
    End Sub

    ''' <summary>
    ''' Procedimiento que se encarga de obtener el nombre de la base de datos de configGlobal.mdb
    ''' </summary>
    ''' <remarks></remarks>
    Public Function obtenerNombreBD() As String
        Dim resultado As String = ""
        resultado = Split(System.IO.Path.GetFileName(parConexion.DataSource), "\")(0)
        'Puede que se esté ejecutando con la fuente de VS, en vez de la final
        If LCase(parConexion.ConnectionString).Contains("fuente") Or LCase(parConexion.ConnectionString).Contains("source") Then
            resultado = parConexion.Database
        End If
        Return UCase(resultado)
    End Function

    ''' <summary>
    ''' Load runs after the constructor, so the product name set here replaces the one written by
    ''' the constructor.
    ''' </summary>
    Private Sub frmAvisoCaducidad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Matizamos el texto del formulario en función del  tipo de licencia
        lblTipoPrograma.Text = getNomProd()
        'los siguientes pasos solo son para que aparezca suavemente
        posComp = Me.Top
        altoComp = Me.Height
        ' Height is an Integer, so 0.5 is rounded to 0 (banker's rounding). Moving Top down by the
        ' full height keeps the bottom edge where the finished notice will end, so it can grow
        ' upwards from there.
        Height = 0.5
        Me.Top += altoComp
        'Coloreamos regiones
        Panel2.BackColor = miColorear.ObtenercolorFondoBoton
        Me.BackColor = miColorear.ObtenerColor_Barras
    End Sub

    ''' <summary>
    ''' Names that match no constant are returned unchanged.
    ''' </summary>
    Friend Function getNomProd() As String
        Dim nomProd As String = tipoPrograma
        Select Case nomProd
            Case Constantes.COMARE_TPV
                nomProd = "COMARE TPV"
            Case Constantes.RENTAC
                nomProd = "RENTAC"
            Case Constantes.AEMRENT
                nomProd = "AEMRENT"
            Case Constantes.AEMRENTPRO
                nomProd = "AEMRENT PRO"
            Case Constantes.EXTER
                nomProd = "EXTER"
            Case Constantes.ACAEX
                nomProd = "ACAEX"
            Case Constantes.ACAEXPRO
                nomProd = "ACAEX PRO"
            Case Constantes.CRIM
                nomProd = "CRIM"
            Case Constantes.CRIMPRO
                nomProd = "CRIM PRO"
            Case Constantes.FIANZAS
                nomProd = "FIANZAS"
            Case Constantes.ALQASVA
                nomProd = "ASVARRENT"
            Case Constantes.ALQASVAPRO
                nomProd = "ASVARRENT PRO"
            Case Constantes.TALLERIX
                nomProd = "TALLERIX"
            Case Constantes.COMARE
                nomProd = "COMARE"
            Case Constantes.COMARELIG
                nomProd = "COMARE LIGHT"
            Case Constantes.MIBETIA
                nomProd = "MIBETIA"
            Case Constantes.JALRABEX
                nomProd = "JALRABEX"
            Case Constantes.PROCON
                nomProd = "PROCON"
            Case Constantes.CDP
                nomProd = "CDP"
            Case Constantes.CDPLIGHT
                nomProd = "CDP Light"
            Case Constantes.GMP
                nomProd = "GMP"
            Case Constantes.GMPLIGHT
                nomProd = "GMP Light"
            Case Constantes.DIS
                nomProd = "DIS"
            Case Constantes.GALREBEX
                nomProd = "GALREBEX"
            Case Constantes.GESFIT
                nomProd = "GESFIT"
            Case Constantes.GMC
                nomProd = "GMC"
            Case Constantes.ACEROS
                nomProd = "ACEROS INOX"
            Case Constantes.DISLIGHT
                nomProd = "DIS Light"
            Case Constantes.METZ
                nomProd = "METZ"
            Case Constantes.PROSPER
                nomProd = "PROSPER"
        End Select

        Return nomProd
    End Function

    ''' <summary>
    ''' Salir never closes the form directly; it starts the slide-out, which calls Close at the end.
    ''' </summary>
    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        tmrCerrar.Enabled = True
    End Sub

    Private Sub cmdComprar_Click(sender As Object, e As EventArgs) Handles cmdComprar.Click
        Dim URL As String = "http://www.renovaciones.example/nota-excepcionalucuenta"
        ' Trial licences open a different purchase page.
        If tipoPrograma.Contains("TEMPORAL") Then
            URL = "https://www.microsoft.com/es-es/r/a2qztr?cid=ftv-fwd-corp-own-cia1-OEM"
        End If

        Process.Start(URL)
    End Sub

    ''' <summary>
    ''' tmrEspera is enabled from the start with a 15000 ms interval, so the notice starts sliding
    ''' out after 15 seconds even if nobody presses Salir. A later tick only re-enables tmrCerrar.
    ''' </summary>
    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        'Forzamos el cierre de la modal
        Me.cmdSalir_Click(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Each tick grows the form by 1 pixel and lifts it by 1, keeping the bottom edge fixed. With
    ''' the designer height of 305, the slide-in takes 305 ticks, however short the interval is.
    ''' </summary>
    Private Sub tmrAbrir_Tick(sender As Object, e As EventArgs) Handles tmrAbrir.Tick
        'Abrimos el panel
        Me.Height += 1
        Me.Top -= 1
        ' Resetting to the saved height and top removes any drift, so the notice always ends
        ' exactly where the caller placed it.
        If Me.Height >= altoComp Then
            tmrAbrir.Enabled = False
            Height = altoComp
            Me.Top = posComp
        End If
    End Sub

    ''' <summary>
    ''' This mirrors tmrAbrir: each tick shrinks the form by 1 pixel and moves it down by 1. The
    ''' form is closed only once it reaches zero height or stops shrinking.
    ''' </summary>
    Private Sub tmrCerrar_Tick(sender As Object, e As EventArgs) Handles tmrCerrar.Tick
        'Cerramos el panel
        Dim altoAntes As Integer = Me.Height
        Me.Height -= 1
        Me.Top += 1
        ' Mono no deja una ventana con menos de 2 píxeles de alto: también se cierra cuando ya no encoge.
        If Me.Height <= 0 Or Me.Height = altoAntes Then
            tmrCerrar.Enabled = False
            Me.Close()
        End If
    End Sub


    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint, frAvisoRenovacion.Paint

    End Sub

    Private Sub lblInfoCad_Paint_c(sender As Object, e As PaintEventArgs) Handles Label3.Paint, lblInfoCad.Paint, _
        lblRenovacion.Paint
        ' Every paint resets the label background to transparent, so the panel colour shows
        ' through.
        sender.BackColor = Color.Transparent
    End Sub
End Class
