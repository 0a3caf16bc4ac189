''' <summary>Filtros de las teclas que se escriben en las cajas de texto (KeyPress).</summary>
Public Class Comprobaciones

    Private Const RECHAZADA As Char = ChrW(0)

    ''' <summary>Solo deja pasar dígitos y teclas de control; cualquier otra tecla se anula.</summary>
    Public Function textoSoloNumeros(ByVal caracter As Char) As Char
        If Char.IsDigit(caracter) OrElse Char.IsControl(caracter) Then Return caracter
        Return RECHAZADA
    End Function

    ''' <summary>
    ''' Deja escribir un número con, como mucho, decimales cifras decimales en la caja sender: dígitos,
    ''' teclas de control y un único separador decimal ('.' o ',' se escriben como el separador de la
    ''' configuración regional). Cualquier otra tecla se anula.
    ''' </summary>
    Public Function textoNumerico(ByVal caracter As Char, ByVal sender As Object, Optional ByVal decimales As Integer = 2) As Char
        If Char.IsControl(caracter) Then Return caracter
        Dim separador As String = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim texto As String = ""
        Dim posicion As Integer = 0
        If TypeOf sender Is TextBoxBase Then
            Dim caja As TextBoxBase = CType(sender, TextBoxBase)
            ' Lo seleccionado se sustituye por la tecla, así que no cuenta.
            texto = caja.Text.Remove(caja.SelectionStart, caja.SelectionLength)
            posicion = caja.SelectionStart
        End If
        Dim posSeparador As Integer = texto.IndexOf(separador, StringComparison.Ordinal)
        If caracter = "."c OrElse caracter = ","c OrElse caracter.ToString = separador Then
            If decimales <= 0 OrElse posSeparador >= 0 Then Return RECHAZADA
            Return separador(0)
        End If
        If Not Char.IsDigit(caracter) Then Return RECHAZADA
        If posSeparador >= 0 AndAlso posicion > posSeparador AndAlso texto.Length - posSeparador - separador.Length >= decimales Then Return RECHAZADA
        Return caracter
    End Function

End Class
