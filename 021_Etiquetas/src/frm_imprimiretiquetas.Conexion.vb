' Provides database helpers for the label-printing form: it creates (but does not open) the report
' connection to Data\InformesReceta4.mdb under the startup folder, derives an uppercase database
' name from the main connection, and reads the DiscoOptico and Carrusel settings from that file's
' Configuracion table.
Imports Utilidades
Imports System.IO
Imports System.Data.OleDb

Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    Sub AbroConexionInformes()
        Dim strconexion As String

        strconexion = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Application.StartupPath & "\Data\InformesReceta4.mdb"
        _reportConnection = New OleDbConnection(strconexion)

    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombreDB As String = ""
        ' Takes the file name up to its first dot, so a source of C:\Data\Recetas.mdb gives
        ' Recetas.
        nombreDB = Split(Path.GetFileName(_connection.DataSource), ".")(0)
        ' The check is case-insensitive, and for these connections the Database property replaces
        ' the name taken from the file.
        If LCase(_connection.ConnectionString).Contains("synergy") _
            Or LCase(_connection.ConnectionString).Contains("fidexis") Then
            nombreDB = _connection.Database
        End If

        obtenerNombreBD = UCase(nombreDB)
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, not on the finalizer path.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        Dim dr As OleDbDataReader = Nothing
        Dim cone As ConexionBD
        Dim BaseDatos As String
        Dim GestorBD As OleDbConnection

        ' Cleared first so callers get empty strings when Configuracion has no row.
        disco = ""
        procesador = ""

        ' Pillo datos de la base de datos desde su ruta fija
        BaseDatos = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Application.StartupPath & "\Data\InformesReceta4.mdb"
        GestorBD = New OleDbConnection(BaseDatos)
        GestorBD.Open()

        ' The Finally block closes the reader and the connection even if the query throws.
        Try
            cone = New ConexionBD(GestorBD)
            dr = cone.ConsultaBD("select DiscoOptico, Carrusel from Configuracion")
            If dr.Read Then

                disco = dr("DiscoOptico")
                procesador = dr("Carrusel")

            End If
        Finally
            If dr IsNot Nothing Then dr.Close()
            GestorBD.Close()
        End Try
    End Sub

End Class
