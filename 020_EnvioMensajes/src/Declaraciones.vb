Imports System.Data.OleDb
Imports Utilidades

''' <summary>Lo que frmAltaServicio toma del programa: la cadena de conexión Access, la tabla del servicio y el idioma.</summary>
Partial Class frmAltaServicio
    Private ReadOnly proveedor As String = Utilidades.Utilidades.ProveedorAccess
    ''' <summary>El resto de la cadena de conexión de AbrirBaseDatos: la base de datos del programa.</summary>
    Private ReadOnly passwd As String = Application.StartupPath & "\BaseDatos.accdb"
    Private ReadOnly nombreTabla As String = New VariablesIniciales().nombreTabla

    ''' <summary>El idioma en que está escrito el formulario: con él no se traduce.</summary>
    Private Function ObtenerIdioma(ByVal idioma As String) As String
        Return objTam.IdiomaTraductor
    End Function
End Class

Namespace Global
    ''' <summary>Las plantillas de mensaje (nombre, texto, numero) que frmSeleccionPlantilla muestra, y sus colores.</summary>
    Friend Module [GLOBal]
        Friend color_letras As Color
        Friend color_borde_botones As Color

        Friend Sub ObtenerTextos(ByVal conexion As OleDbConnection, ByVal rejilla As DataGridView)
            Dim dt As New DataTable
            Using adp As New OleDbDataAdapter("SELECT nombre, texto, numero FROM Plantillas", conexion)
                adp.Fill(dt)
            End Using
            rejilla.AutoGenerateColumns = False
            rejilla.DataSource = dt
        End Sub
    End Module
End Namespace
