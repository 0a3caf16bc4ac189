' Holds part of the main form's control declarations, plus a routine that reads the disk and
' processor serial numbers stored in the Equipo table of the clinic's Access database. The routine
' opens an OLE DB connection and queries through Utilidades.ConexionBD. It hands both values back
' to the caller through ByRef parameters.
Partial Class frm_Principal
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label24 As Label
    Friend WithEvents cmdUltimo As Button
    Friend WithEvents cmdSiguiente As Button
    Friend WithEvents cmdAnterior As Button
    Friend WithEvents cmdPrimero As Button
    Friend WithEvents cmdContConfi As Button
    Friend WithEvents cmdEliminar As Button
    Friend WithEvents cmdBuscar As Button
    Friend WithEvents cmdRecuperar As Button
    Friend WithEvents fm_boton As Panel
    Friend WithEvents lblMensajeEliminar As Label
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents cmdAceptar As Button
    Friend WithEvents txtDescuento As MaskedTextBox
    Friend WithEvents cmdCancelarMod As Button
    Friend WithEvents cmdAceptarMod As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents CodigoCliente As DataGridViewTextBoxColumn
    Friend WithEvents Nombre As DataGridViewTextBoxColumn
    Friend WithEvents Apellidos As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Both outputs are reset first, so the caller gets empty strings when Equipo has no rows; only
    ''' the first row read is used.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)

        disco = ""
        procesador = ""

        ' The database path is built from the executable's folder, so the file must sit in its
        ' Data subfolder.
        Dim cadenaCn As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + Application.StartupPath + "\Data\MascotasClinica.accdb"

        Dim Cn As New OleDb.OleDbConnection(cadenaCn)
        Cn.Open()
        Try

        Dim CnBD = New Utilidades.ConexionBD(Cn)

        Dim dataTableReader As DataTableReader
        dataTableReader = CnBD.ConsultaBD_DataTableReader("SELECT * FROM Equipo")

        If dataTableReader.Read() Then
            ' A null field makes CStr throw, and the exception leaves the method after Finally
            ' closes the connection.
            disco = CStr(dataTableReader("DiscoSN"))
            procesador = CStr(dataTableReader("ProcesadorSN"))
        End If

        Finally
            ' Runs even when the query or a conversion fails, so the connection is never left
            ' open.
            Cn.Close()
        End Try

    End Sub
    Friend WithEvents imgWA As PictureBox
    Friend WithEvents txtPiso As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtPuerta As TextBox
    Friend WithEvents Label1 As Label
End Class
