' Fills the DDM_EMISION_VALES_DESCUENTO report table with discount-voucher issuance rows read from
' RESUMEN_EMISION_VALES_DESCUENTO for the Desde–Hasta range, then writes the report heading and a
' line count into PARAMETROS_INFORMES. The report table is emptied first. After a migration, when
' the range starts on or before fechaMigracion, the same-named method of the
' Listados_Caja_Ventas_Tpv class is also run with this object's settings. The same query then runs
' twice, and each pass inserts every row again, with color_fondo '1' in the first pass and '2' in
' the second. tipoVale decides both which esvale rows are read and which PBL_DESCUENTO table is
' reset.
Imports System.Data.OleDb
Imports Utilidades
Imports Listados_Caja_Ventas_Tpv
Partial Public Class Listados_Caja

    Public Sub CrearListadoEmisionValesDescuento()
        Dim numLineas = 0
        ' Clears rows left by an earlier run before any step below writes; the result code is not
        ' checked.
        Dim res_ins = bdInformes.GrabacionBD("delete from DDM_EMISION_VALES_DESCUENTO")
        Dim sqlExec As String
        Dim registros As DataTableReader

        If HaMigrado Then
            If Desde <= fechaMigracion Then
                ' Passes this object's connections, language, range, store and terminal settings
                ' through; the empty string and the two -1 arguments are fixed values here.
                Dim objCrear As Listados_Caja_Ventas_Tpv.Listados_Caja = New Listados_Caja_Ventas_Tpv.Listados_Caja(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, Desde, Hasta, List_Completo, tiendaSel, Resumido, Terminal, "", -1, -1)
                ' The delegated listing runs only if the constructed object reports that it can
                ' continue.
                If objCrear.continuar Then
                    objCrear.CrearListadoEmisionValesDescuento()
                End If
            End If
        End If

        ' Dates are formatted with formatoFecha and wrapped in # as Access date literals, and both
        ' bounds are inclusive.
        sqlExec = "select fecha, codtienda, codcaja, numerovale, cliente, descrip_cliente, esvale from RESUMEN_EMISION_VALES_DESCUENTO where fecha>=#" & Format(Desde, formatoFecha) & "# and fecha <=#" & Format(Hasta, formatoFecha) & "# "
        ' Only the operator is appended here, and the literal 1 follows it. So tipoVale = 1 reads
        ' rows whose esvale is not 1, and any other tipoVale reads only rows with esvale = 1.
        If tipoVale = 1 Then
            sqlExec = sqlExec & "and esvale<>"
        Else
            sqlExec = sqlExec & "and esvale="
        End If
        sqlExec = sqlExec & "1 order by fecha, codtienda, codcaja, numerovale "

        registros = bd.ConsultaBD_DataTableReader(sqlExec)
        While (registros.Read)
            ' Counts every row of both passes, so with 5 matching rows numLineas ends at 10.
            numLineas = numLineas + 1
            Dim Desc_Cliente As String = ""
            If IsDBNull(registros.Item("cliente")) = False Then
                Desc_Cliente = "Cli: " & registros.Item("cliente")
            End If
            ' When descrip_cliente is present, it replaces the cliente text rather than adding to
            ' it.
            If IsDBNull(registros.Item("descrip_cliente")) = False Then
                Desc_Cliente = "Cli: " & registros.Item("descrip_cliente")
            End If

            Dim Titulo_Cliente As String = registros.Item("codtienda") & " " & registros.Item("codcaja")
            ' Titulo_Cliente always holds at least the separating space, so Trim leaves it empty
            ' only when both codtienda and codcaja read as empty.
            If Trim(Titulo_Cliente) = "" Then
                Titulo_Cliente = "Cliente Desconocido"
            Else
                ' Keeps just the first character of codcaja plus a colon; for codtienda 'T01' and
                ' codcaja 'C12' the title becomes 'T01 C:'.
                Dim Desc_TipoCliente As String = IIf(IsDBNull(registros.Item("codcaja")), "", registros.Item("codcaja"))
                If Desc_TipoCliente.Length > 0 Then
                    Desc_TipoCliente = Desc_TipoCliente.Substring(0, 1) & ":"
                End If
                Titulo_Cliente = registros.Item("codtienda") & " " & Desc_TipoCliente
            End If

            Dim Desc_Telefonos As String = IIf(IsDBNull(registros.Item("descrip_cliente")), "", registros.Item("descrip_cliente"))
            If Desc_Telefonos.Length > 0 Then
                ' Cuts at the first space plus one more character: for 'Ana Lopez' IndexOf is 3,
                ' so 5 characters give 'Ana L:'. With no space IndexOf is -1, which leaves only
                ' the first character. Math.Min stops the cut from running past the end.
                Desc_Telefonos = Desc_Telefonos.Substring(0, Math.Min(Desc_Telefonos.IndexOf(" ") + 2, Desc_Telefonos.Length)) & ":"
            End If

            ' The amount is taken from the cliente column, converted to Double, and is 0 when that
            ' column is null.
            Dim importe As Double = IIf(IsDBNull(registros.Item("cliente")), 0, registros.Item("cliente"))
            Dim NumLineasVale As Integer = IIf(IsDBNull(registros.Item("esvale")), 0, registros.Item("esvale"))

            ' Both branches send the same insert text, so esvale does not change what is written.
            If NumLineasVale = 1 Then
                ' Values go in by position: fecha into cliente, 'codtienda / codcaja' into
                ' tipo_cliente, Titulo_Cliente into telefonos, numerovale into cod_Tienda,
                ' Desc_Telefonos into cod_caja, codtienda into numero_vale, Desc_Cliente into
                ' color_letra and '1' into color_fondo. Text values pass through TextoSQL before
                ' being quoted.
                Dim res_update As Integer = bdInformes.GrabacionBD("insert into DDM_EMISION_VALES_DESCUENTO (cliente, tipo_cliente,importe ,  telefonos , cod_Tienda, cod_caja, numero_vale, color_letra," & _
                                                                   "color_fondo) values (#" & Format(registros.Item("fecha"), formatoFecha) & "#, '" & TextoSQL(registros.Item("codtienda")) & " / " & TextoSQL(registros.Item("codcaja")) & "', " & _
                                                                   importe & ", '" & TextoSQL(Titulo_Cliente) & "', '" & TextoSQL(registros.Item("numerovale")) & "', '" & TextoSQL(Desc_Telefonos) & "', '" & _
                                                                   TextoSQL(registros.Item("codtienda")) & "', '" & TextoSQL(Desc_Cliente) & "', '" & "1" & "')")
            Else
                bdInformes.GrabacionBD("insert into DDM_EMISION_VALES_DESCUENTO (cliente, tipo_cliente, importe , telefonos , cod_Tienda, cod_caja, numero_vale, color_letra," & _
                                       "color_fondo) values (#" & Format(registros.Item("fecha"), formatoFecha) & "#, '" & TextoSQL(registros.Item("codtienda")) & " / " & TextoSQL(registros.Item("codcaja")) & "', " & _
                                       importe & ", '" & TextoSQL(Titulo_Cliente) & "', '" & TextoSQL(registros.Item("numerovale")) & "', '" & TextoSQL(Desc_Telefonos) & "', '" & _
                                       TextoSQL(registros.Item("codtienda")) & "', '" & TextoSQL(Desc_Cliente) & "', '" & "1" & "')")
            End If

        End While
        ' Closed before the reader variable is reused for the second query.
        registros.Close()

        ' Repeats the first query unchanged, so the same rows are read and inserted a second time.
        sqlExec = "select fecha, codtienda, codcaja, numerovale, cliente, descrip_cliente, esvale from RESUMEN_EMISION_VALES_DESCUENTO where fecha>=#" & Format(Desde, formatoFecha) & "# and fecha <=#" & Format(Hasta, formatoFecha) & "# "
        If tipoVale = 1 Then
            sqlExec = sqlExec & "and esvale<>"
        Else
            sqlExec = sqlExec & "and esvale="
        End If
        sqlExec = sqlExec & "1 order by fecha, codtienda, codcaja, numerovale "

        registros = bd.ConsultaBD_DataTableReader(sqlExec)
        While (registros.Read)
            numLineas = numLineas + 1
            Dim Desc_Cliente As String = ""
            If IsDBNull(registros.Item("cliente")) = False Then
                Desc_Cliente = "Cli: " & registros.Item("cliente")
            End If
            If IsDBNull(registros.Item("descrip_cliente")) = False Then
                Desc_Cliente = "Cli: " & registros.Item("descrip_cliente")
            End If

            Dim Titulo_Cliente As String = registros.Item("codtienda") & " " & registros.Item("codcaja")
            If Trim(Titulo_Cliente) = "" Then
                Titulo_Cliente = "Cliente Desconocido"
            Else
                Dim Desc_TipoCliente As String = IIf(IsDBNull(registros.Item("codcaja")), "", registros.Item("codcaja"))
                If Desc_TipoCliente.Length > 0 Then
                    Desc_TipoCliente = Desc_TipoCliente.Substring(0, 1) & ":"
                End If
                Titulo_Cliente = registros.Item("codtienda") & " " & Desc_TipoCliente
            End If

            Dim Desc_Telefonos As String = IIf(IsDBNull(registros.Item("descrip_cliente")), "", registros.Item("descrip_cliente"))
            If Desc_Telefonos.Length > 0 Then
                Desc_Telefonos = Desc_Telefonos.Substring(0, Math.Min(Desc_Telefonos.IndexOf(" ") + 2, Desc_Telefonos.Length)) & ":"
            End If

            Dim importe As Double = IIf(IsDBNull(registros.Item("cliente")), 0, registros.Item("cliente"))
            Dim NumLineasVale As Integer = IIf(IsDBNull(registros.Item("esvale")), 0, registros.Item("esvale"))

            If NumLineasVale = 1 Then
                ' Uses the same column mapping as the first pass and differs only in color_fondo
                ' '2'.
                Dim res_update As Integer = bdInformes.GrabacionBD("insert into DDM_EMISION_VALES_DESCUENTO (cliente, tipo_cliente,importe ,  telefonos , cod_Tienda, cod_caja, numero_vale, color_letra," & _
                                                                   "color_fondo) values (#" & Format(registros.Item("fecha"), formatoFecha) & "#, '" & TextoSQL(registros.Item("codtienda")) & " / " & TextoSQL(registros.Item("codcaja")) & "', " & _
                                                                   importe & ", '" & TextoSQL(Titulo_Cliente) & "', '" & TextoSQL(registros.Item("numerovale")) & "', '" & TextoSQL(Desc_Telefonos) & "', '" & _
                                                                   TextoSQL(registros.Item("codtienda")) & "', '" & TextoSQL(Desc_Cliente) & "', '" & "2" & "')")
            Else
                Dim res_update As Integer = bdInformes.GrabacionBD("insert into DDM_EMISION_VALES_DESCUENTO (cliente, tipo_cliente, importe , telefonos , cod_Tienda, cod_caja, numero_vale, color_letra," & _
                                                                   "color_fondo) values (#" & Format(registros.Item("fecha"), formatoFecha) & "#, '" & TextoSQL(registros.Item("codtienda")) & " / " & TextoSQL(registros.Item("codcaja")) & "', " & _
                                                                   importe & ", '" & TextoSQL(Titulo_Cliente) & "', '" & TextoSQL(registros.Item("numerovale")) & "', '" & TextoSQL(Desc_Telefonos) & "', '" & _
                                                                   TextoSQL(registros.Item("codtienda")) & "', '" & TextoSQL(Desc_Cliente) & "', '" & "2" & "')")
            End If

        End While
        registros.Close()

        ' Apostrophes in Emp_Nombre become spaces so the quoted literal stays closed. The heading
        ' text goes through TextoSQL and carries the short-date form of both range bounds.
        bdInformes.GrabacionBD("UPDATE PARAMETROS_INFORMES SET Descripcion_Cliente=" & Chr(39) & Emp_Nombre.Replace("'", " ") & Chr(39) & "," & _
                               "LIT_VALOR_ALBARAN = " & Chr(39) & TextoSQL(espacio & "Emision de Vales Descuento Desde: " & Desde.ToShortDateString & " Hasta: " & Hasta.ToShortDateString) & "'")


        ' tipoVale = 1 resets PBL_DESCUENTO_VALE_COMPRA and any other value resets
        ' PBL_DESCUENTO_VALE_REGALO. Either table is left with one row whose numero_productos is
        ' 0, while the count from both passes goes to PARAMETROS_INFORMES.
        If tipoVale = 1 Then
            Dim res_sql1 As Integer = bdInformes.GrabacionBD("DELETE from PBL_DESCUENTO_VALE_COMPRA")
            bdInformes.GrabacionBD("INSERT into PBL_DESCUENTO_VALE_COMPRA (numero_productos) values(0)")
            Dim res_sql2 As Integer = bdInformes.GrabacionBD("UPDATE PARAMETROS_INFORMES SET numero_productos = " & numLineas)
        Else
            bdInformes.GrabacionBD("DELETE from PBL_DESCUENTO_VALE_REGALO")
            bdInformes.GrabacionBD("INSERT into PBL_DESCUENTO_VALE_REGALO (numero_productos) values(0)")
            Dim res_sql2 As Integer = bdInformes.GrabacionBD("UPDATE PARAMETROS_INFORMES SET numero_productos = " & numLineas)
        End If
    End Sub

End Class
