Namespace Inicio

    ''' <summary>La cadena de conexión de la base de datos del programa, en las piezas con que la forman las partes.</summary>
    Public Module ConstantesGlobales
        Public Const CADENAOLEDB As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source="
        Public Const DATABASE As String = "\" & Programa.BASE_DATOS
    End Module

End Namespace
