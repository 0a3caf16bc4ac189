' Decodes short encoded values into dates and converts between digit pairs and letters, plus a
' character-range check. ObtenerFecha is the public entry: it hands a six-character value to
' ParseDateObject, which cuts it into two-character groups, turns each group into a number through
' ParseEightFields, and joins three parts with slashes for CDate. ParseEightFields first maps each
' character through MapSymbolValue. The helpers share no state, so they can be called in any
' order.
#Region "Importaciones"
Imports System.Management
Imports System.Security.Cryptography
Imports System.Data.SqlClient
#End Region

Partial Public Class Utilidades1

#Region "Funciones Para convertir a Fecha"
    Private Function ParseDateString(ByVal fecha_numerica As String) As Date
        Dim al As String
        Dim n_annio As Integer
        Dim n_dia As Integer
        Dim n_mes As Integer
        Dim myfecha As Date
        al = Left(fecha_numerica, 6) & "/" & Right(fecha_numerica, 4)
        al = Left(al, 3) & "/" & Right(al, 5)
        ' The first field becomes the day, the second the month and the third the year. CInt
        ' throws on an empty or non-numeric field.
        n_dia = CInt(Split(al, "/")(0))
        n_mes = CInt(Split(al, "/")(1))
        n_annio = CInt(Split(al, "/")(2))
        ' The Date constructor throws ArgumentOutOfRangeException when the three numbers do not
        ' form a real date.
        myfecha = New Date(n_annio, n_mes, n_dia)
        Return myfecha
    End Function
    Private Function DecodeChunks(ByVal cadena As String, formato As String) As String
        Dim devuelve As String = ""
        Dim dev As Integer
        Dim c As Integer
        ' Input of four characters or fewer, or a format other than the two listed, returns an
        ' empty string.
        If Len(cadena) > 4 Then
            Select Case UCase(formato)
                Case "DDMMAAAA"
                    For c = 1 To Len(cadena) Step 2
                        ' Each two-digit pair minus 32 is a 1-based position in the 27-letter
                        ' alphabet, so "333435" gives "ABC". A result of zero or below makes Mid
                        ' throw. A position past 27 adds nothing.
                        dev = Val(Mid(cadena, c, 2)) - 32
                        devuelve = devuelve & Mid("ABCDEFGHIJKLMNÑOPQRSTUVWXYZ", dev, 1)
                    Next
                Case "MMDDAAAA"
                    For c = 1 To Len(cadena) Step 2
                        dev = Val(Mid(cadena, c, 2)) - 32
                        devuelve = devuelve & Mid("ABCDEFGHIJKLMNÑOPQRSTUVWXYZ", dev, 1)
                    Next
            End Select
        End If
        Return devuelve
    End Function
    Private Function EncodeChunks(ByVal cadena As String, formato As String) As String
        Dim devuelve As String = ""
        Dim dev As String
        Dim c As Integer
        Dim posc As Integer
        If Len(cadena) > 7 Then
            Select Case UCase(formato)
                Case "DDMMAAAA"
                    For c = 1 To Len(cadena) Step 3
                        dev = Mid(cadena, c, 3)
                        ' InStr looks for the whole three-character slice, so only runs of
                        ' consecutive letters match. "ABCDEFGH" gives 0, 3, then 6 for the short
                        ' slice "GH", joined as "036". A slice that is not found adds -1.
                        posc = InStr(1, "ABCDEFGHIJKLMNÑOPQRSTUVWXYZ", dev) - 1
                        devuelve = devuelve & posc
                    Next
                Case "MMDDAAAA"
                    For c = 1 To Len(cadena) Step 3
                        dev = Mid(cadena, c, 3)
                        posc = InStr(1, "ABCDEFGHIJKLMNÑOPQRSTUVWXYZ", dev) - 1
                        devuelve = devuelve & posc
                    Next
            End Select
        End If
        Return devuelve
    End Function
    Private Function ParseDateObject(ByVal cadena As Object) As Date
        ' Any length other than 6 skips parsing, and CDate reads this default. CDate parses
        ' according to the current culture.
        Dim strfec As String = "01/01/1900"
        If Len(cadena) = 6 Then
            strfec = ParseEightFields(Mid(cadena, 1, 2) & Mid(cadena, 5, 2))
            strfec = strfec & "/" & ParseEightFields(Mid(cadena, 3, 2))
            Dim stryear As String = ParseEightFields(Mid(cadena, 5, 1) & Mid(cadena, 6, 1))
            ' A decoded year shorter than two characters gets "19" put in front of it.
            If Len(stryear) < 2 Then
                stryear = "19" & stryear
            End If
            strfec = strfec & "/" & stryear
        End If
        Return CDate(strfec)
    End Function
    Public Function ObtenerFecha(ByVal cadena As Object) As Date
        Return ParseDateObject(cadena)
    End Function
    Private Function ParseEightFields(cad_original As String) As String
        Dim pass1
        Dim ckar01, ckar02, ckar03, ckar04, ckar05, ckar06, ckar07, ckar08 As String
        ' Positions the input never reaches keep 0, which MapSymbolValue passes through unchanged.
        ckar08 = 0 : ckar07 = 0 : ckar06 = 0 : ckar05 = 0 : ckar04 = 0 : ckar03 = 0 : ckar02 = 0 : ckar01 = 0
        pass1 = UCase(Trim(cad_original))
        Dim largo As Integer = Len(pass1)
        ' Characters are read from the right, one per variable, stopping when the text runs out.
        ' Empty input makes Mid throw.
        ckar08 = Mid(pass1, largo, 1) : largo = largo - 1
        If largo = 0 Then : GoTo finalizo : End If
        ckar07 = Mid(pass1, largo, 1) : largo = largo - 1
        If largo = 0 Then : GoTo finalizo : End If
        ckar06 = Mid(pass1, largo, 1) : largo = largo - 1
        If largo = 0 Then : GoTo finalizo : End If
        ckar05 = Mid(pass1, largo, 1) : largo = largo - 1
        If largo = 0 Then : GoTo finalizo : End If
        ckar04 = Mid(pass1, largo, 1) : largo = largo - 1
        If largo = 0 Then : GoTo finalizo : End If
        ckar03 = Mid(pass1, largo, 1) : largo = largo - 1
        If largo = 0 Then : GoTo finalizo : End If
        ckar02 = Mid(pass1, largo, 1) : largo = largo - 1
        If largo = 0 Then : GoTo finalizo : End If
        ckar01 = Mid(pass1, largo, 1)
finalizo:
        ckar08 = MapSymbolValue(ckar08)
        ckar07 = MapSymbolValue(ckar07)
        ckar06 = MapSymbolValue(ckar06)
        ckar05 = MapSymbolValue(ckar05)
        ckar04 = MapSymbolValue(ckar04)
        ckar03 = MapSymbolValue(ckar03)
        ckar02 = MapSymbolValue(ckar02)
        ckar01 = MapSymbolValue(ckar01)
        ' Only the last two mapped characters count: digit text "12" gives 2 + 1 × 38 = 40, and a
        ' single "7" gives 7.
        Return (CDbl(ckar08) + CDbl(ckar07) * 38)
    End Function
    Private Function MapSymbolValue(et As String) As String
        Dim x
        ' The implicit Integer conversion throws on text that is not numeric.
        Dim elemento As Integer = et
        Select Case elemento
            Case "32" : x = 4
            Case "35" : x = 4
            Case "38" : x = 4
            Case "41" : x = 4
            Case "44" : x = 5
            Case "47" : x = 5
            Case "50" : x = 5
            Case "53" : x = 5
            Case "56" : x = 6
            Case "59" : x = 6
            Case "60" : x = 6
            Case "63" : x = 6
            Case "66" : x = 7
            Case "69" : x = 7
            Case "72" : x = 7
            Case "75" : x = 7
            ' Unlisted values are returned unchanged. Single digits always land here because no
            ' listed case is below 32.
            Case Else
                If elemento > 75 Then
                    x = elemento
                Else
                    x = et
                End If
        End Select
        MapSymbolValue = CStr(x)
    End Function
#End Region

    Public Function ContainsUnicode(ByVal inputstr As String) As Boolean
        Dim caracteres As Char() = inputstr.ToCharArray()
        For c As Integer = 0 To caracteres.Length - 1
            ' Any code above 255 means a character outside the Latin-1 range. An empty string
            ' returns False, and Nothing makes ToCharArray throw.
            If AscW(caracteres(c)) > 255 Then Return True
        Next
        Return False
    End Function

End Class
