' Stand-in for the raw printer helper (text sent straight to a Windows print queue through winspool.drv, which is not
' here): it keeps what would have been sent in Impresos (printer, text) where a test can read it.
Public Class RawPrinterHelper
    Public Shared ReadOnly Impresos As New System.Collections.Generic.List(Of System.Collections.Generic.KeyValuePair(Of String, String))

    Public Shared Function SendStringToPrinter(impresora As String, texto As String) As Boolean
        Impresos.Add(New System.Collections.Generic.KeyValuePair(Of String, String)(impresora, texto))
        Return True
    End Function
End Class
