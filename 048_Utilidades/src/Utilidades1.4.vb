' Builds the text for one local registration update from a tab-separated input record and passes
' it to the database layer. The record's sixth field selects which entries are appended, and its
' seventh to ninth fields give a start date. Every entry is prefixed with the action text chosen
' by the table name and ends with the same terminator. Two time-based fragments are taken from the
' current minute and encrypted three times with a key read from the local database. The finished
' text and a filter built from the encoded disk and process values go to Update_BD_Local.
Imports System.Management
Imports Resources

Partial Public Class Utilidades1
    Public Sub RegOk(ByVal cadenaR As String, ByVal tabla As String, ByVal numlic As String)
        Dim textoAccion As String = ""
        Dim textoTipo As String = ""
        Dim discoCifrado As String = ""
        Dim textoProceso As String = ""
        Dim procCifrado As String = ""
        ' Field 5 of the tab-split record (zero-based) is the code that drives the Select Case
        ' below; fewer than six fields throws.
        Dim code As String = Split(cadenaR, vbTab, -1, CompareMethod.Binary)(5)
        ' The year is "19" prefixed to field 6, so fields "99", "12", "31" give 31 Dec 1999;
        ' non-numeric or out-of-range parts throw.
        Dim dateDesde As DateTime = New DateTime(CInt(CLng("19" & Split(cadenaR, vbTab, -1, CompareMethod.Binary)(6))), CInt(Split(cadenaR, vbTab, -1, CompareMethod.Binary)(7)), CInt(Split(cadenaR, vbTab, -1, CompareMethod.Binary)(8)))
        Dim dateFiltro As Date = dateDesde
        ' Pads the current minute to two digits, so minute 7 gives "07".
        Dim minutoTexto As String = CType(IIf(DateTime.Now.Minute.ToString().Length = 1, "0" & DateTime.Now.Minute.ToString(), DateTime.Now.Minute.ToString()), String)
        ' Squares the minute and pads single-digit results: minute 2 gives "04", minute 7 gives
        ' "49", minute 12 gives "144"; the next line keeps the first two characters, so 144
        ' becomes "14".
        Dim minutos As String = CType(IIf(Math.Pow(DateTime.Now.Minute, 2).ToString().Length = 1, "0" & Math.Pow(CDbl(DateTime.Now.Minute), 2).ToString(), Math.Pow(DateTime.Now.Minute, 2).ToString()), String)
        minutos = minutos.Substring(0, 2)
        Dim claveLocal As String = ""
        Dim dataTableReader As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT clave FROM local_llaves_clave_local")
        ' Only the first row's key is used; with no row the key stays empty.
        If dataTableReader.Read() Then
            claveLocal = CStr(dataTableReader.Item("clave"))
        End If

        dataTableReader.Close()
        ' The triple-encrypted values must be at least four and two characters long, or Substring
        ' throws.
        minutoTexto = Crypt(Crypt(Crypt(minutoTexto, claveLocal), claveLocal), claveLocal).Substring(0, 4)
        minutos = Crypt(Crypt(Crypt(minutos, claveLocal), claveLocal), claveLocal).Substring(0, 2)
        ' The decoded code is wrapped in the two encrypted time fragments; case 4275 below
        ' replaces this value.
        Dim codigoFinal As String = minutoTexto & DecodeChunks(code, tabla) & minutos
        Dim SHA1In As String
        ' A table name matching neither case leaves all five texts empty, so every entry then
        ' starts with no action text.
        Select Case UCase(tabla)
            Case StringResource.ReadString(8241)
                textoAccion = StringResource.ReadString(8683)
                textoTipo = StringResource.ReadString(9184)
                textoProceso = StringResource.ReadString(9199)
                discoCifrado = DecodeChunks(disco_num, tabla)
                procCifrado = DecodeChunks(ProcessCode, tabla)
            Case StringResource.ReadString(8666)
                textoAccion = StringResource.ReadString(8694)
                textoTipo = StringResource.ReadString(9214)
                textoProceso = StringResource.ReadString(9237)
                discoCifrado = DecodeChunks(disco_num, tabla)
                procCifrado = DecodeChunks(ProcessCode, tabla)
        End Select

        SHA1In = ""
        ' The start-date entry is always written first, whatever the code.
        SHA1In = SHA1In & textoAccion & StringResource.ReadString(9260) & DecodeChunks(FormatDateCode(dateFiltro), tabla) & StringResource.ReadString(5346)
        Select Case code
            Case StringResource.ReadString(4257)
                SHA1In = SHA1In & textoAccion & StringResource.ReadString(9265) & codigoFinal & StringResource.ReadString(5346)
                SHA1In = SHA1In & textoAccion & StringResource.ReadString(9270) & DecodeChunks(FormatDateCode(dateFiltro), tabla) & StringResource.ReadString(5346)
                SHA1In = SHA1In & textoAccion & StringResource.ReadString(9275) & DecodeChunks(FormatDateCode(DateTime.Now), tabla) & StringResource.ReadString(5346)
                ' Only program types containing "A" get the extra time-fragment entry.
                If tipo_programa.Contains("A") Then
                    SHA1In = SHA1In & textoAccion & StringResource.ReadString(9280) & minutoTexto & DecodeChunks("0", tabla) & minutos & StringResource.ReadString(5346)
                End If

            Case StringResource.ReadString(4260)
                SHA1In = SHA1In & textoAccion & StringResource.ReadString(9265) & codigoFinal & StringResource.ReadString(5346)
                SHA1In = SHA1In & textoAccion & StringResource.ReadString(9275) & DecodeChunks(FormatDateCode(DateTime.Now), tabla) & StringResource.ReadString(5346)
                If tipo_programa.Contains("A") Then
                    SHA1In = SHA1In & textoAccion & StringResource.ReadString(9280) & minutoTexto & DecodeChunks("0", tabla) & minutos & StringResource.ReadString(5346)
                End If

            ' For this code nothing is appended unless the program type contains "A". In that case
            ' codigoFinal is rebuilt around the decoded 4257 code instead of the record's code.
            Case StringResource.ReadString(4275)
                If tipo_programa.Contains("A") Then
                    codigoFinal = minutoTexto & DecodeChunks(StringResource.ReadString(4257), tabla) & minutos
                    SHA1In = SHA1In & textoAccion & StringResource.ReadString(9280) & minutoTexto & DecodeChunks(StringResource.ReadString(4257), tabla) & minutos & StringResource.ReadString(5346)
                    SHA1In = SHA1In & textoAccion & StringResource.ReadString(9270) & DecodeChunks(FormatDateCode(dateFiltro), tabla) & StringResource.ReadString(5346)
                    SHA1In = SHA1In & textoAccion & StringResource.ReadString(9275) & DecodeChunks(FormatDateCode(DateTime.Now), tabla) & StringResource.ReadString(5346)
                    SHA1In = SHA1In & textoAccion & StringResource.ReadString(9265) & codigoFinal & StringResource.ReadString(5346)
                End If
        End Select

        Dim dateInstalacion As Date = obtenerF_Instalacion()
        ' An installation date later than the current time adds one more entry stamped with the
        ' current date.
        If dateInstalacion > DateTime.Now Then
            SHA1In = SHA1In & textoAccion & StringResource.ReadString(9287) & DecodeChunks(FormatDateCode(DateTime.Now), tabla) & StringResource.ReadString(5346)
        End If

        SHA1In = SHA1In & textoAccion & StringResource.ReadString(9292) & DecodeChunks(FormatDateCode(DateTime.Now), tabla) & StringResource.ReadString(5346)
        SHA1In = SHA1In & textoAccion & StringResource.ReadString(9297) & DecodeChunks(disco_num, tabla) & StringResource.ReadString(5346)
        SHA1In = SHA1In & textoAccion & StringResource.ReadString(9304) & DecodeChunks(ProcessCode, tabla) & StringResource.ReadString(5346)
        ' The sequence number written is one above the table's current number.
        Dim numeroSiguiente As String = CStr(numeroActual(tabla) + 1)
        SHA1In = SHA1In & textoAccion & StringResource.ReadString(9311) & numeroSiguiente & StringResource.ReadString(5346)
        ' The filter joins the type text with the encoded disk value and the process text with the
        ' encoded process value.
        _database.Update_BD_Local(tabla, SHA1In, "UPLOAD", True, textoTipo & StringResource.ReadString(5986) & discoCifrado & StringResource.ReadString(8743) & textoProceso & StringResource.ReadString(5986) & procCifrado & StringResource.ReadString(516), False, "", "", "", BinaryResource.ReadInt32(8248))
    End Sub

End Class
