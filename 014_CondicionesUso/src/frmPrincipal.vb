' The main form of the program. It is built either from a connection, disk and processor values,
' sizing helper and language that a caller passes in, or on its own by asking the user for an .mdb
' file and reading those values itself. Both constructors end in lanzarPrincipal, which creates
' the controls, colours them, scales the form to stored dimensions and translates it when the
' language is not ESPAÑOL. cmsi_Ancho and cmsi_Alto hold the last settled size, and each resize
' handler scales the form from that size to the new one and then stores the result. A second
' connection to BDCondicionesUso.mdb is built for reports but is not opened in this file.
Imports System.Reflection

Public Class frmPrincipal

    Dim _conexion As Utilidades.ConexionBD

    Dim cmsi_con As OleDb.OleDbConnection ' conexion a base de datos del cliente

    Dim cmsi_conInformes As OleDb.OleDbConnection

    Dim cmsi_Redimensionar As Utilidades.Redimensionar
    Dim cmsi_Colorear As Utilidades.Colorear
    Dim cmsi_variablesIniciales As New Utilidades.VariablesIniciales
    Dim cmsi_Disco As String
    Dim cmsi_Procesador As String
    Dim cmsi_Ancho As Double
    Dim cmsi_Alto As Double
    Dim cmsi_Maximizado As Boolean
    Dim cmsi_Idioma As String
    Dim cmsi_DiscoProcesador As String
    Dim cmsi_NombreBD As String

    Dim cmsi_Idiomas As Utilidades.Idiomas

    Dim cmsi_ColorBorde As Color
    Dim cmsi_ColorLetra As Color

    ''' <summary>
    ''' The caller supplies the open connection and the sizing helper. obtenerNombreBD reads both
    ''' cmsi_con and _conexion, so it must run after they are assigned.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDb.OleDbConnection, _
                   ByVal disco As String, ByVal proc As String, _
                   ByVal tamaño As Utilidades.Redimensionar, _
                   ByVal idiomaTrad As String)

        cmsi_con = conexion

        _conexion = New Utilidades.ConexionBD(cmsi_con)

        cmsi_Disco = disco
        cmsi_Procesador = proc
        cmsi_Colorear = _
            New Utilidades.Colorear(cmsi_con, cmsi_Disco, _
                                       cmsi_Procesador, _
            Assembly.GetExecutingAssembly.GetName.Name + "." + Me.GetType().ToString())
        cmsi_Redimensionar = tamaño

        cmsi_Idioma = idiomaTrad

        cmsi_DiscoProcesador = cmsi_Disco + _
                               cmsi_Procesador

        AbroConexionInformes()
        cmsi_NombreBD = obtenerNombreBD()

        lanzarPrincipal()

    End Sub


    Public Sub New()


        ' Disk and processor are read first because Redimensionar and Colorear both need them.
        ObtenerDisco_Procesador(cmsi_Disco, cmsi_Procesador)


        AbroConexion()
        ' If the file dialog is cancelled, cmsi_con stays Nothing and construction stops with
        ' OperationCanceledException, so no form is built.
        If cmsi_con Is Nothing Then Throw New OperationCanceledException()


        _conexion = New Utilidades.ConexionBD(cmsi_con)
        cmsi_Redimensionar = New Utilidades.Redimensionar(cmsi_con, _
                                             cmsi_Disco, _
                                             cmsi_Procesador)

        cmsi_Colorear = _
            New Utilidades.Colorear(cmsi_con, cmsi_Disco, _
                                        cmsi_Procesador, _
            Assembly.GetExecutingAssembly.GetName.Name + "." + Me.GetType().ToString())

        cmsi_DiscoProcesador = cmsi_Disco + _
                               cmsi_Procesador

        AbroConexionInformes()

        cmsi_NombreBD = obtenerNombreBD()
        ' Spanish is the default. Only a non-null Idiomas value in the first LOGIN row replaces
        ' it, and with no rows the default stays.
        cmsi_Idioma = "ESPAÑOL"
        Dim _reader As Data.DataTableReader
        _reader = _conexion.ConsultaBD_DataTableReader("SELECT * FROM LOGIN")

        If _reader.Read Then
            cmsi_Idioma = IIf(IsDBNull(_reader.Item("Idiomas")) = True, _
                              "ESPAÑOL", _reader.Item("Idiomas"))
        End If

        lanzarPrincipal()

    End Sub
    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub


    Private Sub frmPrincipal_Load(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) _
    Handles MyBase.Load


        ' _conexion is rebuilt over the same cmsi_con that the constructor already wrapped.
        _conexion = New Utilidades.ConexionBD(cmsi_con)


    End Sub


    ''' <summary>
    ''' Método para visualizar el nombre de la libreria en la
    ''' barra superior, entre parentesis.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ImagenTitulo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImagenTitulo.Click

        ' In debug builds the label shows the assembly name. In release builds it stays hidden, so
        ' the click has no visible effect.
        lblDll.Text = Assembly.GetExecutingAssembly.GetName.Name

#If DEBUG Then
        lblDll.Visible = True
#Else
        lblDll.Visible = False
#End If

    End Sub

    ''' <summary>
    ''' Sub principal. Se encarga de tamaño del formulario
    ''' </summary>
    ''' <remarks></remarks>
    Sub lanzarPrincipal()

        InitializeComponent()

        ' InitializeComponent above creates the controls, so colouring and scaling must come after
        ' it. CambiarTamaño receives the designer size as the old size and the stored dimensions
        ' as the new size.
        cmsi_Colorear.ColorearFormulario(Me)

        cmsi_Redimensionar.ObtenerDimensiones(cmsi_Ancho, _
                                              cmsi_Alto)


        cmsi_Redimensionar.CambiarTamaño(Me, _
                                         Me.Width, _
                                         Me.Height, _
                                         cmsi_Ancho, _
                                         cmsi_Alto, True)

        ' The size reached after scaling becomes the baseline that the resize handlers scale from.
        cmsi_Ancho = Me.Width
        cmsi_Alto = Me.Height


        Traducir()

        cmsi_ColorLetra = cmsi_Colorear.Obtenercolorletra
        ' The border colour is read from cmd_Salir after colouring, so it reflects the applied
        ' scheme.
        cmsi_ColorBorde = cmd_Salir.FlatAppearance.BorderColor


    End Sub
    Private Sub Traducir()
        ' Spanish is the form's own language, so no translation is loaded for it.
        If cmsi_Idioma <> "ESPAÑOL" Then
            cmsi_Idiomas = New Utilidades.Idiomas
            cmsi_Idiomas.TraducirFormulario(cmsi_con, Me)


        End If
    End Sub
    ''' <summary>
    ''' Funcion que abre una conexion con la base de datos
    ''' Actualiza la variable cmsi_conInformes
    ''' </summary>
    ''' <remarks></remarks>
    Sub AbroConexionInformes()
        ' The data source is a relative path, so the file is looked up from the process's current
        ' directory.
        Dim cadenaConexion As String = "PROVIDER=Microsoft.ACE.OLEDB.12.0;DATA SOURCE= BDCondicionesUso.mdb"
        cmsi_conInformes = New System.Data.OleDb.OleDbConnection(cadenaConexion)
    End Sub


    ''' <summary>
    ''' Funcion que abre una conexion con la base de datos
    ''' Actualiza la variable cmsi_con
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AbroConexion()


        Dim dialogo As New OpenFileDialog()
        dialogo.Title = "Abrir Documento"
        dialogo.InitialDirectory = ""


        ' Only .mdb files are offered.
        dialogo.Filter = "Todos los archivos|*.mdb"
        dialogo.FilterIndex = 1
        dialogo.RestoreDirectory = True


        If dialogo.ShowDialog() = DialogResult.OK Then


            Try
                Dim rutaArchivo As String = dialogo.FileName
                If rutaArchivo.Length > 0 Then

                    Dim cadenaConexion As String = "PROVIDER=Microsoft.ACE.OLEDB.12.0;DATA SOURCE=" & rutaArchivo
                    cmsi_con = New System.Data.OleDb.OleDbConnection(cadenaConexion)

                    ' An open failure is passed to the outer handler, which shows the message;
                    ' cmsi_con stays assigned but closed.
                    cmsi_con.Open()



                End If

            Catch ex As Exception

                System.Windows.Forms.MessageBox.Show("Se ha producido el siguiente error " & ex.Message)
            End Try

        Else

        End If

    End Sub
    ''' <summary>
    ''' Funcion que obtiene el nombre de la base de datos abierta
    ''' Devuelve:
    ''' cadena : Nombre de la base de datos abierta
    ''' </summary>
    ''' <remarks></remarks>
    Function obtenerNombreBD() As String

        Dim cadena As String = ""


        ' GetFileName keeps the last path component, and Split keeps only the text before any
        ' remaining backslash. For example, DataSource C:\datos\Clientes.mdb gives Clientes.mdb,
        ' which is returned as CLIENTES.MDB.
        cadena = Split(System.IO.Path.GetFileName(cmsi_con.DataSource), "\")(0)


        ' When the connection string, compared in lower case, contains either fragment, the name
        ' is taken from the connection's Database property instead.
        If LCase(_conexion._conexion.ConnectionString).Contains("d0d30450c") _
            Or LCase(_conexion._conexion.ConnectionString).Contains("9ed0d30450c3") Then
            cadena = cmsi_con.Database
        End If

        Return UCase(cadena)
    End Function


    Private Sub frmPrincipal_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeBegin
        ' This records the size before the user starts dragging, so ResizeEnd can scale from it.
        cmsi_Ancho = Me.Width
        cmsi_Alto = Me.Height
    End Sub
    Private Sub frmPrincipal_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd

        Dim anchoActual As Double = Me.Width
        Dim altoActual As Double = Me.Height

        ' The form is set back to its old size so CambiarTamaño can scale everything from old to
        ' new in one call. For example, a drag from 800x600 to 1000x750 restores 800x600, then
        ' passes 800x600 as old and 1000x750 as new.
        Me.Width = cmsi_Ancho
        Me.Height = cmsi_Alto

        cmsi_Redimensionar.CambiarTamaño(Me, cmsi_Ancho, _
                                         cmsi_Alto, _
                                         anchoActual, _
                                         altoActual, True)

        ' The settled size becomes the baseline for the next resize.
        cmsi_Ancho = Me.Width
        cmsi_Alto = Me.Height
    End Sub


    Private Sub frmPrincipal_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' Maximizing and restoring do not raise ResizeBegin or ResizeEnd, so those cases are handled here.
        If Me.WindowState = FormWindowState.Maximized OrElse (Me.WindowState = FormWindowState.Normal AndAlso cmsi_Maximizado) Then
            ' This records whether the form is now maximized, so the block runs once on the return
            ' to Normal. Ordinary resizes of a non-maximized form skip the block.
            cmsi_Maximizado = Me.WindowState = FormWindowState.Maximized

            Dim anchoActual As Double = Me.Width
            Dim altoActual As Double = Me.Height

            ' The same restore-then-scale step as in ResizeEnd, from the last settled size to the
            ' maximized or restored size.
            Me.Width = cmsi_Ancho
            Me.Height = cmsi_Alto

            cmsi_Redimensionar.CambiarTamaño(Me, cmsi_Ancho, _
                                             cmsi_Alto, _
       anchoActual, altoActual, _
       True)

            cmsi_Ancho = Me.Width
            cmsi_Alto = Me.Height
        End If


    End Sub

    Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)

        ' Both values start empty, so callers get empty strings when no row matches.
        disco = ""
        procesador = ""
        Dim cadenaConexion As String = "PROVIDER=Microsoft.ACE.OLEDB.12.0;DATA SOURCE= BDCondicionesUso.mdb"
        Dim conUtilidades As OleDb.OleDbConnection = New OleDb.OleDbConnection(cadenaConexion)

        ' The connection opens before Try, so a failed Open leaves nothing for Finally to close.
        conUtilidades.Open()
        Try

        'obtenemos el disco duro de la bd de Utilidades.
        Dim _conexion As New Utilidades.ConexionBD(conUtilidades)

        Dim _reader As Data.DataTableReader


        _reader = _conexion.ConsultaBD_DataTableReader("SELECT * FROM Variables_Colores " & _
                                                       "WHERE LIngresar = False AND LFormulario = False")


        ' Only the first matching row is used, even if several rows match.
        If _reader.Read() Then
            disco = _reader("Disco")
            procesador = _reader("CodProc")
        End If

        Finally
            ' The Utilities connection is closed even when the query or the field reads throw.
            conUtilidades.Close()
        End Try

    End Sub
End Class
