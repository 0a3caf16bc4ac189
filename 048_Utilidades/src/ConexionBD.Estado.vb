' Lo que la ficha de libros de 042 pide a la conexión al borrar un libro y que ningún archivo define.
Partial Public Class ConexionBD

    ''' <summary>El valor de la marca Actualizado de un producto ya actualizado.</summary>
    Public ReadOnly Property Actualizado As Boolean = True

    ''' <summary>Sin transacciones: la grabación no genera incidencia.</summary>
    Public ReadOnly Property TieneTransacciones As Boolean = False

    ''' <summary>Un valor como texto SQL entre comillas, con las comillas dobladas.</summary>
    Public Function FormatoBDTexto(ByVal valor As Object) As String
        Return "'" & Replace(CStr(valor), "'", "''") & "'"
    End Function

End Class
