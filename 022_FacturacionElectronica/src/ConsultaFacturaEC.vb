' Queries the tax status of one invoice by its key and stores that status in the local database.
' The constructor builds a per-month XML folder path, opens a connection chosen by the program
' type, creates the folders, and then loads credentials through GenerarToken, so getToken depends
' on the constructor having run. Consultar asks ComunicacionEC for the key's status and writes
' "Estado: " plus that status into Recepcion_BC.
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.IO

Public Class ConsultaFacturaEC
	Private _clave, _numeroConseutivo, _carpeta As String
	Private _logPara_TOKEN_APIS_ATV As String = ""
	Private _passwordLogPara_TOKEN_APIS_ATV As String = ""
	Private _conexion As Utilidades.ConexionBD, _Conectar As OleDb.OleDbConnection, _tipoPrograma As String = MDIPrincipal.gtipoPrograma

    Public Sub New(ByVal _clave As String, ByVal _numeroConseutivo As String)

		' The month is not zero-padded, so March yields a folder ending in "\3".
		_carpeta = Application.StartupPath & "\XML\" & Now.Year & "\" & Now.Month

		_conexion = Utilidades.ConexionBD.AbrirConexionXTipoPrograma(_tipoPrograma)
		_Conectar = _conexion._conexion

		Me._clave = _clave
		Me._numeroConseutivo = _numeroConseutivo

        If Not IO.File.Exists(Application.StartupPath & "\XML") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\XML")
        End If

        If Not IO.File.Exists(_carpeta) Then
            My.Computer.FileSystem.CreateDirectory(_carpeta)
        End If

        GenerarToken()
    End Sub

	Public Sub Consultar()
		Try
			' Trim means a key of only spaces is also rejected, and nothing is written to the
			' database.
			If Me._clave.Trim.Length = 0 Then
				MsgBox("Se debe indicar la clave de la factura a consultar")
				Exit Sub
			End If

            Dim _rutaAlmaceno As String = _carpeta & "\"
            Dim _nombreArchivoXML As String = ""
            If Me._numeroConseutivo.Length = 0 Then
                _nombreArchivoXML = Me._clave
            Else
                _nombreArchivoXML = Me._numeroConseutivo
            End If

            Dim _cEC As New ComunicacionEC
            Dim cls As ComunicacionEC.DatosTributarios = _cEC.ConsultarEC(Me._clave)
            Dim Estado As String = "Estado: " & cls.Estado

            ' Each single quote in the key is doubled so it stays inside the SQL string literal.
            Dim _valores As String = " WHERE Correlativo='" & Me._clave.Replace("'", "''") & "'"
            _conexion.Update_BD_Local("Recepcion_BC", Estado, "", False, _valores, False, "", "", "", -1L)

        Catch ex As Exception
            MsgBox(ex.Message)
		End Try
	End Sub

    Public Function getToken() As String
        Dim tokenBC As TokenHacienda
        Try
            tokenBC = New TokenHacienda()

            tokenBC.GetTokenHacienda(_logPara_TOKEN_APIS_ATV, _passwordLogPara_TOKEN_APIS_ATV)
            Return tokenBC.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Rethrows after the message so callers still see the original exception.
            Throw
        End Try
    End Function

    Private Sub GenerarToken()
        Dim eCR As EmisorCR = Nothing
        Dim _tokenInterno As String = "SELECT top(1) Caracteristica_ContrasenaProv, Caracteristica_TokenHacienda  FROM EmisorGeneral"
        Dim dt3 As DataTableReader = _conexion.ConsultaBD_DataTableReader(_tokenInterno)
        ' If EmisorGeneral has no row, both credential fields keep their empty defaults; a DBNull
        ' column also becomes an empty string.
        If dt3.Read() Then
            _logPara_TOKEN_APIS_ATV = IIf(IsDBNull(dt3("Caracteristica_ContrasenaProv")), "", dt3("Caracteristica_ContrasenaProv"))
            _passwordLogPara_TOKEN_APIS_ATV = (IIf(IsDBNull(dt3("Caracteristica_TokenHacienda")), "", dt3("Caracteristica_TokenHacienda")))
        End If
        dt3.Close()
    End Sub

End Class
