Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection

Namespace Inicio

    ''' <summary>
    ''' El arranque del programa: abre la base de datos, calcula disco, procesador, tamaño e idioma
    ''' como lo hacen las partes, y abre el formulario principal de la parte pedida
    ''' (<c>Inicio CondicionesUso</c>).
    ''' </summary>
    Public Module Programa

        Public Const BASE_DATOS As String = "BaseDatos.accdb"

        <STAThread>
        Public Function Main(args As String()) As Integer
            Dim formulario As Form = Nothing
            If args.Length > 0 AndAlso NombresPartes().Contains(args(0), StringComparer.OrdinalIgnoreCase) Then
                Dim conexion As OleDbConnection = AbrirBaseDatos(Path.Combine(Application.StartupPath, BASE_DATOS))
                ' La base abierta y el tipo de programa, que la facturación electrónica (022) lee de la ventana principal.
                FacturacionElectronica.MDIPrincipal.Conexion = conexion
                FacturacionElectronica.MDIPrincipal.BD = New Utilidades.ConexionBD(conexion)
                FacturacionElectronica.MDIPrincipal.gtipoPrograma = BASE_DATOS
                ComprobacionesDeInicio(conexion)
                formulario = AbrirParte(args(0), conexion)
            End If
            If formulario Is Nothing Then
                Console.Error.WriteLine("Partes: " & String.Join(", ", NombresPartes()))
                Return 2
            End If
            Application.EnableVisualStyles()
            Application.Run(formulario)
            Return 0
        End Function

        Public Function NombresPartes() As List(Of String)
            Dim nombres As New List(Of String)
            For i = 0 To Partes.Lista.GetUpperBound(0)
                nombres.Add(Partes.Lista(i, 0))
            Next
            Return nombres
        End Function

        ''' <summary>
        ''' Crea el formulario principal de la parte, con la conexión dada o, si es Nothing, con la
        ''' base de datos del programa. Devuelve Nothing si la parte no es conocida.
        ''' </summary>
        Public Function AbrirParte(nombre As String, conexion As OleDbConnection) As Form
            For i = 0 To Partes.Lista.GetUpperBound(0)
                If String.Equals(Partes.Lista(i, 0), nombre, StringComparison.OrdinalIgnoreCase) Then
                    If conexion Is Nothing Then conexion = AbrirBaseDatos(Path.Combine(Application.StartupPath, BASE_DATOS))
                    Return CrearFormulario(Type.GetType(Partes.Lista(i, 1), True), Partes.Lista(i, 2).Split({" "c}, StringSplitOptions.RemoveEmptyEntries), conexion)
                End If
            Next
            Return Nothing
        End Function

        Public Function AbrirBaseDatos(ruta As String) As OleDbConnection
            Dim conexion As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & ruta)
            conexion.Open()
            Return conexion
        End Function

        ''' <summary>
        ''' Lo que el programa comprueba al arrancar, antes de abrir la parte: la licencia, las versiones y
        ''' los mensajes contra el servicio de actualizaciones (006, en segundo plano, con su propia conexión),
        ''' el aviso del día de actualización y la promoción activa (012). El aviso de versión nueva (027) se
        ''' crea solo si la comprobación la encontró.
        ''' </summary>
        Public Function ComprobacionesDeInicio(conexion As OleDbConnection) As Threading.Thread
            Dim bd As New Utilidades.ConexionBD(conexion)
            Dim disco As String = "", proc As String = ""
            LeerEquipo(bd, disco, proc)
            Dim ruta As String = conexion.DataSource
            Dim comprobacion As New Threading.Thread(
                Sub()
                    Dim bdAz As New Utilidades.ConexionBD(AbrirBaseDatos(ruta))
                    Dim util As New Utilidades.Utilidades1(bdAz, disco, proc, Path.GetFileNameWithoutExtension(ruta), Application.StartupPath)
                    Dim az As New Buscar_Actualizaciones.CompruebaAz(bdAz, util, "")
                    If az.VersionNueva Then AvisarVersionNueva(bdAz._conexion, disco, proc)
                End Sub) With {.IsBackground = True}
            comprobacion.Start()

            Dim actualizacion As New RenbeDex.ComprobarActualizacion(conexion, disco, proc)
            If actualizacion.EsDiaDeActualizacion() Then actualizacion.MostrarActualizcion(Point.Empty, Size.Empty)
            Dim promocion As New RenbeDex.ComprobarPromocion(conexion, disco, proc, "")
            If promocion.HayPromocionActiva() Then promocion.MostrarPromocion(Point.Empty, Size.Empty)
            Return comprobacion
        End Function

        ''' <summary>El aviso de versión nueva de 027, en el hilo de la primera ventana abierta del programa.</summary>
        Private Sub AvisarVersionNueva(conexion As OleDbConnection, disco As String, proc As String)
            Dim ventana As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault()
            If ventana Is Nothing Then Return
            ventana.BeginInvoke(Sub() Actualizaciones.frmAviso.Instance(conexion, disco, proc, New Utilidades.Redimensionar(conexion, disco, proc), Point.Empty, Size.Empty, "").Show())
        End Sub

        ''' <summary>El disco y el procesador del equipo, de la fila de Parametro.</summary>
        Private Sub LeerEquipo(bd As Utilidades.ConexionBD, ByRef disco As String, ByRef proc As String)
            Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader("Select * from Parametro ")
            If rs IsNot Nothing AndAlso rs.Read Then
                disco = rs.Item("disco").ToString
                proc = rs.Item("procesador").ToString
            End If
        End Sub

        Private Function CrearFormulario(tipo As Type, argumentos As String(), conexion As OleDbConnection) As Form
            Dim disco As String = "", proc As String = ""
            Dim bd As New Utilidades.ConexionBD(conexion)
            LeerEquipo(bd, disco, proc)
            Dim idioma As String = "castellano"
            Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader("select * from parconfgeneral")
            If rs IsNot Nothing AndAlso rs.Read AndAlso Not IsDBNull(rs("IdiomaPorDefecto")) Then idioma = rs("IdiomaPorDefecto")

            Dim valores As New Dictionary(Of String, Object) From {
                {"conexion", conexion}, {"disco", disco}, {"proc", proc}, {"procAzure", proc},
                {"tamaño", New Utilidades.Redimensionar(conexion, disco, proc)}, {"idioma", idioma}, {"bd", bd},
                {"utilidades", New Utilidades.Utilidades1(bd, disco, proc, Path.GetFileNameWithoutExtension(conexion.DataSource), Application.StartupPath)}}
            Dim parametros As New List(Of Object)
            For Each argumento In argumentos
                parametros.Add(valores(argumento))
            Next
            For Each constructor In tipo.GetConstructors()
                If constructor.GetParameters().Length = parametros.Count Then
                    Dim parte As Object = constructor.Invoke(parametros.ToArray())
                    If TypeOf parte Is Form Then Return CType(parte, Form)
                    ' Una parte que no es una ventana (ComprobacionesCaja) abre la suya al comprobar.
                    CallByName(parte, "Comprobar", CallType.Method)
                    Return Application.OpenForms(Application.OpenForms.Count - 1)
                End If
            Next
            Throw New MissingMethodException(tipo.FullName, ".ctor")
        End Function

    End Module

End Namespace
