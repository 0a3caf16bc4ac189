' Builds the label-printing form and its database links. The constructor first reads disk and
' processor identifiers through a connection string built on the application's startup path, then
' opens the report connection and the main connection, derives the database name, and initializes,
' colors, resizes and translates the form. Instance hands out one shared form, creating it only
' when none exists. The controlCargando flag is cleared while designer setup or translation runs
' and set again afterward.
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Printing
Imports CodigoBarras.LocucionVoz.SintetizadorDeVoz
Partial Public Class frm_imprimiretiquetas
	Inherits System.Windows.Forms.Form

	Private conexionInformes As OleDbConnection
	Private tamaño As Redimensionar
	Private colorearForm As Colorear
	Private miDisco As String
	Private miProc As String
	Private tamañoX, tamañoY As Double
	Private nombreTraducir As String
	Private nombrePC As String
	Private CambioIdioma As Idiomas
	Private mensaje As String = Cadenas.Obtener(23475)
	Private vengoDeLanzar As Boolean = False
	Private controlCargando As Boolean = True
	Private bajadoAlmacenEnAlta As Boolean = True
	Private conn As ConexionBD
	Private tablaPlantillas As New DataSet
	Private CambiadoCombo As Boolean = False
	Private miDirEtiquetas As String = ""
	Private idTrabajo As Long = -1
	Private trabajoActual As Long = 0
	Private contador As Integer = 1
	Private contadorCortes As Integer = 0
	Private registrosActual As Integer = 1
	Private registrosCorte As Integer = 0
	Private registrosDSP As Integer = 0
	Private contadorSuma As Integer = 0
	Private textoAVisualizar As String = ""
	Private pasadaPendente As Integer = 0
	Private contadorxEtiqueta As Integer = 0
	Private almacenPrincipal As Integer = 0
	Private tipoAlmacen As Integer = 0

	Public Sub New()
		' Must run first: miDisco and miProc feed nombrePC and the Redimensionar and Colorear
		' objects built below.
		ObtenerDisco_Procesador(miDisco, miProc)
		nombrePC = miDisco & miProc
		AbroConexionInformes()
		conn = ConexionBD.AbrirConexion()
		' conexion and tamaño must be set before lanzarPrincipal, which reads both.
		Me.conexion = conn._conexion
		Me.nombreBD = obtenerNombreBD()
		Me.tamaño = New Redimensionar(Me.conexion, miDisco, miProc)
		lanzarPrincipal()
		traduccionIdioma()
		' Or evaluates both Contains calls. This is the same marker test used in obtenerNombreBD,
		' and here it also flags the form as launched and swaps the message.
		If LCase(conn._conexion.ConnectionString).Contains(Cadenas.Obtener(7465)) Or LCase(conn._conexion.ConnectionString).Contains(Cadenas.Obtener(7474)) = True Then
			Me.vengoDeLanzar = True
			mensaje = Cadenas.Obtener(23496)
		End If
	End Sub

	Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As frm_imprimiretiquetas
		Get
			' If there is no current instance, create one
			If Instancia Is Nothing Then
				' Arguments are used only on this first call; later calls just bring the existing
				' form forward.
				Instancia = New frm_imprimiretiquetas(conexion, disco, proc, tamaño, idiomaTrad)
			Else
				Instancia.Activate()
			End If
			Return Instancia
		End Get
	End Property

	Public Sub lanzarPrincipal()
		Me.InitializeComponent()
		Me.controlCargando = False
		traduccionMsgboxes()
		' The Colorear object is keyed by assembly name, a separator string and the form's type
		' name.
		Me.colorearForm = New Colorear(Me.conexion, miDisco, miProc, System.Reflection.Assembly.GetExecutingAssembly.GetName().Name & Cadenas.Obtener(1402) & Me.GetType.ToString)
		' One ConexionBD object is shared by three fields, and one Colorear object by two more.
		Me.ConBd = New ConexionBD(Me.conexion) : Me.BD = Me.ConBd : Me.CLS_Conexion = Me.ConBd : Me.Co = Me.colorearForm : Me.OBJ_Colorear = Me.colorearForm
		Me.controlCargando = True
		Me.colorearForm.ColorearFormulario(Me)
		' Scales the form to the primary screen's working area, and the resulting size is kept in
		' tamañoX and tamañoY.
		Me.tamaño.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
		Me.tamañoX = Me.Width
		Me.tamañoY = Me.Height
		Me.bajadoAlmacenEnAlta = Me.colorearForm.ObtenerRestriccionModificar(Me.Name)
	End Sub

	Private Sub traduccionIdioma()  'Traducimos a otros idiomas
		If Me.nombreTraducir <> Cadenas.Obtener(7654) Then
			Me.controlCargando = False
			Me.CambioIdioma = New Idiomas()
			Me.CambioIdioma.TraducirFormulario(Me.conexion, Me)
			Me.controlCargando = True
		End If
	End Sub



	Public Sub AbroConexionInformes()
		Dim strcon As String = Cadenas.Obtener(5247) & Application.StartupPath & Cadenas.Obtener(7489)
		' The connection is only created here, not opened.
		Me.conexionInformes = New OleDb.OleDbConnection(strcon)
	End Sub

	Public Function obtenerNombreBD() As String
		Dim nombre As String = ""
		' Keeps the part of the data source's file name before the first separator string.
		nombre = Split(Path.GetFileName(Me.conexion.DataSource), Cadenas.Obtener(6152))(0)
		' For connection strings containing either marker, the connection's Database name replaces
		' the file-based name; the result is returned upper-cased.
		If LCase(Me.conexion.ConnectionString).Contains(Cadenas.Obtener(7465)) = True Or LCase(Me.conexion.ConnectionString).Contains(Cadenas.Obtener(7474)) = True Then
			nombre = Me.conexion.Database
		End If
		Return UCase(nombre)
	End Function

	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

#Region "Nuevos Sacar Disco Procesador"
	Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
		' Outputs start empty so callers get empty strings when the query returns no row.
		disco = ""
		procesador = ""

		Dim strcon As String = Cadenas.Obtener(5247) & Application.StartupPath & Cadenas.Obtener(7489)
		Dim cn As OleDb.OleDbConnection = New OleDb.OleDbConnection(strcon)
		cn.Open()
		Dim DR As DataTableReader = Nothing
		Try
			Dim conn As ConexionBD = New ConexionBD(cn)
			DR = conn.ConsultaBD_DataTableReader(Cadenas.Obtener(7520))
			' Only the first row is read.
			If DR.Read() Then
				disco = CStr(DR(Cadenas.Obtener(7581)))
				procesador = CStr(DR(Cadenas.Obtener(7592)))
			End If
		Finally
			If DR IsNot Nothing Then DR.Close()
			cn.Close()
		End Try
	End Sub

#End Region

End Class
