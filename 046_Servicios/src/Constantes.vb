' Clases de consulta de los números y textos ocultos de esta parte. Sus valores no están en este
' repositorio: cada miembro devuelve el valor vacío de su tipo.
Friend NotInheritable Class IntConstants
    Public Shared Function GenerarInt(ByVal id As Integer) As Integer
        Return 0
    End Function
    Public Shared Function GetValue(ByVal id As Integer) As Integer
        Return 0
    End Function
    Public Shared Function GenerarDbl(ByVal id As Integer) As Double
        Return 0
    End Function
    Public Shared Function GetSingle(ByVal id As Integer) As Single
        Return 0
    End Function
End Class

Friend NotInheritable Class StringConstants
    Public Shared Function GenerarString(ByVal id As Integer) As String
        Return String.Empty
    End Function
    Public Shared Function GetText(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Class

''' <summary>Los nombres que frm_Principal lee y que no están en este repositorio.</summary>
Friend Module Constantes
    Public Const TablaServicios As String = "Servicios"
    ' El borrado lleva código de incidencia, así que la genera.
    Public Const SinFiltro As Boolean = True
    ' El filtro de "todas las secciones" es la marca de "ninguna sección" (ver Filtrar_DataGridView).
    Public ReadOnly CadFiltroServicios As String = StringConstants.GenerarString(1214)
    ' Recuperar.Servicios devuelve "código - nombre".
    Public Const CadCaracterSeparador As String = " - "
    Public Const NumColumnaFiltrado As Integer = 0
    Public Const NumColumnaFiltrado2 As Integer = 1
    ' Las columnas de la rejilla (SELECT * FROM Servicios) con el código y el nombre del servicio.
    Public Const GribNumComprobantes As String = "codigoS"
    Public Const GribId As String = "cgcNombreServicio"
    Public Const GribNumElementos As String = "cgcNombreServicio"
End Module

''' <summary>Una sección de los paneles: su código, su nombre y su color (ARGB en texto).</summary>
Friend Class SectionRow
    Public ReadOnly Id As String, Nombre As String, ColorSeccion As String
    ' Los campos tercero y cuarto de la fila no los lee este formulario.
    Public Sub New(ByVal id As String, ByVal nombre As String, ByVal dato3 As String, ByVal dato4 As String, ByVal colorSeccion As String)
        Me.Id = id
        Me.Nombre = nombre
        Me.ColorSeccion = colorSeccion
    End Sub
End Class

Namespace Global.App.Holders
    ''' <summary>Item marca el botón de "todas las secciones".</summary>
    Friend NotInheritable Class ObjectHolder
        Public Shared ReadOnly Item As New Object
    End Class
End Namespace
