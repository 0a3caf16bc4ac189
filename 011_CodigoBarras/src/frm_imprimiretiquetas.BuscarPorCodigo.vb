' Looks up the code in TextoBoxcodigoproductoImprimir in the tbmaestrasI master table, and through
' it in ARTICULOS, then appends grid_productos rows holding a code, description, price, the
' Presen_ fields and the product id. Buscarproductoporcodigo tries up to three lookups in order.
' Each later lookup runs only when the earlier ones matched nothing, so at most one of them adds
' rows. It reads the form state TextoBoxcodigoproductoImprimir, GB_REFERENCIAPRODUCTO, dgv_buscar
' and the connection cn, and leaves the last matched value in idproducto. Rows are only appended,
' so rows from earlier searches stay in the grid.
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The three stages match different master columns: first cm_obs1, cm_codigo or cm_obs8, then
    ''' cm_codigo or cm_extra3, then a query picked by which Idioma.frmimprimotrodocumento texts
    ''' dgv_buscar contains. The first two stages run only when dgv_buscar contains text 7, 8, 13 or
    ''' 9.
    ''' </summary>
    Sub Buscarproductoporcodigo()
        Dim codigo_barras_ As String = ""
        Dim concatearcodbarras As Boolean

        ' The reset means that when no stage matches, idproducto is left at 0 rather than holding
        ' a value from an earlier search.
        idproducto = 0
        Dim consulta As String
        Dim Descrip_, Nom_, Presen_, Precio_, codbarras_, Presen_codb As String
        Dim indice As Integer
        Dim dr2 As DataTableReader
        Dim dr3 As DataTableReader
        Dim encontrado As Boolean
        ' Each apostrophe is doubled so the typed code stays inside the quoted SQL literals built
        ' below. For example, a code written as A'B is embedded as 'A''B'.
        Dim codigo_sql As String = Replace(TextoBoxcodigoproductoImprimir, "'", "''")

        ' encontrado is set only by the first stage and concatearcodbarras only by the second. The
        ' final stage runs only when both flags are still False.
        encontrado = False
        concatearcodbarras = False

        If encontrado = False Then
            If dgv_buscar.Contains(Idioma.frmimprimotrodocumento(7)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(8)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(13)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(9)) Then
                ' LTRIM on the stored columns lets stored values with leading spaces still match
                ' the code as typed. Trailing spaces are not trimmed. The select list has three
                ' columns: index 0 becomes idproducto and index 2 becomes codigo_barras_.
                consulta = "SELECT m.cm_obs1 ,m.cm_desc,m.cm_idmaestra from tbmaestrasI As m WHERE (m.cm_nom='" + GB_REFERENCIAPRODUCTO + "') And ((lTRIM(m.cm_obs1) = '" & codigo_sql & "') or (lTRIM(m.cm_codigo) = '" & codigo_sql & "') or (lTRIM(m.cm_obs8) = '" & codigo_sql & "')) "
                dr2 = cn.ConsultaBD_DataTableReader(consulta)
                'Buscar por codigo de barras
                If dr2.Read = True Then
                    ' Only the first matching master row is used here, because this stage reads
                    ' dr2 once with If rather than looping.
                    idproducto = dr2(0)
                    ' A NULL in column 2 becomes "", which later makes Nom_ fall back to the
                    ' ARTICULOS code.
                    codigo_barras_ = (IIf(IsDBNull(dr2(2)), "", dr2(2)))
                    encontrado = True
                    '#buscar el producto en prductos del FG para particulares
                    If dgv_buscar.Contains(Idioma.frmimprimotrodocumento(7)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(8)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(13)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(9)) Then
                        ' When EsNumero accepts idproducto, the value is used as both IDARTICULO
                        ' and CODARTICULO. When it does not, the row is filled from the master
                        ' reader instead, with the price and presentation cells left empty.
                        If EsNumero(idproducto) Then
                            consulta = "SELECT CODARTICULO,DESCRIP,NOMBRE_ COM,PRECVENTA,CODBARRAS_PRESEN,CODBARRAS FROM ARTICULOS WHERE (IDARTICULO=" & idproducto & ") OR (CODARTICULO='" & idproducto & "')"
                            dr3 = cn.ConsultaBD_DataTableReader(consulta)
                            ' Each ARTICULOS row that matches adds its own grid row, so a value
                            ' matching both IDARTICULO and CODARTICULO on different articles gives
                            ' two rows.
                            While dr3.Read = True
                                Descrip_ = dr3(1)
                                Presen_ = dr3(2)
                                Precio_ = dr3(3)
                                ' A NULL presentation barcode is stored as "0", not as an empty
                                ' string.
                                Presen_codb = (IIf(IsDBNull(dr3(4)), "0", dr3(4)))

                                ' The master row's column 2 takes priority over CODARTICULO as the
                                ' fallback code shown in cell 0.
                                If codigo_barras_ <> "" Then
                                    Nom_ = codigo_barras_
                                Else
                                    Nom_ = dr3(0)
                                End If
                                ' A NULL CODBARRAS becomes "", so the cell 0 test below falls back
                                ' to Nom_.
                                codbarras_ = (IIf(IsDBNull(dr3(5)), "", dr3(5)))

                                ' The count is taken before adding, so it is the index of the
                                ' appended row. For example, with 3 rows present, indice is 3 and
                                ' the new row lands at index 3.
                                indice = grid_productos.RowCount
                                grid_productos.Rows.Add()
                                ' Cell 0 shows CODBARRAS when it is non-empty. Otherwise it shows
                                ' Nom_, which is the master column 2 value if present, else
                                ' CODARTICULO.
                                If codbarras_ <> "" Then
                                    grid_productos.Rows(indice).Cells(0).Value = codbarras_
                                Else
                                    grid_productos.Rows(indice).Cells(0).Value = Nom_
                                End If

                                grid_productos.Rows(indice).Cells(1).Value = Descrip_
                                grid_productos.Rows(indice).Cells(2).Value = Precio_
                                grid_productos.Rows(indice).Cells(3).Value = Presen_
                                grid_productos.Rows(indice).Cells(4).Value = Presen_codb
                                'columna Id Producto
                                grid_productos.Rows(indice).Cells(5).Value = idproducto

                            End While
                            ' Closing dr3 before the next query keeps only one ARTICULOS reader
                            ' open at a time.
                            dr3.Close()
                        Else
                            ' Here the row is built from dr2, the master-table reader, because
                            ' idproducto did not pass EsNumero.
                            Descrip_ = dr2(1)
                            Nom_ = dr2(3)
                            codbarras_ = dr2(4)
                            Presen_codb = dr2(5)
                            indice = grid_productos.RowCount
                            Dim indice10 = grid_productos.Rows.Add()
                            If codbarras_ <> "" Then
                                grid_productos.Rows(indice).Cells(0).Value = codbarras_
                            Else
                                grid_productos.Rows(indice).Cells(0).Value = Nom_
                            End If
                            grid_productos.Rows(indice).Cells(1).Value = Descrip_
                            grid_productos.Rows(indice).Cells(2).Value = ""
                            grid_productos.Rows(indice).Cells(3).Value = ""
                            grid_productos.Rows(indice).Cells(4).Value = Presen_codb
                            'columna Id Producto
                            grid_productos.Rows(indice).Cells(5).Value = idproducto

                        End If
                    Else

                        Descrip_ = dr2(1)
                        Nom_ = dr2(3)
                        codbarras_ = dr2(4)
                        Presen_codb = dr2(5)
                        indice = grid_productos.RowCount
                        Dim indice10 = grid_productos.Rows.Add()
                        If codbarras_ <> "" Then
                            grid_productos.Rows(indice).Cells(0).Value = codbarras_
                        Else
                            grid_productos.Rows(indice).Cells(0).Value = Nom_
                        End If
                        grid_productos.Rows(indice).Cells(1).Value = Descrip_
                        grid_productos.Rows(indice).Cells(2).Value = ""
                        grid_productos.Rows(indice).Cells(3).Value = ""
                        grid_productos.Rows(indice).Cells(4).Value = Presen_codb
                        'columna Id Producto
                        grid_productos.Rows(indice).Cells(5).Value = idproducto
                    End If
                End If
                ' dr2 is closed whether or not a row matched, because it was opened before the
                ' Read test.
                dr2.Close()
            End If
        End If

        ' This stage runs only if the first stage matched nothing. It widens the search to
        ' cm_extra3, but it also repeats cm_codigo.
        If encontrado = False Then
            If dgv_buscar.Contains(Idioma.frmimprimotrodocumento(7)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(8)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(13)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(9)) Then
                ' This select list has the same three-column shape as the first stage, so the same
                ' column indexes are used when filling rows.
                consulta = "SELECT m.cm_obs1 ,m.cm_desc,m.cm_idmaestra from tbmaestrasI As m WHERE (m.cm_nom='" + GB_REFERENCIAPRODUCTO + "') And ((lTRIM(m.cm_codigo) = '" & codigo_sql & "') or (lTRIM(m.cm_extra3) = '" & codigo_sql & "')) "
                dr2 = cn.ConsultaBD_DataTableReader(consulta)

                'Buscar por codigo de barras
                If dr2.Read = True Then
                    ' As in the first stage, only the first matching master row is used.
                    idproducto = dr2(0)
                    codigo_barras_ = (IIf(IsDBNull(dr2(2)), "", dr2(2)))
                    ' A hit here sets concatearcodbarras instead of encontrado. Either flag being
                    ' set is enough to skip the final stage.
                    concatearcodbarras = True

                    '#buscar el producto en prductos del FG para particulares
                    If dgv_buscar.Contains(Idioma.frmimprimotrodocumento(7)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(8)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(13)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(9)) Then
                        If EsNumero(idproducto) Then
                            consulta = "SELECT CODARTICULO,DESCRIP,NOMBRE_ COM,PRECVENTA,CODBARRAS_PRESEN,CODBARRAS FROM ARTICULOS WHERE (IDARTICULO=" & idproducto & ") OR (CODARTICULO='" & idproducto & "')"
                            dr3 = cn.ConsultaBD_DataTableReader(consulta)
                            While dr3.Read = True
                                Descrip_ = dr3(1)
                                Presen_ = dr3(2)
                                Precio_ = dr3(3)
                                Presen_codb = (IIf(IsDBNull(dr3(4)), "0", dr3(4)))

                                ' The same fallback applies here: a non-empty master column 2 wins
                                ' over CODARTICULO for cell 0 when CODBARRAS is empty.
                                If codigo_barras_ <> "" Then
                                    Nom_ = codigo_barras_
                                Else
                                    Nom_ = dr3(0)
                                End If
                                codbarras_ = (IIf(IsDBNull(dr3(5)), "", dr3(5)))

                                indice = grid_productos.RowCount
                                Dim indice11 = grid_productos.Rows.Add()
                                If codbarras_ <> "" Then
                                    grid_productos.Rows(indice).Cells(0).Value = codbarras_
                                Else
                                    grid_productos.Rows(indice).Cells(0).Value = Nom_
                                End If

                                grid_productos.Rows(indice).Cells(1).Value = Descrip_
                                grid_productos.Rows(indice).Cells(2).Value = Precio_
                                grid_productos.Rows(indice).Cells(3).Value = Presen_
                                grid_productos.Rows(indice).Cells(4).Value = Presen_codb
                                'columna Id Producto
                                grid_productos.Rows(indice).Cells(5).Value = idproducto

                            End While
                            ' dr3 is closed once the loop has consumed every matching article.
                            dr3.Close()
                        Else
                            ' This path fills the row from the master reader when idproducto is
                            ' not accepted by EsNumero, and leaves the price and presentation
                            ' cells empty.
                            Descrip_ = dr2(1)
                            Nom_ = dr2(3)
                            codbarras_ = dr2(4)
                            Presen_codb = dr2(5)
                            indice = grid_productos.RowCount
                            Dim indice10 = grid_productos.Rows.Add()
                            If codbarras_ <> "" Then
                                grid_productos.Rows(indice).Cells(0).Value = codbarras_
                            Else
                                grid_productos.Rows(indice).Cells(0).Value = Nom_
                            End If
                            grid_productos.Rows(indice).Cells(1).Value = Descrip_
                            grid_productos.Rows(indice).Cells(2).Value = ""
                            grid_productos.Rows(indice).Cells(3).Value = ""
                            grid_productos.Rows(indice).Cells(4).Value = Presen_codb
                            'columna Id Producto
                            grid_productos.Rows(indice).Cells(5).Value = idproducto

                        End If
                    Else

                        Descrip_ = dr2(1)
                        Nom_ = dr2(3)
                        codbarras_ = dr2(4)
                        Presen_codb = dr2(5)
                        indice = grid_productos.RowCount
                        Dim indice10 = grid_productos.Rows.Add()
                        If codbarras_ <> "" Then
                            grid_productos.Rows(indice).Cells(0).Value = codbarras_
                        Else
                            grid_productos.Rows(indice).Cells(0).Value = Nom_
                        End If
                        grid_productos.Rows(indice).Cells(1).Value = Descrip_
                        grid_productos.Rows(indice).Cells(2).Value = ""
                        grid_productos.Rows(indice).Cells(3).Value = ""
                        grid_productos.Rows(indice).Cells(4).Value = Presen_codb
                        'columna Id Producto
                        grid_productos.Rows(indice).Cells(5).Value = idproducto
                    End If
                End If
                ' The second master reader is closed once its result has been handled.
                dr2.Close()
            End If
        End If

        ' This stage runs when neither earlier stage matched. That includes every case where
        ' dgv_buscar contains none of texts 7, 8, 13 and 9, because the first two stages are
        ' skipped then.
        If encontrado = False And concatearcodbarras = False Then
            'buscar articulo
            If dgv_buscar.Contains(Idioma.frmimprimotrodocumento(7)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(8)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(13)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(9)) Then
                ' For texts 7, 8, 13 or 9, the stage matches cm_obs8, cm_codigo or cm_extra3, and
                ' cm_obs8 becomes column 0 and so idproducto.
                consulta = "SELECT m.cm_obs8 ,m.cm_desc,m.cm_idmaestra from tbmaestrasI As m WHERE (m.cm_nom='" + GB_REFERENCIAPRODUCTO + "') And ((lTRIM(m.cm_obs8) = '" & codigo_sql & "') or (lTRIM(m.cm_codigo) = '" & codigo_sql & "') or (lTRIM(m.cm_extra3) = '" & codigo_sql & "')) "
            ElseIf dgv_buscar.Contains(Idioma.frmimprimotrodocumento(38)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(39)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(35)) Then
                ' For texts 38, 39 or 35, the stage matches cm_insert or cm_extra3, and cm_insert
                ' becomes idproducto.
                consulta = "SELECT m.cm_insert ,m.cm_desc,m.cm_idmaestra from tbmaestrasI As m WHERE (m.cm_nom='" + GB_REFERENCIAPRODUCTO + "') And ((lTRIM(m.cm_insert) = '" & codigo_sql & "') or (lTRIM(m.cm_extra3) = '" & codigo_sql & "')) "
            ElseIf dgv_buscar.Contains(Idioma.frmimprimotrodocumento(18)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(23)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(30)) Then
                ' Texts 18, 23 and 30 use the same query as texts 38, 39 and 35.
                consulta = "SELECT m.cm_insert ,m.cm_desc,m.cm_idmaestra from tbmaestrasI As m WHERE (m.cm_nom='" + GB_REFERENCIAPRODUCTO + "') And ((lTRIM(m.cm_insert) = '" & codigo_sql & "') or (lTRIM(m.cm_extra3) = '" & codigo_sql & "')) "
            Else
                ' The default query is the same one used for texts 7, 8, 13 and 9.
                consulta = "SELECT m.cm_obs8 ,m.cm_desc,m.cm_idmaestra from tbmaestrasI As m WHERE (m.cm_nom='" + GB_REFERENCIAPRODUCTO + "') And ((lTRIM(m.cm_obs8) = '" & codigo_sql & "') or (lTRIM(m.cm_codigo) = '" & codigo_sql & "') or (lTRIM(m.cm_extra3) = '" & codigo_sql & "')) "
            End If

            dr2 = cn.ConsultaBD_DataTableReader(consulta)

            ' Unlike the first two stages, this one loops, so every matching master row adds grid
            ' rows.
            While dr2.Read = True
                ' idproducto is overwritten on each master row, so once the loop ends it holds the
                ' last row's value.
                idproducto = dr2(0)
                codbarras_ = True
                '#buscar el producto en prductos del FG para particulares
                If dgv_buscar.Contains(Idioma.frmimprimotrodocumento(7)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(8)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(13)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(9)) Then
                    ' For a value accepted by EsNumero, the ARTICULOS lookup is the same as in the
                    ' earlier stages.
                    If EsNumero(idproducto) Then
                        consulta = "SELECT CODARTICULO,DESCRIP,NOMBRE_ COM,PRECVENTA,CODBARRAS_PRESEN,CODBARRAS FROM ARTICULOS WHERE IDARTICULO=" & idproducto & " OR CODARTICULO='" & idproducto & "'"
                        dr3 = cn.ConsultaBD_DataTableReader(consulta)
                        While dr3.Read = True
                            Descrip_ = dr3(1)
                            Presen_ = dr3(2)
                            Precio_ = dr3(3)
                            Presen_codb = (IIf(IsDBNull(dr3(4)), "0", dr3(4)))
                            ' In this stage Nom_ always comes from CODARTICULO, because there is
                            ' no master column 2 value to prefer.
                            Nom_ = dr3(0)
                            codbarras_ = (IIf(IsDBNull(dr3(5)), "", dr3(5)))

                            indice = grid_productos.RowCount
                            Dim indice12 = grid_productos.Rows.Add()
                            If codbarras_ <> "" Then
                                grid_productos.Rows(indice).Cells(0).Value = codbarras_
                            Else
                                grid_productos.Rows(indice).Cells(0).Value = Nom_
                            End If

                            grid_productos.Rows(indice).Cells(1).Value = Descrip_
                            grid_productos.Rows(indice).Cells(2).Value = Precio_
                            grid_productos.Rows(indice).Cells(3).Value = Presen_
                            grid_productos.Rows(indice).Cells(4).Value = Presen_codb
                            'columna Id Producto
                            grid_productos.Rows(indice).Cells(5).Value = idproducto

                        End While
                        dr3.Close()
                    Else
                        ' NULLs are mapped to "" here, so a missing description produces an empty
                        ' cell rather than a conversion from DBNull.
                        Descrip_ = (IIf(IsDBNull(dr2(1)), "", dr2(1)))
                        Nom_ = dr2(3)
                        codbarras_ = (IIf(IsDBNull(dr2(4)), "", dr2(4)))
                        ' When dr2(4) is empty, dr2(6) is tried as a second source for the code
                        ' shown in cell 0.
                        If codbarras_ = "" Then
                            codbarras_ = (IIf(IsDBNull(dr2(6)), "", dr2(6)))
                        End If
                        ' As in the ARTICULOS path, a NULL presentation barcode becomes "0".
                        Presen_codb = (IIf(IsDBNull(dr2(5)), "0", dr2(5)))
                        indice = grid_productos.RowCount
                        grid_productos.Rows.Add()
                        If codbarras_ <> "" Then
                            grid_productos.Rows(indice).Cells(0).Value = codbarras_
                        Else
                            grid_productos.Rows(indice).Cells(0).Value = Nom_
                        End If
                        grid_productos.Rows(indice).Cells(1).Value = Descrip_
                        grid_productos.Rows(indice).Cells(2).Value = ""
                        grid_productos.Rows(indice).Cells(3).Value = ""
                        grid_productos.Rows(indice).Cells(4).Value = Presen_codb
                        'columna Id Producto
                        grid_productos.Rows(indice).Cells(5).Value = idproducto

                    End If
                Else

                    ' This branch covers every case where dgv_buscar contains none of texts 7, 8,
                    ' 13 and 9, so no ARTICULOS lookup is made.
                    Descrip_ = (IIf(IsDBNull(dr2(1)), "", dr2(1)))
                    ' For texts 38, 39, 35, 18, 23 and 30, Nom_ is empty. If neither barcode
                    ' source has a value, cell 0 is left as an empty string.
                    If dgv_buscar.Contains(Idioma.frmimprimotrodocumento(38)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(39)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(35)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(18)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(23)) Or dgv_buscar.Contains(Idioma.frmimprimotrodocumento(30)) Then
                        Nom_ = ""
                    Else
                        Nom_ = dr2(3)
                    End If
                    codbarras_ = (IIf(IsDBNull(dr2(4)), "", dr2(4)))
                    ' This is the same two-source fallback as above: dr2(6) is tried only when
                    ' dr2(4) is NULL or empty.
                    If codbarras_ = "" Then
                        codbarras_ = (IIf(IsDBNull(dr2(6)), "", dr2(6)))
                    End If
                    ' Cell 4 gets "0" when the presentation barcode is NULL, which keeps it
                    ' consistent with the other paths.
                    Presen_codb = (IIf(IsDBNull(dr2(5)), "0", dr2(5)))
                    indice = grid_productos.RowCount
                    Dim indice9 = grid_productos.Rows.Add()
                    If codbarras_ <> "" Then
                        grid_productos.Rows(indice).Cells(0).Value = codbarras_
                    Else
                        grid_productos.Rows(indice).Cells(0).Value = Nom_
                    End If
                    grid_productos.Rows(indice).Cells(1).Value = Descrip_
                    grid_productos.Rows(indice).Cells(2).Value = ""
                    grid_productos.Rows(indice).Cells(3).Value = ""
                    grid_productos.Rows(indice).Cells(4).Value = Presen_codb
                    'columna Id Producto
                    grid_productos.Rows(indice).Cells(5).Value = idproducto
                End If

            End While
            ' dr2 is closed after every master row has been processed and all grid rows have been
            ' added.
            dr2.Close()
        End If


    End Sub


End Class
