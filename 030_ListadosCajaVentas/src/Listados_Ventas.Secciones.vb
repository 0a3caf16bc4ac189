' Builds the rows of a sales-by-section report for the range Desde to Hasta and the store in
' tiendaSel, then writes summary amounts and labels to the report database. One in-memory table is
' filled from the report table, and up to three sales passes plus one credit-note pass append rows
' to it. While reading, the passes add to or subtract from one shared set of running sums. One
' adapter Update sends the new rows, and only after that are the sums written as separate
' statements, together with a computed total and, for another language, translated labels. The
' order matters: the credit pass subtracts from the sums the sales passes built, and the sums are
' complete only after it has run.
Imports Utilidades

Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Builds the sales-by-section rows for Desde to Hasta and tiendaSel. Three passes share one
    ''' column layout, and a final pass reads credit notes. Running sums are kept while reading.
    ''' Afterwards the rows and the summary totals are written to the report database.
    ''' </summary>
    Private Sub CrearListadoVentasXSecciones()
        ' One reader variable serves every query below. Each ConsultaBD_DataTableReader call
        ' replaces the previous reader, and the scalar queries use only their first row.
        Dim myReader As Data.DataTableReader
        ' Most statements follow one pattern: a Cadena_Clave prefix, Desde and Hasta formatted
        ' with formatoFecha, a closing fragment, then an optional store condition when tiendaSel
        ' is not empty.
        Dim sSQL As String = ""

        ' Stays 0 unless Desde equals Hasta. It is one of the sums added in total.
        Dim sum_ticketsDia As Double = 0
        ' Declared Double, so each service amount keeps its cents when added.
        Dim sum_pagosCobrosServ As Double = 0
        ' Assigned, not accumulated, from the first row of the Cadena_Clave(81876) query. It is
        ' subtracted in total and gets its own summary line when positive.
        Dim sum_facturas As Double = 0
        ' Kept apart from sum_facturas_rectificativas. This one comes from the
        ' Cadena_Clave(114593) query and is added to total. The other comes from the
        ' Cadena_Clave(83030) query and is subtracted.
        Dim sum_facturasRectificativas As Double = 0
        ' Assigned after the credit pass from the Cadena_Clave(83030) query. It is written through
        ' Cadena_Clave(37731) and gets an extra summary line when positive.
        Dim sum_facturas_rectificativas As Double = 0
        ' Read only for a single-day range. It is subtracted in total and written as a summary
        ' line when positive.
        Dim sum_cobrosPendientesDia As Double = 0
        ' Fed only by rows that the three sales passes leave out of the table. It is added in
        ' total and written as its own line when positive.
        Dim sum_tickets_rectificativos As Double = 0
        ' Grows in the sales passes and has values subtracted in the credit pass. Just before it
        ' is written, it absorbs sum_cobros_pendientes and sum_DescuentosEntregasCuentaAlbaranes.
        ' It never enters total.
        Dim sum_EntregasCuentaAlbaranes As Double = 0
        ' Adds quantities in the sales passes and subtracts them in the credit pass. It is written
        ' through Cadena_Clave(37538) and is not part of total.
        Dim sum_pagosCobrosArt As Double = 0
        ' Collects amounts from rows of type Cadena_Clave(25785). It is written on its own through
        ' Cadena_Clave(37408) and is not part of total.
        Dim sum_tickets As Double = 0
        ' Collects cost times quantity for type Cadena_Clave(25785) rows, not a sale amount. It is
        ' written through Cadena_Clave(37475) and kept out of total.
        Dim sum_facturasNoSujetas As Double = 0
        ' Added to sum_EntregasCuentaAlbaranes before writing, so its value shows only inside that
        ' sum.
        Dim sum_cobros_pendientes As Double = 0
        ' Like sum_cobros_pendientes, this is folded into sum_EntregasCuentaAlbaranes and never
        ' written on its own.
        Dim sum_DescuentosEntregasCuentaAlbaranes As Double = 0
        ' Holds the gross column of every service-invoice row from all three sales passes. It is
        ' subtracted in total and written as a line when positive.
        Dim sum_facturas_prof As Double = 0

        ' Runs the fixed statement Cadena_Clave(15502) before the optional listing and before
        ' Fill, so it acts ahead of every row this method adds.
        bdInformes.GrabacionBD(Cadena_Clave(15502))

        ' The Listados_Caja_Ventas_Tpv listing runs first, and only when the shop has migrated and
        ' Desde is on or before fechaMigracion. That listing's own continuar flag must also be
        ' set.
        If Me.HaMigrado Then
            ' The comparison is on the full Date values. When Desde falls after fechaMigracion,
            ' the other listing is not run.
            If Me.Desde <= Me.fechaMigracion Then
                ' The other listing gets the same connections, language, program type, migracion
                ' flag, range, List_Completo and tiendaSel. Its remaining parameters get fixed
                ' empty strings, -1 values and False.
                Dim List As New Listados_Caja_Ventas_Tpv.Listados_Ventas(Me.conexion, conexionInformes, idiomaTrad, tipo_Programa, Me.migracion, Me.Desde, Me.Hasta, Me.List_Completo, tiendaSel, "", -1, -1, "", False, -1)
                ' It is called before Fill below. Any rows it has added to the table read through
                ' Cadena_Clave(15547) are therefore loaded as Unchanged and are not inserted a
                ' second time by the Update.
                If List.continuar Then
                    List.CrearListadoVentasXSecciones()
                End If
            End If

        End If

        ' TAListado mixes the rows loaded by Fill with the rows added by the four passes. Only the
        ' added rows carry the Added state.
        Dim TAListado As Data.DataTable
        Dim DAListado As Data.OleDb.OleDbDataAdapter
        Dim CBListado As Data.OleDb.OleDbCommandBuilder
        Dim num As Integer
        TAListado = New Data.DataTable
        ' Fill loads the rows already in the report table, and they come back Unchanged, so the
        ' Update at the end sends only the rows added in this method. The insert command takes its
        ' parameter names from the column names.
        DAListado = New Data.OleDb.OleDbDataAdapter(Cadena_Clave(15547), Me.conexionInformes)
        ' The builder derives its insert from the select in Cadena_Clave(15547), so that query
        ' defines which columns are inserted.
        CBListado = New Data.OleDb.OleDbCommandBuilder(DAListado)
        DAListado.InsertCommand = CBListado.GetInsertCommand(True)
        ' On an empty DataTable, Fill also creates the columns from the select. Every column name
        ' assigned on DRListado below must therefore be returned by that query, because the
        ' DataRow indexer throws on an unknown name. num receives the count of loaded rows.
        num = DAListado.Fill(TAListado)

        ' This day sum is read only for a single-day range. For longer ranges sum_ticketsDia stays
        ' 0 and drops out of total.
        If Me.Desde = Me.Hasta Then
            ' Only Desde is formatted here, and the store value is joined in without testing
            ' tiendaSel for empty.
            sSQL = Cadena_Clave(15592) & Format(Me.Desde, formatoFecha) & Cadena_Clave(103581) & tiendaSel & Cadena_Clave(16086)
            myReader = bd.ConsultaBD_DataTableReader(sSQL)
            If myReader.Read = True Then
                ' Only the first row is read, and its value is assigned rather than added.
                sum_ticketsDia = myReader(Cadena_Clave(16417))
            End If
        End If

        ' When tiendaSel is empty, no store condition is appended, so all stores are summed.
        sSQL = Cadena_Clave(105525) & Format(Me.Desde, formatoFecha) & Cadena_Clave(18096) & Format(Me.Hasta, formatoFecha) & Cadena_Clave(18111)
        ' Cadena_Clave(18114) opens the store condition and Cadena_Clave(59793) closes it. The
        ' other two service queries use their own opening fragments with the same closing one.
        If Not tiendaSel = "" Then sSQL = sSQL & Cadena_Clave(18114) & tiendaSel & Cadena_Clave(59793)
        ' All three service queries read column Cadena_Clave(18815) and add into one sum, so
        ' sum_pagosCobrosServ is their total. Example: 40, null and 25 give 65.
        myReader = bd.ConsultaBD_DataTableReader(sSQL)
        If myReader.Read = True Then
            ' A null sum counts as 0.
            sum_pagosCobrosServ = sum_pagosCobrosServ + IIf(IsDBNull(myReader(Cadena_Clave(18815))), 0, myReader(Cadena_Clave(18815)))
        End If
        ' The reader is closed before the variable is reused for the next service query.
        myReader.Close()

        ' This is the second service source, with the same range and closing fragment.
        ' Cadena_Clave(22121) opens its store condition.
        sSQL = Cadena_Clave(105711) & Format(Me.Desde, formatoFecha) & Cadena_Clave(18096) & Format(Me.Hasta, formatoFecha) & Cadena_Clave(18111)
        If Not tiendaSel = "" Then sSQL = sSQL & Cadena_Clave(22121) & tiendaSel & Cadena_Clave(59793)
        myReader = bd.ConsultaBD_DataTableReader(sSQL)
        If myReader.Read = True Then
            sum_pagosCobrosServ = sum_pagosCobrosServ + IIf(IsDBNull(myReader(Cadena_Clave(18815))), 0, myReader(Cadena_Clave(18815)))
        End If
        myReader.Close()
        ' This third service source is read only when List_Completo is set.
        If List_Completo Then
            ' The store condition of this third service query opens with Cadena_Clave(25339).
            sSQL = Cadena_Clave(105905) & Format(Me.Desde, formatoFecha) & Cadena_Clave(18096) & Format(Me.Hasta, formatoFecha) & Cadena_Clave(18111)
            If Not tiendaSel = "" Then sSQL = sSQL & Cadena_Clave(25339) & tiendaSel & Cadena_Clave(59793)
            myReader = bd.ConsultaBD_DataTableReader(sSQL)
            If myReader.Read = True Then
                sum_pagosCobrosServ = sum_pagosCobrosServ + IIf(IsDBNull(myReader(Cadena_Clave(18815))), 0, myReader(Cadena_Clave(18815)))
            End If
            myReader.Close()
        End If
        ' The first sales pass starts here. Its query yields one row per line read below, and
        ' every column named in the loop must be present in it.
        sSQL = Cadena_Clave(164372) & Format(Me.Desde, formatoFecha) & Cadena_Clave(18096) & Format(Me.Hasta, formatoFecha) & Cadena_Clave(18111)
        ' The store id is inserted three times, once for each store condition in the statement.
        If Not tiendaSel = "" Then sSQL = sSQL & Cadena_Clave(18114) & tiendaSel & Cadena_Clave(114374) & tiendaSel & Cadena_Clave(25436) & tiendaSel & Cadena_Clave(16086)
        ' Cadena_Clave(18252) is appended after the optional store condition, so it always ends
        ' the statement.
        sSQL = sSQL & Cadena_Clave(18252)
        myReader = bd.ConsultaBD_DataTableReader(sSQL)
        ' Each row either adds to sum_tickets_rectificativos or becomes exactly one new row in
        ' TAListado.
        While myReader.Read()
            ' Rows with item 2 and type Cadena_Clave(25774) are never written to the table. Their
            ' amount only feeds sum_tickets_rectificativos, which total adds. The next two passes
            ' repeat the same test.
            If myReader(Cadena_Clave(25740)) = 2 And myReader(Cadena_Clave(25753)) = Cadena_Clave(25774) Then
                sum_tickets_rectificativos = sum_tickets_rectificativos + myReader(Cadena_Clave(18633))
            Else
                ' NewRow gives a detached row with the table's columns. It joins the table only at
                ' Rows.Add, so a skipped row never reaches the Update.
                Dim DRListado = TAListado.NewRow
                ' Company name and espacio are repeated on every row of every pass, so each row
                ' carries its own header data.
                DRListado(Cadena_Clave(59950)) = Emp_Nombre
                DRListado(Cadena_Clave(59965)) = espacio
                ' Without migracion this column is left unassigned and keeps the column's default.
                If migracion Then
                    DRListado(Cadena_Clave(160335)) = Cadena_Clave(160350) & tiendaSel
                End If

                ' Desde and Hasta are stored on every row as given, not read from the source.
                DRListado(Cadena_Clave(2178)) = Me.Desde
                DRListado(Cadena_Clave(38850)) = Me.Hasta
                ' Cadena_Clave(18373) fills two columns, and only the second may get a suffix.
                DRListado(Cadena_Clave(16150)) = myReader(Cadena_Clave(18352))
                DRListado(Cadena_Clave(16163)) = myReader(Cadena_Clave(18373))
                DRListado(Cadena_Clave(16182)) = myReader(Cadena_Clave(18373))
                ' Only this pass appends a suffix under this condition. The second pass always
                ' appends one of two suffixes, chosen by FacturasPeruChile alone, and the third
                ' pass appends none.
                If Me.FacturasPeruChile Or Doblenumeracion Then
                    DRListado(Cadena_Clave(16182)) = DRListado(Cadena_Clave(16182)) & Cadena_Clave(117138)
                End If
                ' These three columns are copied as read. The description column may be rebuilt
                ' further down.
                DRListado(Cadena_Clave(16197)) = myReader(Cadena_Clave(18386))
                DRListado(Cadena_Clave(16225)) = myReader(Cadena_Clave(22479))
                DRListado(Cadena_Clave(16263)) = myReader(Cadena_Clave(25688))
                DRListado(Cadena_Clave(16276)) = myReader(Cadena_Clave(18462))
                ' The section comes from a per-row lookup on item and type. A fixed label may
                ' replace it in the first Select below.
                DRListado(Cadena_Clave(16289)) = Principal.ObtenerSeccionxItem(bd, myReader(Cadena_Clave(25740)), myReader(Cadena_Clave(25753)))
                ' With impuestoincluido, Cadena_Clave(18633) already holds the whole amount, so
                ' the first column is that amount minus the two others. Otherwise the third column
                ' is the sum of all three. Example: 121, 15, 6 with tax included gives 100 / 21 /
                ' 121, and 100, 15, 6 without gives 100 / 21 / 121.
                If impuestoincluido Then
                    DRListado(Cadena_Clave(16304)) = myReader(Cadena_Clave(18633)) - (myReader(Cadena_Clave(18646)) + myReader(Cadena_Clave(18663)))
                    DRListado(Cadena_Clave(16323)) = myReader(Cadena_Clave(18646)) + myReader(Cadena_Clave(18663))
                    DRListado(Cadena_Clave(16342)) = myReader(Cadena_Clave(18633))
                Else
                    DRListado(Cadena_Clave(16304)) = myReader(Cadena_Clave(18633))
                    DRListado(Cadena_Clave(16323)) = myReader(Cadena_Clave(18646)) + myReader(Cadena_Clave(18663))
                    DRListado(Cadena_Clave(16342)) = myReader(Cadena_Clave(18633)) + myReader(Cadena_Clave(18646)) + myReader(Cadena_Clave(18663))
                End If
                ' This Select feeds only the running sums and the section label. Types not named
                ' here still produce a row but add to no sum.
                Select Case myReader(Cadena_Clave(25753))
                    Case Cadena_Clave(25774), Cadena_Clave(25777), Cadena_Clave(25780)
                        ' Rows of type Cadena_Clave(25774) with item 2 never reach this point, so
                        ' this test matters only for types Cadena_Clave(25777) and
                        ' Cadena_Clave(25780).
                        If Not myReader(Cadena_Clave(25740)) = 2 Then
                            ' A value of 4 in Cadena_Clave(18578) marks a service invoice, as
                            ' noted below. Such rows stay out of these cash sums and are counted
                            ' in sum_facturas_prof instead.
                            If Not myReader(Cadena_Clave(18578)) = 4 Then
                                ' Without tax included, the sum takes Cadena_Clave(18633) plus
                                ' Cadena_Clave(18646) but not Cadena_Clave(18663). Example: 100,
                                ' 15, 6 adds 115, while 121, 15, 6 with tax included adds 121.
                                If impuestoincluido Then
                                    sum_EntregasCuentaAlbaranes = sum_EntregasCuentaAlbaranes + myReader(Cadena_Clave(18633))
                                Else
                                    sum_EntregasCuentaAlbaranes = sum_EntregasCuentaAlbaranes + myReader(Cadena_Clave(18633)) + myReader(Cadena_Clave(18646))
                                End If
                            End If
                            ' This counts quantity, not amount, and it runs whatever the service
                            ' test above decided.
                            sum_pagosCobrosArt = sum_pagosCobrosArt + 1 * myReader(Cadena_Clave(25664))
                        End If
                        ' Any of four markers in tipo_Programa replaces the section with a fixed
                        ' label. The second pass checks only the first three markers.
                        If tipo_Programa.Contains(Cadena_Clave(18756)) Or tipo_Programa.Contains(Cadena_Clave(18777)) Or tipo_Programa.Contains(Cadena_Clave(18796)) Or tipo_Programa.Contains(Cadena_Clave(107379)) Then
                            ' This overrides the section set from ObtenerSeccionxItem.
                            DRListado(Cadena_Clave(16289)) = Cadena_Clave(160369)
                        End If
                    ' This type feeds sum_tickets and the cost sum sum_facturasNoSujetas.
                    Case Cadena_Clave(25785)
                        If Not myReader(Cadena_Clave(18578)) = 4 Then
                            If impuestoincluido Then
                                ' Same rule as the delivery-note sum: the value alone with tax
                                ' included, otherwise the value plus Cadena_Clave(18646).
                                sum_tickets = sum_tickets + myReader(Cadena_Clave(18633))
                            Else
                                sum_tickets = sum_tickets + myReader(Cadena_Clave(18633)) + myReader(Cadena_Clave(18646))
                            End If
                        End If
                        If tipo_Programa.Contains(Cadena_Clave(18756)) Or tipo_Programa.Contains(Cadena_Clave(18777)) Or tipo_Programa.Contains(Cadena_Clave(18796)) Or tipo_Programa.Contains(Cadena_Clave(107379)) Then
                            ' This adds cost times quantity, not the sale amount. A null
                            ' Cadena_Clave(25788) is passed as Cadena_Clave(25823).
                            sum_facturasNoSujetas = sum_facturasNoSujetas + Principal.obtenerCosteProdxCodigo_textil(bd, myReader(Cadena_Clave(25740)), IIf(IsDBNull(myReader(Cadena_Clave(25788))), Cadena_Clave(25823), myReader(Cadena_Clave(25788)))) * myReader(Cadena_Clave(25664))
                        Else
                            ' The non-textile lookup takes only the item, so Cadena_Clave(25788)
                            ' plays no part here.
                            sum_facturasNoSujetas = sum_facturasNoSujetas + Principal.ObtenerCosteProdXCodigo(bd, myReader(Cadena_Clave(25740))) * myReader(Cadena_Clave(25664))
                        End If
                    ' These three types feed sum_cobros_pendientes, which is later folded into
                    ' sum_EntregasCuentaAlbaranes.
                    Case Cadena_Clave(25828), Cadena_Clave(25831), Cadena_Clave(25836)
                        If Not myReader(Cadena_Clave(18578)) = 4 Then
                            If impuestoincluido Then
                                sum_cobros_pendientes = sum_cobros_pendientes + myReader(Cadena_Clave(18633))
                            Else
                                sum_cobros_pendientes = sum_cobros_pendientes + myReader(Cadena_Clave(18633)) + myReader(Cadena_Clave(18646))
                            End If
                        End If
                    ' This type feeds the discount sum, which is also folded into
                    ' sum_EntregasCuentaAlbaranes before writing.
                    Case Cadena_Clave(25843)
                        If Not myReader(Cadena_Clave(18578)) = 4 Then
                            If impuestoincluido Then
                                sum_DescuentosEntregasCuentaAlbaranes = sum_DescuentosEntregasCuentaAlbaranes + myReader(Cadena_Clave(18633))
                            Else
                                sum_DescuentosEntregasCuentaAlbaranes = sum_DescuentosEntregasCuentaAlbaranes + myReader(Cadena_Clave(18633)) + myReader(Cadena_Clave(18646))
                            End If
                        End If
                End Select


                ' For these types this block sets the two type columns and rebuilds the
                ' description, prefixing the quantity for some of them. A description set here is
                ' still replaced below for service invoices.
                Select Case myReader(Cadena_Clave(25753))
                    ' Eight types share the first pair of type columns. Of these,
                    ' Cadena_Clave(25785), Cadena_Clave(25828) and Cadena_Clave(25774) keep the
                    ' description copied from the source, and the others rebuild it.
                    Case Cadena_Clave(25785), Cadena_Clave(25828), Cadena_Clave(25774), Cadena_Clave(25780), Cadena_Clave(25836), Cadena_Clave(131935), Cadena_Clave(25843), Cadena_Clave(160384)
                        DRListado(Cadena_Clave(16361)) = Cadena_Clave(111545)
                        DRListado(Cadena_Clave(16379)) = Cadena_Clave(18319)
                        If myReader(Cadena_Clave(25753)) = Cadena_Clave(25780) Or myReader(Cadena_Clave(25753)) = Cadena_Clave(25836) Then
                            ' The quantity comes first, then Cadena_Clave(25681), then
                            ' Cadena_Clave(124099), then the original description. Example:
                            ' quantity 3 puts 3 at the very start of the text.
                            DRListado(Cadena_Clave(16225)) = myReader(Cadena_Clave(25664)) & Cadena_Clave(25681) & Cadena_Clave(124099) & myReader(Cadena_Clave(22479))
                        End If
                        If myReader(Cadena_Clave(25753)) = Cadena_Clave(131935) Then
                            DRListado(Cadena_Clave(16225)) = myReader(Cadena_Clave(25664)) & Cadena_Clave(25681) & Cadena_Clave(131946) & myReader(Cadena_Clave(22479))
                        End If
                        If myReader(Cadena_Clave(25753)) = Cadena_Clave(25843) Then
                            ' These two types prefix a fixed fragment and no quantity.
                            DRListado(Cadena_Clave(16225)) = Cadena_Clave(160391) & myReader(Cadena_Clave(22479))
                        End If
                        If myReader(Cadena_Clave(25753)) = Cadena_Clave(160384) Then
                            DRListado(Cadena_Clave(16225)) = Cadena_Clave(160414) & myReader(Cadena_Clave(22479))
                        End If
                    ' Two other types get a different pair of type columns and a description that
                    ' starts with the session count.
                    Case Cadena_Clave(25777), Cadena_Clave(25831)
                        DRListado(Cadena_Clave(16361)) = Cadena_Clave(124122)
                        DRListado(Cadena_Clave(16379)) = Cadena_Clave(124125)
                        ' The session count is looked up by the Cadena_Clave(18373) value and
                        ' converted with CStr before joining.
                        DRListado(Cadena_Clave(16225)) = CStr(Principal.ObtenerNumSesionesBono(bd, myReader(Cadena_Clave(18373)))) & Cadena_Clave(124156) & myReader(Cadena_Clave(22479))
                End Select
                ' This must stay after both Select blocks. It overrides the description they set,
                ' and it reads the gross column filled in the tax branch above.
                If myReader(Cadena_Clave(18578)) = 4 Then  ' es factura de servicio 
                    DRListado(Cadena_Clave(16225)) = Cadena_Clave(22448) & myReader(Cadena_Clave(22479))     ' si es de servicio se pone la fecha en el campo articulo->estado
                    ' The gross column already holds the tax-branch result. Example: 100, 15, 6
                    ' without tax included adds 121, and 121, 15, 6 with tax included also adds
                    ' 121.
                    sum_facturas_prof = sum_facturas_prof + DRListado(Cadena_Clave(16342))
                End If
                ' Rows.Add marks the row Added, and that state is what makes the later Update
                ' insert it.
                TAListado.Rows.Add(DRListado)
            End If
        End While
        myReader.Close()
        ' This is the second pass, with the same row layout as the first. Here the
        ' sum_EntregasCuentaAlbaranes and sum_tickets additions take Cadena_Clave(18633) alone,
        ' whatever impuestoincluido is. The pending-collection and discount sums still follow
        ' impuestoincluido.
        sSQL = Cadena_Clave(165460) & Format(Me.Desde, formatoFecha) & Cadena_Clave(18096) & Format(Me.Hasta, formatoFecha) & Cadena_Clave(18111)
        ' The store condition opens with Cadena_Clave(22121) here, and the store id still goes in
        ' three times.
        If Not tiendaSel = "" Then sSQL = sSQL & Cadena_Clave(22121) & tiendaSel & Cadena_Clave(114374) & tiendaSel & Cadena_Clave(25436) & tiendaSel & Cadena_Clave(16086)
        ' Cadena_Clave(22267) ends this statement in place of the first pass's
        ' Cadena_Clave(18252).
        sSQL = sSQL & Cadena_Clave(22267)
        myReader = bd.ConsultaBD_DataTableReader(sSQL)
        While myReader.Read()
            ' Same skip rule as the first pass: skipped rows only add to
            ' sum_tickets_rectificativos.
            If myReader(Cadena_Clave(25740)) = 2 And myReader(Cadena_Clave(25753)) = Cadena_Clave(25774) Then
                sum_tickets_rectificativos = sum_tickets_rectificativos + myReader(Cadena_Clave(18633))
            Else
                Dim DRListado = TAListado.NewRow
                DRListado(Cadena_Clave(59950)) = Emp_Nombre
                DRListado(Cadena_Clave(59965)) = espacio
                If migracion Then
                    DRListado(Cadena_Clave(160335)) = Cadena_Clave(160350) & tiendaSel
                End If
                DRListado(Cadena_Clave(2178)) = Me.Desde
                DRListado(Cadena_Clave(38850)) = Me.Hasta
                DRListado(Cadena_Clave(16150)) = myReader(Cadena_Clave(18352))
                DRListado(Cadena_Clave(16163)) = myReader(Cadena_Clave(18373))
                DRListado(Cadena_Clave(16182)) = myReader(Cadena_Clave(18373))
                ' One of two suffixes is always appended, so every second number column in this
                ' pass differs from the plain Cadena_Clave(18373) value.
                If Me.FacturasPeruChile Then
                    DRListado(Cadena_Clave(16182)) = DRListado(Cadena_Clave(16182)) & Cadena_Clave(111292)
                Else
                    DRListado(Cadena_Clave(16182)) = DRListado(Cadena_Clave(16182)) & Cadena_Clave(111297)
                End If
                DRListado(Cadena_Clave(16197)) = myReader(Cadena_Clave(18386))
                DRListado(Cadena_Clave(16225)) = myReader(Cadena_Clave(22479))
                DRListado(Cadena_Clave(16263)) = myReader(Cadena_Clave(25688))
                DRListado(Cadena_Clave(16276)) = myReader(Cadena_Clave(18462))
                ' Same per-row section lookup as the first pass.
                DRListado(Cadena_Clave(16289)) = Principal.ObtenerSeccionxItem(bd, myReader(Cadena_Clave(25740)), myReader(Cadena_Clave(25753)))
                If impuestoincluido Then
                    DRListado(Cadena_Clave(16304)) = myReader(Cadena_Clave(18633)) - (myReader(Cadena_Clave(18646)) + myReader(Cadena_Clave(18663)))
                    DRListado(Cadena_Clave(16323)) = myReader(Cadena_Clave(18646)) + myReader(Cadena_Clave(18663))
                    DRListado(Cadena_Clave(16342)) = myReader(Cadena_Clave(18633))
                Else
                    DRListado(Cadena_Clave(16304)) = myReader(Cadena_Clave(18633))
                    DRListado(Cadena_Clave(16323)) = myReader(Cadena_Clave(18646)) + myReader(Cadena_Clave(18663))
                    DRListado(Cadena_Clave(16342)) = myReader(Cadena_Clave(18633)) + myReader(Cadena_Clave(18646)) + myReader(Cadena_Clave(18663))
                End If

                Select Case myReader(Cadena_Clave(25753))
                    Case Cadena_Clave(25774), Cadena_Clave(25777), Cadena_Clave(25780)
                        If Not myReader(Cadena_Clave(25740)) = 2 Then
                            If Not myReader(Cadena_Clave(18578)) = 4 Then
                                ' Example: 100, 15, 6 without tax included adds 100 here, where
                                ' the first pass would add 115.
                                sum_EntregasCuentaAlbaranes = sum_EntregasCuentaAlbaranes + myReader(Cadena_Clave(18633))
                            End If
                            sum_pagosCobrosArt = sum_pagosCobrosArt + 1 * myReader(Cadena_Clave(25664))
                        End If
                        ' When tipo_Programa holds only Cadena_Clave(107379), the section from
                        ' ObtenerSeccionxItem stays on the row.
                        If tipo_Programa.Contains(Cadena_Clave(18756)) Or tipo_Programa.Contains(Cadena_Clave(18777)) Or tipo_Programa.Contains(Cadena_Clave(18796)) Then
                            DRListado(Cadena_Clave(16289)) = Cadena_Clave(160369)
                        End If
                    Case Cadena_Clave(25785)
                        If Not myReader(Cadena_Clave(18578)) = 4 Then
                            ' Example: 100, 15, 6 without tax included adds 100 here, against 115
                            ' in the first pass.
                            sum_tickets = sum_tickets + myReader(Cadena_Clave(18633))
                        End If
                        If tipo_Programa.Contains(Cadena_Clave(18756)) Or tipo_Programa.Contains(Cadena_Clave(18777)) Or tipo_Programa.Contains(Cadena_Clave(18796)) Or tipo_Programa.Contains(Cadena_Clave(107379)) Then
                            sum_facturasNoSujetas = sum_facturasNoSujetas + Principal.obtenerCosteProdxCodigo_textil(bd, myReader(Cadena_Clave(25740)), IIf(IsDBNull(myReader(Cadena_Clave(25788))), Cadena_Clave(25823), myReader(Cadena_Clave(25788)))) * myReader(Cadena_Clave(25664))
                        Else
                            sum_facturasNoSujetas = sum_facturasNoSujetas + Principal.ObtenerCosteProdXCodigo(bd, myReader(Cadena_Clave(25740))) * myReader(Cadena_Clave(25664))
                        End If
                    Case Cadena_Clave(25828), Cadena_Clave(25831), Cadena_Clave(25836)
                        If Not myReader(Cadena_Clave(18578)) = 4 Then
                            If impuestoincluido Then
                                sum_cobros_pendientes = sum_cobros_pendientes + myReader(Cadena_Clave(18633))
                            Else
                                sum_cobros_pendientes = sum_cobros_pendientes + myReader(Cadena_Clave(18633)) + myReader(Cadena_Clave(18646))
                            End If
                        End If
                    Case Cadena_Clave(25843)
                        If Not myReader(Cadena_Clave(18578)) = 4 Then
                            If impuestoincluido Then
                                sum_DescuentosEntregasCuentaAlbaranes = sum_DescuentosEntregasCuentaAlbaranes + myReader(Cadena_Clave(18633))
                            Else
                                sum_DescuentosEntregasCuentaAlbaranes = sum_DescuentosEntregasCuentaAlbaranes + myReader(Cadena_Clave(18633)) + myReader(Cadena_Clave(18646))
                            End If
                        End If
                End Select

                Select Case myReader(Cadena_Clave(25753))
                    ' Same type-column and description rules as in the first pass.
                    Case Cadena_Clave(25785), Cadena_Clave(25828), Cadena_Clave(25774), Cadena_Clave(25780), Cadena_Clave(25836), Cadena_Clave(131935), Cadena_Clave(25843), Cadena_Clave(160384)
                        DRListado(Cadena_Clave(16361)) = Cadena_Clave(111545)
                        DRListado(Cadena_Clave(16379)) = Cadena_Clave(18319)
                        If myReader(Cadena_Clave(25753)) = Cadena_Clave(25780) Or myReader(Cadena_Clave(25753)) = Cadena_Clave(25836) Then
                            DRListado(Cadena_Clave(16225)) = myReader(Cadena_Clave(25664)) & Cadena_Clave(25681) & Cadena_Clave(124099) & myReader(Cadena_Clave(22479))
                        End If
                        If myReader(Cadena_Clave(25753)) = Cadena_Clave(131935) Then
                            DRListado(Cadena_Clave(16225)) = myReader(Cadena_Clave(25664)) & Cadena_Clave(25681) & Cadena_Clave(131946) & myReader(Cadena_Clave(22479))
                        End If
                        If myReader(Cadena_Clave(25753)) = Cadena_Clave(25843) Then
                            DRListado(Cadena_Clave(16225)) = Cadena_Clave(160391) & myReader(Cadena_Clave(22479))
                        End If
                        If myReader(Cadena_Clave(25753)) = Cadena_Clave(160384) Then
                            DRListado(Cadena_Clave(16225)) = Cadena_Clave(160414) & myReader(Cadena_Clave(22479))
                        End If
                    Case Cadena_Clave(25777), Cadena_Clave(25831)
                        DRListado(Cadena_Clave(16361)) = Cadena_Clave(124122)
                        DRListado(Cadena_Clave(16379)) = Cadena_Clave(124125)
                        DRListado(Cadena_Clave(16225)) = CStr(Principal.ObtenerNumSesionesBono(bd, myReader(Cadena_Clave(18373)))) & Cadena_Clave(124156) & myReader(Cadena_Clave(22479))
                End Select
                ' Same service rule as the first pass: the description is replaced and the gross
                ' column is added to sum_facturas_prof.
                If myReader(Cadena_Clave(18578)) = 4 Then  ' es factura de servicio 
                    DRListado(Cadena_Clave(16225)) = Cadena_Clave(22448) & myReader(Cadena_Clave(22479))     ' si es de servicio se pone la fecha en el campo articulo->estado
                    sum_facturas_prof = sum_facturas_prof + DRListado(Cadena_Clave(16342))
                End If
                TAListado.Rows.Add(DRListado)
            End If
        End While
        myReader.Close()
        ' This third source is read only when List_Completo is set. Its rows get no invoice-number
        ' suffix and no fixed section label from the Select below. The two type columns are set
        ' after that Select.
        If List_Completo Then
            ' This is the third sales pass. Its store condition opens with Cadena_Clave(162696),
            ' and Cadena_Clave(162793) ends the statement.
            sSQL = Cadena_Clave(166596) & Format(Me.Desde, formatoFecha) & Cadena_Clave(18096) & Format(Me.Hasta, formatoFecha) & Cadena_Clave(18111)
            If Not tiendaSel = "" Then sSQL = sSQL & Cadena_Clave(162696) & tiendaSel & Cadena_Clave(114374) & tiendaSel & Cadena_Clave(25436) & tiendaSel & Cadena_Clave(16086)
            sSQL = sSQL & Cadena_Clave(162793)
            myReader = bd.ConsultaBD_DataTableReader(sSQL)
            While myReader.Read()
                ' Same skip rule as the other sales passes.
                If myReader(Cadena_Clave(25740)) = 2 And myReader(Cadena_Clave(25753)) = Cadena_Clave(25774) Then
                    sum_tickets_rectificativos = sum_tickets_rectificativos + myReader(Cadena_Clave(18633))
                Else
                    Dim DRListado = TAListado.NewRow
                    DRListado(Cadena_Clave(59950)) = Emp_Nombre
                    DRListado(Cadena_Clave(59965)) = espacio
                    If migracion Then
                        DRListado(Cadena_Clave(160335)) = Cadena_Clave(160350) & tiendaSel
                    End If

                    DRListado(Cadena_Clave(2178)) = Me.Desde
                    DRListado(Cadena_Clave(38850)) = Me.Hasta
                    DRListado(Cadena_Clave(16150)) = myReader(Cadena_Clave(18352))
                    DRListado(Cadena_Clave(16163)) = myReader(Cadena_Clave(18373))
                    ' No suffix is appended in this pass, so both number columns hold the same
                    ' value.
                    DRListado(Cadena_Clave(16182)) = myReader(Cadena_Clave(18373))
                    DRListado(Cadena_Clave(16197)) = myReader(Cadena_Clave(18386))
                    DRListado(Cadena_Clave(16225)) = myReader(Cadena_Clave(22479))
                    DRListado(Cadena_Clave(16263)) = myReader(Cadena_Clave(25688))
                    DRListado(Cadena_Clave(16276)) = myReader(Cadena_Clave(18462))
                    DRListado(Cadena_Clave(16289)) = Principal.ObtenerSeccionxItem(bd, myReader(Cadena_Clave(25740)), myReader(Cadena_Clave(25753)))
                    If impuestoincluido Then
                        DRListado(Cadena_Clave(16304)) = myReader(Cadena_Clave(18633)) - (myReader(Cadena_Clave(18646)) + myReader(Cadena_Clave(18663)))
                        DRListado(Cadena_Clave(16323)) = myReader(Cadena_Clave(18646)) + myReader(Cadena_Clave(18663))
                        DRListado(Cadena_Clave(16342)) = myReader(Cadena_Clave(18633))
                    Else
                        DRListado(Cadena_Clave(16304)) = myReader(Cadena_Clave(18633))
                        DRListado(Cadena_Clave(16323)) = myReader(Cadena_Clave(18646)) + myReader(Cadena_Clave(18663))
                        DRListado(Cadena_Clave(16342)) = myReader(Cadena_Clave(18633)) + myReader(Cadena_Clave(18646)) + myReader(Cadena_Clave(18663))
                    End If
                    Select Case myReader(Cadena_Clave(25753))
                        Case Cadena_Clave(25774), Cadena_Clave(25777), Cadena_Clave(25780)
                            If Not myReader(Cadena_Clave(25740)) = 2 Then
                                If Not myReader(Cadena_Clave(18578)) = 4 Then
                                    ' As in the second pass, the delivery-note sum takes
                                    ' Cadena_Clave(18633) alone here.
                                    sum_EntregasCuentaAlbaranes = sum_EntregasCuentaAlbaranes + myReader(Cadena_Clave(18633))
                                End If
                                sum_pagosCobrosArt = sum_pagosCobrosArt + 1 * myReader(Cadena_Clave(25664))
                            End If
                            If tipo_Programa.Contains(Cadena_Clave(18756)) Or tipo_Programa.Contains(Cadena_Clave(18777)) Or tipo_Programa.Contains(Cadena_Clave(18796)) Or tipo_Programa.Contains(Cadena_Clave(107379)) Then
                                DRListado(Cadena_Clave(16289)) = Cadena_Clave(160369)
                            End If
                        Case Cadena_Clave(25785)
                            If Not myReader(Cadena_Clave(18578)) = 4 Then
                                If impuestoincluido Then
                                    ' Unlike the second pass, sum_tickets here follows
                                    ' impuestoincluido, as in the first pass.
                                    sum_tickets = sum_tickets + myReader(Cadena_Clave(18633))
                                Else
                                    sum_tickets = sum_tickets + myReader(Cadena_Clave(18633)) + myReader(Cadena_Clave(18646))
                                End If
                            End If
                            If tipo_Programa.Contains(Cadena_Clave(18756)) Or tipo_Programa.Contains(Cadena_Clave(18777)) Or tipo_Programa.Contains(Cadena_Clave(18796)) Or tipo_Programa.Contains(Cadena_Clave(107379)) Then
                                sum_facturasNoSujetas = sum_facturasNoSujetas + Principal.obtenerCosteProdxCodigo_textil(bd, myReader(Cadena_Clave(25740)), IIf(IsDBNull(myReader(Cadena_Clave(25788))), Cadena_Clave(25823), myReader(Cadena_Clave(25788)))) * myReader(Cadena_Clave(25664))
                            Else
                                sum_facturasNoSujetas = sum_facturasNoSujetas + Principal.ObtenerCosteProdXCodigo(bd, myReader(Cadena_Clave(25740))) * myReader(Cadena_Clave(25664))
                            End If
                        Case Cadena_Clave(25828), Cadena_Clave(25831), Cadena_Clave(25836)
                            If Not myReader(Cadena_Clave(18578)) = 4 Then
                                If impuestoincluido Then
                                    sum_cobros_pendientes = sum_cobros_pendientes + myReader(Cadena_Clave(18633))
                                Else
                                    sum_cobros_pendientes = sum_cobros_pendientes + myReader(Cadena_Clave(18633)) + myReader(Cadena_Clave(18646))
                                End If
                            End If
                        Case Cadena_Clave(25843)
                            If Not myReader(Cadena_Clave(18578)) = 4 Then
                                If impuestoincluido Then
                                    sum_DescuentosEntregasCuentaAlbaranes = sum_DescuentosEntregasCuentaAlbaranes + myReader(Cadena_Clave(18633))
                                Else
                                    sum_DescuentosEntregasCuentaAlbaranes = sum_DescuentosEntregasCuentaAlbaranes + myReader(Cadena_Clave(18633)) + myReader(Cadena_Clave(18646))
                                End If
                            End If
                    End Select
                    Select Case myReader(Cadena_Clave(25753))
                        Case Cadena_Clave(25785), Cadena_Clave(25828), Cadena_Clave(25774), Cadena_Clave(25780), Cadena_Clave(25836), Cadena_Clave(131935), Cadena_Clave(25843), Cadena_Clave(160384)
                            ' In this pass the first branch only rebuilds descriptions. Both type
                            ' columns are set after the service test.
                            If myReader(Cadena_Clave(25753)) = Cadena_Clave(25780) Or myReader(Cadena_Clave(25753)) = Cadena_Clave(25836) Then
                                DRListado(Cadena_Clave(16225)) = myReader(Cadena_Clave(25664)) & Cadena_Clave(25681) & Cadena_Clave(124099) & myReader(Cadena_Clave(22479))
                            End If
                            If myReader(Cadena_Clave(25753)) = Cadena_Clave(131935) Then
                                DRListado(Cadena_Clave(16225)) = myReader(Cadena_Clave(25664)) & Cadena_Clave(25681) & Cadena_Clave(131946) & myReader(Cadena_Clave(22479))
                            End If
                            If myReader(Cadena_Clave(25753)) = Cadena_Clave(25843) Then
                                DRListado(Cadena_Clave(16225)) = Cadena_Clave(160391) & myReader(Cadena_Clave(22479))
                            End If
                            If myReader(Cadena_Clave(25753)) = Cadena_Clave(160384) Then
                                DRListado(Cadena_Clave(16225)) = Cadena_Clave(160414) & myReader(Cadena_Clave(22479))
                            End If
                        Case Cadena_Clave(25777), Cadena_Clave(25831)
                            ' Only the description changes here, because the type columns are set
                            ' below for every row.
                            DRListado(Cadena_Clave(16225)) = CStr(Principal.ObtenerNumSesionesBono(bd, myReader(Cadena_Clave(18373)))) & Cadena_Clave(124156) & myReader(Cadena_Clave(22479))
                    End Select
                    If myReader(Cadena_Clave(18578)) = 4 Then  ' es factura de servicio 
                        DRListado(Cadena_Clave(16225)) = Cadena_Clave(22448) & myReader(Cadena_Clave(22479))     ' si es de servicio se pone la fecha en el campo articulo->estado
                        sum_facturas_prof = sum_facturas_prof + DRListado(Cadena_Clave(16342))
                    End If
                    ' These are set for every row of this pass, after the Select and the service
                    ' test, so nothing earlier in the loop can change them.
                    DRListado(Cadena_Clave(16361)) = Cadena_Clave(25852)
                    DRListado(Cadena_Clave(16379)) = Cadena_Clave(25855)
                    TAListado.Rows.Add(DRListado)
                End If
            End While
        End If
        ' This is the invoice total query. Cadena_Clave(117863) closes the date range, and the
        ' store id goes in twice.
        sSQL = Cadena_Clave(81876) & Format(Me.Desde, formatoFecha) & Cadena_Clave(18096) & Format(Me.Hasta, formatoFecha) & Cadena_Clave(117863)
        If Not tiendaSel = "" Then sSQL = sSQL & Cadena_Clave(59637) & tiendaSel & Cadena_Clave(27430) & tiendaSel & Cadena_Clave(16086)
        myReader = bd.ConsultaBD_DataTableReader(sSQL)
        If myReader.Read = True Then
            ' Assigned from the first row only, with a null read as 0.
            sum_facturas = IIf(IsDBNull(myReader(Cadena_Clave(82361))), 0, myReader(Cadena_Clave(82361)))
        End If
        sSQL = Cadena_Clave(114593) & Format(Me.Desde, formatoFecha) & Cadena_Clave(18096) & Format(Me.Hasta, formatoFecha) & Cadena_Clave(16016)
        ' The store condition for this query takes the store id once.
        If Not tiendaSel = "" Then sSQL = sSQL & Cadena_Clave(114733) & tiendaSel & Cadena_Clave(16086)
        myReader = bd.ConsultaBD_DataTableReader(sSQL)
        If myReader.Read = True Then
            sum_facturasRectificativas = IIf(IsDBNull(myReader(Cadena_Clave(83019))), 0, myReader(Cadena_Clave(83019)))
        End If
        ' This query returns the credit-note rows. The store id goes in three times. Then
        ' Cadena_Clave(117077) and Cadena_Clave(25495) are appended in that order, after the
        ' optional store condition.
        sSQL = Cadena_Clave(168160) & Format(Me.Desde, formatoFecha) & Cadena_Clave(18096) & Format(Me.Hasta, formatoFecha) & Cadena_Clave(16016)
        If Not tiendaSel = "" Then sSQL = sSQL & Cadena_Clave(88321) & tiendaSel & Cadena_Clave(25436) & tiendaSel & Cadena_Clave(114374) & tiendaSel & Cadena_Clave(16086)
        sSQL = sSQL & Cadena_Clave(117077)
        sSQL = sSQL & Cadena_Clave(25495)

        myReader = bd.ConsultaBD_DataTableReader(sSQL)
        ' Unlike the sales passes, no row is skipped here. Every credit-note row becomes a table
        ' row and also adjusts the running sums.
        While myReader.Read
            Dim DRListado = TAListado.NewRow
            ' A null type is treated as Cadena_Clave(29199). Such a row gets the signed split
            ' below and the first description prefix.
            Dim tipoEmpresa As String = IIf(IsDBNull(myReader(Cadena_Clave(29148))), Cadena_Clave(29199), myReader(Cadena_Clave(29148)))

            DRListado(Cadena_Clave(59950)) = Emp_Nombre
            DRListado(Cadena_Clave(59965)) = espacio
            If migracion Then
                DRListado(Cadena_Clave(160335)) = Cadena_Clave(160350) & tiendaSel
            End If
            DRListado(Cadena_Clave(2178)) = Me.Desde
            DRListado(Cadena_Clave(38850)) = Me.Hasta
            DRListado(Cadena_Clave(16150)) = myReader(Cadena_Clave(18352))
            DRListado(Cadena_Clave(16163)) = myReader(Cadena_Clave(18373))
            ' The number column joins Cadena_Clave(18373), Cadena_Clave(29103) and
            ' Cadena_Clave(29110). The FacturasPeruChile and Doblenumeracion suffixes do not apply
            ' here.
            DRListado(Cadena_Clave(16182)) = myReader(Cadena_Clave(18373)) & Cadena_Clave(29103) & myReader(Cadena_Clave(29110))
            ' This column reads Cadena_Clave(27721), not the Cadena_Clave(18386) used by the sales
            ' passes.
            DRListado(Cadena_Clave(16197)) = myReader(Cadena_Clave(27721))
            ' The description prefix depends only on tipoEmpresa.
            If tipoEmpresa = Cadena_Clave(29199) Then
                DRListado(Cadena_Clave(16225)) = Cadena_Clave(117143) & myReader(Cadena_Clave(22479))
            Else
                DRListado(Cadena_Clave(16225)) = Cadena_Clave(117158) & myReader(Cadena_Clave(22479))
            End If

            DRListado(Cadena_Clave(16263)) = myReader(Cadena_Clave(25688))
            DRListado(Cadena_Clave(16276)) = myReader(Cadena_Clave(18462))
            ' The section lookup is the same as in the sales passes, but no fixed label replaces
            ' it here.
            DRListado(Cadena_Clave(16289)) = Principal.ObtenerSeccionxItem(bd, myReader(Cadena_Clave(25740)), myReader(Cadena_Clave(25753)))
            ' These hold magnitudes only. The Cadena_Clave(29199) type reloads the signed values
            ' below. Every other type uses these magnitudes, so its rows come out negative
            ' whatever sign is stored.
            Dim servicios_BI As Double = Math.Abs(myReader(Cadena_Clave(18646)))
            Dim servicios_iva As Double = Math.Abs(myReader(Cadena_Clave(18663)))
            Dim productos_BI As Double = Math.Abs(myReader(Cadena_Clave(18633)))
            ' There are four branches: tax included or not, crossed with the Cadena_Clave(29199)
            ' type or any other.
            If impuestoincluido Then
                If tipoEmpresa = Cadena_Clave(29199) Then
                    ' Signed values replace the magnitudes for this type only.
                    servicios_BI = myReader(Cadena_Clave(18646))
                    servicios_iva = myReader(Cadena_Clave(18663))
                    productos_BI = myReader(Cadena_Clave(18633))
                    ' The split keeps the sign of the product amount. Example: 121, 15, 6 gives
                    ' 100 / 21 / 121. A stored product amount of -121 with services 15 and 6 gives
                    ' -100 / -21 / -121.
                    If productos_BI > 0 Then
                        DRListado(Cadena_Clave(16304)) = productos_BI - servicios_BI - servicios_iva
                        DRListado(Cadena_Clave(16323)) = servicios_BI + servicios_iva
                        DRListado(Cadena_Clave(16342)) = productos_BI
                    Else
                        ' With a zero or negative product amount, the services are moved into the
                        ' first column and their own column is negated. Example: stored 0, 15, 6
                        ' gives 21 / -21 / 0.
                        DRListado(Cadena_Clave(16304)) = productos_BI + servicios_BI + servicios_iva
                        DRListado(Cadena_Clave(16323)) = -servicios_BI - servicios_iva
                        DRListado(Cadena_Clave(16342)) = productos_BI
                    End If
                Else
                    ' For any other type the row is negative whatever the stored signs are.
                    ' Magnitudes 121, 15, 6 give -100 / -21 / -121.
                    DRListado(Cadena_Clave(16304)) = -productos_BI + servicios_BI + servicios_iva
                    ' Negating after the first column is set makes the second column negative as
                    ' well.
                    servicios_BI = servicios_BI * -1
                    servicios_iva = servicios_iva * -1
                    DRListado(Cadena_Clave(16323)) = servicios_BI + servicios_iva
                    DRListado(Cadena_Clave(16342)) = -productos_BI
                End If
            Else
                If tipoEmpresa = Cadena_Clave(29199) Then
                    servicios_BI = myReader(Cadena_Clave(18646))
                    servicios_iva = myReader(Cadena_Clave(18663))
                    productos_BI = myReader(Cadena_Clave(18633))
                    ' Without tax included, 100, 15, 6 gives 100 / 21 / 121. A product amount of
                    ' -100 with services 15 and 6 gives -100 / -21 / -121.
                    If productos_BI > 0 Then
                        DRListado(Cadena_Clave(16304)) = productos_BI
                        DRListado(Cadena_Clave(16323)) = servicios_BI + servicios_iva
                        DRListado(Cadena_Clave(16342)) = productos_BI + servicios_BI + servicios_iva
                    Else
                        ' Example: stored 0, 15, 6 without tax included gives 0 / -21 / -21.
                        DRListado(Cadena_Clave(16304)) = productos_BI
                        DRListado(Cadena_Clave(16323)) = -servicios_BI - servicios_iva
                        DRListado(Cadena_Clave(16342)) = productos_BI - servicios_BI - servicios_iva
                    End If
                Else
                    ' Magnitudes 100, 15, 6 give -100 / -21 / -121, regardless of the stored
                    ' signs.
                    DRListado(Cadena_Clave(16304)) = -productos_BI
                    ' The services are negated before the second and third columns are built, so
                    ' both come out negative.
                    servicios_BI = servicios_BI * -1
                    servicios_iva = servicios_iva * -1
                    DRListado(Cadena_Clave(16323)) = servicios_BI + servicios_iva
                    DRListado(Cadena_Clave(16342)) = -productos_BI + servicios_BI + servicios_iva
                End If
            End If

            ' Credit rows undo what the earlier passes added, using the same sums with the
            ' opposite sign. The test on Cadena_Clave(18578) = 4 is not applied to the
            ' sum_EntregasCuentaAlbaranes or sum_cobros_pendientes subtractions.
            If myReader(Cadena_Clave(25753)) = Cadena_Clave(25774) Or myReader(Cadena_Clave(25753)) = Cadena_Clave(25777) Or myReader(Cadena_Clave(25753)) = Cadena_Clave(25780) Then
                ' The raw stored value is subtracted, not the magnitude used for the row, so a
                ' stored -50 raises the sum by 50. Neither the item-2 test of the sales passes nor
                ' impuestoincluido applies here.
                sum_EntregasCuentaAlbaranes = sum_EntregasCuentaAlbaranes - myReader(Cadena_Clave(18633))
                ' Quantities are subtracted as stored.
                sum_pagosCobrosArt = sum_pagosCobrosArt - 1 * myReader(Cadena_Clave(25664))
            End If
            ' This mirrors the type Cadena_Clave(25785) branch of the sales passes, with
            ' subtraction in place of addition.
            If myReader(Cadena_Clave(25753)) = Cadena_Clave(25785) Then
                If Not myReader(Cadena_Clave(18578)) = 4 Then
                    If impuestoincluido Then
                        ' Example: 100, 15, 6 without tax included subtracts 115 from sum_tickets.
                        sum_tickets = sum_tickets - myReader(Cadena_Clave(18633))
                    Else
                        sum_tickets = sum_tickets - myReader(Cadena_Clave(18633)) - myReader(Cadena_Clave(18646))
                    End If
                End If
                If tipo_Programa.Contains(Cadena_Clave(18756)) Or tipo_Programa.Contains(Cadena_Clave(18777)) Or tipo_Programa.Contains(Cadena_Clave(18796)) Or tipo_Programa.Contains(Cadena_Clave(107379)) Then
                    sum_facturasNoSujetas = sum_facturasNoSujetas - Principal.obtenerCosteProdxCodigo_textil(bd, myReader(Cadena_Clave(25740)), IIf(IsDBNull(myReader(Cadena_Clave(25788))), Cadena_Clave(25823), myReader(Cadena_Clave(25788)))) * myReader(Cadena_Clave(25664))
                Else
                    sum_facturasNoSujetas = sum_facturasNoSujetas - Principal.ObtenerCosteProdXCodigo(bd, myReader(Cadena_Clave(25740))) * myReader(Cadena_Clave(25664))
                End If
            End If
            ' Pending collections follow impuestoincluido as in the sales passes. Example: 100,
            ' 15, 6 without tax included subtracts 115.
            If myReader(Cadena_Clave(25753)) = Cadena_Clave(25828) Or myReader(Cadena_Clave(25753)) = Cadena_Clave(25831) Or myReader(Cadena_Clave(25753)) = Cadena_Clave(25836) Then
                If impuestoincluido Then
                    sum_cobros_pendientes = sum_cobros_pendientes - myReader(Cadena_Clave(18633))
                Else
                    sum_cobros_pendientes = sum_cobros_pendientes - myReader(Cadena_Clave(18633)) - myReader(Cadena_Clave(18646))
                End If
            End If
            ' This subtracts for type Cadena_Clave(164204), whereas the sales passes add the
            ' discount sum for type Cadena_Clave(25843). No tax or service test applies.
            If myReader(Cadena_Clave(25753)) = Cadena_Clave(164204) Then
                sum_DescuentosEntregasCuentaAlbaranes = sum_DescuentosEntregasCuentaAlbaranes - myReader(Cadena_Clave(18633))
            End If

            ' Every credit-note row gets the same pair of type columns.
            DRListado(Cadena_Clave(16361)) = Cadena_Clave(29246)
            DRListado(Cadena_Clave(16379)) = Cadena_Clave(136309)
            ' The row is marked Added, like the sales rows, so the Update inserts it.
            TAListado.Rows.Add(DRListado)
        End While

        ' The second credit sum is read after the credit rows, and its store condition takes the
        ' id once.
        sSQL = Cadena_Clave(83030) & Format(Me.Desde, formatoFecha) & Cadena_Clave(18096) & Format(Me.Hasta, formatoFecha) & Cadena_Clave(18111)
        If Not tiendaSel = "" Then sSQL = sSQL & Cadena_Clave(83162) & tiendaSel & Cadena_Clave(16086)
        myReader = bd.ConsultaBD_DataTableReader(sSQL)
        If myReader.Read = True Then
            ' Assigned from the first row, with a null read as 0.
            sum_facturas_rectificativas = IIf(IsDBNull(myReader(Cadena_Clave(83019))), 0, myReader(Cadena_Clave(83019)))
        End If

        ' Same rule as the ticket day sum: it is read only for a single day, and otherwise it
        ' stays 0 in total.
        If Me.Desde = Me.Hasta Then
            sSQL = Cadena_Clave(83219) & Format(Me.Desde, formatoFecha) & Cadena_Clave(18111)
            If Not tiendaSel = "" Then sSQL = sSQL & Cadena_Clave(83346) & tiendaSel & Cadena_Clave(16086)
            myReader = bd.ConsultaBD_DataTableReader(sSQL)
            If myReader.Read = True Then
                ' Reads the same column, Cadena_Clave(83019), as both credit-sum queries. It is
                ' assigned from the first row only.
                sum_cobrosPendientesDia = IIf(IsDBNull(myReader(Cadena_Clave(83019))), 0, myReader(Cadena_Clave(83019)))
            End If
        End If
        ' One Update writes all new rows after every pass has run. There is no exception handling
        ' here, so a failing insert stops the method before any total below is written.
        DAListado.Update(TAListado)

        ' This folds pending collections and discounts into the delivery-note figure before it is
        ' written. It must stay after the credit pass, which subtracts from all three sums.
        sum_EntregasCuentaAlbaranes = sum_EntregasCuentaAlbaranes + sum_cobros_pendientes + sum_DescuentosEntregasCuentaAlbaranes
        ' CStr formats the amount with the current culture. The same Replace is applied to every
        ' amount written below before it is joined into the statement text, so keep it on any new
        ' amount.
        Dim resp As Integer = bdInformes.GrabacionBD(Cadena_Clave(37338) + Replace(CStr(sum_EntregasCuentaAlbaranes), Cadena_Clave(37405), Cadena_Clave(815)))
        ' These writes follow the fold above. sum_EntregasCuentaAlbaranes therefore goes out in
        ' its combined form, while sum_tickets and the others go out as accumulated.
        Dim resp9_2 As Integer = bdInformes.GrabacionBD(Cadena_Clave(37408) + Replace(CStr(sum_tickets), Cadena_Clave(37405), Cadena_Clave(815)))
        Dim resp10_2 As Integer = bdInformes.GrabacionBD(Cadena_Clave(37475) + Replace(CStr(sum_facturasNoSujetas), Cadena_Clave(37405), Cadena_Clave(815)))
        Dim resp11_2 As Integer = bdInformes.GrabacionBD(Cadena_Clave(37538) + Replace(CStr(sum_pagosCobrosArt), Cadena_Clave(37405), Cadena_Clave(815)))
        ' Written even for a multi-day range, where it is 0.
        bdInformes.GrabacionBD(Cadena_Clave(37601) + Replace(CStr(sum_ticketsDia), Cadena_Clave(37405), Cadena_Clave(815)))
        ' The service sum is written here but never enters total.
        Dim resp12_2 As Integer = bdInformes.GrabacionBD(Cadena_Clave(37666) + Replace(CStr(sum_pagosCobrosServ), Cadena_Clave(37405), Cadena_Clave(815)))
        bdInformes.GrabacionBD(Cadena_Clave(37731) + Replace(CStr(sum_facturas_rectificativas), Cadena_Clave(37405), Cadena_Clave(815)))
        ' sum_facturas is always written here, in addition to the optional summary line below.
        bdInformes.GrabacionBD(Cadena_Clave(37796) + Replace(CStr(sum_facturas), Cadena_Clave(37405), Cadena_Clave(815)))

        Dim sum_valesDescuento As Double = 0
        ' Discount-voucher collections are subtracted from total and get their own line only when
        ' positive.
        sum_valesDescuento = Principal.ObtenerTotalCobrosValesDescuento(Me.bd, Me.Desde, Me.Hasta, CStr(-1), tiendaSel)
        ' Cadena_Clave(148812) carries no amount and runs before any summary line.
        Dim resp14_2 As Integer = bdInformes.GrabacionBD(Cadena_Clave(148812))

        ' The two credit sums with near-identical names enter with opposite signs here.
        ' sum_facturasRectificativas is added and sum_facturas_rectificativas is subtracted.
        ' sum_ticketsDia and sum_cobrosPendientesDia stay 0 unless Desde equals Hasta. Example for
        ' one day: ticketsDia 500, facturas 120, cobrosPendientesDia 30, with
        ' tickets_rectificativos and both credit sums at 0, gives 350 at this line. Vales 10 and
        ' facturas_prof 40 below then bring it to 300.
        Dim total As Double = -sum_facturas - sum_facturas_rectificativas + sum_ticketsDia + sum_tickets_rectificativos - sum_cobrosPendientesDia + sum_facturasRectificativas
        ' The voucher and service-invoice sums are subtracted after the expression above, so they
        ' reduce total for any range length.
        total = total - sum_valesDescuento
        total = total - sum_facturas_prof
        ' Each of these summary lines is written only for a positive sum. A zero or negative sum
        ' produces no line.
        If sum_valesDescuento > 0 Then
            ' Summary lines use two prefixes that match the sign a sum takes in total:
            ' Cadena_Clave(83669) for subtracted sums and Cadena_Clave(84047) for added ones. The
            ' closing fragment tells lines with the same prefix apart.
            Dim resp0_1 As Integer = bdInformes.GrabacionBD(Cadena_Clave(83669) + Replace(CStr(sum_valesDescuento), Cadena_Clave(37405), Cadena_Clave(815)) + Cadena_Clave(83774))
        End If

        If sum_tickets_rectificativos > 0 Then
            ' An added sum, so it uses the Cadena_Clave(84047) prefix.
            Dim resp9_1 As Integer = bdInformes.GrabacionBD(Cadena_Clave(84047) + Replace(CStr(sum_tickets_rectificativos), Cadena_Clave(37405), Cadena_Clave(815)) + Cadena_Clave(84250))
        End If

        If sum_facturas > 0 Then
            ' sum_facturas is subtracted in total, hence the Cadena_Clave(83669) prefix.
            Dim resp10_1 As Integer = bdInformes.GrabacionBD(Cadena_Clave(83669) + Replace(CStr(sum_facturas), Cadena_Clave(37405), Cadena_Clave(815)) + Cadena_Clave(83961))
        End If

        If sum_facturas_rectificativas > 0 Then
            ' A subtracted credit sum, using the Cadena_Clave(83669) prefix.
            Dim resp11_1 As Integer = bdInformes.GrabacionBD(Cadena_Clave(83669) + Replace(CStr(sum_facturas_rectificativas), Cadena_Clave(37405), Cadena_Clave(815)) + Cadena_Clave(84008))
        End If

        If sum_facturasRectificativas > 0 Then
            ' The credit sum that is added in total, using the Cadena_Clave(84047) prefix.
            Dim resp12_1 As Integer = bdInformes.GrabacionBD(Cadena_Clave(84047) + Replace(CStr(sum_facturasRectificativas), Cadena_Clave(37405), Cadena_Clave(815)) + Cadena_Clave(84150))
        End If

        If sum_ticketsDia > 0 Then
            ' Written only for a single day with a positive sum.
            Dim resp18_1 As Integer = bdInformes.GrabacionBD(Cadena_Clave(84047) + Replace(CStr(sum_ticketsDia), Cadena_Clave(37405), Cadena_Clave(815)) + Cadena_Clave(84215))
        End If

        If sum_cobrosPendientesDia > 0 Then
            ' Written only for a single day with a positive sum, and uses the subtracted-sum
            ' prefix.
            bdInformes.GrabacionBD(Cadena_Clave(83669) + Replace(CStr(sum_cobrosPendientesDia), Cadena_Clave(37405), Cadena_Clave(815)) + Cadena_Clave(84299))
        End If
        If sum_facturas_prof > 0 Then
            ' Service invoices are subtracted in total, so the line uses the Cadena_Clave(83669)
            ' prefix.
            bdInformes.GrabacionBD(Cadena_Clave(83669) + Replace(CStr(sum_facturas_prof), Cadena_Clave(37405), Cadena_Clave(815)) + Cadena_Clave(117930))
        End If

        ' The total line is written unconditionally, whether total is positive, zero or negative.
        Dim resp14_1 As Integer = bdInformes.GrabacionBD(Cadena_Clave(84344) + Replace(CStr(total), Cadena_Clave(37405), Cadena_Clave(815)))

        ' When idiomaTrad equals Cadena_Clave(43321), none of these labels are written. Each
        ' statement is a fixed fragment, then the text returned by traducirTexto, then
        ' Cadena_Clave(16086).
        If Not idiomaTrad = Cadena_Clave(43321) Then
            'el idioma no es español, hay que traducir
            Dim resp13 As Integer = bdInformes.GrabacionBD(Cadena_Clave(117979) + Principal.traducirTexto(bd, Cadena_Clave(43401)) + Cadena_Clave(16086))
            Dim resp15 As Integer = bdInformes.GrabacionBD(Cadena_Clave(118038) + Principal.traducirTexto(bd, Cadena_Clave(18373)) + Cadena_Clave(16086))
            bdInformes.GrabacionBD(Cadena_Clave(44054) + Principal.traducirTexto(bd, Cadena_Clave(43530)) + Cadena_Clave(16086))
            Dim resp22 As Integer = bdInformes.GrabacionBD(Cadena_Clave(118151) + Principal.traducirTexto(bd, Cadena_Clave(43604)) + Cadena_Clave(16086))
            Dim resp30 As Integer = bdInformes.GrabacionBD(Cadena_Clave(118210) + Principal.traducirTexto(bd, Cadena_Clave(18445)) + Cadena_Clave(16086))
            bdInformes.GrabacionBD(Cadena_Clave(44148) + Principal.traducirTexto(bd, Cadena_Clave(43739)) + Cadena_Clave(16086))
            Dim resp36 As Integer = bdInformes.GrabacionBD(Cadena_Clave(44236) + Principal.traducirTexto(bd, Cadena_Clave(43813)) + Cadena_Clave(16086))
            Dim resp38 As Integer = bdInformes.GrabacionBD(Cadena_Clave(44346) + Principal.traducirTexto(bd, Cadena_Clave(43887)) + Cadena_Clave(16086))
            bdInformes.GrabacionBD(Cadena_Clave(44450) + Principal.traducirTexto(bd, Cadena_Clave(43963)) + Cadena_Clave(16086))
            Dim resp424 As Integer = bdInformes.GrabacionBD(Cadena_Clave(43974) + Principal.traducirTexto(bd, Cadena_Clave(105393)) + Cadena_Clave(16086))
            Dim resp427 As Integer = bdInformes.GrabacionBD(Cadena_Clave(43412) + Principal.traducirTexto(bd, Cadena_Clave(169427)) + Cadena_Clave(16086))
            bdInformes.GrabacionBD(Cadena_Clave(43471) + Principal.traducirTexto(bd, Cadena_Clave(44033)) + Cadena_Clave(16086))
            bdInformes.GrabacionBD(Cadena_Clave(43545) + Principal.traducirTexto(bd, Cadena_Clave(169476)) + Cadena_Clave(16086))
            ' ToShortDateString follows the current culture, so the date shown in these labels
            ' uses that format.
            Dim resp92 As Integer = bdInformes.GrabacionBD(Cadena_Clave(44946) + Principal.traducirTexto(bd, Cadena_Clave(40642)) + Cadena_Clave(40345) + Desde.ToShortDateString + Cadena_Clave(16086))
            ' Same pattern as the Desde label, using Hasta.
            bdInformes.GrabacionBD(Cadena_Clave(45005) + Principal.traducirTexto(bd, Cadena_Clave(45064)) + Cadena_Clave(40345) + Hasta.ToShortDateString + Cadena_Clave(16086))
        End If
    End Sub

End Class
