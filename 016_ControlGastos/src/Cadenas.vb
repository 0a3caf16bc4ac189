''' <summary>
''' Los textos que frmPrincipal pide por número (cadena de conexión, nombres de columnas y de meses, SQL,
''' nombres de las bases de datos). Sus valores no están en este repositorio: todos devuelven vacío.
''' </summary>
Friend NotInheritable Class Cadenas
    Friend Shared Function Obtener(numero As Integer) As String
        Return String.Empty
    End Function
End Class
