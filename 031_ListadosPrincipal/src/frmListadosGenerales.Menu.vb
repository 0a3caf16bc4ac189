' Lo que el menú de listados generales (frmListadosGenerales) llama y no tiene: su arranque, la base de informes, el
' nombre de la base y el equipo, la llamada de frmOpciones sin tamaño, y sus botones, que hacen lo que los de los
' demás menús de listados (BotonesListados).
Imports ProgramSupport

Partial Public Class frmListadosGenerales
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, idiomaTrad As String) As frmListadosGenerales
        Get
            Return Instance(conexion, disco, proc, New Redimensionar(conexion, disco, proc), idiomaTrad)
        End Get
    End Property

    Private Sub lanzarPrincipal()
        InitializeComponent()
        AppSettings.FormColors = New Colorear(AppSettings.bd_pst, AppSettings.nom_disco, AppSettings.nom_procesador, "Listados")
        AppSettings.FormColors.ColorearFormulario(Me)
    End Sub

    Private Sub AbroConexionInformes()
        _secondaryDbConnection = New ConexionBD(AbrirInformes())
    End Sub

    Private Function obtenerNombreBD() As String
        Return _dbConnection.obtenerNombreBD()
    End Function

    ''' <summary>El equipo, de la primera fila de listadostemporal de la base de informes (list2 el disco, list1 el procesador).</summary>
    Private Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Using cn = AbrirInformes()
            Dim r As DataTableReader = New ConexionBD(cn).ConsultaBD_DataTableReader("select * from listadostemporal")
            If r.Read Then
                disco = r("list2")
                procesador = r("list1")
            End If
        End Using
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        _instance = Nothing
        Close()
    End Sub

    Private _botones As BotonesListados

    Private Sub Boton_Click(sender As Object, e As EventArgs) Handles Bandera.Click, cmd_Ayuda.Click, cmdGenClientes.Click, cmdEmpleados.Click,
            cmdServicios.Click, cmdFormasPago.Click, cmdSecciones.Click, cmdProveedores.Click, cmdCumpleaños.Click, cmdPackServicios.Click,
            cmdObservacionesClientes.Click, cmdProductosXFechaAlta.Click, cmdEtiquetas.Click, cmdCarteles.Click, cmdcontrolhorario.Click,
            cmdBajoMinimo.Click, cmdProductos.Click, lblBajoMinimo.Click, lblEtiquetas.Click, lblObservacionesClientes.Click, lblProductos.Click,
            lblProductosXFechaAlta.Click, lblProveedores.Click, lblSecciones.Click, lblServicios.Click
        If _botones Is Nothing Then _botones = New BotonesListados(Me, frHijo, AppSettings.bd_pst, _secondaryDbConnection._conexion, AppSettings.nom_disco,
                                                                   AppSettings.nom_procesador, AppSettings.ScreenLayout, AppSettings.idiomaTraducir)
        _botones.Pulsar(CType(sender, Control))
    End Sub
End Class
