Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports Newtonsoft.Json

Public Class frmAsistente
    Dim _conexion As OleDbConnection
    Dim cnxBD As ConexionBD
    Dim disco As String
    Dim procesador As String
    Dim tamaño As Redimensionar
    Dim nombreBD As String = ""
    Private municipio As String = ""
    Private poblacion As String = ""
    Private coloreador As Colorear
    Private anchoForm As Double
    Private altoForm As Double
    Private idiomaTraduccion As String
    Dim traductor As Idiomas
    Private RutaFicheroConexion As String
#Region "Declaraciones"

    Private Shared _instance As frmAsistente
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="conexion">conexión con la bbdd</param>
    ''' <param name="disco">disco duro/remoto</param>
    ''' <param name="proc">procesador</param>
    ''' <param name="tamaño">constructor</param>
    ''' <param name="idiomaTrad">idioma traducción</param>
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String)

        MyBase.New()

        _conexion = conexion
        Me.disco = disco
        Me.procesador = proc
        Me.tamaño = tamaño
        idiomaTraduccion = idiomaTrad
        RutaFicheroConexion = disco & procesador 'Ruta donde se encuentra la configuracion desde donde conectar con la BBDD

        cnxBD = New ConexionBD(_conexion)

        'Obtenemos el nombre de la BBDD:
        nombreBD = obtenerNombreBD()
        ' coloreador must exist before lanzarPrincipal, which uses it. The key is assembly name, a
        ' dot, then the full type name.
        coloreador = New Colorear(_conexion, Me.disco, Me.procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString())
        'lanzamos el formulario:
        Me.lanzarPrincipal()


        ' Translation runs after lanzarPrincipal because it needs the controls. The parameterless
        ' constructor never translates.
        traducir()

    End Sub
    Public Sub New()

        MyBase.New()
        ObtenerDisco_Procesador(disco, procesador)

        cnxBD = ConexionBD.AbrirConexion()

        _conexion = cnxBD._conexion
        tamaño = New Redimensionar(_conexion, Me.disco, Me.procesador)

        'creamos la clase de colores:
        coloreador = New Colorear(_conexion, Me.disco, Me.procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString())

        nombreBD = obtenerNombreBD()

        'lanzamos el formulario:
        Me.lanzarPrincipal()

    End Sub
#End Region


#Region "Instance"
    ''' <summary>
    ''' The arguments are used only when the form is first created. Later calls just bring the
    ''' existing window to the front.
    ''' </summary>
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String) As frmAsistente

        Get
            'Por otro subprocedimientos:
            If _instance Is Nothing Then
                _instance = New frmAsistente(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _instance.Activate()
            End If
            Return _instance

        End Get

    End Property

#End Region

#Region "Métodos"
    ''' <summary>
    ''' Sub para lanzar el formulario
    ''' </summary>
    Public Sub lanzarPrincipal()

        ' Controls are created here rather than in the constructor. They must exist before
        ' colouring and resizing, which work on the form's controls.
        Me.InitializeComponent()

        coloreador.ColorearFormulario(Me)
        'Redimensionamos:
        tamaño.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
    End Sub

    ''' <summary>
    ''' Obtiene la ruta del disco duro y el procesador
    ''' </summary>
    ''' <param name="disco">Disco duro/remoto</param>
    ''' <param name="procesador">procesador</param>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Both values stay empty when the file can't be opened or Configuracion has no rows.
        disco = ""
        procesador = ""

        Dim scriptconexion As String = "provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & Application.StartupPath & "\Conexion.mdb"

        Try
            Using b_Conexion As New OleDbConnection(scriptconexion)

            Dim cCnxbd As ConexionBD

            b_Conexion.Open()

            cCnxbd = New ConexionBD(b_Conexion)

            Dim reader As DataTableReader = cCnxbd.ConsultaBD_DataTableReader("SELECT disco, programa FROM Configuracion")

            ' Only the first row of Configuracion is read.
            If reader.Read Then
                disco = reader.Item("disco")
                procesador = reader.Item("programa")
            End If

            b_Conexion.Close()
            End Using

        Catch exc As Exception

            ' Any failure starts the database administration tool and returns with empty values
            ' instead of rethrowing.
            System.Diagnostics.Process.Start(Application.StartupPath + "\Administracion_BBDD.exe")

        End Try

    End Sub
    ''' <summary>
    ''' Sub para obtener el nombre de la BBDD
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""

        ' For a DataSource of C:\datos\Barras.mdb this gives "Barras.mdb".
        nombreBD = Split(Path.GetFileName(_conexion.DataSource), "\\")(0)

        ' For ACE or Jet providers, the name comes from Database instead.
        If LCase(_conexion.ConnectionString).Contains("provider=microsoft.ace.oledb.12.0;") Or LCase(_conexion.ConnectionString).Contains("provider=microsoft.jet.oledb.4.0") Then
            nombreBD = _conexion.Database
        End If

        Return UCase(nombreBD)
    End Function


    Private Sub traducir()
        ' Spanish is the form's own language. Any other value, including an empty one, triggers
        ' translation.
        If idiomaTraduccion <> "es" Then
            traductor = New Idiomas()
            traductor.TraducirFormulario(_conexion, Me)
        End If
    End Sub

#End Region

#Region "Eventos"
#Region "Load/Close"

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub frmAsistente_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Clearing the shared instance lets the next Instance call build a new form instead of
        ' returning the closed one.
        _instance = Nothing
    End Sub


#End Region

#Region "Buttons"
    Public Sub enviarMensaje()
        ' This setting is process-wide and stays in effect for later requests.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Dim apiUrl As String = "http://servicio-chat.example/api/send-message/"
        ' Crea la solicitud HTTP
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(apiUrl), HttpWebRequest)
        request.Method = "POST" ' El método de la solicitud es POST

        ' Configura el tipo de contenido para enviar JSON
        request.ContentType = "application/json"
        request.Headers.Add("userId", "TU_USER_ID")


        ' Escribe el cuerpo de la solicitud con el mensaje en formato JSON
        Using streamWriter As New IO.StreamWriter(request.GetRequestStream())
            Dim json As String = "{""text"": " + """" + "Hola" + """" + "}"

            streamWriter.Write(json)
        End Using

        ' Obtiene la respuesta de la API
        Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
        Dim streamReader As New IO.StreamReader(response.GetResponseStream())

        ' Lee el contenido de la respuesta
        Using streamReader
            Dim responseContent As String = streamReader.ReadToEnd()
            ' This replaces the whole box instead of appending.
            txtRespuestaTexto.Text = responseContent ' Muestra la respuesta en el TextBox
        End Using

    End Sub

    ''' <summary>
    ''' Buscar
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdBuscar_Click(sender As Object, e As EventArgs) Handles cmdBuscar.Click

        ' Agrega el mensaje del usuario al txtRespuestaTexto con rojo y negrita
        Dim mensajeUsuario As String = vbCrLf & "Usuario: " & txtBuscar.Text & vbCrLf

        txtRespuestaTexto.AppendText(mensajeUsuario)
        txtRespuestaTexto.SelectionStart = txtRespuestaTexto.TextLength
        ' This backs up from the end by the message length minus one vbCrLf. For "hola", 2 + 13 +
        ' 2 = 17 characters are appended and 15 are selected.
        Dim longitudMensaje As Integer = mensajeUsuario.Length - 2 ' Restar la longitud de vbCrLf

        ' Aplica el formato negrita y color a la porción final del texto
        txtRespuestaTexto.SelectionStart -= longitudMensaje
        txtRespuestaTexto.SelectionLength = longitudMensaje
        Dim fuenteNegrita As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        txtRespuestaTexto.SelectionFont = fuenteNegrita

        ' Aplica el color rojo al rango seleccionado
        txtRespuestaTexto.SelectionColor = Color.Red

        ' Obtén la respuesta de la IA y agrégala al txtRespuestaTexto
        Dim respuestaIA As Task(Of String) = obtenerRespuestaDeLaAPI(txtBuscar.Text)

        ' Result blocks this handler until the reply task finishes, so the reply is always
        ' appended below the question.
        txtRespuestaTexto.AppendText(vbCrLf & "IA: " & respuestaIA.Result & vbCrLf)
        txtRespuestaTexto.SelectionStart = txtRespuestaTexto.TextLength
        txtRespuestaTexto.ScrollToCaret()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim p As Process = Process.Start(Application.StartupPath() & "\ActualizarConexion.exe")
    End Sub

    Private Async Function obtenerRespuestaDeLaAPI(texto As String) As Task(Of String)
        Dim respuestaIA As String = ""
        ' Realiza la solicitud a la API para obtener la respuesta de la IA
        ' Luego, asigna la respuesta a la variable respuestaIA

        client.DefaultRequestHeaders.Authorization = New System.Net.Http.Headers.AuthenticationHeaderValue("Bearer", respuestaIA)
        ' This serializes to {"prompt":"...","max_tokens":100}. The anonymous property names
        ' become the JSON keys.
        Dim requestBody As New With {
                        .prompt = texto,
                        .max_tokens = 100 ' Cantidad máxima de tokens en la respuesta
                    }

        Dim jsonRequestBody As String = JsonConvert.SerializeObject(requestBody)
        Dim contenido As New StringContent(jsonRequestBody, Encoding.UTF8, "application/json")

        Dim response As HttpResponseMessage = Await client.PostAsync("completions", contenido).ConfigureAwait(False)

        If response.IsSuccessStatusCode Then
            Dim responseContent As String = Await response.Content.ReadAsStringAsync().ConfigureAwait(False)

            Dim playAux = JsonConvert.DeserializeObject(Of PlayMensaje)(responseContent)

            ' Only the first choice is used. A missing or empty choices list makes this line
            ' throw.
            respuestaIA = playAux.choices(0).text

            ' Aquí, respuestaIA contiene la respuesta generada por la IA
        Else
            ' A failed status is returned as text instead of thrown, so it appears in the chat box
            ' like a reply.
            respuestaIA = "Error en la solicitud a la API: " & response.ReasonPhrase
        End If

        Return respuestaIA

    End Function
#End Region
    Dim client As HttpClient

    ''' <summary>
    ''' client exists only after Load has run, and obtenerRespuestaDeLaAPI depends on it.
    ''' </summary>
    Private Sub frmAsistente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        client = New HttpClient() With {.BaseAddress = New Uri(My.Settings.ServicioAsistente)}

    End Sub

#Region "Clases"
    ''' <summary>
    ''' This mirrors the reply shape {"choices":[{"text":"..."}]}, and Newtonsoft matches the
    ''' property names.
    ''' </summary>
    Private Class PlayMensaje
        Public Property choices As List(Of choice)

    End Class

    Private Class choice
        Public Property text As String

    End Class

#End Region


#End Region


End Class
