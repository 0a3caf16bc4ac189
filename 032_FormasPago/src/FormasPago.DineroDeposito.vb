' The payment-method code the till's charge screen (007 frmCobrar_Estetica) gives a sale paid from the customer's
' deposit money (FormasPago.DineroDeposito); no Formas_Pago row holds it, so it is a code chosen here, after the
' cash (1), card (2) and mixed (3) codes that screen treats apart.
Public Module CodigosFormaPago
    Public Const DineroDeposito As Integer = 4
End Module
