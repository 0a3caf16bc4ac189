' Adds label fields to the main form and a method that reads the first row of the Equipo table
' from the Access database file beside the executable, returning its HDD and Procesador values
' through ByRef parameters.
Partial Class frm_Principal
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label13 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents Label44 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents Label49 As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents Label53 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents Label51 As Label
    Friend WithEvents Label55 As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents Label54 As Label
    Friend WithEvents Label57 As Label
    Friend WithEvents Label59 As Label
    Friend WithEvents Label60 As Label

    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Outputs are cleared first, so the caller gets empty strings when the table has no rows.
        disco = ""
        procesador = ""
        Dim conexionstr As String = Utilidades.Utilidades.ProveedorAccess & Application.StartupPath & "\BaseDatos.accdb"
        Dim conn As New OleDb.OleDbConnection(conexionstr)
        ' Opened before the Try, so a failed Open skips the Finally block.
        conn.Open()
        Dim dTR As DataTableReader = Nothing
        Try
            Dim conexion As New Utilidades.ConexionBD(conn)
            dTR = conexion.ConsultaBD_DataTableReader("select * from Equipo")
            ' Only the first row is read; any further rows are ignored.
            If dTR.Read Then
                disco = dTR("HDD")
                procesador = dTR("Procesador")
            End If
        Finally
            ' The reader stays Nothing if the query throws, hence the check before closing it
            ' ahead of the connection.
            If dTR IsNot Nothing Then dTR.Close()
            conn.Close()
        End Try
    End Sub
    Friend WithEvents Label58 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents Label62 As Label
    Friend WithEvents Label63 As Label
End Class
