' Rebuilds the Listado_ConsumoVales report table from discount vouchers that were emitted and
' returned between Desde and Hasta, then writes the report header into Listado_Espe. The table is
' emptied first and its columns are loaded into a DataTable. Two queries against bd then append
' rows, and a single adapter Update writes them all. Both queries are filtered by the shared
' fields tipoVale, TerminalListado, migracion and tiendaSel. The header labels are translated only
' when idiomaTrad is set.
Imports Utilidades

Partial Public Class Listados_Caja
    Public Sub CrearListadoConsumoValesDescuento()
        ' Emptying the table first means the Fill below loads only its column schema, so every row
        ' in tablaVales is one added by the loops and is inserted on Update.
        Dim ok As Integer = bdInformes.GrabacionBD("DELETE FROM Listado_ConsumoVales")

        Dim tablaVales As New DataTable
        Dim da As New OleDb.OleDbDataAdapter("SELECT * FROM Listado_ConsumoVales", conexionInformes)
        Dim cb As New OleDb.OleDbCommandBuilder(da)
        ' GetInsertCommand(True) names the insert parameters after the columns; da.Update relies
        ' on this insert command for the added rows.
        da.InsertCommand = cb.GetInsertCommand(True)
        Dim FilasC As Integer = da.Fill(tablaVales)

        ' Emitted vouchers joined to their discount data, limited to CLIE_DEVO = 'VENTA' and to
        ' dates formatted with formatoFecha inside #-delimited literals.
        Dim strDesc As String = "SELECT DESCRIPCION, TRABAJO, CAJA, CLIE_DEVO, TICK_CLIE, FECHA, VENT_VALE, CANT_VALE, VALE_USADO, 'VENTA' AS TIPO_TRAN, N_TICKET, N_ETIQUETA, TIPO_DESCU, VALOR_DESCU " &
            "FROM VC_VALE_EMITIDO INNER JOIN VC_VALE_DESCU ON VC_VALE_EMITIDO.COD_VALE= VC_VALE_DESCU.COD_VALE " &
            "WHERE CLIE_DEVO ='VENTA' AND FECHA BETWEEN #" & Format(Desde, formatoFecha) & "# AND #" & Format(Hasta, formatoFecha) & "#"
        ' With tipoVale 3 the query keeps gestionado rows with non-negative VALOR_DESCU; with any
        ' other value it keeps the rows that are not gestionado.
        If tipoVale = 3 Then
            strDesc = strDesc & " AND gestionado= TRUE AND VALOR_DESCU>=0" 'Vales gestionados versión>1.4.1
        Else
            strDesc = strDesc & " AND gestionado= FALSE" 'Vales gestionados versión>1.4.1
        End If
        ' A TerminalListado of -1 or less adds no terminal filter; for example, 2 appends " AND
        ' CAJA='2'".
        strDesc = strDesc & IIf(TerminalListado > -1, " AND CAJA='" & TerminalListado & "'", "")

        ' Single quotes in tiendaSel are doubled so the literal stays closed, e.g. A'B becomes
        ' 'A''B'.
        If migracion = True And tiendaSel <> "" Then
            strDesc = strDesc & " AND TIENDA= '" & Replace(tiendaSel, "'", "''") & "'"
        End If

        strDesc = strDesc & " ORDER BY FECHA"

        Dim lector As DataTableReader = bd.ConsultaBD_DataTableReader(strDesc)
        While lector.Read
            Dim Fila As DataRow = tablaVales.NewRow
            Fila.Item("DESCRIPCION") = lector.Item("DESCRIPCION")
            Fila.Item("TRABAJO") = lector.Item("TRABAJO") 'Punto de venta
            ' CAJA is filled from TRABAJO, not from the CAJA column the query selects.
            Fila.Item("CAJA") = lector.Item("TRABAJO") 'Punto de venta
            ' A DBNull value gives an empty ToString, so null and whitespace-only names both
            ' become "ANÓNIMO".
            Fila.Item("CLIE_DEVO") = IIf(lector.Item("CLIE_DEVO").ToString.Trim = "", "ANÓNIMO", lector.Item("CLIE_DEVO"))
            ' An empty text, including DBNull, is stored as an empty string; otherwise the value
            ' is copied.
            Fila.Item("TICK_CLIE") = IIf(lector.Item("TICK_CLIE").ToString.Length = 0, "", lector.Item("TICK_CLIE"))
            ' With tipoVale 3 both N_TICKET and DESCUENTO take N_ETIQUETA, otherwise both take
            ' N_TICKET. CANT_VALE is always -1 and VALE_USADO always 0. A null VENT_VALE leaves
            ' just the "ETV: " prefix.
            If tipoVale = 3 Then
                Fila.Item("VENT_VALE") = "ETV: " & IIf(IsDBNull(lector.Item("VENT_VALE")), "", lector.Item("VENT_VALE"))
                Fila.Item("FECHA") = lector.Item("FECHA")
                Fila.Item("TIPO_TRAN") = "VENTA"
                Fila.Item("CANT_VALE") = -1
                Fila.Item("N_TICKET") = lector.Item("N_ETIQUETA")
                Fila.Item("VALE_USADO") = 0
                Fila.Item("DESCUENTO") = lector.Item("N_ETIQUETA")
            Else
                Fila.Item("VENT_VALE") = "ETV: " & IIf(IsDBNull(lector.Item("VENT_VALE")), "", lector.Item("VENT_VALE"))
                Fila.Item("FECHA") = lector.Item("FECHA")
                Fila.Item("TIPO_TRAN") = "VENTA"
                Fila.Item("CANT_VALE") = -1
                Fila.Item("N_TICKET") = lector.Item("N_TICKET")
                Fila.Item("VALE_USADO") = 0
                Fila.Item("DESCUENTO") = lector.Item("N_TICKET")
            End If
            ' The selected TIPO_DESCU and VALOR_DESCU values are not copied; both columns get text
            ' labels, and VALOR_DESCU marks the row as coming from the emitted-voucher query.
            Fila.Item("TIPO_DESCU") = "VENTA"
            Fila.Item("VALOR_DESCU") = "VENTA"
            tablaVales.Rows.Add(Fila)
        End While
        ' The reader is closed before the variable is reused for the second query.
        lector.Close()

        ' Returned vouchers, where CLIE_DEVO holds something other than 'VENTA', with the same
        ' date, tipoVale, terminal and shop filters as the first query.
        strDesc = "SELECT DESCRIPCION, TRABAJO, CAJA, CLIE_DEVO, TICK_CLIE, FECHA, VENT_VALE, CANT_VALE, VALE_USADO, 'DEVOLUCION' AS TIPO_TRAN, N_TICKET, N_ETIQUETA, TIPO_DESCU, VALOR_DESCU " &
            "FROM VC_VALE_DEVUELTO INNER JOIN VC_VALE_DESCU ON VC_VALE_DEVUELTO.COD_VALE = VC_VALE_DESCU.COD_VALE " &
            "WHERE CLIE_DEVO <> 'VENTA' AND FECHA BETWEEN #" & Format(Desde, formatoFecha) & "# AND #" & Format(Hasta, formatoFecha) & "#"
        If tipoVale = 3 Then
            strDesc = strDesc & " AND gestionado= TRUE AND VALOR_DESCU>=0"
        Else
            strDesc = strDesc & " AND gestionado= FALSE"
        End If

        strDesc = strDesc & IIf(TerminalListado > -1, " AND CAJA='" & TerminalListado & "'", "")

        If migracion = True And tiendaSel <> "" Then
            strDesc = strDesc & " AND TIENDA= '" & Replace(tiendaSel, "'", "''") & "'"
        End If

        strDesc = strDesc & " ORDER BY FECHA"

        ' These rows go into the same tablaVales, after the emitted ones.
        lector = bd.ConsultaBD_DataTableReader(strDesc)
        While lector.Read
            Dim Fila As DataRow = tablaVales.NewRow
            Fila.Item("DESCRIPCION") = lector.Item("DESCRIPCION")
            Fila.Item("TRABAJO") = lector.Item("TRABAJO") 'Punto de venta
            Fila.Item("CAJA") = lector.Item("TRABAJO") 'Punto de venta
            ' Unlike the first query, this one does not fix CLIE_DEVO to 'VENTA', so blank or null
            ' values can occur here and become "ANÓNIMO".
            Fila.Item("CLIE_DEVO") = IIf(lector.Item("CLIE_DEVO").ToString.Trim = "", "ANÓNIMO", lector.Item("CLIE_DEVO"))
            Fila.Item("TICK_CLIE") = IIf(lector.Item("TICK_CLIE").ToString.Length = 0, "", lector.Item("TICK_CLIE"))
            If tipoVale = 3 Then
                Fila.Item("VENT_VALE") = "ETV: " & IIf(IsDBNull(lector.Item("VENT_VALE")), "", lector.Item("VENT_VALE"))
                Fila.Item("FECHA") = lector.Item("FECHA")
                Fila.Item("TIPO_TRAN") = "VENTA"
                Fila.Item("CANT_VALE") = -1
                Fila.Item("N_TICKET") = lector.Item("N_ETIQUETA")
                Fila.Item("VALE_USADO") = 0
                Fila.Item("DESCUENTO") = lector.Item("N_ETIQUETA")
            Else
                Fila.Item("VENT_VALE") = "ETV: " & IIf(IsDBNull(lector.Item("VENT_VALE")), "", lector.Item("VENT_VALE"))
                Fila.Item("FECHA") = lector.Item("FECHA")
                Fila.Item("TIPO_TRAN") = "VENTA"
                Fila.Item("CANT_VALE") = -1
                Fila.Item("N_TICKET") = lector.Item("N_TICKET")
                Fila.Item("VALE_USADO") = 0
                Fila.Item("DESCUENTO") = lector.Item("N_TICKET")
            End If
            Fila.Item("TIPO_DESCU") = "VENTA"
            ' VALOR_DESCU is the only column whose value differs between the two loops, so it is
            ' what separates returned rows from emitted ones in Listado_ConsumoVales.
            Fila.Item("VALOR_DESCU") = "DEVOLUCION"
            tablaVales.Rows.Add(Fila)
        End While
        lector.Close()

        ' One Update call sends every added row through the insert command, so nothing reaches the
        ' report table until both loops have finished.
        da.Update(tablaVales)
        '##########################################################################################################################'
        'ESpecificaciones de consumo: tipo de vale, versión escalandon, periodo inform, etc. 
        ok = bdInformes.GrabacionBD("INSERT INTO Listado_Espe (nombre_empre,fi_Caso_B,logo_empre, icono1,periodo_inform) " &
                                "VALUES ('" & Replace(Emp_Nombre, "'", "''") & "','" & Replace(espacio, "'", "''") & "','LogoTickets', 1,'" & Desde.ToShortDateString & "-" & Hasta.ToShortDateString & "')")

        ' The header row was just inserted with company name, logo and period. This UPDATE, like
        ' the later ones, has no WHERE clause and so sets the title on every row of Listado_Espe.
        If tipoVale = 3 Then
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET TituloInforme4 ='VALES DESCUENTO VIGENTES (TICKETS)'")
        Else
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET TituloInforme4 ='CHEQUES DESCUENTO VIGENTES (TICKETS)'")
        End If

        ' The vigencia label columns are set only when idiomaTrad is non-empty. Each text is
        ' translated through Principal.traducirTexto and passed through TextoSql before it is
        ' placed in the quoted literal.
        If idiomaTrad <> "" Then
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia1=" & "'" & TextoSql(Principal.traducirTexto(bd, "Tipo")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia2=" & "'" & TextoSql(Principal.traducirTexto(bd, "TRABAJO")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia3=" & "'" & TextoSql(Principal.traducirTexto(bd, "Emitido")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia4=" & "'" & TextoSql(Principal.traducirTexto(bd, "Devuelto")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia5=" & "'" & TextoSql(Principal.traducirTexto(bd, "FECHA")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia6=" & "'" & TextoSql(Principal.traducirTexto(bd, "Descuento")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia9=" & "'" & TextoSql(Principal.traducirTexto(bd, "Caja")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia10=" & "'" & TextoSql(Principal.traducirTexto(bd, "P. Venta")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia11=" & "'" & TextoSql(Principal.traducirTexto(bd, "Anonimo")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia12=" & "'" & TextoSql(Principal.traducirTexto(bd, "Num cliente")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia13=" & "'" & TextoSql(Principal.traducirTexto(bd, "Num vale")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia14=" & "'" & TextoSql(Principal.traducirTexto(bd, "Num ticket")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia18=" & "'" & TextoSql(Principal.traducirTexto(bd, "Nombre")) & "'")
            ' vigencia19 and vigencia20 both get the translation of "Fecha".
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia19=" & "'" & TextoSql(Principal.traducirTexto(bd, "Fecha")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia20=" & "'" & TextoSql(Principal.traducirTexto(bd, "Fecha")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia21=" & "'" & TextoSql(Principal.traducirTexto(bd, "Estado")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia22=" & "'" & TextoSql(Principal.traducirTexto(bd, "Vencido")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia23=" & "'" & TextoSql(Principal.traducirTexto(bd, "Vigente")) & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia27=" & "'" & TextoSql(Principal.traducirTexto(bd, "Total")) & "'")
            ' vigencia24 joins its label with Hasta, and vigencia25 joins its label with Desde,
            ' both as short dates.
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia24=" & "'" & TextoSql(Principal.traducirTexto(bd, "Vigente hasta")) & " " & Hasta.ToShortDateString & "'")
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia25=" & "'" & TextoSql(Principal.traducirTexto(bd, "Vigente a partir del")) & " " & Desde.ToShortDateString & "'")
            ' The period summary label is the last header column written.
            ok = bdInformes.GrabacionBD("UPDATE Listado_Espe SET vigencia26=" & "'" & TextoSql(Principal.traducirTexto(bd, "Resumen del período")) & "'")
        End If

    End Sub


End Class
