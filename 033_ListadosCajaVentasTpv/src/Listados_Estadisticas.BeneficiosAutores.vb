Imports System.Data.OleDb
Imports Utilidades
Imports Resources

Partial Public Class Listados_Estadisticas

#Region "Listado de Beneficios_Autores"
    ''' <summary>
    ''' Rebuilds tmp_Beneficios_Autores in three passes: sales, then PRES/DEV operations, then
    ''' reservations. It reads from bd_anterior and writes through bdInformes and conexionInformes.
    ''' The range desde..hasta is inclusive at both ends.
    ''' </summary>
    Public Sub CrearListadoBeneficiosAutores()
        Dim NumReg As Integer
        Dim strFecha As String
        Dim dtRow As DataRow
        Dim dtAux As DataTableReader
        ' Single quotes are doubled so the shop code can sit inside SQL string literals. The three
        ' shop filters and the migration delete all use this value.
        Dim tiendaFiltro As String = Replace(tiendaSel, "'", "''")

        ' The temp table is emptied first so a rerun does not stack rows. Nothing is written back
        ' until the Update near the end, so if a query fails partway the table stays empty.
        NumReg = bdInformes.GrabacionBD("DELETE * FROM tmp_Beneficios_Autores")

        Dim dtInformes As New DataTable
        Dim adpInformes As New OleDbDataAdapter("SELECT * FROM tmp_Beneficios_Autores", conexionInformes)
        Dim cmdIns = New OleDbCommandBuilder(adpInformes)
        adpInformes.InsertCommand = cmdIns.GetInsertCommand(True)
        ' Fill only brings in the column layout, because the table was just emptied. Every row
        ' added later is in the Added state, so Update issues only the INSERT built above.
        adpInformes.Fill(dtInformes)

        strFecha = ""
        strFecha = "SELECT DISTINCT T_Ventas.codigo,  T_Operacio.fecha as fechaOperacion, T_Ventas.fechaVenta, T_Ventas.conError, tipoDocumento, apellidos, nombre, tUnidades" _
        & " FROM (((T_Ventas INNER JOIN T_Desglose ON T_Ventas.codigo = T_Desglose.codVenta)" _
        & " INNER JOIN T_Operacio ON T_Desglose.CodOperacionVenta = T_Operacio.codigo)" _
        & " INNER JOIN T_Libros_Ventas ON T_Desglose.CodDetOperacion = T_Libros_Ventas.codDetOperacion)" _
        & " INNER JOIN T_Libros ON T_Libros_Ventas.referencia = T_Libros.referencia" _
        & " WHERE (((T_Operacio.fecha)>=#" & Format(desde, _dateFormat) & "# And" _
        & " (T_Operacio.fecha)<=#" & Format(hasta, _dateFormat) & "#) "
        ' For Ventas_ and Vtsd_ program types the whole query is replaced by one on the layaway
        ' table T_Ventas_Separar. The T_Ventas query above is discarded.
        If tipo_Programa.Contains("Ventas_") Or tipo_Programa.Contains("Vtsd_") Then
            strFecha = "SELECT  DISTINCT T_Ventas_Separar.codigo, T_Operacio.fecha as fechaOperacion, T_Ventas_Separar.fechaAlta as fechaVenta, T_Ventas_Separar.conError, tipoDocumento, apellidos, nombre, tUnidades" _
            & " FROM    ((((T_Ventas_Separar INNER JOIN T_Desglose_VentasSepar ON T_Ventas_Separar.codigo = T_Desglose_VentasSepar.codVenta)" _
            & " INNER JOIN T_Operacio ON T_Desglose_VentasSepar.CodoperacionVenta = T_Operacio.codigo)" _
            & " INNER JOIN T_Desglose ON T_Desglose_VentasSepar.codDetOperacion = T_Desglose.CodDetOperacion) " _
            & " INNER JOIN T_Libros_Ventas ON T_Desglose.CodDetOperacion = T_Libros_Ventas.codDetOperacion)" _
            & " INNER JOIN T_Libros ON T_Libros_Ventas.referencia = T_Libros.referencia" _
            & " WHERE (((T_Operacio.fecha)>=#" & Format(desde, _dateFormat) & "# And" _
            & " (T_Operacio.fecha)<=#" & Format(hasta, _dateFormat) & "#) "
        End If
        ' This closes the parenthesis opened before the date condition. The author and shop
        ' filters are appended after it, outside the date grouping.
        strFecha = strFecha & ")"

        ' Any negative codAutor means all authors.
        If codAutor > -1 Then
            strFecha = strFecha & " AND t_Libros.codInt=" & codAutor
        End If
        If tiendaSel <> "" Then
            ' conError holds shop codes separated by ", ". The four patterns match the code alone,
            ' first, in the middle or last. For example, with code T2 the value "T1, T2, T3"
            ' matches '% T2,%'.
            Dim tablaTda As String = "t_ventas"
            If tipo_Programa.Contains("Ventas_") Or tipo_Programa.Contains("Vtsd_") Then tablaTda = "t_ventas_Separar"
            strFecha = strFecha & " AND (" & tablaTda & ".conError Like '" & tiendaFiltro & "' Or " & tablaTda & ".conError Like '" & tiendaFiltro & ",%' Or " & tablaTda & ".conError Like '% " & tiendaFiltro & ",%' Or " & tablaTda & ".conError Like '% " & tiendaFiltro & "')" ' Que empiece por ese cod.Tda,....... Que esté seguido por una coma .....Que el código vaya precedido por espacio y siga una coma...
        End If

        dtAux = bd_anterior.ConsultaBD_DataTableReader(strFecha)
        Do While dtAux.Read
            dtRow = dtInformes.NewRow()
            ' id falls back to the operation date and is replaced by conError only when conError
            ' is non-null and non-empty.
            dtRow("id") = dtAux("fechaOperacion")
            If Not IsDBNull(dtAux("conError")) Then
                If dtAux("conError").ToString.Length > 0 Then
                    dtRow("id") = dtAux("conError")
                End If
            End If

            dtRow("codOperacion") = dtAux("fechaVenta") 'uso la misma columna para guardar la fecha de la venta--> ya puede estar cobrado el libro, pero la fechaVenta sirve para filtrar con la selección de fechas
            dtRow("CodLibro") = dtAux("tipoDocumento")
            dtRow("nombre") = dtAux("codigo")

            dtRow("fechaApunte") = dtAux("apellidos")
            dtRow("fechaValor") = dtAux("nombre")

            dtRow("haber") = dtAux("tUnidades")

            ' nombre, devoluciones and neto all start as the sale code. In the layaway branch neto
            ' is then overwritten.
            dtRow("devoluciones") = dtAux("codigo")
            dtRow("neto") = dtAux("codigo")

            'Si la venta está en T_Ventas...solo le tendría que sumar las entregas a cuenta: CODIGO--> CONERROR, FECHA APUNTE PUES LLEVA LA FECHA DE LA VENTA...
            'Si la venta está en VENTAS_SEPARAR...

            If tipo_Programa.Contains("Ventas_") Or tipo_Programa.Contains("Vtsd_") Then
                Dim totalEsteLib As Double = 0
                ' totalEsteLib starts at 0, so fechaValor gets whatever value it holds after this
                ' call.
                Dim aux As String = DbQueries.GetDescriptionAndAmount(bd_anterior, dtAux("codigo"), dtAux("conError"), totalEsteLib)

                ' The sale date and the returned description are joined with no separator.
                dtRow("codOperacion") = dtAux("fechaVenta") & "" & aux

                If Not IsDBNull(dtAux("conError")) Then
                    ' The outer IsDBNull check has to stay. And does not short-circuit, so the
                    ' comparison with "-1" runs even when the length test is false. The value "-1"
                    ' is treated as having no down payment.
                    If (dtAux("conError").ToString.Length > 0) And dtAux("conError") <> "-1" Then dtRow("fechaValor") = totalEsteLib 'Aunque haya varios libros de la misma venta...-->Meto la cantidad entregada a cuenta completo para no complicarme...
                End If
                ' This joins the two values as text, with no separator. For example, codigo 15 and
                ' conError "3" give "153".
                dtRow("neto") = dtAux("codigo") & dtAux("conError")
            End If


            dtInformes.Rows.Add(dtRow)
        Loop

        'REALIZO OTRA CONSULTA PARA LOS PRES/DEV Y OTRA PARA LOS ASOCIADOS A RES/DEV

        strFecha = "SELECT DISTINCT T_Ventas.codigo,  T_Operacio_Pres.fecha as fechaOperacion, T_Ventas.fechaVenta, T_Ventas.conError, tipoDocumento, apellidos, nombre, tUnidades" _
        & " FROM (((T_Ventas INNER JOIN T_Desglose ON T_Ventas.codigo = T_Desglose.codVenta)" _
        & " INNER JOIN T_Operacio_Pres ON T_Desglose.CodOper_Pres_Dev_Anu = T_Operacio_Pres.codigo)" _
        & " INNER JOIN T_Libros_Ventas ON T_Desglose.CodDetOperacion = T_Libros_Ventas.codDetOperacion)" _
        & " INNER JOIN T_Libros ON T_Libros_Ventas.referencia = T_Libros.referencia" _
        & " WHERE (((T_Operacio_Pres.fecha)>=#" & Format(desde, _dateFormat) & "# And" _
        & " (T_Operacio_Pres.fecha)<=#" & Format(hasta, _dateFormat) & "#) "
        If tipo_Programa.Contains("Ventas_") Or tipo_Programa.Contains("Vtsd_") Then
            strFecha = "SELECT  DISTINCT T_Ventas_Separar.codigo, T_Operacio_Pres.fecha as fechaOperacion, T_Ventas_Separar.fechaAlta as fechaVenta, T_Ventas_Separar.conError, tipoDocumento, apellidos, nombre, tUnidades" _
            & " FROM    ((((T_Ventas_Separar INNER JOIN T_Desglose_VentasSepar ON T_Ventas_Separar.codigo = T_Desglose_VentasSepar.codVenta)" _
            & " INNER JOIN T_Operacio_Pres ON T_Desglose_VentasSepar.CodoperacionVenta = T_Operacio_Pres.codigo)" _
            & " INNER JOIN T_Desglose ON T_Desglose_VentasSepar.codDetOperacion = T_Desglose.CodDetOperacion) " _
            & " INNER JOIN T_Libros_Ventas ON T_Desglose.CodDetOperacion = T_Libros_Ventas.codDetOperacion)" _
            & " INNER JOIN T_Libros ON T_Libros_Ventas.referencia = T_Libros.referencia" _
            & " WHERE (((T_Operacio_Pres.fecha)>=#" & Format(desde, _dateFormat) & "# And" _
            & " (T_Operacio_Pres.fecha)<=#" & Format(hasta, _dateFormat) & "#) "
        End If
        strFecha = strFecha & ")"

        If codAutor > -1 Then
            strFecha = strFecha & " AND t_Libros.codInt=" & codAutor
        End If
        If tiendaSel <> "" Then
            Dim tablaTda As String = "t_ventas"
            If tipo_Programa.Contains("Ventas_") Or tipo_Programa.Contains("Vtsd_") Then tablaTda = "t_ventas_Separar"
            strFecha = strFecha & " AND (" & tablaTda & ".conError Like '" & tiendaFiltro & "' Or " & tablaTda & ".conError Like '" & tiendaFiltro & ",%' Or " & tablaTda & ".conError Like '% " & tiendaFiltro & ",%' Or " & tablaTda & ".conError Like '% " & tiendaFiltro & "')" ' Que empiece por ese cod.Tda,....... Que esté seguido por una coma .....Que el código vaya precedido por espacio y siga una coma...
        End If
        dtAux = bd_anterior.ConsultaBD_DataTableReader(strFecha)
        ' This pass maps rows exactly like the first one, but the date comes from T_Operacio_Pres.
        Do While dtAux.Read
            dtRow = dtInformes.NewRow()
            dtRow("id") = dtAux("fechaOperacion")
            If Not IsDBNull(dtAux("conError")) Then
                If dtAux("conError").ToString.Length > 0 Then
                    dtRow("id") = dtAux("conError")
                End If
            End If

            dtRow("codOperacion") = dtAux("fechaVenta") 'uso la misma columna para guardar la fecha de la venta--> ya puede estar cobrado el libro, pero la fechaVenta sirve para filtrar con la selección de fechas
            dtRow("CodLibro") = dtAux("tipoDocumento")
            dtRow("nombre") = dtAux("codigo")

            dtRow("fechaApunte") = dtAux("apellidos")
            dtRow("fechaValor") = dtAux("nombre")

            dtRow("haber") = dtAux("tUnidades")

            dtRow("devoluciones") = dtAux("codigo")
            dtRow("neto") = dtAux("codigo")

            'Si la venta está en T_Ventas...solo le tendría que sumar las entregas a cuenta: CODIGO--> CONERROR, FECHA APUNTE PUES LLEVA LA FECHA DE LA VENTA...
            'Si la venta está en VENTAS_SEPARAR...

            If tipo_Programa.Contains("Ventas_") Or tipo_Programa.Contains("Vtsd_") Then
                Dim totalEsteLib As Double = 0
                Dim aux As String = DbQueries.GetDescriptionAndAmount(bd_anterior, dtAux("codigo"), dtAux("conError"), totalEsteLib)

                dtRow("codOperacion") = dtAux("fechaVenta") & "" & aux

                If Not IsDBNull(dtAux("conError")) Then
                    If (dtAux("conError").ToString.Length > 0) And dtAux("conError") <> "-1" Then dtRow("fechaValor") = totalEsteLib 'Aunque haya varios libros de la misma venta...-->Meto la cantidad entregada a cuenta completo para no complicarme...
                End If
                dtRow("neto") = dtAux("codigo") & dtAux("conError")
            End If


            dtInformes.Rows.Add(dtRow)
        Loop



        'AHORA PARA LAS RESERVAS...todo la cantidad del resto q aguarda...
        ' T_operacio_res y T_ventas_separar.fechaAlta

        strFecha = "SELECT DISTINCT T_ventas_separar.codigo,  T_Operacio_Res.fecha as fechaOperacion, T_ventas_separar.fechaAlta as fechaVenta, T_ventas_separar.conError, tipoDocumento, apellidos, nombre, tUnidades" _
        & " FROM ((((T_Ventas_Separar INNER JOIN T_Desglose_VentasSepar ON T_Ventas_Separar.codigo = T_Desglose_VentasSepar.codVenta)" _
        & " INNER JOIN T_Operacio_Res ON T_Desglose_VentasSepar.CodOper_Res_Dev = T_Operacio_Res.codigo)" _
        & " INNER JOIN T_Desglose ON T_Desglose_VentasSepar.codDetOperacion = T_Desglose.CodDetOperacion)" _
        & " INNER JOIN T_Libros_Ventas ON T_Desglose.CodDetOperacion = T_Libros_Ventas.codDetOperacion)" _
        & " INNER JOIN T_Libros ON T_Libros_Ventas.referencia = T_Libros.referencia" _
        & " WHERE (((T_Operacio_Res.fecha)>=#" & Format(desde, _dateFormat) & "# And" _
        & " (T_Operacio_Res.fecha)<=#" & Format(hasta, _dateFormat) & "#) "
        If tipo_Programa.Contains("Ventas_") Or tipo_Programa.Contains("Vtsd_") Then
            strFecha = "SELECT DISTINCT T_ventas_separar.codigo,  T_Operacio_Res.fecha as fechaOperacion, T_ventas_separar.fechaAlta as fechaVenta, T_ventas_separar.conError, tipoDocumento, apellidos, nombre, tUnidades" _
            & " FROM ((((T_Ventas_Separar INNER JOIN T_Desglose_VentasSepar ON T_Ventas_Separar.codigo = T_Desglose_VentasSepar.codVenta)" _
            & " INNER JOIN T_Operacio_Res ON T_Desglose_VentasSepar.CodOper_Res_Dev = T_Operacio_Res.codigo)" _
            & " INNER JOIN T_Desglose ON T_Desglose_VentasSepar.codDetOperacion = T_Desglose.CodDetOperacion)" _
            & " INNER JOIN T_Libros_Ventas ON T_Desglose.CodDetOperacion = T_Libros_Ventas.codDetOperacion)" _
            & " INNER JOIN T_Libros ON T_Libros_Ventas.referencia = T_Libros.referencia" _
            & " WHERE (((T_Operacio_Res.fecha)>=#" & Format(desde, _dateFormat) & "# And" _
            & " (T_Operacio_Res.fecha)<=#" & Format(hasta, _dateFormat) & "#) "
        End If
        strFecha = strFecha & ")"

        If codAutor > -1 Then
            strFecha = strFecha & " AND t_Libros.codInt=" & codAutor
        End If
        If tiendaSel <> "" Then
            strFecha = strFecha & " AND (t_ventas_Separar.conError Like '" & tiendaFiltro & "' Or t_ventas_Separar.conError Like '" & tiendaFiltro & ",%' Or t_ventas_Separar.conError Like '% " & tiendaFiltro & ",%' Or t_ventas_Separar.conError Like '% " & tiendaFiltro & "')" ' Que empiece por ese cod.Tda,....... Que esté seguido por una coma .....Que el código vaya precedido por espacio y siga una coma...
        End If
        dtAux = bd_anterior.ConsultaBD_DataTableReader(strFecha)
        ' This is the reservation pass. It maps rows like the others, except that the amount and
        ' the units are negated.
        Do While dtAux.Read
            dtRow = dtInformes.NewRow()
            dtRow("id") = dtAux("fechaOperacion")
            If Not IsDBNull(dtAux("conError")) Then
                If dtAux("conError").ToString.Length > 0 Then
                    dtRow("id") = dtAux("conError")
                End If
            End If

            dtRow("codOperacion") = dtAux("fechaVenta") 'uso la misma columna para guardar la fecha de la venta--> ya puede estar cobrado el libro, pero la fechaVenta sirve para filtrar con la selección de fechas
            dtRow("CodLibro") = dtAux("tipoDocumento")
            dtRow("nombre") = dtAux("codigo")

            ' The sign is flipped so reservations subtract from the totals. For example, 3 units
            ' are stored as -3.
            dtRow("fechaApunte") = -dtAux("apellidos")
            dtRow("fechaValor") = dtAux("nombre")

            dtRow("haber") = -dtAux("tUnidades")

            dtRow("devoluciones") = dtAux("codigo")
            dtRow("neto") = dtAux("codigo")

            'Si la venta está en T_Ventas...solo le tendría que sumar las entregas a cuenta: CODIGO--> CONERROR, FECHA APUNTE PUES LLEVA LA FECHA DE LA VENTA...
            'Si la venta está en VENTAS_SEPARAR...

            If tipo_Programa.Contains("Ventas_") Or tipo_Programa.Contains("Vtsd_") Then
                Dim totalEsteLib As Double = 0
                Dim aux As String = DbQueries.GetDescriptionAndAmount(bd_anterior, dtAux("codigo"), dtAux("conError"), totalEsteLib)

                dtRow("codOperacion") = dtAux("fechaVenta") & "" & aux

                If Not IsDBNull(dtAux("conError")) Then
                    If (dtAux("conError").ToString.Length > 0) And dtAux("conError") <> "-1" Then dtRow("fechaValor") = totalEsteLib 'Aunque haya varios libros de la misma venta...-->Meto la cantidad entregada a cuenta completo para no complicarme...
                End If
                dtRow("neto") = dtAux("codigo") & dtAux("conError")
            End If


            dtInformes.Rows.Add(dtRow)
        Loop

        ' ACTUALIZO CON LOS DATOS NECESARIOS MAS Q NADA PARA HACER DESPUÉS LAS CONSULTAS DEL DETALLADO...
        Dim sw As Integer = adpInformes.Update(dtInformes)

        'Terminadas las partes actualizo una marca en la BD
        Dim tw As Integer = bdInformes.GrabacionBD("UPDATE Info_Tablas_Separadas SET ListoBeneficiosAutor = 'OK' WHERE nomEmp = '" & Replace(Emp_Nombre, "'", "''") & "' AND nomBd = '" & Replace(espacio, "'", "''") & "'")

        ' In migration mode, the period text stored under this shop code is removed first.
        If (migracion) Then
            bdInformes.GrabacionBD("DELETE * FROM TextosInformes WHERE codigo = '" & tiendaFiltro & "'")
        End If


        ' The period label uses ToShortDateString, which follows the current culture. The queries
        ' use _dateFormat instead, so the two formats can differ.
        Dim ty As Integer = bdInformes.GrabacionBD("INSERT INTO TextosInformes (codigo, Poblacion) VALUES ('" & tiendaFiltro & "', '" & desde.ToShortDateString & " - " & hasta.ToShortDateString & "')")

    End Sub

#End Region 'Fin Listado de Beneficios_Autores

End Class
