' Builds the rows of the artListadoBasicoVentas report table in the reports database from sales
' read out of bd_anterior, then adjusts entries in its Parametros table. Both report builders
' follow the same order: empty the report table, Fill an adapter on it so the DataTable gets its
' columns, add new rows from the source records, insert them with a single Update, and finally run
' the Parametros statements. The brand builder reads two queries over the desde–hasta range and
' can narrow them by codMarca and tiendaSel, while the repairs builder reads invoice lines. The
' store and company names placed in SQL literals pass through EscaparTextoSQL.
Imports System.Data.OleDb
Imports Utilidades.ConexionBD
Imports Utilidades.Funciones
Imports Utilidades.Globalizacion
Imports Resources

Imports System.Runtime.InteropServices.Marshal
Partial Public Class Listados_Estadisticas


    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal, e.g. O'Neil
    ''' becomes O''Neil; Nothing yields an empty string so the concatenation around it still works.
    ''' </summary>
    Private Shared Function EscaparTextoSQL(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Fills the report table from two source queries over the same date range, appending the
    ''' second query's rows after the first's, and for the PUNTOXXI/PDAXXI program types extends
    ''' each code with a description and may replace the amount.
    ''' </summary>
    Sub CrearListadoBeneficiosXMarca()
        Dim numFilas As Integer = 0
        Dim numAsiento As Integer
        Dim consulta As String = ""

        ' Empties the report table first; since rows are only ever added later, without this
        ' delete the Update would add to the previous listing's rows.
        numFilas = bdInformes.GrabacionBD("DELETE FROM artListadoBasicoVentas")
        Dim tabla As New DataTable
        ' The SELECT * with Fill on the now empty table loads no rows but gives tabla its column
        ' schema, which NewRow needs; the command builder's insert command, built with column
        ' names as parameter names, is what Update later uses for each added row.
        Dim adaptadorArt As OleDbDataAdapter = New OleDbDataAdapter("SELECT * FROM artListadoBasicoVentas", conexionInformes)
        Dim cmd_art As OleDbCommandBuilder = New OleDbCommandBuilder(adaptadorArt)
        adaptadorArt.InsertCommand = cmd_art.GetInsertCommand(True)
        adaptadorArt.Fill(tabla)

        Dim readerVentas As DataTableReader

        Dim rw_art As DataRow

        ' The upper bound is strict (fecha < hasta), so a record dated exactly hasta is left out.
        consulta = StringPool.DecodeString(110372) & Format(desde, _dateFormat) & "# AND fecha< #" & Format(hasta, _dateFormat) & "#))"

        If tipo_Programa.Contains("PUNTOXXI") Or tipo_Programa.Contains("PUNTOXXII") Or tipo_Programa.Contains("PDAXXI") Then
            consulta = StringPool.DecodeString(111526) & Format(desde, _dateFormat) & "# AND fecha< #" & Format(hasta, _dateFormat) & "#))"
        End If
        ' Any negative codMarca leaves the brand unfiltered.
        If codMarca > -1 Then
            consulta = consulta & " AND codMarca = " & codMarca
        End If
        ' A store matches itself and three suffixed variants: with tiendaSel = T1, rows for T1,
        ' T1_1, T1_2 and T1_3 are read.
        If tiendaSel <> "" Then
            consulta = consulta & " AND (tienda = '" & EscaparTextoSQL(tiendaSel) & "' OR tienda = '" & EscaparTextoSQL(tiendaSel) & "_1' OR tienda = '" & EscaparTextoSQL(tiendaSel) & "_2' OR tienda = '" & EscaparTextoSQL(tiendaSel) & "_3')"
        End If
        readerVentas = bd_anterior.ConsultaBD_DataTableReader(consulta)
        While readerVentas.Read
            rw_art = tabla.NewRow

            rw_art.Item("tienda") = readerVentas.Item("tienda")
            If Not IsDBNull(readerVentas.Item("tienda")) Then
                If readerVentas.Item("tienda").ToString.Length > 0 Then
                    rw_art.Item("tienda") = readerVentas.Item("tienda")
                End If
            End If

            rw_art.Item("codigo") = readerVentas.Item("codart")
            rw_art.Item("nombre") = readerVentas.Item("nombre")
            rw_art.Item("unidades") = readerVentas.Item("unidades")
            rw_art.Item("dto") = readerVentas.Item("dto")
            rw_art.Item("importe") = readerVentas.Item("importe")
            rw_art.Item("coste") = readerVentas.Item("costeMedio")
            rw_art.Item("Ganancia") = readerVentas.Item("ganancia")
            rw_art.Item(StringPool.DecodeString(37484)) = readerVentas.Item("ganancia")

            If tipo_Programa.Contains("PUNTOXXI") Or tipo_Programa.Contains("PUNTOXXII") Or tipo_Programa.Contains("PDAXXI") Then
                Dim importeTalla As Double = 0
                ' For these program types the code gets the text returned by
                ' GetDescriptionAndAmount appended after a fixed string, and importeTalla,
                ' starting at 0 and passed to that call, replaces importe only when the row's
                ' extra column is non-null, non-empty and different from a fixed value; otherwise
                ' the query's importe stays.
                Dim descripcion As String = DbQueries.GetDescriptionAndAmount(bd_anterior, CLng(readerVentas.Item("ganancia")), CStr(readerVentas.Item(StringPool.DecodeString(15282))), importeTalla)
                rw_art.Item("codigo") = readerVentas.Item("codart") & StringPool.DecodeString(4295) & descripcion
                If Not IsDBNull(readerVentas.Item(StringPool.DecodeString(15282))) Then
                    If readerVentas.Item(StringPool.DecodeString(15282)).ToString.Length > 0 And readerVentas.Item(StringPool.DecodeString(15282)) <> StringPool.DecodeString(15317) Then
                        rw_art.Item("importe") = importeTalla
                    End If
                End If
                ' Here the column holds ganancia and that extra column joined as text instead of
                ' ganancia alone.
                rw_art.Item(StringPool.DecodeString(37484)) = readerVentas.Item("ganancia") & readerVentas.Item(StringPool.DecodeString(15282))
            End If

            tabla.Rows.Add(rw_art)
        End While

        ' The second query uses the same date range and the same brand and store filters as the
        ' first, but is built from a different base statement.
        consulta = StringPool.DecodeString(112900) & Format(desde, _dateFormat) & "# AND fecha< #" & Format(hasta, _dateFormat) & "#))"

        If tipo_Programa.Contains("PUNTOXXI") Or tipo_Programa.Contains("PUNTOXXII") Or tipo_Programa.Contains("PDAXXI") Then
            consulta = StringPool.DecodeString(114022) & Format(desde, _dateFormat) & "# AND fecha< #" & Format(hasta, _dateFormat) & "#))"
        End If
        If codMarca > -1 Then
            consulta = consulta & " AND codMarca = " & codMarca
        End If
        If tiendaSel <> "" Then
            consulta = consulta & " AND (tienda = '" & EscaparTextoSQL(tiendaSel) & "' OR tienda = '" & EscaparTextoSQL(tiendaSel) & "_1' OR tienda = '" & EscaparTextoSQL(tiendaSel) & "_2' OR tienda = '" & EscaparTextoSQL(tiendaSel) & "_3')"
        End If
        readerVentas = bd_anterior.ConsultaBD_DataTableReader(consulta)
        While readerVentas.Read
            rw_art = tabla.NewRow

            rw_art.Item("tienda") = readerVentas.Item("tienda")
            If Not IsDBNull(readerVentas.Item("tienda")) Then
                If readerVentas.Item("tienda").ToString.Length > 0 Then
                    rw_art.Item("tienda") = readerVentas.Item("tienda")
                End If
            End If

            rw_art.Item("codigo") = readerVentas.Item("codart")
            rw_art.Item("nombre") = readerVentas.Item("nombre")
            rw_art.Item("unidades") = readerVentas.Item("unidades")
            ' In this pass dto and coste are stored with their sign flipped, so a dto of 5 is
            ' written as -5 and a costeMedio of 12 as -12, while unidades, importe and ganancia
            ' are copied unchanged.
            rw_art.Item("dto") = -readerVentas.Item("dto")
            rw_art.Item("importe") = readerVentas.Item("importe")
            rw_art.Item("coste") = -readerVentas.Item("costeMedio")
            rw_art.Item("Ganancia") = readerVentas.Item("ganancia")
            rw_art.Item(StringPool.DecodeString(37484)) = readerVentas.Item("ganancia")

            If tipo_Programa.Contains("PUNTOXXI") Or tipo_Programa.Contains("PUNTOXXII") Or tipo_Programa.Contains("PDAXXI") Then
                Dim importeTalla As Double = 0
                Dim descripcion As String = DbQueries.GetDescriptionAndAmount(bd_anterior, CLng(readerVentas.Item("ganancia")), CStr(readerVentas.Item(StringPool.DecodeString(15282))), importeTalla)
                rw_art.Item("codigo") = readerVentas.Item("codart") & StringPool.DecodeString(4295) & descripcion
                If Not IsDBNull(readerVentas.Item(StringPool.DecodeString(15282))) Then
                    If readerVentas.Item(StringPool.DecodeString(15282)).ToString.Length > 0 And readerVentas.Item(StringPool.DecodeString(15282)) <> StringPool.DecodeString(15317) Then
                        rw_art.Item("importe") = importeTalla
                    End If
                End If
                rw_art.Item(StringPool.DecodeString(37484)) = readerVentas.Item("ganancia") & readerVentas.Item(StringPool.DecodeString(15282))
            End If

            tabla.Rows.Add(rw_art)
        End While

        ' One Update inserts every row added by both loops; the returned count is kept but not
        ' checked.
        numAsiento = adaptadorArt.Update(tabla)
        ' Removes the Parametros entry keyed by company name, "_Tiendas_" and espacio, e.g.
        ' Emp_Nombre A and espacio B give the key A_Tiendas_B.
        numFilas = bdInformes.GrabacionBD("DELETE FROM Parametros WHERE nombPar='" & EscaparTextoSQL(Emp_Nombre) & "_Tiendas_" & EscaparTextoSQL(espacio) & "'")
        ' With migracion set, the entry keyed by the selected store name is removed too.
        If migracion = True Then
            numFilas = bdInformes.GrabacionBD("DELETE FROM Parametros WHERE nombPar='" & EscaparTextoSQL(tiendaSel) & "'")

        End If
        ' The final statement ends with the range written as #desde# - #hasta#' using
        ' ToShortDateString, which follows the current culture, unlike the queries, which use
        ' _dateFormat.
        numFilas = bdInformes.GrabacionBD(StringPool.DecodeString(104013) & desde.ToShortDateString &
                                              "# - #" & hasta.ToShortDateString &
                                            "#')")

    End Sub

    ''' <summary>
    ''' Fills the same report table from customer invoice lines joined to their invoices (contador
    ''' matched to numfac), with no brand or store filter; serie becomes tienda, articulo codigo,
    ''' texto nombre and precio importe.
    ''' </summary>
    Sub CrearListadoArreglos()
        Dim numFilas As Integer = 0
        Dim numAsiento As Integer
        Dim consulta As String = ""

        numFilas = bdInformes.GrabacionBD("DELETE FROM artListadoBasicoVentas")
        Dim tabla As New DataTable
        Dim adaptadorArt As OleDbDataAdapter = New OleDbDataAdapter("SELECT * FROM artListadoBasicoVentas", conexionInformes)
        Dim cmd_art As OleDbCommandBuilder = New OleDbCommandBuilder(adaptadorArt)
        adaptadorArt.InsertCommand = cmd_art.GetInsertCommand(True)
        Dim filas = adaptadorArt.Fill(tabla)

        Dim readerVentas As DataTableReader

        Dim rw_art As DataRow

        ' Here both dates are inclusive, so invoices dated desde or hasta are both read.
        consulta = "SELECT * FROM LineaFacturaCliente INNER JOIN FacturasClientes ON FacturasClientes.contador = LineaFacturaCliente.numfac WHERE " &
                        "FacturasClientes.fecha>= #" & Format(desde, _dateFormat) & "# AND FacturasClientes.fecha<= #" & Format(hasta, _dateFormat) & "#"

        readerVentas = bd_anterior.ConsultaBD_DataTableReader(consulta)

        While readerVentas.Read
            rw_art = tabla.NewRow

            rw_art.Item("tienda") = readerVentas.Item("serie")
            rw_art.Item("unidades") = readerVentas.Item("unidades")
            rw_art.Item("codigo") = readerVentas.Item("articulo")
            rw_art.Item("nombre") = readerVentas.Item("texto")
            ' dto is stored as the discount formatted to text with a fixed pattern rather than as
            ' the raw number.
            rw_art.Item("dto") = Format(readerVentas.Item("descuento"), StringPool.DecodeString(2244))
            rw_art.Item("importe") = readerVentas.Item("precio")
            rw_art.Item("coste") = readerVentas.Item("costeMedio")
            rw_art.Item(StringPool.DecodeString(37484)) = readerVentas.Item(StringPool.DecodeString(116800))
            tabla.Rows.Add(rw_art)
        End While
        tabla.Clear()
        consulta = "SELECT * FROM LineaFacturaCliente INNER JOIN FacturasClientes ON FacturasClientes.contador = LineaFacturaCliente.numfac WHERE " &
                        "FacturasClientes.fecha>= #" & Format(desde, _dateFormat) & "# AND FacturasClientes.fecha<= #" & Format(hasta, _dateFormat) & "#"
        readerVentas = bd_anterior.ConsultaBD_DataTableReader(consulta)

        While readerVentas.Read
            rw_art = tabla.NewRow

            rw_art.Item("tienda") = readerVentas.Item("serie")
            rw_art.Item("unidades") = readerVentas.Item("unidades")
            rw_art.Item("codigo") = readerVentas.Item("articulo")
            rw_art.Item("nombre") = readerVentas.Item("texto")
            rw_art.Item("dto") = Format(readerVentas.Item("descuento"), StringPool.DecodeString(2244))
            rw_art.Item("importe") = readerVentas.Item("precio")
            rw_art.Item("coste") = readerVentas.Item("costeMedio")
            rw_art.Item(StringPool.DecodeString(37484)) = readerVentas.Item(StringPool.DecodeString(116800))
            tabla.Rows.Add(rw_art)
        End While

        ' Update inserts the rows present in tabla at this point.
        numAsiento = adaptadorArt.Update(tabla)
        ' Same Parametros cleanup keyed by company, "_Tiendas_" and espacio as in the brand
        ' listing; there is no migracion branch here.
        numFilas = bdInformes.GrabacionBD("DELETE FROM Parametros WHERE nombPar='" & EscaparTextoSQL(Emp_Nombre) & "_Tiendas_" & EscaparTextoSQL(espacio) & "'")


        bdInformes.GrabacionBD(StringPool.DecodeString(104013) & desde.ToShortDateString &
                                              "# - #" & hasta.ToShortDateString &
                                            "#')")

    End Sub

End Class
