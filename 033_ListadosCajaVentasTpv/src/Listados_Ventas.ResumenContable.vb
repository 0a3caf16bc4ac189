' Builds an accounting summary of point-of-sale sales in a reports table from ticket lines joined
' to their ticket headers. The method empties the table and loads its schema through an OleDb
' adapter. It then makes two passes: Bonificada lines first, then every line. Each pass lists the
' tariffs seen in the date range and adds one row per distinct ticket line of each tariff, with
' details from DbQueries lookups. An adapter Update after each pass inserts the new rows, and a
' final UPDATE with no WHERE stamps header values onto every row. The impuestoincluido flag picks
' between two near-identical branches that differ in how the three tax columns are derived.
Imports System.Data.OleDb
Imports Utilidades.Extensiones
Imports Utilidades
Imports Resources

Partial Public Class Listados_Ventas

    ' The reports table of the accounting summary, which no file names (030's summary reads EncabFacSinListar,
    ' whose columns are not these): left empty, so this summary stops at its first statement.
    Private ReadOnly TablaInformesConta As String = String.Empty

    ''' <summary>
    ''' Takes no arguments and returns nothing; its result is the content of the reports table. It
    ''' reads class state: Desde and Hasta for the range, impuestoincluido and FacturasPeruChile for
    ''' branch and row type, Emp_Nombre and espacio for the header, and SalesDatabase, bdInformes
    ''' and conexionInformes for data access.
    ''' </summary>
    Public Sub CrearInformeResumenContable() ' para crear la tabla de resumen de Ventas
        'esto puede ser incosiste en cuñanto a las cantidades, una misma linea de ticket puede ser contanbilizada dos veces, ahora se hace una selec distinct
        'para que no ocurra esto.
        Dim contador As Integer = 0
        Dim AcumuladoBase1 As Double = 0
        Dim AcumuladoIva1 As Double = 0
        Dim AcumuladoBase2 As Double = 0
        Dim AcumuladoIva2 As Double = 0
        Dim AcumuladoBase3 As Double = 0
        Dim AcumuladoIva3 As Double = 0

        Dim Acumulado1 As Double = 0
        Dim Acumulado2 As Double = 0
        Dim nummesa As Long = 0
        Dim Acumulado3 As Double = 0
        Dim Recargo1 As Double

        ' Declared at method level rather than per row, so it keeps whatever value it last held
        ' across rows and both passes, and that value is what is written to importeTotal.
        Dim nombremesa As String


        ' Both branches run the same queries and lookups. Only the tax columns es, CVC and
        ' LetraCCoste differ: this branch derives LetraCCoste by subtraction, while the Else
        ' branch always derives CVC by addition.
        If impuestoincluido Then
            ' The table is emptied first so it holds only this run's rows. The final UPDATE has no
            ' WHERE, so leftover rows would also be stamped.
            bdInformes.GrabacionBD("Delete from " & TablaInformesConta)
            ' Creamos un adaptador y una tabla
            Dim tablaMasterCaja As New DataTable
            ' The table name is passed as the adapter's select text; the command builder derives
            ' the insert command from that select.
            Dim adaptadorMasterCaja As New OleDbDataAdapter(TablaInformesConta, conexionInformes)
            ' Generar automáticamente el comando de inserción para el adaptador
            Dim generadorInser As New OleDb.OleDbCommandBuilder(adaptadorMasterCaja)
            ' Passing True makes the generated insert parameters take their names from the column
            ' names. Only an insert command is needed because rows are only ever added, never
            ' edited or removed.
            adaptadorMasterCaja.InsertCommand = generadorInser.GetInsertCommand(True)
            ' Rellenamos la tabla con los datos del adaptador
            Dim regLeidos As Integer = adaptadorMasterCaja.Fill(tablaMasterCaja)
            Dim registrosCuadreMC As DataTableReader
            Dim registrosVentasMC As DataTableReader
            Dim ComandoAgrupacionMesasMC As String
            ' First pass, outer query: distinct tariffs of lines flagged Bonificada with a
            ' non-zero amount, whose ticket date lies between Desde and Hasta. The dates are
            ' formatted with _dateFormat and embedded in the SQL as quoted text literals.
            ComandoAgrupacionMesasMC = "select distinct lineastpv.idTarifa from lineastpv,registro where lineastpv.Bonificada=Yes and" &
                " lineastpv.ImporteLinea<>0 and registro.fecha>=""" & Format(Desde, _dateFormat) & """ and" &
                " registro.fecha<=""" & Format(Hasta, _dateFormat) & """"
            ' Links each line to its ticket header through IdCabecera = numMesa. It drops annulled
            ' tickets, zero-total tickets, tickets with no Nturno, and lines with a null amount or
            ' tariff. Tariffs come back in ascending order, which fixes the order in which rows
            ' are added.
            ComandoAgrupacionMesasMC &= " and registro.IdCabecera=lineastpv.numMesa and" &
                " YEAR(registro.Fecha)<>6703 and lineastpv.ImporteLinea is not null and lineastpv.idTarifa is not null and Registro.TotalTicket<>0 and Registro.Anulado=0" &
                " and registro.Nturno is not null order by lineastpv.idtarifa asc"
            ' A DataTableReader walks a table already loaded in memory, so the inner query and the
            ' lookups run inside this loop do not compete with an open reader on the connection.
            registrosCuadreMC = SalesDatabase.ConsultaBD_DataTableReader(ComandoAgrupacionMesasMC)
            'ESTA SECCION CALCULA EL RESUMEN DE LAS VENTAS
            While registrosCuadreMC.Read
                ' Counts tariff groups, not ticket lines. Because both passes add to it, three
                ' tariffs in the first pass and five in the second give 8, the value later written
                ' to Cantidad.
                contador += 1
                ' Inner query for the current tariff, with the tariff value concatenated unquoted.
                ' DISTINCT over all line columns keeps a line that matches several header rows
                ' from appearing more than once. Unlike the outer query, this one has no date
                ' condition, so the date range only decides which tariffs are visited.
                ComandoAgrupacionMesasMC = "select distinct lineastpv.* from lineastpv,registro where lineastpv.Bonificada=Yes and" &
                                    " lineastpv.ImporteLinea<>0 and registro.IdCabecera=lineastpv.numMesa and" &
                                    " YEAR(registro.Fecha)<>6703 and lineastpv.ImporteLinea is not null and lineastpv.idTarifa is not null and Registro.TotalTicket<>0 and Registro.Anulado=0" &
                                    " and registro.Nturno is not null and lineastpv.idtarifa=" & registrosCuadreMC.Item("idtarifa")
                registrosVentasMC = SalesDatabase.ConsultaBD_DataTableReader(ComandoAgrupacionMesasMC)

                While registrosVentasMC.Read
                    Dim detalleMesa1 As String
                    Dim parametroMesa As String
                    Dim detalleMesa2 As String
                    ' All three lookups are keyed on numMesa read from the outer reader, not the
                    ' inner one. detalleMesa1 and detalleMesa2, handed to this call, are later
                    ' copied into idfamilia and Q.
                    Dim RMesa As String = DbQueries.ReadRecordDetails(SalesDatabase, CLng(registrosCuadreMC.Item("numMesa")), detalleMesa1, parametroMesa, detalleMesa2)  'debo coger la tabla de recepc porque la mesa puede ser o peeseña o grande 
                    Dim RTablaSeccion As String = DbQueries.GetStringValueOrEmpty(SalesDatabase, CLng(registrosCuadreMC.Item("numMesa")))
                    Dim RNumMesa As String = DbQueries.ReadRecordLabel(SalesDatabase, CLng(registrosCuadreMC.Item("numMesa")), nombremesa)

                    ' Each inner record becomes one new row. Column names are used exactly as the
                    ' reports table defines them, and several hold values unrelated to their names
                    ' (for example, a month goes in Cantidad and a label in Precio).
                    Dim registroFacturaDel As DataRow = tablaMasterCaja.NewRow
                    'descripcion de la linea del ticket
                    registroFacturaDel("C") = "V" 'tipo de registro
                    registroFacturaDel("TipoFactura") = RMesa
                    registroFacturaDel("idfamilia") = detalleMesa1
                    registroFacturaDel("Q") = detalleMesa2
                    ' Stores only the two-digit month of the ticket date as text; a date in March
                    ' gives "03".
                    registroFacturaDel("Cantidad") = Format(registrosCuadreMC.Item("fecha"), "MM")
                    registroFacturaDel("idTarifa") = registrosCuadreMC.Item("idtarifa")
                    ' idArticulo receives the same tariff value as idTarifa.
                    registroFacturaDel("idArticulo") = registrosCuadreMC.Item("idtarifa")
                    registroFacturaDel("Precio") = RNumMesa
                    registroFacturaDel("importeTotal") = nombremesa
                    registroFacturaDel("importeSinIva") = RTablaSeccion  '19-06
                    registroFacturaDel("importeLinea") = registrosVentasMC.Item("numFactura")
                    ' With tax included, the second rate value is copied to CVC and LetraCCoste is
                    ' the difference: es 10 and CVC 110 give LetraCCoste 100. The other arm copies
                    ' the second value to LetraCCoste and adds: es 10 and LetraCCoste 100 give CVC
                    ' 110.
                    If impuestoincluido Then
                        registroFacturaDel("es") = registrosVentasMC.Item("TipoIva")
                        registroFacturaDel("CVC") = registrosVentasMC.Item("TipoIva2")
                        registroFacturaDel("LetraCCoste") = registroFacturaDel("CVC") - registroFacturaDel("es")
                    Else
                        registroFacturaDel("es") = registrosVentasMC.Item("TipoIva")
                        registroFacturaDel("LetraCCoste") = registrosVentasMC.Item("TipoIva2")
                        registroFacturaDel("CVC") = registroFacturaDel("LetraCCoste") + registroFacturaDel("es")
                    End If

                    tablaMasterCaja.Rows.Add(registroFacturaDel) 'añadir la linea del ticket

                End While
                ' The inner reader is closed before the next tariff replaces it.
                registrosVentasMC.Close()
            End While
            registrosCuadreMC.Close()
            Dim regtrosAfec As Integer
            ' Update sends every row in the Added state through the insert command. It then
            ' accepts changes, which leaves those rows Unchanged.
            regtrosAfec = adaptadorMasterCaja.Update(tablaMasterCaja)

            ' Second pass: Bonificada Yes, No or null, which takes in every line. Lines already
            ' handled in the first pass match again and are added a second time.
            ComandoAgrupacionMesasMC = "select distinct lineastpv.idTarifa from lineastpv,registro where (lineastpv.Bonificada=Yes or lineastpv.Bonificada=No or lineastpv.Bonificada is null) and" &
                        " lineastpv.ImporteLinea<>0 and registro.fecha>=""" & Format(Desde, _dateFormat) & """ and" &
                        " registro.fecha<=""" & Format(Hasta, _dateFormat) & """"
            ComandoAgrupacionMesasMC &= " and registro.IdCabecera=lineastpv.numMesa and" &
                " YEAR(registro.Fecha)<>6703 and lineastpv.ImporteLinea is not null and lineastpv.idTarifa is not null and Registro.TotalTicket<>0 and Registro.Anulado=0" &
                " and registro.Nturno is not null order by lineastpv.idtarifa asc"
            registrosCuadreMC = SalesDatabase.ConsultaBD_DataTableReader(ComandoAgrupacionMesasMC)
            'ESTA SECCION CALCULA EL RESUMEN DE LAS VENTAS
            While registrosCuadreMC.Read
                contador += 1
                ComandoAgrupacionMesasMC = "select distinct lineastpv.* from lineastpv,registro where (lineastpv.Bonificada=Yes or lineastpv.Bonificada=No or lineastpv.Bonificada is null) and" &
                                    " lineastpv.ImporteLinea<>0 and registro.IdCabecera=lineastpv.numMesa and" &
                                    " YEAR(registro.Fecha)<>6703 and lineastpv.ImporteLinea is not null and lineastpv.idTarifa is not null and Registro.TotalTicket<>0 and Registro.Anulado=0" &
                                    " and registro.Nturno is not null and lineastpv.idtarifa=" & registrosCuadreMC.Item("idtarifa")
                registrosVentasMC = SalesDatabase.ConsultaBD_DataTableReader(ComandoAgrupacionMesasMC)

                While registrosVentasMC.Read
                    Dim detalleMesa1 As String
                    Dim parametroMesa As String
                    Dim detalleMesa2 As String
                    Dim RMesa As String = DbQueries.ReadRecordDetails(SalesDatabase, CLng(registrosCuadreMC.Item("numMesa")), detalleMesa1, parametroMesa, detalleMesa2)  'debo coger la tabla de recepc porque la mesa puede ser o peeseña o grande 
                    Dim RTablaSeccion As String = DbQueries.GetStringValueOrEmpty(SalesDatabase, CLng(registrosCuadreMC.Item("numMesa")))
                    Dim RNumMesa As String = DbQueries.ReadRecordLabel(SalesDatabase, CLng(registrosCuadreMC.Item("numMesa")), nombremesa)

                    Dim registroFacturaDel As DataRow = tablaMasterCaja.NewRow
                    'descripcion de la linea del ticket
                    registroFacturaDel("C") = IIf(FacturasPeruChile, StringPool.DecodeString(210759), StringPool.DecodeString(26164)) 'tipo de registro
                    registroFacturaDel("TipoFactura") = RMesa
                    registroFacturaDel("idfamilia") = detalleMesa1
                    registroFacturaDel("Q") = detalleMesa2
                    registroFacturaDel("Cantidad") = Format(registrosCuadreMC.Item("fecha"), "MM")
                    registroFacturaDel("idTarifa") = registrosCuadreMC.Item("idtarifa")
                    registroFacturaDel("idArticulo") = registrosCuadreMC.Item("idtarifa")
                    registroFacturaDel("Precio") = RNumMesa
                    registroFacturaDel("importeTotal") = nombremesa
                    registroFacturaDel("importeSinIva") = RTablaSeccion '19-06
                    registroFacturaDel("importeLinea") = registrosVentasMC.Item("numFactura")
                    If impuestoincluido Then
                        registroFacturaDel("es") = registrosVentasMC.Item("TipoIva")
                        registroFacturaDel("CVC") = registrosVentasMC.Item("TipoIva2")
                        registroFacturaDel("LetraCCoste") = registroFacturaDel("CVC") - registroFacturaDel("es")
                    Else
                        registroFacturaDel("es") = registrosVentasMC.Item("TipoIva")
                        registroFacturaDel("LetraCCoste") = registrosVentasMC.Item("TipoIva2")
                        registroFacturaDel("CVC") = registroFacturaDel("LetraCCoste") + registroFacturaDel("es")
                    End If

                    tablaMasterCaja.Rows.Add(registroFacturaDel) 'añadir la linea del ticket

                End While
                registrosVentasMC.Close()
            End While
            registrosCuadreMC.Close()

            Dim regtrosAfec22 As Integer
            ' Only rows added in the second pass are inserted here, because the first Update
            ' already marked the earlier rows Unchanged.
            regtrosAfec22 = adaptadorMasterCaja.Update(tablaMasterCaja)
            Dim regAfec As Integer
            ' Having no WHERE, this writes the company name, espacio, the tariff count and the
            ' Desde/Hasta short dates into every row. It overwrites the per-row Cantidad,
            ' idTarifa, Precio and importeTotal set above. Embedded double quotes are doubled so
            ' the value stays inside its literal: a name containing "Sol" becomes ""Sol"".
            ' ToShortDateString follows the current culture.
            regAfec = bdInformes.GrabacionBD("UPDATE " & TablaInformesConta & " SET [DescripcionProducto] = """ & Replace(Emp_Nombre, """", """""") & """," &
                                  " [CostFijo] = """ & Replace(espacio, """", """""") & """, [Cantidad] = " & contador & "," &
                                  " [idTarifa] = ""**** del informe  **** """ & ", [Precio] = " & """" & Desde.ToShortDateString & """," &
                                  " [importeTotal] = " & """" & Hasta.ToShortDateString & """")
        Else
            ' Else branch, used when tax is not included: same steps, queries and passes as above.
            Dim reg As Integer = bdInformes.GrabacionBD("Delete from " & TablaInformesConta)
            ' Creamos un adaptador y una tabla
            Dim tablaMasterCaja As New DataTable
            Dim adaptadorMasterCaja As New OleDbDataAdapter(TablaInformesConta, conexionInformes)
            ' Generar automáticamente el comando de inserción para el adaptador
            Dim generadorInser As New OleDb.OleDbCommandBuilder(adaptadorMasterCaja)
            adaptadorMasterCaja.InsertCommand = generadorInser.GetInsertCommand(True)
            ' Rellenamos la tabla con los datos del adaptador
            adaptadorMasterCaja.Fill(tablaMasterCaja)
            Dim registrosCuadreMC As DataTableReader
            Dim registrosVentasMC As DataTableReader
            Dim ComandoAgrupacionMesasMC As String
            ComandoAgrupacionMesasMC = "select distinct lineastpv.idTarifa from lineastpv,registro where lineastpv.Bonificada=Yes and" &
                " lineastpv.ImporteLinea<>0 and registro.fecha>=""" & Format(Desde, _dateFormat) & """ and" &
                " registro.fecha<=""" & Format(Hasta, _dateFormat) & """"
            ComandoAgrupacionMesasMC &= " and registro.IdCabecera=lineastpv.numMesa and" &
                " YEAR(registro.Fecha)<>6703 and lineastpv.ImporteLinea is not null and lineastpv.idTarifa is not null and Registro.TotalTicket<>0 and Registro.Anulado=0" &
                " and registro.Nturno is not null order by lineastpv.idtarifa asc"
            registrosCuadreMC = SalesDatabase.ConsultaBD_DataTableReader(ComandoAgrupacionMesasMC)
            'ESTA SECCION CALCULA EL RESUMEN DE LAS VENTAS
            While registrosCuadreMC.Read
                contador += 1
                ' Same per-tariff inner query as the first branch, again without a date condition.
                ComandoAgrupacionMesasMC = "select distinct lineastpv.* from lineastpv,registro where lineastpv.Bonificada=Yes and" &
                                    " lineastpv.ImporteLinea<>0 and registro.IdCabecera=lineastpv.numMesa and" &
                                    " YEAR(registro.Fecha)<>6703 and lineastpv.ImporteLinea is not null and lineastpv.idTarifa is not null and Registro.TotalTicket<>0 and Registro.Anulado=0" &
                                    " and registro.Nturno is not null and lineastpv.idtarifa=" & registrosCuadreMC.Item("idtarifa")
                registrosVentasMC = SalesDatabase.ConsultaBD_DataTableReader(ComandoAgrupacionMesasMC)

                While registrosVentasMC.Read
                    Dim detalleMesa1 As String
                    Dim parametroMesa As String
                    Dim detalleMesa2 As String
                    ' Same three lookups, again keyed on numMesa from the outer reader.
                    Dim RMesa As String = DbQueries.ReadRecordDetails(SalesDatabase, CLng(registrosCuadreMC.Item("numMesa")), detalleMesa1, parametroMesa, detalleMesa2)  'debo coger la tabla de recepc porque la mesa puede ser o peeseña o grande 
                    '26-05-2014
                    Dim RTablaSeccion As String = DbQueries.GetStringValueOrEmpty(SalesDatabase, CLng(registrosCuadreMC.Item("numMesa")))
                    Dim RNumMesa As String = DbQueries.ReadRecordLabel(SalesDatabase, CLng(registrosCuadreMC.Item("numMesa")), nombremesa)

                    Dim registroFacturaDel As DataRow = tablaMasterCaja.NewRow
                    'descripcion de la linea del ticket
                    registroFacturaDel("C") = "V" 'tipo de registro
                    registroFacturaDel("TipoFactura") = RMesa
                    registroFacturaDel("idfamilia") = detalleMesa1
                    registroFacturaDel("Q") = detalleMesa2
                    registroFacturaDel("Cantidad") = Format(registrosCuadreMC.Item("fecha"), "MM")
                    registroFacturaDel("idTarifa") = registrosCuadreMC.Item("idtarifa")
                    registroFacturaDel("idArticulo") = registrosCuadreMC.Item("idtarifa")
                    registroFacturaDel("Precio") = RNumMesa
                    registroFacturaDel("importeTotal") = nombremesa
                    registroFacturaDel("importeSinIva") = RTablaSeccion '19-06
                    registroFacturaDel("importeLinea") = registrosVentasMC.Item("numFactura")

                    ' Here CVC is always the sum: es 10 and LetraCCoste 100 give CVC 110, whatever
                    ' the source columns mean.
                    registroFacturaDel("es") = registrosVentasMC.Item("TipoIva")
                    registroFacturaDel("LetraCCoste") = registrosVentasMC.Item("TipoIva2")
                    registroFacturaDel("CVC") = registroFacturaDel("LetraCCoste") + registroFacturaDel("es")
                    tablaMasterCaja.Rows.Add(registroFacturaDel) 'añadir la linea del ticket

                End While
                registrosVentasMC.Close()
            End While
            registrosCuadreMC.Close()
            Dim regtrosAfec As Integer
            ' Inserts the first pass's rows and accepts them, so the later Update sends only new
            ' rows.
            regtrosAfec = adaptadorMasterCaja.Update(tablaMasterCaja)

            ComandoAgrupacionMesasMC = "select distinct lineastpv.idTarifa from lineastpv,registro where (lineastpv.Bonificada=Yes or lineastpv.Bonificada=No or lineastpv.Bonificada is null) and" &
                        " lineastpv.ImporteLinea<>0 and registro.fecha>=""" & Format(Desde, _dateFormat) & """ and" &
                        " registro.fecha<=""" & Format(Hasta, _dateFormat) & """"
            ComandoAgrupacionMesasMC &= " and registro.IdCabecera=lineastpv.numMesa and" &
                " YEAR(registro.Fecha)<>6703 and lineastpv.ImporteLinea is not null and lineastpv.idTarifa is not null and Registro.TotalTicket<>0 and Registro.Anulado=0" &
                " and registro.Nturno is not null order by lineastpv.idtarifa asc"
            registrosCuadreMC = SalesDatabase.ConsultaBD_DataTableReader(ComandoAgrupacionMesasMC)
            'ESTA SECCION CALCULA EL RESUMEN DE LAS VENTAS
            While registrosCuadreMC.Read
                contador += 1
                ' Second pass of this branch: every line of the tariff, including those already
                ' added in the first pass.
                ComandoAgrupacionMesasMC = "select distinct lineastpv.* from lineastpv,registro where (lineastpv.Bonificada=Yes or lineastpv.Bonificada=No or lineastpv.Bonificada is null) and" &
                                    " lineastpv.ImporteLinea<>0 and registro.IdCabecera=lineastpv.numMesa and" &
                                    " YEAR(registro.Fecha)<>6703 and lineastpv.ImporteLinea is not null and lineastpv.idTarifa is not null and Registro.TotalTicket<>0 and Registro.Anulado=0" &
                                    " and registro.Nturno is not null and lineastpv.idtarifa=" & registrosCuadreMC.Item("idtarifa")
                registrosVentasMC = SalesDatabase.ConsultaBD_DataTableReader(ComandoAgrupacionMesasMC)

                While registrosVentasMC.Read
                    Dim detalleMesa1 As String
                    Dim parametroMesa As String
                    Dim detalleMesa2 As String
                    Dim RMesa As String = DbQueries.ReadRecordDetails(SalesDatabase, CLng(registrosCuadreMC.Item("numMesa")), detalleMesa1, parametroMesa, detalleMesa2)  'debo coger la tabla de recepc porque la mesa puede ser o peeseña o grande 
                    '26-05-2014
                    Dim RTablaSeccion As String = DbQueries.GetStringValueOrEmpty(SalesDatabase, CLng(registrosCuadreMC.Item("numMesa")))
                    Dim RNumMesa As String = DbQueries.ReadRecordLabel(SalesDatabase, CLng(registrosCuadreMC.Item("numMesa")), nombremesa)

                    Dim registroFacturaDel As DataRow = tablaMasterCaja.NewRow
                    'descripcion de la linea del ticket
                    registroFacturaDel("C") = IIf(FacturasPeruChile, StringPool.DecodeString(210759), StringPool.DecodeString(26164)) 'tipo de registro
                    registroFacturaDel("TipoFactura") = RMesa
                    registroFacturaDel("idfamilia") = detalleMesa1
                    registroFacturaDel("Q") = detalleMesa2
                    registroFacturaDel("Cantidad") = Format(registrosCuadreMC.Item("fecha"), "MM")
                    registroFacturaDel("idTarifa") = registrosCuadreMC.Item("idtarifa")
                    registroFacturaDel("idArticulo") = registrosCuadreMC.Item("idtarifa")
                    registroFacturaDel("Precio") = RNumMesa
                    registroFacturaDel("importeTotal") = nombremesa
                    registroFacturaDel("importeSinIva") = RTablaSeccion '19-06
                    registroFacturaDel("importeLinea") = registrosVentasMC.Item("numFactura")

                    registroFacturaDel("es") = registrosVentasMC.Item("TipoIva")
                    registroFacturaDel("LetraCCoste") = registrosVentasMC.Item("TipoIva2")
                    registroFacturaDel("CVC") = registroFacturaDel("LetraCCoste") + registroFacturaDel("es")
                    tablaMasterCaja.Rows.Add(registroFacturaDel) 'añadir la linea del ticket

                End While
                registrosVentasMC.Close()
            End While
            registrosCuadreMC.Close()

            Dim regtrosAfec22 As Integer
            ' Inserts only the rows added in this second pass.
            regtrosAfec22 = adaptadorMasterCaja.Update(tablaMasterCaja)
            Dim regAfec As Integer
            ' Same unconditional stamping of header values over every row as in the first branch,
            ' including the overwrite of per-row Cantidad, idTarifa, Precio and importeTotal.
            regAfec = bdInformes.GrabacionBD("UPDATE " & TablaInformesConta & " SET [DescripcionProducto] = """ & Replace(Emp_Nombre, """", """""") & """," &
                                  " [CostFijo] = """ & Replace(espacio, """", """""") & """, [Cantidad] = " & contador & "," &
                                  " [idTarifa] = ""**** del informe  **** """ & ", [Precio] = " & """" & Desde.ToShortDateString & """," &
                                  " [importeTotal] = " & """" & Hasta.ToShortDateString & """")
        End If

    End Sub

End Class
