' Keeps one OleDb connection to the notices database for the form, opened by
' CargarDatosGeneralConexion; obtenerNombreBD and TraducirControlesFormulario both use that
' connection, so it must be created first. IdiomaPredeterminadoFormulario instead opens its own
' short-lived connection from the global connection string to read the default language and
' application codes.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmModCaducado
    Inherits System.Windows.Forms.Form

    '********************* VARIABLES DE CONEXIÓN *********************'
    Private _dbConnectionAvisos As OleDbConnection
    '********************* VARIABLES PARA TRADUCCIONES *********************'
    Private CodLanguage As String
    Private _translator As Utilidades.Idiomas
    Private CodAplicacion As String

    '********************* FUNCIONES DE CONEXIÓN *********************'
    Public Function obtenerNombreBD() As String
        Dim sDato As String = ""
        ' Takes the data source file name up to its first dot, e.g. "Avisos.mdb" gives "Avisos",
        ' returned as "AVISOS".
        sDato = Split(Path.GetFileName(_dbConnectionAvisos.DataSource), ".")(0)
        ' Strings built by CargarDatosGeneralConexion always contain "PROVIDER", so for this form
        ' the Database property replaces the file-derived name.
        If LCase(_dbConnectionAvisos.ConnectionString).Contains("mysql") Or LCase(_dbConnectionAvisos.ConnectionString).Contains("provider") Then sDato = _dbConnectionAvisos.Database
        Return UCase(sDato)
    End Function
    '********************* SUBRUTINAS Y FUNCIONES *********************'
    Private Sub IdiomaPredeterminadoFormulario(ByRef CodLanguage As String, ByRef CodAplicacion As String)
        ' Reset first so the caller gets empty codes when the query returns no row.
        CodLanguage = ""
        CodAplicacion = ""
        Dim strConn As String = Utilidades.Globales.ConnectionString
        Dim OleDbConn As New OleDbConnection(strConn)
        OleDbConn.Open()
        Try
            Dim ClBD_Idi As New Utilidades.ConexionBD(OleDbConn)
            Dim drBD_Idi As DataTableReader
            drBD_Idi = ClBD_Idi.ConsultaBD_DataTableReader(My.Resources.SQLIdiomaPredeterminado)
            If drBD_Idi.Read Then
                CodLanguage = drBD_Idi("CodLanguage")
                CodAplicacion = drBD_Idi("CodAplicacion")
            End If
        Finally
            ' Open sits outside the Try, so an open failure propagates.
            OleDbConn.Close()
        End Try
    End Sub

    Private Sub CargarDatosGeneralConexion()
        ' Abrimos una conexión con la B.D.
        Dim strConn As String = "PROVIDER=" & My.Resources.Provider & My.Resources.FichConfig
        _dbConnectionAvisos = New OleDbConnection(strConn)
        Try
            ' A failed open is swallowed, leaving a closed connection that later calls will use.
            _dbConnectionAvisos.Open()
        Catch ex As Exception
        End Try
    End Sub
    '********************* FUNCIONES LLAMADA LENGUAJES TRADUCIDOS A PROGRAMA *********************'
    Private Sub TraducirControlesFormulario(ByVal CodLanguage As String)
        ' procesamos el formulario
        ' Nota: Siempre hay que asegurase que la clase (Utilidades.Idiomas) esta en el Proyecto de destino
        _translator = New Utilidades.Idiomas
        _translator.TraducirFormulario(_dbConnectionAvisos, Me)
    End Sub

End Class
