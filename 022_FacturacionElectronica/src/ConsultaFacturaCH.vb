' Queries the tax authority (Hacienda) for the status of a document identified by its key and
' saves the reply under a monthly temp folder. The constructor opens the database connection,
' prepares the folders and loads the Hacienda credentials, which `Consultar` then uses through
' `getToken`. `Consultar` saves the JSON and XML replies to files and writes the reply message
' into the `EncabezadoNotasCR` row that matches the key.
Imports Newtonsoft
Imports Newtonsoft.Json.Linq
Imports Utilidades.ConexionBD

Public Class ConsultaFacturaCH

    Dim clave As String
    Dim numeroConseutivo As String
    Dim usuarioHacienda As String = ""
    Dim claveHacienda As String = ""
    Dim Conexion As Utilidades.ConexionBD, ConexionSQL As OleDb.OleDbConnection, TipoProgramaActual As String = MDIPrincipal.gtipoPrograma

    ''' <summary>
    ''' Month is not zero-padded, so March gives a folder suffix of "_3", not "_03".
    ''' </summary>
    Dim pathTemp As String = System.Windows.Forms.Application.StartupPath + "/temp/" + Now.Year.ToString + "_" + Now.Month.ToString
    Public Sub New(_clave As String, _numeroConseutivo As String)

        'Conexión BD
        Conexion = Utilidades.ConexionBD.AbrirConexionXTipoPrograma(TipoProgramaActual)
        ConexionSQL = Conexion._conexion

        clave = _clave

        numeroConseutivo = _numeroConseutivo

        'crea la carpeta temp
        If System.IO.File.Exists(Windows.Forms.Application.StartupPath + "/temp") = False Then
            My.Computer.FileSystem.CreateDirectory(Windows.Forms.Application.StartupPath + "/temp")
        End If
        'crea la carpeta con el año  _mes 
        If System.IO.File.Exists(pathTemp) = False Then
            My.Computer.FileSystem.CreateDirectory(pathTemp)
        End If
        ' Must run after the connection is opened above, since it reads credentials through
        ' `Conexion`.
        GetDatosHacienda()
    End Sub

    Public Sub Consultar()

        Try

            'validaciones
            If clave.Trim.Length = 0 Then
                MsgBox("Debe proporcionar el número de clave")
                Exit Sub
            End If

            Dim archiRespuesta As String = pathTemp + "/"
            Dim archiConsulta As String = ""
            ' Reply files are named after the consecutive number when one is given, otherwise
            ' after the key.
            If numeroConseutivo.Length = 0 Then
                archiConsulta = clave
            Else
                archiConsulta = numeroConseutivo
            End If
            Dim token As String = ""
            token = getToken()
            Dim comunicacion As New Comunicacion
            ' The status query is always made by key, even when the files are named by consecutive
            ' number.
            comunicacion.ConsultaEstatus(token, clave)
            '----
            Dim toJsonRespuesta As String = ""
            toJsonRespuesta = comunicacion.jsonRespuesta
            Dim writer As New System.IO.StreamWriter(archiRespuesta + archiConsulta + "_Respuesta.json")
            writer.Write(toJsonRespuesta)
            writer.Close()
            ' guarda el arhivo xml de respuesta de hacienda
            If Not IsNothing(comunicacion.xmlRespuesta) Then
                comunicacion.xmlRespuesta.Save(archiRespuesta + archiConsulta + "_Respuesta.xml")
            Else
            End If

            Dim Detalle As String = "Respuesta Hacienda:" + If(comunicacion.mensajeRespuesta Is Nothing, "", comunicacion.mensajeRespuesta)
            ' Single quotes in the key are doubled so the key can sit inside the quoted SQL
            ' literal.
            Dim condicion As String = "Clave='" & clave.Replace("'", "''") & "'"
            Conexion.Update_BD_Local(TablasFacturacion.EncabezadoNotasCR, Detalle, "", False, condicion, False, "", "", "", -1L)

            '--------
        Catch ex As Exception

            Dim siError = MsgBox(ex.Message)

        End Try



    End Sub

    Public Function getToken() As String
        Try

            Dim tokenHacienda As New TokenHacienda
            tokenHacienda.GetTokenHacienda(Me.usuarioHacienda, Me.claveHacienda)
            Return tokenHacienda.accessToken

        Catch ex As Exception
            MsgBox(ex.Message)
            ' Rethrows after showing the message, so `Consultar`'s Catch also receives the
            ' exception.
            Throw
        End Try
    End Function

    Private Sub GetDatosHacienda()
        'traemos los datos del emisor
        Dim emisor As EmisorCR = Nothing

        Dim _Select As String = "select Usuario_hacienda,Clave_hacienda from Parameters"

        Dim DataTableR As DataTableReader = Conexion.ConsultaBD_DataTableReader(_Select)

        ' Only the first `Parameters` row is used. With no row, both credentials stay empty
        ' strings. NULL columns also become empty strings.
        If DataTableR.Read Then
            Me.usuarioHacienda = IIf(IsDBNull(DataTableR("Usuario_hacienda")) = True, "", DataTableR("Usuario_hacienda"))
            Me.claveHacienda = IIf(IsDBNull(DataTableR("Clave_hacienda")) = True, "", DataTableR("Clave_hacienda"))
        End If

        DataTableR.Close()

    End Sub


End Class
