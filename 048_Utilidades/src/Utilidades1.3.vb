' Derives a short code from the class's NumId and a caller-supplied key string, and creates empty
' files on disk. Cifras reshuffles NumId's digits, scales them by a multiplier picked from NumId's
' last two digits, runs Crypt over the result five times with the key, then reduces it to two
' digits according to nivel.
Imports System.IO
Partial Public Class Utilidades1
    Public Function Cifras(ByVal rec_aux As String, ByVal nivel As Integer) As String
        Dim buscar, c1, c2, c3, c4, c5, c6, resultado, numero_total As String

        ' With NumId "1234567890", c1 is "78", c2 is "78", c3 is "17", c4 is "88", c5 is "8" and
        ' c6 is "07", so numero_total is "1788807".
        c1 = Strings.Left(Strings.Right(NumId, 4), 2)
        c2 = Strings.Right(Strings.Left(NumId, Len(NumId) - 2), Len(Strings.Left(NumId, Len(NumId) - 6)) - 2)
        c3 = Strings.Left(NumId, 1) & Strings.Left(c2, 1)
        c4 = Strings.Left(Strings.Right(NumId, 3), 1) & Strings.Right(c2, 1)

        c5 = Strings.Right(c1, 1)
        c6 = Strings.Right(NumId, 1) & Strings.Left(c1, 1)


        numero_total = c3 & c4 & c5 & c6

        ' Only when NumId ends in 01 through 10 is each piece multiplied, and each product is cut
        ' to its first two characters; with multiplier 7, "17" becomes 119 and then "11".
        If Val(Strings.Right(NumId, 2)) = 1 Then numero_total = Strings.Left(Val(c3) * 2, 2) & Strings.Left(Val(c4) * 2, 2) & Strings.Left(Val(c5) * 2, 2) & Strings.Left(Val(c6) * 2, 2)
        If Val(Strings.Right(NumId, 2)) = 2 Then numero_total = Strings.Left(Val(c3) * 4, 2) & Strings.Left(Val(c4) * 4, 2) & Strings.Left(Val(c5) * 4, 2) & Strings.Left(Val(c6) * 4, 2)
        If Val(Strings.Right(NumId, 2)) = 3 Then numero_total = Strings.Left(Val(c3) * 7, 2) & Strings.Left(Val(c4) * 7, 2) & Strings.Left(Val(c5) * 7, 2) & Strings.Left(Val(c6) * 7, 2)
        If Val(Strings.Right(NumId, 2)) = 4 Then numero_total = Strings.Left(Val(c3) * 8, 2) & Strings.Left(Val(c4) * 8, 2) & Strings.Left(Val(c5) * 8, 2) & Strings.Left(Val(c6) * 8, 2)
        If Val(Strings.Right(NumId, 2)) = 5 Then numero_total = Strings.Left(Val(c3) * 8, 2) & Strings.Left(Val(c4) * 8, 2) & Strings.Left(Val(c5) * 8, 2) & Strings.Left(Val(c6) * 8, 2)
        If Val(Strings.Right(NumId, 2)) = 6 Then numero_total = Strings.Left(Val(c3) * 5, 2) & Strings.Left(Val(c4) * 5, 2) & Strings.Left(Val(c5) * 5, 2) & Strings.Left(Val(c6) * 5, 2)
        If Val(Strings.Right(NumId, 2)) = 7 Then numero_total = Strings.Left(Val(c3) * 1, 2) & Strings.Left(Val(c4) * 1, 2) & Strings.Left(Val(c5) * 1, 2) & Strings.Left(Val(c6) * 1, 2)
        If Val(Strings.Right(NumId, 2)) = 8 Then numero_total = Strings.Left(Val(c3) * 6, 2) & Strings.Left(Val(c4) * 6, 2) & Strings.Left(Val(c5) * 6, 2) & Strings.Left(Val(c6) * 6, 2)
        If Val(Strings.Right(NumId, 2)) = 9 Then numero_total = Strings.Left(Val(c3) * 4, 2) & Strings.Left(Val(c4) * 4, 2) & Strings.Left(Val(c5) * 4, 2) & Strings.Left(Val(c6) * 4, 2)
        If Val(Strings.Right(NumId, 2)) = 10 Then numero_total = Strings.Left(Val(c3) * 3, 2) & Strings.Left(Val(c4) * 3, 2) & Strings.Left(Val(c5) * 3, 2) & Strings.Left(Val(c6) * 3, 2)

        buscar = ""
        buscar = rec_aux
        ' Crypt runs only for a non-empty key; each pass takes the previous pass's output.
        If buscar <> "" Then resultado = Crypt(Crypt(Crypt(Crypt(Crypt(numero_total, buscar), buscar), buscar), buscar), buscar)

        ' Each level joins the character codes of two pairs of characters into numbers and adds
        ' them; for "ABCD" at level 1 this is 6566 + 6768 = 13334, which keeps "34".
        Select Case nivel
            Case 1
                resultado = CStr(Val(CStr(Asc(Strings.Left(resultado, 1))) & CStr(Asc(Mid(resultado, 2, 1)))) + Val(CStr(Asc(Mid(resultado, 3, 1))) & CStr(Asc(Mid(resultado, 4, 1)))))
                resultado = Strings.Right(resultado, 2)
            Case 2
                resultado = CStr(Val(CStr(Asc(Strings.Right(resultado, 1))) & CStr(Asc(Mid(resultado, 2, 1)))) + Val(CStr(Asc(Mid(resultado, 3, 1))) & CStr(Asc(Mid(resultado, 4, 1)))))
                resultado = Strings.Right(resultado, 2)
            Case 3
                resultado = CStr(Val(CStr(Asc(Mid(resultado, 3, 1))) & CStr(Asc(Strings.Left(resultado, 1)))) + Val(CStr(Asc(Strings.Right(resultado, 1))) & CStr(Asc(Mid(resultado, 2, 1)))))
                resultado = Strings.Right(resultado, 2)
            Case 4
                resultado = CStr(Val(CStr(Asc(Strings.Right(resultado, 1))) & CStr(Asc(Strings.Left(resultado, 1)))) + Val(CStr(Asc(Mid(resultado, 2, 1))) & CStr(Asc(Mid(resultado, 3, 1)))))
                resultado = Strings.Right(resultado, 2)

        End Select

        ' Pads on the left with BASE; after levels 1 to 4 the value has two characters, so BASE is
        ' added four times.
        If Len(resultado) = 2 Then resultado = BASE & BASE & BASE & BASE & resultado Else If Len(resultado) = 3 Then resultado = BASE & BASE & BASE & resultado Else If Len(resultado) = 4 Then resultado = BASE & BASE & resultado
        Return resultado

    End Function
    Public Function crearArchivo(ByVal nombre As String) As Boolean
        crearArchivo = True
        Try
            ' File.Create makes a new file or empties an existing one; closing it at once releases
            ' the handle, and any exception returns False.
            Dim fs As FileStream = File.Create(nombre)
            fs.Close()
            fs.Dispose()
        Catch ex As Exception
            crearArchivo = False
        End Try
        Return crearArchivo
    End Function

End Class
