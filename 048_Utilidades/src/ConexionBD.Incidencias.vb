' Records a modification or deletion incident as a single write.
' GuardarIncidenciaModificacionEliminacion first gets the next number for the code and condition
' from GetNextIncidenceNumber. It then builds one statement by joining resource strings with the
' date, time, code, table, condition, number, old and new value, free text and employee, and runs
' it through GrabacionBD. Both methods pass the condition through the same Replace with resources
' 516 and 2848, so the lookup and the stored row use the same text.
Imports Resources

' Lo que solo la copia de ConexionBD de 048 tiene (la que se compila es la de 016_ControlGastos):
' las incidencias de modificación o eliminación, el nombre de la base de datos y el cierre del lector.
Partial Public Class ConexionBD

    ''' <summary>El nombre de la base de datos, que 043 antepone a sus tablas (nombre.dbo.tabla).</summary>
    Public ReadOnly Property sTabla1 As String
        Get
            ' The name is computed again on every read; it is not cached.
            Return obtenerNombreBD()
        End Get
    End Property

    Public Sub GuardarIncidenciaModificacionEliminacion(ByVal Tabla As String, ByVal condicion As String, ByVal dato1_anterior As String, ByVal dato1_nuevo As String, ByVal codigoIncidencia As String, ByVal codEmpleado_Autor As Long, Optional ByVal textolibreincidencia As String = "")
        Dim consulta As String = ""
        Dim dato1 As String = ""
        Dim dato2 As String = ""
        Dim dato3 As String = ""
        Dim dato4 As String = ""
        Dim dato5 As String = ""
        Dim desc1 As String = ""
        Dim dato1_str As String = ""
        Dim dato1_nuevo_str As String = ""
        Dim descripcion_str As String = ""

        consulta = ""

        ' The number must be fetched before the statement is built because it is embedded in it.
        Dim numero_incidencia As Long = GetNextIncidenceNumber(codigoIncidencia, condicion)
        consulta = StringResource.ReadString(6528) & Date.Now.ToShortDateString & StringResource.ReadString(6440) & Date.Now.ToShortTimeString & StringResource.ReadString(5979) &
            codigoIncidencia & StringResource.ReadString(5376) & Tabla & StringResource.ReadString(6440) &
            Replace(condicion, StringResource.ReadString(516), StringResource.ReadString(2848)) & StringResource.ReadString(6440) &
            numero_incidencia & StringResource.ReadString(6521) & dato1_anterior & StringResource.ReadString(6521) & dato1_nuevo & StringResource.ReadString(6962) &
            textolibreincidencia & StringResource.ReadString(6516) & codEmpleado_Autor & StringResource.ReadString(5373)
        Dim registros_afectados As Integer = GrabacionBD(consulta)

    End Sub

    Friend Function GetNextIncidenceNumber(ByVal IdIncidencia As String, ByVal condicion As String) As Long
        Dim returnvalue As Long = 0
        Dim consulta As String = StringResource.ReadString(7009)
        Dim dr As DataTableReader

        ' The condition gets the same Replace as in the write, so it can match the stored rows.
        Dim consulta_incidencia As String = StringResource.ReadString(7022) & IdIncidencia & StringResource.ReadString(7152) & Replace(condicion, StringResource.ReadString(516), StringResource.ReadString(2848)) & StringResource.ReadString(516)
        dr = ConsultaBD_DataTableReader(consulta_incidencia)
        If dr.Read Then
            If IsDBNull(dr.Item(StringResource.ReadString(2738))) = False Then
                ' The stored value plus one, for example 4 gives 5. With no row, or a null value,
                ' the result stays 0.
                returnvalue = dr.Item(StringResource.ReadString(2738)) + 1
            End If
        End If

        Return returnvalue

    End Function

    ''' <summary>Cierra el lector sin cerrar la conexión compartida.</summary>
    Public Sub CerrarReaderSinCerrarConexion(ByVal lector As DataTableReader, ByVal modo As Integer)
        ' Only the reader is closed. Nothing or an already closed reader is ignored, and modo is
        ' not used.
        If lector IsNot Nothing AndAlso Not lector.IsClosed Then lector.Close()
    End Sub
End Class
