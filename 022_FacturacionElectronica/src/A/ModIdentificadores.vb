' Builds fixed-width identifier strings by validating each part's trimmed length, left-padding
' parts with zeros to fixed widths and concatenating them. There is also a modulo-11 check digit
' routine. ArmarDocId produces a 20-character value, and ArmarClave requires a 20-character DocId
' as one of its parts. ArmarIdentificadorNumerado builds a 34-digit string, then returns a short
' code derived from its weighted digit sum. Each function rethrows any exception it raises or
' catches, so callers must handle failures.
Imports FacturacionElectronica
Namespace Global.A
Module ModIdentificadores

    ''' <summary>
    ''' Reads positions 8 down to 1 of numero, weighting them 2,3,4,5,6,7 and then 2,3 again. For
    ''' example, "12345678" gives 16+21+24+25+24+21+4+3 = 138, and 138 Mod 11 = 6, so the candidate
    ''' digit is 11-6 = 5. The input needs at least 8 characters and numeric positions 1–8, or
    ''' Mid/CInt fails.
    ''' </summary>
    Public Function ObtenerConDigitoVerificador(ByVal numero As String) As String
        ' ' USE THIS FUNCTION WILL GENERATE THE LAST DIGIT
        ' ' Variables Used For This Operation
        Dim resultado As String
        Dim factor As Integer
        Dim digito As Integer
        ' ' Tmp Current Result
        Dim suma As Integer
        Dim nPos As Integer
        resultado = ""
        factor = 2
        digito = 0
        suma = 0
        nPos = 8
        Do
            digito = CInt(Mid(numero, nPos, 1))
            suma = suma + digito * factor
            factor = factor + 1
            ' The factor cycles from 2 to 7 and resets to 2 instead of reaching 8.
            If factor = 8 Then
                factor = 2
            End If
            nPos = nPos - 1
        Loop While nPos >= 1
        ' ' Selection Section
        resultado = CStr(11 - suma Mod 11)
        If resultado = c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1410) Then resultado = c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1415)
        If resultado = c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1418) Then resultado = c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1423)
        ' ' Return The Value + ChkDigit
        ObtenerConDigitoVerificador = numero + c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1426) + resultado
    End Function

    ''' <summary>
    ''' The parts are padded to 3, 5, 2 and 10 characters. For example, "1", "12", "3", "456" become
    ''' "001"+"00012"+"03"+"0000000456", a 20-character id.
    ''' </summary>
    Public Function ArmarDocId(ByVal pTipoSecuencia As String, ByVal pSerie As String, ByVal pRvd As String, ByVal nRdvNro As String) As String
        ' ' 1 - Sequence Type 3 - 2 - Series No 5 - 3 - RVD 2 - 4 - Numeric Part 10
        Try
            ' Length checks use trimmed values, and the trimmed values are what get padded, so
            ' surrounding spaces are dropped from the id.
            If pTipoSecuencia.Trim.Length > 3 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1429))
            End If
            If pSerie.Trim.Length > 5 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1522))
            End If
            If pRvd.Trim.Length > 2 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1631))
            End If
            If nRdvNro.Trim.Length > 10 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1736))
            End If
            ' ' DocId
            Dim docId As String

            docId = ""

            ' ' Sequence
            docId = pTipoSecuencia.Trim.PadLeft(3, "0"c)
            ' ' Series Number
            docId = docId +
                pSerie.Trim.PadLeft(5, "0"c)
            ' ' RV No
            docId = docId +
                pRvd.Trim.PadLeft(2, "0"c)
            ' ' Numeric Part
            docId = docId +
                nRdvNro.Trim.PadLeft(10, "0"c)

            ' ' Validation
            If docId.Trim.Length < 20 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1839))
            End If
            ArmarDocId = docId
        Catch exp As Exception
            Throw exp
        End Try
    End Function

    ''' <summary>
    ''' The fixed parts total 3+2+2+2+12+20 = 41 characters, so the 50-character check passes only
    ''' when pUne is exactly 1 character and pNumeroCiego is exactly 8.
    ''' </summary>
    Public Function ArmarClave(ByVal pVersion As String, ByVal pTipoCFE As String, ByVal pSerieCFE As String, pNroCFE As String, pCodigoSeguridad As String, pDocId As String, pUne As String, pNumeroCiego As String) As String
        Try
            ' ' Validate Version
            If pVersion.Trim.Length <> 3 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(1948))
            End If
            ' ' Validate Sequence Type
            If pTipoCFE.Trim.Length > 2 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2021))
            End If
            ' ' Validate Series Number
            If pSerieCFE.Trim.Length > 2 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2100))
            End If
            ' ' Validate NRO VRD
            If pNroCFE.Trim.Length > 2 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2179))
            End If
            ' ' Validate Control Numeric
            If pCodigoSeguridad.Trim.Length > 12 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2258))
            End If
            ' ' Validate DocId
            If pDocId.Trim.Length <> 20 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2359))
            End If
            ' ' Validate Une
            If pUne.Trim.Length > 1 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2448))
            End If
            ' ' Validate Blind Number
            If pNumeroCiego.Trim.Length > 8 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2537))
            End If

            Dim v_inRes As String

            v_inRes = ""

            v_inRes = pVersion
            ' Only the type, series, number and security code are zero-padded. The DocId, Une and
            ' blind number are appended as given.
            v_inRes = v_inRes + pTipoCFE.PadLeft(2, "0"c)
            v_inRes = v_inRes + pSerieCFE.PadLeft(2, "0"c)
            v_inRes = v_inRes + pNroCFE.PadLeft(2, "0"c)
            v_inRes = v_inRes + pCodigoSeguridad.PadLeft(12, "0"c)
            v_inRes = v_inRes + pDocId
            v_inRes = v_inRes + pUne
            v_inRes = v_inRes + pNumeroCiego

            If v_inRes.Length <> 50 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2642))
            End If
            ArmarClave = v_inRes
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' The fields must total 34 digits: 2+3+5+10 = 20, so the date format must yield exactly 14
    ''' characters for the length check to pass.
    ''' </summary>
    Public Function ArmarIdentificadorNumerado(IdentificadorSerieNumero As String, serie As String, NumeroCFE As String, FechaCFE As DateTime, numeroAdosquin As String) As String
        Try
            If IdentificadorSerieNumero.Trim.Length > 2 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2729))
            End If
            If serie.Trim.Length > 3 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2808))
            End If
            If NumeroCFE.Trim.Length > 5 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(2899))
            End If
            If numeroAdosquin.Trim.Length > 10 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(3008))
            End If

            Dim id As String
            id = ""
            id = id + IdentificadorSerieNumero.PadLeft(2, "0"c)
            id = id + serie.PadLeft(3, "0"c)
            id = id + NumeroCFE.PadLeft(5, "0"c)
            id = id + FechaCFE.ToString(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(3101))
            id = id + numeroAdosquin.PadLeft(10, "0"c)
            If id.Length <> 34 Then
                Throw New Exception(c3bf6db56e1f1171fa7c8e5c94441e032.c66c9eee658244878be2a5997a234f30d(3130))
            End If

            ' ' Weighted sum of the digits
            Dim inCV As Integer = 0
            ' The weights repeat 3,2,9,8,7,6,5,4 across all 34 digits. Any non-digit character
            ' makes Integer.Parse throw, which is rethrown. Because the weights over 34 positions
            ' sum to 181, inCV is at most 9×181 = 1629.
            inCV = inCV + Integer.Parse(id.Substring(0, 1)) * 3
            inCV = inCV + Integer.Parse(id.Substring(1, 1)) * 2
            inCV = inCV + Integer.Parse(id.Substring(2, 1)) * 9
            inCV = inCV + Integer.Parse(id.Substring(3, 1)) * 8
            inCV = inCV + Integer.Parse(id.Substring(4, 1)) * 7
            inCV = inCV + Integer.Parse(id.Substring(5, 1)) * 6
            inCV = inCV + Integer.Parse(id.Substring(6, 1)) * 5
            inCV = inCV + Integer.Parse(id.Substring(7, 1)) * 4
            inCV = inCV + Integer.Parse(id.Substring(8, 1)) * 3
            inCV = inCV + Integer.Parse(id.Substring(9, 1)) * 2
            inCV = inCV + Integer.Parse(id.Substring(10, 1)) * 9
            inCV = inCV + Integer.Parse(id.Substring(11, 1)) * 8
            inCV = inCV + Integer.Parse(id.Substring(12, 1)) * 7
            inCV = inCV + Integer.Parse(id.Substring(13, 1)) * 6
            inCV = inCV + Integer.Parse(id.Substring(14, 1)) * 5
            inCV = inCV + Integer.Parse(id.Substring(15, 1)) * 4
            inCV = inCV + Integer.Parse(id.Substring(16, 1)) * 3
            inCV = inCV + Integer.Parse(id.Substring(17, 1)) * 2
            inCV = inCV + Integer.Parse(id.Substring(18, 1)) * 9
            inCV = inCV + Integer.Parse(id.Substring(19, 1)) * 8
            inCV = inCV + Integer.Parse(id.Substring(20, 1)) * 7
            inCV = inCV + Integer.Parse(id.Substring(21, 1)) * 6
            inCV = inCV + Integer.Parse(id.Substring(22, 1)) * 5
            inCV = inCV + Integer.Parse(id.Substring(23, 1)) * 4
            inCV = inCV + Integer.Parse(id.Substring(24, 1)) * 3
            inCV = inCV + Integer.Parse(id.Substring(25, 1)) * 2
            inCV = inCV + Integer.Parse(id.Substring(26, 1)) * 9
            inCV = inCV + Integer.Parse(id.Substring(27, 1)) * 8
            inCV = inCV + Integer.Parse(id.Substring(28, 1)) * 7
            inCV = inCV + Integer.Parse(id.Substring(29, 1)) * 6
            inCV = inCV + Integer.Parse(id.Substring(30, 1)) * 5
            inCV = inCV + Integer.Parse(id.Substring(31, 1)) * 4
            inCV = inCV + Integer.Parse(id.Substring(32, 1)) * 3
            inCV = inCV + Integer.Parse(id.Substring(33, 1)) * 2

            Dim inVal11 As Integer = 0
            Dim inRest2 As Integer = 0

            inRest2 = inCV Mod 11
            ' Remainders 0 and 1 both map to 0, so inVal11 is always a single digit from 0 to 9.
            ' For example, a remainder of 2 gives 9 and a remainder of 10 gives 1.
            If inRest2 = 0 Or inRest2 = 1 Then
                inVal11 = 0
            Else
                inVal11 = 11 - inRest2
            End If
            ' The return value is not the 34-digit id. It is the padded identifier, the weighted
            ' sum padded to 5 digits, and the check digit. For example, inCV = 105 gives 105 Mod
            ' 11 = 6 and a check digit of 5, so "1" yields "01001055".
            ArmarIdentificadorNumerado = IdentificadorSerieNumero.PadLeft(2, "0"c) & inCV.ToString.PadLeft(5, "0"c) & inVal11.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Module
End Namespace
