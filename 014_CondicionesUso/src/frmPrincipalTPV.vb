' Builds and runs the main point-of-sale window around an OLE DB connection handed in by the
' caller. The constructor stores that connection, wraps it in a ConexionBD helper, prepares
' colouring, creates a reports connection to DATOS.accdb, derives the database name and finally
' calls lanzarPrincipal. lanzarPrincipal builds the controls, applies colours, rescales the form
' and translates it. AbrirBD can replace the shared connection with a user-chosen file, and the
' Load handler rebuilds the helper around whatever connection is current.
#Region "LIBRERIAS"

Imports System.Data.OleDb
Imports System.Net.Security
Imports Utilidades
Imports Idiomas = Utilidades.Idiomas
Imports System.IO
#End Region

Public Class frmPrincipalTPV
#Region "DECLARACION VARIABLES"

    Dim conexion As OleDbConnection
    Dim conInformes As OleDbConnection
    Dim red As Redimensionar
    Dim colorear As Colorear
    Dim VariablesIniciales As New VariablesIniciales
    Dim disco, proc As String
    Dim anchoForm, altoForm As Double
    Dim idiomaTraduccion As String
    Dim strSessionActual As String
    Dim iniciales As Idiomas
    Dim ColorBorde As Color
    Dim colorLetra As Color
    Dim nombreBD As String
    Dim CBD As ConexionBD
#End Region

#Region "CONSTRUCTOR"
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String)

        Me.conexion = conexion
        Me.CBD = New ConexionBD(conexion)
        Me.disco = disco
        Me.proc = proc
        ' The colour resource key is the assembly name, ".ColoresDefinitivos." and the full type
        ' name, so each form class gets its own key.
        colorear = New Colorear(conexion, disco, proc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & ".ColoresDefinitivos." & Me.GetType.ToString)
        Me.red = tamaño
        Me.idiomaTraduccion = idiomaTrad
        ' The session key is disco and proc joined with no separator.
        Me.strSessionActual = disco & proc
        AbroConexionInformes()
        ' Must run after CBD is assigned above, because obtenerNombreBD reads CBD._conexion.
        Me.nombreBD = obtenerNombreBD()
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' Metodo que obtiene el disco y procesador para lanzar los informes
    ''' </summary>
    ''' <param name="disco">Aqui guardamos el disco</param>
    ''' <param name="procesador">Aqui guardamos el procesador</param>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Reads the first Config row from DATOS.accdb in the working directory. Both ByRef outputs
        ' stay empty when the table has no rows. The connection is closed in Finally even if the
        ' query throws.
        Dim strConn As String
        disco = ""
        procesador = ""
        strConn = "Provider=Microsoft.ACE.OLEDB.12.0;Persist Security Info=False;Data Source=DATOS.accdb;"
        Dim conex As OleDbConnection
        conex = New OleDbConnection(strConn)
        conex.Open()
        Try
            Dim consulta As String
            Dim conexionBD As New ConexionBD(conex)
            consulta = "SELECT * FROM Config"
            Dim dtrConfig As DataTableReader
            dtrConfig = conexionBD.ConsultaBD_DataTableReader(consulta)
            If dtrConfig.Read Then
                disco = dtrConfig("Disco")
                procesador = dtrConfig("Procesador")
            End If
        Finally
            conex.Close()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Metodo que lanza el formulario principal TPV
    ''' </summary>
    Sub lanzarPrincipal()
        'Colorear
        InitializeComponent()
        ' InitializeComponent has to run first so the controls exist before they are coloured and
        ' resized.
        colorear.ColorearFormulario(Me)
        red.ObtenerDimensiones(anchoForm, altoForm) 'Pasamos por referencia las variables de tipo double
        red.CambiarTamaño(Me, Me.Width, Me.Height, anchoForm, altoForm, True)
        ' After scaling, the real size is stored so later code sees the resized dimensions.
        anchoForm = Me.Width
        altoForm = Me.Height
        LenguajeDefecto()
        colorLetra = colorear.Obtenercolorletra
        ' The border colour is read after colouring, so it reflects the applied scheme.
        ColorBorde = cmd_Salir.FlatAppearance.BorderColor


    End Sub

#Region "METODOS LENGUAJE"
    Private Sub LenguajeDefecto()
        ' The form is translated only when the language is not "Castellano".
        If Me.idiomaTraduccion <> "Castellano" Then
            iniciales = New Idiomas()
            iniciales.TraducirFormulario(conexion, Me)
        End If
    End Sub
#End Region

#Region "METODOS CONSULTA BD"

    Sub AbroConexionInformes()
        Dim strConn As String
        strConn = "Provider=Microsoft.ACE.OLEDB.12.0;Persist Security Info=False;Data Source=DATOS.accdb;"
        ' The connection is created here but not opened.
        conInformes = New OleDbConnection(strConn)
    End Sub

#End Region


#Region "METODOS ADICIONALES"
    Private Sub AbrirBD()
        Dim openFD As New OpenFileDialog()
        Dim strFileNameAux As String 'fichero DATOS.accdb
        Dim cadenaConexion As String

        openFD.Title = "Seleccione tpvCars para comenzar"
        openFD.InitialDirectory = "c:\"
        openFD.Filter = "Archivos Acces (*.mdb,*.accdb)|*.mdb;*.accdb|Todos los archivos |*.*"
        openFD.FilterIndex = 1
        openFD.RestoreDirectory = True

        If openFD.ShowDialog() = DialogResult.OK Then
            Try
                strFileNameAux = openFD.FileName
                If strFileNameAux.Length > 0 Then
                    cadenaConexion = "Provider=Microsoft.ACE.OLEDB.12.0;Persist Security Info=False;Data Source=" & strFileNameAux
                    Dim nuevaConexion As New OleDbConnection(cadenaConexion)
                    ' The shared connection is replaced only after Open succeeds. On failure the
                    ' new object is disposed and the error is rethrown to the outer handler, which
                    ' shows it in a message box.
                    Try
                        nuevaConexion.Open()
                        conexion = nuevaConexion
                    Catch ex As Exception
                        nuevaConexion.Dispose()
                        Throw
                    End Try
                End If

            Catch ex2 As Exception
                Dim dlgResult As DialogResult = MessageBox.Show("Error al abrir el fichero de datos" + ex2.Message)
            End Try

        Else

        End If
    End Sub

    ''' <summary>
    ''' Example: DataSource "C:\datos\Tienda.accdb" gives "Tienda.accdb" and returns "TIENDA.ACCDB",
    ''' keeping the extension. If the lower-cased connection string contains "ventas",
    ''' conexion.Database is used instead.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""

        'Solo necesitamos el nombre de la BD
        nombreBD = Split(IO.Path.GetFileName(conexion.DataSource), "\")(0)
        If LCase(CBD._conexion.ConnectionString).Contains("ventas") Or LCase(CBD._conexion.ConnectionString).Contains("ventasdemo") Then
            nombreBD = conexion.Database
        End If

        Return UCase(nombreBD)

    End Function
#End Region

#Region "BOTONES"

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

#End Region

    Private Sub frmPrincipalTPV_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Rebuilds the helper so it wraps the current conexion, which AbrirBD may have replaced.
        Me.CBD = New ConexionBD(Me.conexion)


    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        ' Clicking the label reveals the executing assembly's name.
        Me.lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        Me.lblDll.Visible = True
    End Sub

End Class
