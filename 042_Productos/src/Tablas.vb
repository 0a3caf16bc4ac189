' Tablas de valores ocultos que llaman los formularios de Productos. Sus valores no están en este
' repositorio: cada miembro devuelve el valor vacío de su tipo.
Namespace Global.TypeAccess

    Friend NotInheritable Class IntConstants
        Public Shared Function c436e23e632df4be7bb944aba621bcdbb(ByVal id As Integer) As Integer
            Return 0
        End Function
        Public Shared Function GetInt32(ByVal id As Integer) As Integer
            Return 0
        End Function
        Public Shared Function GetDouble(ByVal id As Integer) As Double
            Return 0
        End Function
        Public Shared Function GetSingle(ByVal id As Integer) As Single
            Return 0
        End Function
        Public Shared Function GetValue(ByVal id As Integer) As Integer
            Return 0
        End Function
        Public Shared Function GetInteger(ByVal id As Integer) As Integer
            Return 0
        End Function
        Public Shared Function GetInt(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class

    Friend NotInheritable Class StringTable
        Public Shared Function c66c9eee658244878be2a5997a234f30d(ByVal id As Integer) As String
            Return String.Empty
        End Function
        Public Shared Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class

    ''' <summary>La fila vacía (Nothing) con la que se compara la fila actual de una rejilla.</summary>
    Friend NotInheritable Class DataGridViewRowHolder
        Public Shared ReadOnly Property DataGridViewRow As DataGridViewRow = Nothing
    End Class

    ''' <summary>El valor vacío (Nothing) de un botón sin dato.</summary>
    Friend NotInheritable Class ObjectHolder
        Public Shared ReadOnly Property [Object] As Object = Nothing
    End Class

    ''' <summary>Una matriz de argumentos cuyo índice superior es el dado.</summary>
    Friend NotInheritable Class ObjectArrayFactory
        Public Shared Function CreateArray(ByVal limiteSuperior As Integer) As Object()
            Return New Object(limiteSuperior) {}
        End Function
    End Class

End Namespace

Namespace Global.LiteralTable

    Friend NotInheritable Class IntConstants
        Public Shared Function c436e23e632df4be7bb944aba621bcdbb(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class

End Namespace
