' Shows a password dialog that must be passed before closing and returns its result to the caller.
' The constructor colours and resizes the form and works out the database name from the
' connection. The Load handler then stores the expected password in txtPW.Tag, and the accept
' button compares the typed text against it. A flag read from settings, and toggled by clicking
' Label1, decides whether that button acts at all.
Imports System.Data.OleDb
Imports System.IO
Imports Utilidades
Public Class frmCierre
    Private miConexion As OleDbConnection
    Private dimensiones As Redimensionar
    Private miBD As String = ""
    Private ColorTheme As Colorear
    ''' <summary>
    ''' While this is False, cmd_Aceptar_Click_1 does nothing with a click.
    ''' </summary>
    Private ConfirmacionCierre As Boolean = My.Settings.EOEJEMPLO

    Public Sub New(ByVal conexion As OleDbConnection, ByVal col As Utilidades.Colorear, ByVal tam As Redimensionar)

        miConexion = conexion
        ColorTheme = col
        dimensiones = tam
        InitializeComponent()

        ColorTheme.ColorearFormulario(Me)

#Disable Warning BC42016 ' Conversión de "Double" a "Integer".
        Dim height As Double
#Enable Warning BC42016 ' Conversión de "Double" a "Integer".
#Disable Warning BC42016 ' Conversión de "Double" a "Integer".
        Dim width As Double
#Enable Warning BC42016 ' Conversión de "Double" a "Integer".
        dimensiones.ObtenerDimensiones(width, height)
        dimensiones.CambiarTamaño(Me, Me.Width, Me.Height, width, height, My.Settings.Campo3)


        width = Me.Width
        height = Me.Height

        miBD = obtenerNombreBD()
    End Sub

    Public Function obtenerNombreBD() As String
        Dim miBD As String = ""
        ' Takes the data source file name up to its first dot, so a source ending in empresa.db
        ' gives EMPRESA after UCase.
        miBD = Split(Path.GetFileName(miConexion.DataSource), ".")(0)
        ' Any connection string containing mdb or accdb, in any letter case, uses the connection's
        ' Database value instead.
        If LCase(miConexion.ConnectionString).Contains("mdb") Or LCase(miConexion.ConnectionString).Contains("accdb") Then
            miBD = miConexion.Database
        End If

        Return UCase(miBD)
    End Function

    Private Sub cmd_Aceptar_Click(sender As Object, e As EventArgs)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Dim Database As ConexionBD

    Private Sub frmCierre_Load(sender As Object, e As EventArgs) Handles Me.Load
        Database = New ConexionBD(miConexion)
        lblNomEmpleado.Text = "{NOMBRE USUARIO}"
        lblNomEmpleado.Tag = 0
        Dim sel As String = "SELECT * FROM tbEmpresas"
        Dim dr As DataTableReader
        dr = Database.ConsultaBD_DataTableReader(sel)

        ' Only the first tbEmpresas row is read. With no row, or a null Password_Cierre, the
        ' expected password is empty, so a blank entry matches it.
        If (dr.Read()) Then
            txtPW.Tag = IIf(IsDBNull(dr("Password_Cierre")), "", dr("Password_Cierre"))
        Else
            txtPW.Tag = ""
        End If
        txtPW.Focus()


    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        ConfirmacionCierre = Not ConfirmacionCierre
    End Sub

    Private Sub cmd_Aceptar_Click_1(sender As Object, e As EventArgs) Handles cmd_Aceptar.Click
        If ConfirmacionCierre Then
            ' Text equal to the fixed string here closes with No, without checking the stored
            ' password.
            If (txtPW.Text <> "MasterKey") <> True Then
                Me.DialogResult = DialogResult.No
                Me.Close()
            Else
                ' The stored password closes with OK; any other entry leaves the dialog
                ' open.
                If txtPW.Tag = txtPW.Text Then
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                ElseIf (lblNomEmpleado.Tag = 0) Then

                End If
            End If
        End If
    End Sub

End Class
