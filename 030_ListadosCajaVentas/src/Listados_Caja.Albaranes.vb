' Builds the albarán listing in the reports database from the sales history read through bd.
' Grouped HISTORICO rows drive a nested loop that fetches each ticket's lines and turns each line
' into a T_InfAlbaran row in a DataTable. All those rows are inserted with one adapter Update,
' while the sold amount, base cost and ticket count are summed for the RESUMEN table. The same
' DataTable is then reset and reused to copy raw HISTORICO rows into T_InfAlbaran_Linea. Report
' labels in ARRINFORMES_INFORMES are translated last, only when the language is not Spanish.
Imports System.Data.OleDb

Partial Public Class Listados_Caja

    ' *************************** VARIABLES A NIVEL DE CLASE **************************************
    ' BD DE INFORMES
    ' --------------------------

#Region "Listado Albaranes"

    ''' <summary>
    ''' The order of steps matters. The table must exist before the adapter reads it, and the first
    ''' Update must run before Reset clears the rows. The RESUMEN totals are written only after
    ''' every ticket line has been visited.
    ''' </summary>
    Private Sub CrearListadoAlbaran()
        ' creamos las tablas necesarias
        Dim conta_tickets As Long = 0, coste_total As Double = 0, coste_Total_base As Double = 0
        Dim sql As String = ""

        'Grabamos las tablas
        bdInformes.GrabacionBD("create table T_InfAlbaran ( nombre char (250), ticket int, ventas double, fecha DateTime, tienda char (70), Costes Double, CosteBase char (70), Albaran int, Hora DateTime, Cliente char (250), Articulo char (250), Empleado char (250), TotalTicket double, Neto double, Descuento double, Tipo char (70), Concepto char (70))")
        Dim RegistroDT As DataTableReader

        Dim RegistroInfAlbaran As DataTable, Cs_UpInfAlbaran As OleDbDataAdapter, CbInfAlbaran As OleDbCommandBuilder

        If HaMigrado Then
            If Desde <= fechaMigracion Then
                ' Runs only when the data has been migrated and the range starts on or before the
                ' migration date. It builds a second Listados_Caja from the
                ' Listados_Caja_Ventas_Tpv namespace with the same connections, range, store and
                ' language. Its own CrearListadoAlbaran runs only when that instance's continuar
                ' flag is set, and it runs before this method fills its adapter below.
                Dim Listado As New Listados_Caja_Ventas_Tpv.Listados_Caja(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, Desde, Hasta, List_Completo, tiendaSel, False, "", "", -1L, -1)
                If Listado.continuar Then
                    ' volvemos a crear el listado
                    Listado.CrearListadoAlbaran()
                End If
            End If
        End If

        ' Ponemos el registro de Informes
        RegistroInfAlbaran = New DataTable
        Cs_UpInfAlbaran = New OleDbDataAdapter("select * from T_InfAlbaran", conexionInformes)
        CbInfAlbaran = New OleDbCommandBuilder(Cs_UpInfAlbaran)
        ' With True, the builder names the insert parameters after the T_InfAlbaran columns, so
        ' Update can map each new DataRow onto them.
        Cs_UpInfAlbaran.InsertCommand = CbInfAlbaran.GetInsertCommand(True)
        ' Fill gives the DataTable the schema of T_InfAlbaran, so NewRow below has every column.
        ' Any rows loaded here stay Unchanged, so Update does not insert them again.
        Dim n_tpv As Integer = Cs_UpInfAlbaran.Fill(RegistroInfAlbaran)

        ' One row per series, ticket, date and store, with the ticket's client and number. Coste is
        ' Sum(Can*PCos), so 2 units at 3.5 give 7. Between includes both Desde and Hasta.
        sql = "SELECT HISTORICO.NUMSER, HISTORICO.TICKET, HISTORICO.FECHA, HISTORICO.TIENDA, Sum(TotalSiva) AS Importe, Sum(Can*PCos) AS Coste, First(CosteBase), HISTORICO.CLIENTE, HISTORICO.NUMTICKET " & _
                "FROM HISTORICO GROUP BY HISTORICO.NUMSER, HISTORICO.TICKET, HISTORICO.FECHA, HISTORICO.TIENDA, HISTORICO.CLIENTE, HISTORICO.NUMTICKET " & _
                "HAVING (((HISTORICO.FECHA) Between #" & Format(Desde, formatoFecha) & "# And #" & Format(Hasta, formatoFecha) & "#)) "

        RegistroDT = bd.ConsultaBD_DataTableReader(sql)

        Dim RegistroT As DataTableReader

        While RegistroDT.Read
            ' Counts grouped header rows, not lines, so a ticket whose line query returns nothing
            ' still adds one to Número de Albaranes.
            conta_tickets += 1
            ' Store types whose tipo_Programa contains Confecciones, Zapatos or Regalo keep their
            ' lines in historico_t keyed by MovtoNumSerie. Every other type reads historico by
            ' ticket, and both use the header's NUMSER.
            If tipo_Programa.Contains("Confecciones") Or tipo_Programa.Contains("Zapatos") Or tipo_Programa.Contains("Regalo") Then
                sql = "select * from historico_t where MovtoNumSerie = " & RegistroDT.Item("NUMSER")
            Else
                sql = "select * from historico where ticket = " & RegistroDT.Item("NUMSER")
            End If
            RegistroT = bd.ConsultaBD_DataTableReader(sql)
            While RegistroT.Read
                Dim RegistroInfAlbaran_Linea = RegistroInfAlbaran.NewRow
                RegistroInfAlbaran_Linea.Item("Albaran") = RegistroDT.Item("TICKET")
                RegistroInfAlbaran_Linea.Item("Fecha") = RegistroDT.Item("FECHA")
                ' Fecha and Hora both take the same FECHA value, so the report can show the date
                ' and the time from one field.
                RegistroInfAlbaran_Linea.Item("Hora") = RegistroDT.Item("FECHA")
                ' A blank or whitespace-only client is shown as CLIENTE CONTADO.
                RegistroInfAlbaran_Linea.Item("Cliente") = IIf(RegistroDT.Item("CLIENTE").ToString.Trim = "", "CLIENTE CONTADO", RegistroDT.Item("CLIENTE"))
                RegistroInfAlbaran_Linea.Item("Articulo") = RegistroT.Item("MovtoCantidad") & " x " & RegistroT.Item("MovtoDescripcion")
                RegistroInfAlbaran_Linea.Item("Empleado") = RegistroT.Item("MovtoEmpleado")
                ' venta compartida entre varios empleados
                If RegistroT.Item("MovtoVentaCompartida") = -1 Then
                    ' A line flagged -1 as a shared sale replaces the single MovtoEmpleado with
                    ' the value computed from the ticket number, article code and movement type.
                    RegistroInfAlbaran_Linea.Item("Empleado") = Principal.ObtenerEmpleadosVentaCompartida(bd, CLng(RegistroDT.Item("NUMTICKET")), CLng(RegistroT.Item("MovtoVtaArticCodigo")), CStr(RegistroT.Item("MovtoTipo")), False)
                End If
                RegistroInfAlbaran_Linea.Item("Tienda") = RegistroDT.Item("TIENDA")
                ' TotalTicket repeats the whole ticket's Sum(TotalSiva) on every one of its lines.
                RegistroInfAlbaran_Linea.Item("TotalTicket") = RegistroDT.Item("Importe")
                ' Both discounts are taken from the gross line amount. For example, MovtoImporte
                ' 50 with MovtoDescuento 5 and MovtoDescuento2 2 gives Neto 43 and Descuento 7.
                RegistroInfAlbaran_Linea.Item("Neto") = RegistroT.Item("MovtoImporte") - (RegistroT.Item("MovtoDescuento") + RegistroT.Item("MovtoDescuento2"))
                RegistroInfAlbaran_Linea.Item("Descuento") = RegistroT.Item("MovtoDescuento") + RegistroT.Item("MovtoDescuento2")
                If RegistroT.Item("MovtoTipo") = "VEN" Then
                    ' Only VEN lines add to the totals, and coste_total sums MovtoImporte before
                    ' any discount. It is later stored as Importe Total Vendido.
                    coste_total += RegistroT.Item("MovtoImporte")
                    ' El coste Base
                    If tipo_Programa.Contains("Confecciones") Or tipo_Programa.Contains("Zapatos") Or tipo_Programa.Contains("Regalo") Then
                        ' Base cost is the unit cost times the quantity, so a unit cost of 4 on 3
                        ' units adds 12. In this branch the cost is looked up by article and size,
                        ' with a null MovtoTalla treated as U.
                        coste_Total_base += Principal.obtenerCosteProdxCodigo_textil(bd, CLng(RegistroT.Item("MovtoVtaArticCodigo")), CStr(IIf(IsDBNull(RegistroT.Item("MovtoTalla")), "U", RegistroT.Item("MovtoTalla")))) * RegistroT.Item("MovtoCantidad")
                    Else
                        coste_Total_base += Principal.ObtenerCosteProdXCodigo(bd, CLng(RegistroT.Item("MovtoVtaArticCodigo"))) * RegistroT.Item("MovtoCantidad")
                    End If
                    ' Tipo and Concepto are set only for VEN lines. Lines of any other type are
                    ' still added, but these two columns stay unset.
                    RegistroInfAlbaran_Linea.Item("Tipo") = "V"
                    RegistroInfAlbaran_Linea.Item("Concepto") = "Venta"
                End If
                RegistroInfAlbaran.Rows.Add(RegistroInfAlbaran_Linea)
                '------------------------------------------------------------------------------------------
            End While
        End While
        'Actualizamos el número de filas insertadas
        n_tpv = Cs_UpInfAlbaran.Update(RegistroInfAlbaran)


        'Actualizamos el resumen
        Dim filas As Integer
        ' CStr follows the current culture, so a decimal comma becomes a dot for the SQL literal.
        ' For example, 1234,5 is written as 1234.5.
        filas = bdInformes.GrabacionBD("INSERT INTO RESUMEN VALUES ('Importe Total Vendido'," + Replace(CStr(coste_total), ",", "."))
        filas = bdInformes.GrabacionBD("INSERT INTO RESUMEN VALUES ('Coste Total Base Vendido'," + Replace(CStr(coste_Total_base), ",", "."))
        bdInformes.GrabacionBD("insert into resumen values ('Número de Albaranes'," & Replace(CStr(conta_tickets), ",", "."))
        ' Single quotes in the company name are doubled so the string literal stays intact. The
        ' period text uses the short date format of the current culture.
        bdInformes.GrabacionBD("insert into resumen values ('Período DESDE HASTA','" & Replace(Emp_Nombre, "'", "''") & "','" & espacio & "Período DESDE " & Desde.ToShortDateString & " HASTA " & Hasta.ToShortDateString & "')")

        ' si hay migración, se graba lo siguiente en la tabla T_migracion
        If migracion Then
            ' Runs only when the migracion flag is set, and records the selected store with its
            ' quotes doubled.
            filas = bdInformes.GrabacionBD("insert into t_migracion values ('" & Replace(tiendaSel, "'", "''") & "'")
        End If

        bdInformes.GrabacionBD("delete from borrar")

        '--------------------------------------------------------------------
        RegistroInfAlbaran.Reset()
        ' Reset has cleared both rows and columns, so Fill here rebuilds the schema from
        ' T_InfAlbaran_Linea before new rows are added. A fresh builder produces the insert
        ' command for that table.
        Cs_UpInfAlbaran = New OleDbDataAdapter("select * from T_InfAlbaran_Linea", conexionInformes)
        CbInfAlbaran = New OleDbCommandBuilder(Cs_UpInfAlbaran)
        Cs_UpInfAlbaran.InsertCommand = CbInfAlbaran.GetInsertCommand(True)
        n_tpv = Cs_UpInfAlbaran.Fill(RegistroInfAlbaran)
        ' This second pass reads ungrouped HISTORICO rows in the same inclusive date range. Unlike
        ' the grouped query, it also filters by store when tiendaSel is not empty, with quotes
        ' doubled.
        sql = "SELECT * FROM HISTORICO WHERE (FECHA Between #" & Format(Desde, formatoFecha) & "# And #" & Format(Hasta, formatoFecha) & "#)"
        If tiendaSel <> "" Then
            sql = sql + " AND TIENDA='" & Replace(tiendaSel, "'", "''") & "'"
        End If

        RegistroDT = bd.ConsultaBD_DataTableReader(sql)
        While RegistroDT.Read
            Dim RegistroInfAlbaran_Linea = RegistroInfAlbaran.NewRow
            RegistroInfAlbaran_Linea.Item("Ticket") = RegistroDT.Item("TICKET")
            RegistroInfAlbaran_Linea.Item("Descripcion") = RegistroDT.Item("nombre")
            RegistroInfAlbaran_Linea.Item("CodTienda") = RegistroDT.Item("Tienda")
            ' The Cliente column of T_InfAlbaran_Linea receives the HISTORICO ventas value, as the
            ' code stands.
            RegistroInfAlbaran_Linea.Item("Cliente") = RegistroDT.Item("ventas")
            RegistroInfAlbaran.Rows.Add(RegistroInfAlbaran_Linea)

        End While
        'Actualizamos el número de filas insertadas
        n_tpv = Cs_UpInfAlbaran.Update(RegistroInfAlbaran)

        ' Traducción de los textos del informe
        If idiomaTrad <> "ESPAÑOL" Then
            ' These UPDATE statements have no WHERE clause, so each translated label is written to
            ' every row of ARRINFORMES_INFORMES. TextoSql wraps each translated text before it is
            ' placed inside the quotes.
            bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET COMENTARIO1='" & TextoSql(Principal.traducirTexto(bd, "Listado de Albaranes")) & "'")
            'coordenadas del cliente
            bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET DOMICILIO1='" & TextoSql(Principal.traducirTexto(bd, "NUMSER")) & "'")
            'TELEFONO1
            filas = bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET TELEFONO1='" & TextoSql(Principal.traducirTexto(bd, "HASTA")) & "'")
            'PROVINCIA1
            bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET PROVINCIA1='" & TextoSql(Principal.traducirTexto(bd, "Albarán")) & "'")
            'CIF1/PAIS1/EMAIL1
            filas = bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET PAIS1='" & TextoSql(Principal.traducirTexto(bd, "Cantidad")) & "'")
            filas = bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET EMAIL1='" & TextoSql(Principal.traducirTexto(bd, "Descripción")) & "'")
            filas = bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET CIF1='" & TextoSql(Principal.traducirTexto(bd, "PVP")) & "'")
            filas = bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET MENSAJE1='" & TextoSql(Principal.traducirTexto(bd, "Total Vendido")) & "'")
            filas = bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET MENSAJE2='" & TextoSql(Principal.traducirTexto(bd, "Coste Total")) & "'")
            'Pais2: Total Importe
            filas = bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET PAIS2='" & TextoSql(Principal.traducirTexto(bd, "TOTAL IMPORTE")) & "'")
            'Cif2: Total Coste
            bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET CIF2='" & TextoSql(Principal.traducirTexto(bd, "Total Coste")) & "'")
            filas = bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET DOMICILIO2='" & TextoSql(Principal.traducirTexto(bd, "Empleado")) & "'")
            bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET TELEFONO2='" & TextoSql(Principal.traducirTexto(bd, "Tienda")) & "'")
            filas = bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET PROVINCIA2='" & TextoSql(Principal.traducirTexto(bd, "Neto")) & "'")
            bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET EMAIL2='" & TextoSql(Principal.traducirTexto(bd, "Descuento")) & "'")
            filas = bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET MENSAJE3='" & TextoSql(Principal.traducirTexto(bd, "Cliente")) & "'")
            ' The translated period labels get the Desde and Hasta dates appended in the current
            ' culture's short date format.
            filas = bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET COMENTARIO2='" & TextoSql(Principal.traducirTexto(bd, "Período DESDE")) & " " & Desde.ToShortDateString & "'")
            bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET COMENTARIO3='" & TextoSql(Principal.traducirTexto(bd, "Período HASTA")) & " " & Hasta.ToShortDateString & "'")
            filas = bdInformes.GrabacionBD("UPDATE ARRINFORMES_INFORMES SET MENSAJE4='" & TextoSql(Principal.traducirTexto(bd, "Venta")) & "'")
        End If


    End Sub

#End Region
End Class
