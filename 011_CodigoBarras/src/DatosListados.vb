''' <summary>
''' One sheet of labels for the label reports: per slot (1 to 44) its text, barcode, price and size/colour.
''' </summary>
Public Class DatosListados
    Public ReadOnly Textos(44) As String
    Public ReadOnly Codigos(44) As String
    Public ReadOnly Numeros(44) As Double
    Public ReadOnly TallasColores(44) As String

    Public Sub texto(ByVal posicion As Integer, ByVal valor As String)
        Textos(posicion) = valor
    End Sub

    Public Sub codigo(ByVal posicion As Integer, ByVal valor As String)
        Codigos(posicion) = valor
    End Sub

    Public Sub numero(ByVal posicion As Integer, ByVal valor As Double)
        Numeros(posicion) = valor
    End Sub

    Public Sub TallaColor(ByVal posicion As Integer, ByVal valor As String)
        TallasColores(posicion) = valor
    End Sub
End Class
