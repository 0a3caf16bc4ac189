''' <summary>
''' Una fila de la nube de datos (frmGrafico_Nube): un nombre y su valor, del que depende su peso en el gráfico.
''' Ningún archivo la define; quien abre la nube llena su lista antes de mostrarla.
''' </summary>
Public Class DatosListados
    Public Property Nombre As String
    Public Property Valor As Double
End Class
