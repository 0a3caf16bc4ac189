' Keeps this Windows Forms window as a single shared instance: Instance creates it on the first
' request and only activates it afterward. lanzarPrincipal builds the controls, then colours the
' form and resizes it against the primary screen's working area. ObtenerDisco_Procesador reads
' disk and processor values from an Access file beside the executable. obtenerNombreBD derives an
' upper-case database name from the connection, and traducir translates the form unless the
' language is "es".
Imports System.Data.OleDb
Imports System.IO
Partial Public Class frmArbol
    Inherits System.Windows.Forms.Form

    Dim conexion As OleDbConnection
    Dim tamaño As Redimensionar
    Dim colorForm As Colorear
    Dim idiomaTrad As String
    Dim idioma As Idiomas

    'Requerido por el Diseñador de Windows Forms

#Region "singleton"

    ' Propiedad pública de solo lectura que permite obtener una
    ' instancia de la clase Singleton. Si ésta todavía no existe,
    ' se crea llamando al constructor de la clase.
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String,
                                             tamaño As Redimensionar, idiomaTrad As String) As frmArbol
        Get
            ' Arguments passed once the instance exists are ignored; the existing window is only
            ' brought forward.
            If instancia Is Nothing Then
                instancia = New frmArbol(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property
#End Region
    Public Sub lanzarPrincipal()
        InitializeComponent()
        _Colorear.ColorearFormulario(Me)
        _Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
    End Sub
    ' Método que obtiene el disco y el procesador de la BD
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Clearing the outputs first means callers get empty strings when no row comes back or the
        ' query fails.
        disco = ""
        procesador = ""
        Dim bd As String = PROVEEDOR_BD & Application.StartupPath & "\bd_BarFCT.mdb"
        Try
            Using conBD As OleDbConnection = New OleDbConnection(bd)
            conBD.Open()
            Dim bdatos As ConexionBD = New ConexionBD(conBD)
            Dim resul As DataTableReader = bdatos.ConsultaBD_DataTableReader(Consultas.obtenerDiscoProcesador())
            ' Only the first returned row is used.
            If resul.Read() Then
                disco = CStr(resul("Disco"))
                procesador = CStr(resul("Procesador"))
            End If
            conBD.Close()
            End Using
        Catch ex As Exception
            ' On any error the outputs stay empty and depurador.exe is started from the startup
            ' folder.
            Dim pro As System.Diagnostics.Process = System.Diagnostics.Process.Start(Application.StartupPath & "\depurador.exe")
        End Try

    End Sub
    Public Function obtenerNombreBD() As String
        Dim bd As String = ""
        ' "C:\datos\bd_BarFCT.mdb" gives "bd_BarFCT", returned as "BD_BARFCT"; with "a.b.mdb" only
        ' "a" survives the split.
        bd = Split(Path.GetFileName(_conexion.DataSource), ".")(0)

        ' For these SQL Server providers the catalog name replaces the file-derived one.
        If LCase(_conexion.ConnectionString).Contains("sqlserver") Or LCase(_conexion.ConnectionString).Contains("sqlncli11") Then
            bd = _conexion.Database
        End If
        Return UCase(bd)
    End Function
    Private Sub traducir()
        ' Spanish is the base language, so it needs no translation pass.
        If idiomaTrad <> "es" Then
            Me.idioma = New Idiomas
            Me.idioma.TraducirFormulario(Me.conexion, Me)
        End If
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
