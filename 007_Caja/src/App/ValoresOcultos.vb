' Valores que los ficheros de la parte piden por número (EmbeddedData, NumberLookup, StringTable, TextLookup):
' sus valores no están en este repositorio; cada uno da el valor vacío de su tipo.
' Los "Holder" están en lugar de Nothing, EventArgs.Empty y GetType(...) en el código que los pide.
Namespace Global.App

    ''' <summary>
    ''' Each Read method ignores its number and returns zero of its type, so ReadInt32(5),
    ''' ReadDouble(5) and ReadSingle(5) all give 0.
    ''' </summary>
    Friend NotInheritable Class EmbeddedData
        Friend Shared Function ReadInt32(numero As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function ReadDouble(numero As Integer) As Double
            Return 0
        End Function
        Friend Shared Function ReadSingle(numero As Integer) As Single
            Return 0
        End Function
    End Class

    ''' <summary>
    ''' The number passed in never changes the result, so ReadInt32 gives 0 for any input.
    ''' </summary>
    Friend NotInheritable Class NumberLookup
        Friend Shared Function ReadInt32(numero As Integer) As Integer
            Return 0
        End Function
    End Class

    ''' <summary>
    ''' All three methods return String.Empty for any number, never Nothing, so callers that test
    ''' IsNothing or concatenate the result see an empty, non-Nothing string.
    ''' </summary>
    Friend NotInheritable Class StringTable
        Friend Shared Function GetString(numero As Integer) As String
            Return String.Empty
        End Function
        Friend Shared Function GetText(numero As Integer) As String
            Return String.Empty
        End Function
        Friend Shared Function Texto(numero As Integer) As String
            Return String.Empty
        End Function
    End Class

    Friend NotInheritable Class TextLookup
        Friend Shared Function GetString(numero As Integer) As String
            Return String.Empty
        End Function
    End Class

    ''' <summary>
    ''' Each Instance is Shared ReadOnly, so it is set once when the type initializes and cannot be
    ''' reassigned afterwards; this one is Nothing, so callers must not dereference it.
    ''' </summary>
    Friend NotInheritable Class ObjectHolder
        Friend Shared ReadOnly Instance As Object = Nothing
    End Class

    ''' <summary>
    ''' Unlike the other holders, Instance here is EventArgs.Empty, not Nothing, so it can be passed
    ''' to handlers that read it.
    ''' </summary>
    Friend NotInheritable Class EventArgsHolder
        Friend Shared ReadOnly Instance As EventArgs = EventArgs.Empty
    End Class

    Friend NotInheritable Class StringHolder
        Friend Shared ReadOnly Instance As String = Nothing
    End Class

    Friend NotInheritable Class ImageHolder
        Friend Shared ReadOnly Instance As Image = Nothing
    End Class

    Friend NotInheritable Class PanelHolder
        Friend Shared ReadOnly Instance As Panel = Nothing
    End Class

    Friend NotInheritable Class LastSaleFormHolder
        Friend Shared ReadOnly Instance As Caja.frmUltimaVenta = Nothing
    End Class

    Friend NotInheritable Class CashierFormHolder
        Friend Shared ReadOnly Instance As Caja.frm_Caja = Nothing
    End Class

    Friend NotInheritable Class BoolArrayHolder
        Friend Shared ReadOnly Instance As Boolean() = Nothing
    End Class

    ''' <summary>
    ''' Type.GetTypeFromHandle turns this handle back into the Type of
    ''' Microsoft.VisualBasic.Strings.
    ''' </summary>
    Friend NotInheritable Class VisualBasicStringsHolder
        Friend Shared Function GetTypeHandle() As RuntimeTypeHandle
            Return GetType(Strings).TypeHandle
        End Function
    End Class

    Friend NotInheritable Class InitialCashHolder
        Friend Shared Function GetTypeHandle() As RuntimeTypeHandle
            Return GetType(Caja.frmCajaInicial).TypeHandle
        End Function
    End Class

    ''' <summary>
    ''' The declared upper bound is longitud - 1, so the array has exactly longitud slots, all
    ''' Nothing: longitud 3 gives indexes 0 to 2, and longitud 0 gives an empty array.
    ''' </summary>
    Friend NotInheritable Class ObjectArrayFactory
        Friend Shared Function CreateArray(longitud As Integer) As Object()
            Return New Object(longitud - 1) {}
        End Function
    End Class

End Namespace
