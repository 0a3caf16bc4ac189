Imports System.Data.OleDb
Imports System.Reflection
Imports Utilidades

' Lo que el historial del cliente llama: su arranque (lanzarPrincipal,
' AbroConexionInformes, obtenerNombreBD), la grabación de una observación modificada y lo que decide si
' se ve el botón de bonos.
Partial Public Class frmHistorial
    Inherits System.Windows.Forms.Form

    Public Sub lanzarPrincipal()
        InitializeComponent()
        _colorizer = New Colorear(_connection, _diskPath, _procedureName, Assembly.GetExecutingAssembly().GetName.Name & "." & Me.GetType.ToString)
        _colorizer.ColorearFormulario(Me)
        _resizer.ObtenerDimensiones(_anchoFormulario, _altoFormulario)
        _resizer.CambiarTamaño(Me, Me.Width, Me.Height, _anchoFormulario, _altoFormulario, False)
        _anchoFormulario = Me.Width
        _altoFormulario = Me.Height
        TranslateFormIfNeeded()
    End Sub

    ''' <summary>La conexión a la base de los informes, junto al programa; se crea sin abrir.</summary>
    Public Sub AbroConexionInformes()
        _auxConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Informes.accdb")
    End Sub

    ''' <summary>El nombre de la base de datos: el del fichero sin extensión, o el de la base en un servidor; en mayúsculas.</summary>
    Public Function obtenerNombreBD() As String
        Dim nombre As String = Split(IO.Path.GetFileName(_connection.DataSource), ".")(0)
        If LCase(_connection.ConnectionString).Contains("uid") Or LCase(_connection.ConnectionString).Contains("user") Then
            nombre = _connection.Database
        End If
        Return UCase(nombre)
    End Function

    ''' <summary>
    ''' Graba el texto nuevo de una observación del cliente. La caja lleva en su Tag la fecha, el vendedor y
    ''' el texto anterior, separados por "  -  ".
    ''' </summary>
    Private Sub ModificarObservacion(bd As ConexionBD, texto As TextBox, codCliente As Long, nombreCliente As String)
        Dim partes() As String = Split(CStr(texto.Tag), "  -  ")
        Dim anterior As String = partes(partes.Length - 1)
        Using cmd As New OleDbCommand("UPDATE Observaciones SET OBSERVACION = ? WHERE CODIGOCLIENTE = ? AND OBSERVACION = ?", bd._conexion)
            cmd.Parameters.AddWithValue("@nueva", texto.Text)
            cmd.Parameters.AddWithValue("@cliente", CStr(codCliente))
            cmd.Parameters.AddWithValue("@anterior", anterior)
            Dim abierta As Boolean = bd._conexion.State = ConnectionState.Open
            If Not abierta Then bd._conexion.Open()
            cmd.ExecuteNonQuery()
            If Not abierta Then bd._conexion.Close()
        End Using
    End Sub

    ' El botón de bonos se ve si la configuración del módulo de clientes lo activa (tabla Configuracion), y
    ' la de esta ventana lo vuelve a decidir: textoConfigurar es el botón que la ventana configura.
    Private Const Modulo_Clientes As String = "Clientes"
    Private ReadOnly textoConfigurar As String = "cmdBonos"
    Private ReadOnly idVentanaConfigurar As String = "frmHistorial"
    Private ReadOnly Property camposFicheros As CamposConfigurar
        Get
            Return New CamposConfigurar(_database)
        End Get
    End Property

    Private NotInheritable Class CamposConfigurar
        Private ReadOnly _bd As ConexionBD
        Public Sub New(bd As ConexionBD)
            _bd = bd
        End Sub
        ''' <summary>Si el ajuste (Campo de Configuracion) vale "SI"; sin ajuste, sí.</summary>
        Public Function cargarValorConfigurar(campo As String) As Boolean
            Dim valor As String = "SI"
            Using cmd As New OleDbCommand("SELECT Valor FROM Configuracion WHERE Campo = ?", _bd._conexion)
                cmd.Parameters.AddWithValue("@campo", campo)
                Dim abierta As Boolean = _bd._conexion.State = ConnectionState.Open
                If Not abierta Then _bd._conexion.Open()
                Dim r As Object = cmd.ExecuteScalar()
                If Not abierta Then _bd._conexion.Close()
                If r IsNot Nothing AndAlso Not IsDBNull(r) Then valor = r.ToString
            End Using
            Return UCase(valor) = "SI"
        End Function
    End Class

End Class
