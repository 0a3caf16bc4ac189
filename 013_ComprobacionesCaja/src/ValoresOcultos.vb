' Los textos y números que el menú pide por número (nombres de controles, claves de las áreas, SQL, rutas,
' colores, tamaños): sus valores no están en este repositorio; cada uno da el valor vacío de su tipo.
Namespace Global.ResourceData

    Friend NotInheritable Class StringResources
        Friend Shared Function ReadString(numero As Integer) As String
            Return String.Empty
        End Function
    End Class

    Friend NotInheritable Class DataReader
        Friend Shared Function ReadInt32(numero As Integer) As Integer
            Return 0
        End Function
    End Class

End Namespace
