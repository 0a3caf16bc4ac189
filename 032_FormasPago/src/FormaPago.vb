''' <summary>
''' One payment method as a tile of the panel holds it (its Valor): the values of its Formas_Pago row that
''' the tile and a click on it read. The account (Cuenta) is handed over too but nothing reads it.
''' </summary>
Public Class FormaPago

    Public ReadOnly Property codigo As String
    Public ReadOnly Property nombre As String
    Public ReadOnly Property imagen As String
    Public ReadOnly Property color As String

    Public Sub New(ByVal codigo As String, ByVal cuenta As String, ByVal nombre As String, ByVal imagen As String, ByVal color As String)
        Me.codigo = codigo
        Me.nombre = nombre
        Me.imagen = imagen
        Me.color = color
    End Sub

End Class
