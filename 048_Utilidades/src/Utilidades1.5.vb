' Records licence-check failures and verifies this terminal's registration data. BuildLicenseCode
' drives the checks: it reads the licence type, calls HasMatchingRecord and date or reminder
' helpers, and on each failure clears the registration with SaveRegistration("") and, for most
' failures, writes a reason through GuardarMotivo into LOG_ERRORES. HasMatchingRecord compares two
' MAQ rows column by column: one found from the terminal values and one found from locally decoded
' values. RepararDatosTerminal stamps recent new rows of a table as updated by 'sync'. All of them
' read the shared disco_num, ProcessCode, tipo_programa and _database members.
Partial Public Class Utilidades1

#Region "Funciones Públicas"

    Sub GuardarMotivo(motivo As String)

        Dim lic = "Comprobando permisos, licencia no válida. MOTIVO = " & motivo
        ' Each variable piece has its single quotes doubled before it is spliced between
        ' resource-string fragments into the INSERT text.
        Dim Resultado = _database.GrabacionBD("INSERT INTO LOG_ERRORES(ERROR, FECHA) VALUES('', '" & Replace(lic, "'", "''") & Resources.StringResource.ReadString(9477) & Replace(DecodeChunks(disco_num, Resources.StringResource.ReadString(9536)), "'", "''") & Resources.StringResource.ReadString(9553) & Replace(DecodeChunks(ProcessCode, Resources.StringResource.ReadString(9536)), "'", "''") & "'")

    End Sub
    '==================================================================
    '==================================================================

    '==================================================================
    Sub RepararDatosTerminal(tabla As String)

        Dim Where As String = ""
        Dim campo_nom = ""
        Dim campo_num = ""
        Dim DatosTerminal = CogerDatosTerminal(disco_num, tabla)
        Dim DatosGrupo = ""
        Dim SeleDatosGrupo = CogerDatosTerminal(ProcessCode, tabla)
        Dim codigo_grupo As String

        ' UCase makes the table match case-insensitive. The two product tables filter on
        ' PRD_MAQ_NUM; every other table filters on DEP_NUM.
        Select Case UCase(tabla)
            Case "FI_DEHA_CAJON_NUM", "UT_DEHA_BALANZA_NOUNIDADES"
                campo_nom = "PRD_NOM"
                campo_num = "PRD_MAQ_NUM"
                SeleDatosGrupo = CogerDatosTerminal(ProcessCode, tabla)
            Case Else
                campo_nom = "DEP_NOM"
                campo_num = "DEP_NUM"
                SeleDatosGrupo = CogerDatosTerminal(ProcessCode, tabla)
        End Select

        codigo_grupo = BuildSecuredToken(Resources.StringResource.ReadString(4269), tabla)
        ' The filter matches rows that are not deleted, not pending and flagged new, whose number
        ' column equals either the terminal value or the group value, and whose W_DATE falls
        ' within the last two days.
        Where = "W_DELETED=0 and W_PENDING=0 and W_NEW=1 and (" & campo_num & "='" & Replace(DatosTerminal, "'", "''") & "' or " & campo_num & "='" & Replace(SeleDatosGrupo, "'", "''") & "') and W_DATE>'" & Date.Now.AddDays(-2) & "'"

        ' The matched rows get W_UPDATE set to the current time and W_USER set to 'sync'.
        _database.Update_BD_Local(tabla, Where, "MAX", False, "W_UPDATE='" & Date.Now & "', W_USER='sync'", False, "", "", "", 0)

    End Sub

    '==================================================================
    Private Function BuildSecuredToken(texto$, clave$) As String

        ' The minute is padded to two digits, so minute 7 becomes "07".
        Dim Hora As String = IIf(Date.Now.Minute.ToString.Length = 1, "0" & Date.Now.Minute.ToString, Date.Now.Minute.ToString)
        ' The squared minute is padded to four digits when it has three, and the next step keeps
        ' its second and third characters. For example, minute 12 gives 144, then "0144", then
        ' "14".
        Dim Seg As String = IIf(Math.Pow(Date.Now.Minute, 2).ToString.Length = 3, "0" & Math.Pow(Date.Now.Minute, 2).ToString, Math.Pow(Date.Now.Minute, 2).ToString)

        Seg = Seg.Substring(1, 2)

        Dim Pass = ""
        ' The key comes from the first row's ALG_ALGORTIMO column and stays empty when no row is
        ' returned.
        Dim tabl = _database.ConsultaBD_DataTableReader(Resources.StringResource.ReadString(9116))
        If tabl.Read Then Pass = tabl("ALG_ALGORTIMO")

        tabl.Close()

        ' Each part is encrypted three times with the same key, and characters 2 to 5 are kept.
        Hora = Crypt(Crypt(Crypt(Hora, Pass), Pass), Pass).Substring(1, 4)
        Seg = Crypt(Crypt(Crypt(Seg, Pass), Pass), Pass).Substring(1, 4)

        ' The result is four encrypted characters, then the decoded text, then four more encrypted
        ' characters.
        Return Hora & DecodeChunks(texto, clave) & Seg

    End Function
    '==================================================================

    Function BuildLicenseCode() As String

        Dim lic As Double = ObtenerTipoLic()
        ' The returned value is the day of the month, then disco_num, then the first four
        ' characters of tipo_programa. It is returned whatever the checks below decide.
        Dim dia As String = Date.Now.Day & disco_num & Left(tipo_programa, 4)

        Dim registroCorrecto As Boolean = HasMatchingRecord()
        If registroCorrecto = 0 Then
            SaveRegistration("")
            GuardarMotivo("Fecha del sistema distinta a la de la licencia. ComprobarFechaSistemaProtocolo(1)")
        End If

        If lic = "1005" Then 'DEMO
            If ComprobarFechas(lic) = 0 Then
                SaveRegistration("")
                GuardarMotivo("Fecha final de licencia DEMO superada. ComprobarFechas()")
            End If
        Else
            ' The version-licence date check runs only for type 1001 when tipo_programa contains
            ' "V".
            If tipo_programa.Contains("V") Then
                If lic = "1001" Then
                    If ComprobarFechas(lic) = 0 Then
                        SaveRegistration("")
                        GuardarMotivo("Fecha final de licencia VERSIONES superada. ComprobarFechas()")
                    End If
                End If
            End If
        End If

        If lic = "1002" Then 'Edición Windows
            ' For type 1002 a due reminder only clears the registration and logs no reason.
            If IsReminderDue() = 0 Then
                SaveRegistration("")
            End If
        End If

        Return dia

    End Function

    '==================================================================
    Private Function HasMatchingRecord() As Boolean

        ' The flag stays true until the first mismatch, and that mismatch also ends the loop.
        Dim coincide = True
        Dim strSqLocal As String

        Dim SeleDatosTerminal = CogerDatosTerminal(disco_num, "MAQ")
        Dim DatosGrupo = CogerDatosTerminal(ProcessCode, "MAQ")

        Dim strSq = "SELECT * FROM MAQ WHERE MAQ_NUM='" & Replace(SeleDatosTerminal, "'", "''") & "' AND MAQ_DEP_NUM='" & Replace(DatosGrupo, "'", "''") & "'"
        strSqLocal = "SELECT * FROM MAQ WHERE MAQ_NUM='" & Replace(DecodeChunks(disco_num, "MAQ_LOC"), "'", "''") & "' AND MAQ_DEP_NUM='" & Replace(DecodeChunks(ProcessCode, "MAQ_LOC"), "'", "''") & "'"

        Dim readerTerminal = _database.ConsultaBD_DataTableReader(strSq)
        Dim readerLocal = _database.ConsultaBD_DataTableReader(strSqLocal)

        ' Because And is used instead of AndAlso, both readers advance. A missing row in either
        ' query counts as a mismatch.
        If readerTerminal.Read And readerLocal.Read() Then

            Dim indice As Integer = 0

            Do While (indice < readerTerminal.FieldCount) And (coincide = True)


                ' For columns 3 and 4 longer than two characters, the encoded two-character slices
                ' starting at index 2 are compared. Only a greater terminal value fails the check.
                If indice = 3 Or indice = 4 Then
                    If readerTerminal(indice).ToString.Length > 2 Then
                        If EncodeChunks(readerTerminal(indice).ToString.Substring(2, 2), "al6s") > EncodeChunks(readerLocal(indice).ToString.Substring(2, 2), "2tss") Then

                            coincide = False

                        End If
                    Else
                        If readerTerminal(indice) <> readerLocal(indice) Then
                            coincide = False

                        End If
                    End If

                ElseIf indice = 33 Then
                    If readerTerminal(indice) <> readerLocal(indice) Then
                        coincide = False

                    End If
                Else
                    ' Other columns compare the terminal value with the local value after it is
                    ' encoded and then decoded under different keys.
                    If readerTerminal(indice) <> DecodeChunks(EncodeChunks(CType(readerLocal(indice), String), "12047!+"), "pro_disc") Then
                        coincide = False

                    End If
                End If

                indice += 1

            Loop
        Else
            coincide = False

        End If

        ' Both readers are released on every path, and the connection stays open.
        _database.CerrarReaderSinCerrarConexion(readerTerminal, 0)
        _database.CerrarReaderSinCerrarConexion(readerLocal, 0)

        Return coincide

    End Function

#End Region


End Class
