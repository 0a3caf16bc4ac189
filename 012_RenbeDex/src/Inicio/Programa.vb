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
            If args.Length > 0 Then formulario = AbrirParte(args(0), Nothing)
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

        Private Function CrearFormulario(tipo As Type, argumentos As String(), conexion As OleDbConnection) As Form
            Dim disco As String = "", proc As String = ""
            Dim bd As New Utilidades.ConexionBD(conexion)
            Dim rs As DataTableReader = bd.ConsultaBD_DataTableReader("Select * from Parametro ")
            If rs IsNot Nothing AndAlso rs.Read Then
                disco = rs.Item("disco").ToString
                proc = rs.Item("procesador").ToString
            End If
            Dim idioma As String = "castellano"
            rs = bd.ConsultaBD_DataTableReader("select * from parconfgeneral")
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
                If constructor.GetParameters().Length = parametros.Count Then Return CType(constructor.Invoke(parametros.ToArray()), Form)
            Next
            Throw New MissingMethodException(tipo.FullName, ".ctor")
        End Function

    End Module

End Namespace
