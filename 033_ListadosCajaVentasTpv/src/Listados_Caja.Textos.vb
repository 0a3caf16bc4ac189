' TextoCentro, textoDerecha, TextoDetalle, CorteTexto y CortarTextoLargo, los del ticket de Listados_Caja en 030,
' que el ticket de cierre de esta parte (Listados_Caja.ImportesCaja, .VentasTotalizado, .CierreCaja,
' .TicketNuevo y .TicketDirecto) usa y ningún fichero suyo tiene.
Partial Public Class Listados_Caja
    ''' <summary>
    ''' Establece un texto para poder generar el ticket, centrado con la longitud 
    ''' indicada.
    ''' </summary>
    ''' <param name="texto">Texto que se quiere centrar.</param>
    ''' <param name="numCaracteres">Número de caractares que debe tener la línea en el ticket.</param>
    ''' <returns>Línea de texto para generar el ticket, compuesta por un texto y espacios en blanco
    ''' por delante y por detrás.</returns>
    Private Function TextoCentro(ByVal texto As String, ByVal numCaracteres As Integer) As String
        Dim cadena As String = ""
        Dim lontxt As Integer = texto.Length
        Dim restorecortarTxt As Integer

        ' Text longer than numCaracteres is cut from the right, so the start of the text is kept.
        If lontxt > numCaracteres Then
            restorecortarTxt = lontxt - numCaracteres
            cadena = texto.Remove(numCaracteres, restorecortarTxt)
        Else
            cadena = texto

        End If
        ' The same number of spaces goes on both sides. With an odd difference the line ends one
        ' short: "AB" at width 9 gets 3 spaces each side, giving 8 characters.
        lontxt = (numCaracteres - cadena.Length) \ 2
        For i As Integer = 1 To lontxt
            cadena = " " & cadena & " "
        Next
        Return cadena

    End Function
    ''' <summary>
    ''' Establece un texto para poder generar el ticket, ajustado a la derecha con la longitud 
    ''' indicada.
    ''' </summary>
    ''' <param name="texto">Texto que se quiere ajustar a la derecha.</param>
    ''' <param name="numCaracteres">Número de caractares que debe tener la línea en el ticket.</param>
    ''' <returns>Línea de texto para generar el ticket, compuesta por un texto y espacios en blanco
    ''' por delante.</returns>
    Private Function textoDerecha(ByVal texto As String, ByVal numCaracteres As Integer) As String
        Dim cadena As String = ""
        Dim indice As Integer

        ' When the text is too long, the rightmost characters are kept: "12345" at width 3 gives
        ' "345".
        If numCaracteres <= texto.Length Then
            indice = texto.Length - numCaracteres
            cadena = texto.Substring(indice)
        Else
            If texto.Length < numCaracteres Then
                cadena = texto
                While cadena.Length < numCaracteres
                    cadena = " " & cadena
                End While
            End If
        End If

        Return cadena
    End Function

    ''' <summary>
    ''' Establece una línea de detalle para poder generar el ticket, con el siguiente formato:
    ''' - Línea de detalle con tres columnas (número de ticket, concepto e importe), incluyendo 
    ''' los espacios en blanco que fueran necesarios por detrás.
    ''' - Línea de detalle para la forma de pago.
    ''' </summary>
    ''' <param name="nroTicket">Número de ticket que se quiere poner en la línea.</param>
    ''' <param name="concepto">Descripción del concepto.</param>
    ''' <param name="importe">Importe de la línea.</param>
    ''' <param name="numCaracteres">Número de caractares que debe tener la línea en el ticket.</param>
    ''' <returns>Línea de texto para generar el ticket, compuesta por tres columnas:
    ''' número de ticket, concepto e importe.</returns>
    Private Function TextoDetalle(ByVal nroTicket As String, ByVal concepto As String, ByVal importe As Double, ByVal numCaracteres As Integer, Optional esFPago As Boolean = False, Optional cierreCiegoParam As Boolean = False) As String
        Dim cadena As String = ""

        If esFPago Then
            cadena = cadena & concepto
        Else
            ' The ticket number takes a 9-wide centred column, and "----" shows as blank. For
            ' example, "123" becomes "   123   ".
            cadena = TextoCentro(IIf(nroTicket = "----", " ", nroTicket), 9)
            cadena = cadena & concepto
        End If

        ' The amount is right-aligned in whatever width the ticket column and concept leave. At
        ' width 40 with "   123   Venta" (14 characters), that is 26.
        Dim pos As Integer = numCaracteres - cadena.Length
        ' With cierreCiegoParam the amount column is filled with spaces, so the line width stays
        ' the same but no figure is shown.
        If cierreCiegoParam Then
            cadena = cadena & textoDerecha(" ", pos)
        Else
            cadena = cadena & textoDerecha(FormatNumber(importe, Precision), pos)
        End If
        Return cadena

    End Function

    ''' <summary>
    ''' Permite cortar una cadena de texto y generar una nueva cadena de textos, respetando los saltos de
    ''' línea explícitos o implícitos.
    ''' </summary>
    ''' <param name="numCaracteres">Longitud de caracteres que tiene que tener cada línea de la nueva
    ''' cadena de texto.</param>
    ''' <param name="texto">Texto que hay que cortar para pasar de una forma multilínea a otra.</param>
    ''' <returns>Cadena de texto multilínea según el criterio.</returns>
    Private Function CorteTexto(ByVal numCaracteres As Integer, ByVal texto As String) As String
        Dim cadena As String = ""
        Dim pos As Integer = 1

        If texto.Length > 0 Then

            ' CortarTextoLargo splits on CR only, so every piece after the first starts with the
            ' LF of the CRLF.
            If Asc(texto(0)) = 10 Then ' si la primera letra es un salto de linea la quitamos
                texto = texto.Substring(1)
            End If
            ' Wrapped lines hold numCaracteres - 1 characters. Mid is 1-based while Substring is
            ' 0-based, so pos serves both. At width 10, 25 characters split into lines of 9, 9 and
            ' 7.
            If texto.Length > numCaracteres Then 'es mayor que el ancho maximo 
                cadena += Mid(texto, pos, numCaracteres - 1) & vbCrLf 'dejamos la primera cadena
                pos = numCaracteres 'modificamos posicion
                While pos < texto.Length 'iniciamos del tamano de la cadena
                    If texto.Substring(pos).Length > numCaracteres Then
                        cadena += Mid(texto, pos, numCaracteres - 1) & vbCrLf
                        pos += numCaracteres - 1
                    Else
                        cadena += texto.Substring(pos - 1) & vbCrLf
                        pos = texto.Length
                    End If
                End While
            Else 'es menor que el ancho maximo y se añade a la cadena
                ' Text of exactly numCaracteres characters stays on one line of that full width.
                cadena += texto & vbCrLf
            End If
        End If

        Return cadena

    End Function

    ''' <summary>
    ''' Establece un texto multilínea para poder generar el ticket, cortando el texto a la longitud
    ''' indicada.
    ''' </summary>
    ''' <param name="texto">Texto que se quiere cortar.</param>
    ''' <param name="numCaracteres">Número de caractares que debe tener la línea en el ticket.</param>
    ''' <returns>Texto multilínea cortado.</returns>
    Private Function CortarTextoLargo(ByVal numcaracteres As Integer, ByVal texto As String) As String

        Dim cadena As String = ""
        If texto.Contains(vbCrLf) Then
            ' A piece holding only an LF is still non-empty when CorteTexto checks it, so it comes
            ' out as a blank line and blank lines are kept.
            Dim lineas As String() = texto.Split(vbCr)
            For Each linea As String In lineas
                cadena += CorteTexto(numcaracteres, linea)
            Next
        Else
            ' Text without CRLF gets an extra CRLF, so it ends with a blank line.
            cadena += CorteTexto(numcaracteres, texto) & vbCrLf
        End If
        Return cadena
    End Function
End Class
