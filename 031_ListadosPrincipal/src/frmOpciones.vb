' A Windows form that acts as a menu for opening listing screens. It has two construction paths.
' One takes an existing connection, disk, processor and language. The other reads disk and
' processor from Informes.accdb, opens its own connection and reads the language from the opciones
' table. Both paths open the Informes connection, derive the program type from the database name
' and then call lanzarPrincipal to build, colour, resize and translate the form. Each menu button
' clears the stored instance and opens another form through that form's Instance, passing the same
' connection, disk, processor and language.
Imports UtilidadesNet
Imports UtilidadesNet.ConexionNet
Imports UtilidadesNet.IdiomasNet
Imports UtilidadesNet.RedimensionarNet

Imports System.Drawing.Font
Imports UtilidadesNet.ColorearNet
Imports System.IO

Public Class frmOpciones
	''' <summary>
	''' anchoOrigen and altoOrigen first receive the reference size from tam.ObtenerDimensiones,
	''' then hold the form's size after resizing.
	''' </summary>
	Dim anchoOrigen As Double
	Dim altoOrigen As Double

	''' <summary>
	''' Instance hands this back while it is alive; clearing it makes the next Instance call build a
	''' new form.
	''' </summary>
	Private Shared singleInstance As frmOpciones
	Private bd As ConexionNet
	Private cr As UtilidadesNet.Utilidades1Net
	Private bdInformes As ConexionNet

	Public Sub New(conexion As OleDb.OleDbConnection, disco As String, proc As String, idiomaTrad As String)

		Principal.con = conexion
		bd = New ConexionNet(con)

		disco_num = disco
		procesador = proc
		tam = New RedimensionarNet(con, disco_num, procesador)
		idioma = idiomaTrad
		' Idterminal joins disk and processor, so "D1" and "P7" give "D1P7".
		Idterminal = disco_num & procesador

		AbroConexionInformes()

		' Needs con already set, since the name is read from it.
		tipo_programa = obtenerNombreBD()

		lanzarPrincipal()
	End Sub
	''' <summary>
	''' The shared values are filled before lanzarPrincipal runs, because that method depends on
	''' con, tam, idioma and tipo_programa.
	''' </summary>
	Public Sub New()
		ObtenerDisco_Procesador(disco_num, procesador)
		bd = ConexionNet.AbrirConexion()
		con = bd._conexion
		tam = New RedimensionarNet(con, disco_num, procesador)
		Idterminal = disco_num & procesador

		AbroConexionInformes()

		tipo_programa = obtenerNombreBD()
		idioma = "Castellano"
		Dim r As DataTableReader
		r = bd.ConsultaBD_DataTableReader("Select idioma from opciones")
		' Only the first row is read; a null value or no row leaves "Castellano".
		If r.Read Then idioma = IIf(IsDBNull(r("idioma")), "Castellano", r("idioma"))

		lanzarPrincipal()
	End Sub
	Public Shared ReadOnly Property Instance(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, idiomaTrad As String) As frmOpciones
		Get
			' A disposed (closed) form is rebuilt. A live one is only brought to the front, and
			' the new arguments are ignored.
			If singleInstance Is Nothing OrElse singleInstance.IsDisposed Then
				singleInstance = New frmOpciones(conexion, disco, proc, idiomaTrad)
			Else
				singleInstance.Activate()
			End If
			Return singleInstance
		End Get
	End Property

	Sub lanzarPrincipal()
		InitializeComponent()

		' The colour settings key is the assembly name, a dash and the full type name.
		col = New ColorearNet(con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "-" & Me.GetType().ToString)
		col.ColorearFormulario(Me)
		tam.ObtenerDimensiones(anchoOrigen, altoOrigen)
		tam.CambiarTamaño(Me, Width, Height, anchoOrigen, altoOrigen)
		anchoOrigen = Width
		altoOrigen = Height

		CargarIdiomasNeteleccionado()

		colorletralabel = col.Obtenercolorletra
		colorMarcoBoton = col.ObtenerColor_MarcoBoton

		' tipo_programa is uppercased, so a database named "fastfood_x" sets modoCaja to 1.
		If tipo_programa.Contains("FASTFOOD") Then
			modoCaja = 1
		Else
			modoCaja = 0
		End If
	End Sub
	Private Sub CargarIdiomasNeteleccionado()
		' Only non-Castellano languages are translated.
		If idioma <> "Castellano" Then
			traductor = New IdiomasNet
			traductor.TraducirFormulario(con, Me)
		End If
	End Sub

	Public Sub AbroConexionInformes()
		Dim c As String
		c = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Informes.accdb"
		' An open connection is reused; bdInformes is wrapped again either way.
		If conexionInformes Is Nothing OrElse conexionInformes.State <> ConnectionState.Open Then
			conexionInformes = New OleDb.OleDbConnection(c)
			conexionInformes.Open()
		End If
		bdInformes = New ConexionNet(conexionInformes)
	End Sub
	Function obtenerNombreBD() As String
		Dim nombre As String = ""
		' For a file path such as "C:\datos\Tienda.accdb" this gives "Tienda". Server-style
		' connection strings ("tcp:" or "server") use con.Database instead. Either result is
		' uppercased.
		nombre = Split(System.IO.Path.GetFileName(con.DataSource), ".")(0)
		If LCase(con.ConnectionString()).Contains("tcp:") Or LCase(con.ConnectionString()).Contains("server") Then
			nombre = con.Database
		End If
		obtenerNombreBD = UCase(nombre)
	End Function
	''' <summary>
	''' Returns empty strings when listadostemporal has no rows. The connection is closed in Finally
	''' even if the query throws.
	''' </summary>
	Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
		disco = ""
		procesador = ""

		Dim c As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Informes.accdb"

		Dim cn As New OleDb.OleDbConnection(c)
		cn.Open()
		Try
			Dim bd As ConexionNet
			bd = New ConexionNet(cn)
			Dim r As DataTableReader
			r = bd.ConsultaBD_DataTableReader("select * from listadostemporal")
			If r.Read Then
				disco = r("list2")
				procesador = r("list1")
			End If
		Finally
			cn.Close()
		End Try
	End Sub

	Private Sub frmOpciones_Load(sender As Object, e As EventArgs) Handles Me.Load
		' col is set in lanzarPrincipal during construction, before Load fires.
		Label3.BackColor = col.ObtenerColor_Resalto
		LineaHorizontal1.ColorLinea = col.ObtenerColor_Barras
	End Sub

	Private Sub cmdTicket_Click(sender As Object, e As EventArgs) Handles cmdTicket.Click
		' Clearing the reference means reopening the menu later creates a fresh instance rather
		' than activating this one.
		singleInstance = Nothing
		Dim nn As New frmVentasTicket
		Dim f As frmVentasTicket
		f = frmVentasTicket.Instance(con, disco_num, procesador, idioma)
		f.Show()
	End Sub

	Private Sub cmdContables_Click(sender As Object, e As EventArgs) Handles cmdContables.Click
		singleInstance = Nothing
		Dim nn As New frmVentasContables
		Dim f As frmVentasContables
		f = frmVentasContables.Instance(con, disco_num, procesador, idioma)
		f.Show()
	End Sub

	Private Sub cmdGenerales_Click(sender As Object, e As EventArgs) Handles cmdGenerales.Click
		singleInstance = Nothing
		Dim nn As New frmListadosGenerales
		Dim f As frmListadosGenerales
		f = frmListadosGenerales.Instance(con, disco_num, procesador, idioma)
		f.Show()
	End Sub

	Private Sub cmdEstadisticas_Click(sender As Object, e As EventArgs) Handles cmdEstadisticas.Click
		singleInstance = Nothing
		Dim nn As New frmVentasEstadisticas
		Dim f As frmVentasEstadisticas
		f = frmVentasEstadisticas.Instance(con, disco_num, procesador, idioma)
		f.Show()
	End Sub

	Private Sub cmdFolio_Click(sender As Object, e As EventArgs) Handles cmdFolio.Click
		singleInstance = Nothing
		Dim nn As New frmVentasFolio
		Dim f As frmVentasFolio
		f = frmVentasFolio.Instance(con, disco_num, procesador, idioma)
		f.Show()
	End Sub

	Private Sub cmdEmpleados_Click(sender As Object, e As EventArgs) Handles cmdEmpleados.Click
		singleInstance = Nothing
		Dim nn As New frmVentasEmpleados
		Dim f As frmVentasEmpleados
		f = frmVentasEmpleados.Instance(con, disco_num, procesador, idioma)
		f.Show()
	End Sub

    Private Sub bt_salir_Click(sender As Object, e As EventArgs) Handles bt_salir.Click
        ' Clearing the reference before Close lets Instance build a new menu next time.
        singleInstance = Nothing
        Close()
    End Sub
End Class
