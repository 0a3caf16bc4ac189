' Decides from a counter row in USUAPP whether an update should be offered, and can open the
' update form. EsDiaDeActualizacion raises VERSIONACTUAL by one on each day whose stored date
' matches today. At 90 it returns True on three calls, counting them in INTENTOSACTUALIZCION, and
' then restarts the cycle. MostrarActualizcion opens frmActualizacion modally with the connection,
' disk number and procedure string passed to the constructor.
Option Strict Off
Imports System.Data.OleDb
Namespace RenbeDex
Public Class ComprobarActualizacion
    Dim cn As Utilidades.ConexionBD
    Dim CDISCO_NUM As String
    Dim pa As String
    Dim con As OleDbConnection
    Sub New(ByVal con As OleDb.OleDbConnection, ByVal disco_num As String, ByVal procAzure As String)
        Me.con = con
        cn = New Utilidades.ConexionBD(con)
        CDISCO_NUM = disco_num
        pa = procAzure
    End Sub
    Sub MostrarActualizcion(pos As Point, tamaño As Size)
        Dim r As New RedimensionarNet(con, CDISCO_NUM, pa)
        Dim actualizacion As New frmActualizacion(con, CDISCO_NUM, pa, r, pos, tamaño, "")
        actualizacion.ShowDialog()
    End Sub
    ''' <summary>
    ''' Reads the first USUAPP row, and each UPDATE has no WHERE, so it writes to every row.
    ''' </summary>
    Function EsDiaDeActualizacion() As Boolean
        Dim resultado As Boolean = False
        Dim fechahoy As Date = Date.Now
        Dim stringfechahoy As String = fechahoy.ToString("dd/MM/yyyy")
        Dim Consulta As String = "SELECT * FROM USUAPP"
        Dim dr As DataTableReader = cn.ConsultaBD_DataTableReader(Consulta)
        If dr.Read Then
            ' A null date counts as today, so that row's version is raised on this call.
            Dim VERSIONACTUAL As Integer = IIf(dr("VERSIONACTUAL") Is DBNull.Value, 1, dr("VERSIONACTUAL"))
            Dim FECHAACTUALIZACION As String = IIf(dr("FECHAACTUALIZACION") Is DBNull.Value, stringfechahoy, dr("FECHAACTUALIZACION"))
            Dim INTENTOSACTUALIZCION As Integer = IIf(dr("INTENTOSACTUALIZCION") Is DBNull.Value, 0, dr("INTENTOSACTUALIZCION"))
            Dim Sql As String = ""
            ' Example: version 89 with today's date becomes 90; on the next calls attempts 0, 1
            ' and 2 return True, and the fourth call resets.
            If VERSIONACTUAL = 90 Then
                If INTENTOSACTUALIZCION < 3 Then
                    Sql = "UPDATE USUAPP SET INTENTOSACTUALIZCION =" & INTENTOSACTUALIZCION + 1
                    cn.GrabacionBD(Sql)
                    resultado = True
                Else
                    ' Restarts at version 1 with zero attempts and pushes the next check to
                    ' tomorrow.
                    Sql = "UPDATE USUAPP SET VERSIONACTUAL =" & 1 & ","
                    Sql = Sql & "FECHAACTUALIZACION ='" & Date.Now.AddDays(1).ToString("dd/MM/yyyy") & "',"
                    Sql = Sql & "INTENTOSACTUALIZCION =" & 0
                    cn.GrabacionBD(Sql)
                End If

            Else
                ' Dates are compared as dd/MM/yyyy text, so only an exact string match raises the
                ' version.
                If FECHAACTUALIZACION = stringfechahoy Then
                    Sql = "UPDATE USUAPP SET VERSIONACTUAL =" & VERSIONACTUAL + 1 & ","
                    Sql = Sql & "FECHAACTUALIZACION ='" & Date.Now.AddDays(1).ToString("dd/MM/yyyy") & "'"
                    cn.GrabacionBD(Sql)
                End If

            End If
        Else
            ' With no row yet, this starts the count at version 1, dated tomorrow, and returns
            ' False.
            cn.GrabacionBD("INSERT INTO USUAPP (VERSIONACTUAL,FECHAACTUALIZACION ) values(" & 1 & ",'" & Date.Now.AddDays(1).ToString("dd/MM/yyyy") & "')")
        End If
        Return resultado
    End Function
End Class
End Namespace
