' Builds the account dialog in code, with no designer: three text boxes and an OK button at fixed
' coordinates, coloured by Colorear under a key made of the assembly name and the class's full
' type name. The constructor keeps the connection and the save flag for the click handler. Callers
' open the dialog with ShowDialog and read Usuario, Contraseña and Servidor only after it returns
' OK. The click handler writes only the address and password, so the server text is returned to
' the caller but never stored.
Imports System.Data.OleDb
Imports Utilidades

''' <summary>
''' La cuenta de correo desde la que se envía: dirección, contraseña y servidor SMTP. Desde frmEnvio
''' (guardar False) solo los devuelve; desde el menú de frmPrincipal (guardar True) guarda también la
''' dirección y la contraseña en Tbl_datos_usuario, donde frmEnvio las busca.
''' </summary>
Public Class frmConfigEmail
    Inherits Form

    Friend WithEvents txtUsuario As New TextBox With {.Name = "txtUsuario", .Top = 10, .Left = 10, .Width = 260}
    Friend WithEvents txtContraseña As New TextBox With {.Name = "txtContraseña", .Top = 40, .Left = 10, .Width = 260, .UseSystemPasswordChar = True}
    Friend WithEvents txtServidor As New TextBox With {.Name = "txtServidor", .Top = 70, .Left = 10, .Width = 260}
    Friend WithEvents cmdAceptar As New Button With {.Name = "cmdAceptar", .Top = 100, .Left = 10, .Text = "OK"}
    Private ReadOnly mConexion As OleDbConnection
    Private ReadOnly mGuardar As Boolean

    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idioma As String, guardar As Boolean)
        mConexion = conexion
        mGuardar = guardar
        Name = "frmConfigEmail"
        Controls.AddRange({txtUsuario, txtContraseña, txtServidor, cmdAceptar})
        ' With AcceptButton set, pressing Enter in any box runs the same click handler, including
        ' the save.
        AcceptButton = cmdAceptar
        Dim colores As New Colorear(conexion, disco, proc, Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & GetType(frmConfigEmail).ToString())
        colores.ColorearFormulario(Me)
    End Sub

    Public ReadOnly Property Usuario As String
        Get
            Return txtUsuario.Text
        End Get
    End Property

    Public ReadOnly Property Contraseña As String
        Get
            Return txtContraseña.Text
        End Get
    End Property

    Public ReadOnly Property Servidor As String
        Get
            Return txtServidor.Text
        End Get
    End Property

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        If mGuardar Then
            Dim sql = "UPDATE Tbl_datos_usuario SET Email_Usuario = ?, Contraseña_Usuario = ? WHERE Id_Usuario = 1"
            ' An empty table gets an insert with Id_Usuario 1. Otherwise the update touches only
            ' the row with Id_Usuario 1, so a table whose rows all have other ids is left as it
            ' was, with no error.
            If CInt(New OleDbCommand("SELECT COUNT(*) FROM Tbl_datos_usuario", mConexion).ExecuteScalar()) = 0 Then
                sql = "INSERT INTO Tbl_datos_usuario (Email_Usuario, Contraseña_Usuario, Id_Usuario) VALUES (?, ?, 1)"
            End If
            Using cmd As New OleDbCommand(sql, mConexion)
                ' OleDb binds the ? placeholders by position and ignores the parameter names, so
                ' these two Add calls must stay in the column order used by both statements.
                cmd.Parameters.AddWithValue("@Email_Usuario", txtUsuario.Text)
                cmd.Parameters.AddWithValue("@Contraseña_Usuario", txtContraseña.Text)
                cmd.ExecuteNonQuery()
            End Using
        End If
        ' OK is set on every path, whether or not anything was saved, and callers test for OK
        ' before reading the properties.
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
