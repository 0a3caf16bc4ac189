' A form that edits one stored service name. On load it shows the first row of the table named by
' nombreTabla in txtNombre, and Accept replaces that table's contents with the typed name. The
' parameterless constructor opens its own connection through ConexionBD and reads its sizes from a
' local gestad.mdb. The other constructor takes the connection, the sizing object and the language
' from the calling menu. Both constructors must set cn before calling obtenerNombreBD, and Load
' builds objConex over cn, which CargarDatos and GuardarDatos then use.
Imports Utilidades

Public Class frmAltaServicio

    Private cn As OleDb.OleDbConnection
    Dim objTam As New VariablesIniciales
    Dim objTamanyo As Redimensionar
    Dim objColor As Colorear
    Dim _Idioma As String
    Dim objIdiomas As Idiomas
    Private NombreDisco As String

    Public CodCliente As Integer = -1
    Public Mensaje As String = ""

    Dim kAncho As Double
    Dim kAlto As Double

    Dim objConex As ConexionBD
    Dim datosCargados As Boolean = False
    Dim nRegistros As Integer
    Dim strAux1 As String = ""
    Dim strAux2 As String = ""
    Dim strAux3 As String = ""
    Dim strAux4 As String = ""
    Dim strAux5 As String = ""
    Dim strAux6 As String = ""
    Dim strAux7 As String = ""

    Public Sub New()

        ' Llamada necesaria para el Diseñ ador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        Dim anyo As String = ""
        Dim alto As String = ""

        ' anyo and alto are filled by reference before Redimensionar and Colorear receive them. If
        ' the sizes table has no rows, they stay empty strings.
        DimeDimensiones(anyo, alto)

        'FORMULARIO ABIERTO DESDE MENU PRINCIPAL
        'Establecemos la conexión con la BASE DE DATOS
        objConex = ConexionBD.AbrirConexion()
        cn = objConex._conexion

        objTamanyo = New Utilidades.Redimensionar(cn, anyo, alto)
        ' The Colorear key joins the assembly name, ".Menu" and the form's full type name. For an
        ' assembly named "App", that gives "App.MenuApp.frmAltaServicio".
        objColor = New Utilidades.Colorear(cn, anyo, alto, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + ".Menu" + Me.GetType.ToString)
        objColor.ColorearFormulario(Me)

        Me.Top = 0
        Me.Left = 0

        _Idioma = ObtenerIdioma("")
        NombreDisco = obtenerNombreBD()

    End Sub

    'Sub para recibir el idioma del menú principal y dimensiones de dicho Menú
    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal _tam As Redimensionar, ByVal _idioma As String)


        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        'VARIABLES PRIVADAS 
        Me.cn = conexion
        Me.objTamanyo = _tam
        Me.objColor = New Utilidades.Colorear(cn, disco, proc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + ".Menu" + Me.GetType.ToString)
        objColor.ColorearFormulario(Me)

        ' kAncho and kAlto come from the caller's Redimensionar and scale this form in the next
        ' call.
        objTamanyo.ObtenerDimensiones(kAncho, kAlto)
        objTamanyo.CambiarTamaño(Me, Me.Width, Me.Height, kAncho, kAlto, False)

        CambiarIdioma(_idioma)

        NombreDisco = obtenerNombreBD()

    End Sub

    Private Sub CambiarIdioma(ByVal _Idioma As String)

        Dim objConex As New ConexionBD(cn)

        ' The form is translated only when the menu's language differs from the one ObtenerIdioma
        ' returns.
        If _Idioma <> ObtenerIdioma("") Then

            objIdiomas = New Idiomas()
            objIdiomas.TraducirFormulario(cn, Me)

        End If

    End Sub

    Private Sub DimeDimensiones(ByRef anyo As String, ByRef alto As String)

        anyo = ""
        alto = ""

        ' This connection is separate from cn, points at Datos\gestad.mdb under the startup folder
        ' and is closed before returning.
        Dim cadcon As String = proveedor + System.Windows.Forms.Application.StartupPath + "\Datos\gestad.mdb"
        Dim cn As OleDb.OleDbConnection = New OleDb.OleDbConnection(cadcon)
        cn.Open()

        Dim objConex = New ConexionBD(cn)

        Dim rat As DataTableReader = objConex.ConsultaBD_DataTableReader("select * from Tablatamanyos")

        ' Only the first row of the sizes table is used.
        If rat.Read Then
            anyo = rat.Item("anyo")
            alto = rat.Item("alto")
        End If

        cn.Close()


    End Sub

    'Para abrir la base de datos y conectar a ella
    Private Sub AbrirBaseDatos()

        Dim constr As String = proveedor + passwd

        cn = New OleDb.OleDbConnection(constr)

        'CONECTAR A LA BASE DE DATOS
        Try
            cn.Open()
        Catch ex As Exception
            Exit Sub
        End Try


    End Sub

    Public Function obtenerNombreBD() As String

        Dim result As String = ""

        ' The file name is cut at its first dot, so "C:\x\Gestion.v2.mdb" gives "Gestion". If the
        ' connection string contains "daldelix" or "merlin", the Database property replaces it.
        ' The result is upper-cased.
        result = Split(System.IO.Path.GetFileName(cn.DataSource), ".")(0)

        If LCase(cn.ConnectionString).Contains("daldelix") Or LCase(cn.ConnectionString).Contains("merlin") Then
            result = cn.Database
        End If

        Return UCase(result)

    End Function


    Private Sub frmAltaServicio_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        objConex = New ConexionBD(cn)

        PantallaInicial()

    End Sub

    Sub PantallaInicial()

        ' The bottom separator is placed 20 pixels above the lower edge of the primary screen's
        ' working area.
        SeparacionPanelInferior.Top = Screen.PrimaryScreen.WorkingArea.Height - SeparacionPanelInferior.Size.Height - 20

        CargarDatos()

        txtNombre.Focus()

    End Sub

    Private Sub bt_salir_Click(sender As Object, e As EventArgs) Handles bt_salir.Click

        Me.Close()

    End Sub

    Private Sub txtNombre_GotFocus(sender As Object, e As EventArgs) Handles txtNombre.GotFocus
        sender.BackColor = objColor.ObtenerColor_Foco
        sender.SelectAll()

    End Sub

    Private Sub txtNombre_LostFocus(sender As Object, e As EventArgs) Handles txtNombre.LostFocus
        sender.BackColor = objColor.ObtenercolorTextBox
    End Sub

    Private Sub bt_aceptar_Click(sender As Object, e As EventArgs) Handles bt_aceptar.Click

        ' An empty name shows a message and nothing is saved. Otherwise the name is saved and then
        ' reloaded, so the box shows the stored value.
        If txtNombre.Text = "" Then

            Dim mb = MsgBox("Falta por informar el Nombre del Servicio", MsgBoxStyle.OkOnly)

        Else

            GuardarDatos()
            CargarDatos()

        End If

    End Sub

    'Carga los datos de Servicios de la bbdd
    Sub CargarDatos()

        Dim rat As DataTableReader
        Dim consulta As String

        consulta = "select * from " + nombreTabla + ""

        rat = objConex.ConsultaBD_DataTableReader(consulta)

        If rat.Read Then

            ' A DBNull name becomes an empty string. datosCargados is set only when a row exists.
            txtNombre.Text = IIf(IsDBNull(rat("Servicio")), "", rat("Servicio"))

            datosCargados = True

        End If

        rat.Close()

    End Sub

    Sub GuardarDatos()

        txtNombre.Text = IIf(IsDBNull(txtNombre.Text), "NO CONSTA", txtNombre.Text)

        'GRABAR LOS DATOS
        Dim nreg = objConex.GrabacionBD("delete * from " + nombreTabla)
        nreg = objConex.GrabacionBD("insert into " + nombreTabla + "(Servicio) values ('" + Replace(txtNombre.Text, "'", "''") + "')")

        ' Setting DialogResult to OK closes the form when it was opened with ShowDialog and lets
        ' the caller see the save.
        DialogResult = DialogResult.OK


    End Sub

    Private Sub bt_cancelar_Click(sender As Object, e As EventArgs) Handles bt_cancelar.Click

        Me.Close()

    End Sub

End Class
