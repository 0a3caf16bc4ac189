' What the till's charge screen (007 frmCobrar_Estetica) reads from the gift-card picker: the card accepted and its amount.
Partial Public Class frmSelTarjetaRegalo
    Public ReadOnly Property IdCliente As Long
        Get
            Return _selectedVoucherNumber
        End Get
    End Property

    Public ReadOnly Property ImporteTarjeta As Double
        Get
            Return _selectedVoucherAmount
        End Get
    End Property
End Class
