' Prints product labels in a grid of columns and rows, from the margins, gaps, paper width, column
' count and field flags held in etiq. For each label slot it draws a name, a Code 39 barcode, a
' price and a size/colour line. The page handler reads one label per row of grid_seleccion_2 and
' takes the total copy count from the quantity column of grid_seleccion. It keeps its place across
' pages in the field cc, so each new page continues where the last one stopped. A second handler
' draws a stacked preview of pactualImprimir labels, mapping each label number back to its
' grid_seleccion row by cumulative quantity, and adds a per-measure price looked up by
' ObtenerUnidadesMedidayPrecio.
Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text appended after every price once it is formatted to two decimals, separated by a space.
    ''' </summary>
    Dim moneda As String
    ''' <summary>
    ''' Layout and field flags read by both print handlers, so it must be set before either runs.
    ''' </summary>
    Dim etiq As Etiqueta
    ''' <summary>
    ''' Number of labels the preview handler draws, each one matched to a grid_seleccion row by
    ''' cumulative quantity.
    ''' </summary>
    Dim pactualImprimir As Integer
    ''' <summary>
    ''' Compared with fixed markers in ObtenerUnidadesMedidayPrecio, and only a match enables the
    ''' per-measure price query.
    ''' </summary>
    Dim titulolector As String
    ''' <summary>
    ''' Next slot to print, shared by successive PrintPage calls; it must be zero when a print job
    ''' begins, or the first page starts part-way through the list.
    ''' </summary>
    Dim cc As Integer


    ''' <summary>
    ''' Draws up to 20 rows of labels per page, each row made of four passes (name, barcode, price,
    ''' size/colour) over the same slots. It sets HasMorePages from cc so the print system keeps
    ''' calling it until every slot is printed.
    ''' </summary>
    Private Sub printDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0
        Dim l As Integer = 0
        Dim m As Integer = 0
        Dim pagActual As Integer = 0
        Dim XNombre As Single = 0.0
        Dim XCodigobarras As Single = 0.0
        Dim continuar1 As Boolean = True
        Dim continuar2 As Boolean = True
        Dim limspace As String = ""
        Dim ajusteY_nombre As Single = 8
        Dim ajusteY_codigobarras As Single = 17
        Dim pos_inicial As Integer = 1
        ' Val gives 0 for empty or non-numeric text, so anything below 1 falls back to the first
        ' position.
        pos_inicial = Math.Max(1, CInt(Val(txt_empezar.Text)))

        ' Each layout measure is scaled by 3.78 into drawing units, e.g. a margin A of 5 becomes
        ' 19 and a gap B of 3 becomes 11.
        Dim Anchobe As Integer = Math.Round(etiq.D * 3.78)
        Dim Abe As Integer = Math.Round(etiq.A * 3.78)
        Dim Cbe As Integer = Math.Round(etiq.C * 3.78)
        Dim Fbe As Integer = Math.Round(etiq.F * 3.78)
        Dim Bbe As Integer = Math.Round(etiq.B * 3.78)
        Dim Ebe As Integer = Math.Round(etiq.E * 3.78)
        Dim anchoetiquetabe As Integer = Math.Round(etiq.Anchopapel * 3.78)

        Dim siguientecodigobarras As String ' pone el codigo de barras con el asterisco delante y detras

        Dim columnas As Integer = etiq.Columnas
        Dim separacion As Integer = (etiq.Anchopapel - etiq.A) - (((columnas - 1) * etiq.B))
        Dim pos As Integer = Math.Round(separacion / columnas / 2)

        Dim posicion As Double
        ' Width left to each column after the margins and gaps. E.g. paper 210, A 5, D 5, B 3 with
        ' 3 columns gives (794 - 19 - 19 - 22) / 3 ≈ 244.7, and adding Bbe gives a column step of
        ' about 255.7.
        posicion = anchoetiquetabe - Abe - Anchobe - ((columnas - 1) * Bbe)
        posicion = posicion / columnas
        ' Column width of 150 or more selects an 11.5-point font for name and price, narrower
        ' columns 10-point, and the size/colour line is always 2 points smaller.
        If posicion >= 150 Then
            XNombre += Cbe
            ajusteY_nombre = 11.5
        Else
            If posicion < 150 Then
                XNombre += Cbe
                ajusteY_nombre = 10
            End If
        End If

        If posicion > 300 Then
            XNombre += Cbe
            pos = pos - 10
        End If

        Dim fuente As New Font("Calibri", ajusteY_nombre, FontStyle.Regular)
        Dim fuenteminima As New Font("Calibri", ajusteY_nombre - 2, FontStyle.Regular)
        Dim fuenteminima_bold As New Font("Calibri", ajusteY_nombre - 2, FontStyle.Bold)
        Dim fuente_bold As New Font("Calibri", ajusteY_nombre, FontStyle.Bold)
        Dim fuentecodigo As New Font("Idautomationhc39m", ajusteY_codigobarras, FontStyle.Regular)
        Dim fuentecodigo_bold As New Font("Idautomationhc39m", ajusteY_codigobarras, FontStyle.Bold)
        ' XNombre is the vertical cursor for the whole page, starting one name-font line height
        ' from the top.
        XNombre = fuente.GetHeight(e.Graphics)
        Dim cadena2ImprimirNombre As String = ""
        Dim cadena2ImprimirCodBarras As String = ""
        Dim cadena2ImprimirPvp As String = ""
        Dim cadena2ImprimirTalla As String = ""
        Dim cadena2ImprimirColor As String = ""
        Dim contadornombre As Integer = 0
        Dim contadorcodigo As Integer = 0
        Dim contadorpvp As Integer = 0
        Dim contadortalla As Integer = 0
        ' Sums every quantity to get the number of copies. Slots below pos_inicial - 1 stay blank,
        ' so the slot count is copies plus those blanks, e.g. 7 copies starting at position 3 give
        ' pagActual 9.
        For Each row As DataGridViewRow In Me.grid_seleccion.Rows
            contadornombre += CInt(row.Cells("Nombre_cantidad").Value)
        Next
        pagActual = contadornombre + pos_inicial - 1 'Starting at specifc row in datagrid

        j = 0
        k = 0
        l = 0
        ' Resume at the first slot not yet printed on earlier pages.
        m = cc

        Dim x As Integer = 0
        Dim numero_etiqueta As Double = 0
        numero_etiqueta = 20
        ' Stops after 20 label rows or once cc has passed the last slot, whichever comes first.
        While (x < numero_etiqueta And cc < pagActual)
            Dim formatoCadena As StringFormat = New StringFormat()

            formatoCadena.LineAlignment = StringAlignment.Center

            XCodigobarras = 0 + Abe
            ' Each pass below walks the same columns again, so the row's first slot is kept and
            ' restored before every pass.
            Dim valoractual = m
            For i = 1 To columnas

                ' Guards the last, partly filled row: with 7 slots and 3 columns the third row
                ' draws only its first column and leaves the rest blank.
                If m < pagActual Then

                    ' Slot-to-row mapping shared by all four passes: slot m reads row m -
                    ' pos_inicial + 1, and a negative result marks a leading blank slot.
                    contadornombre = m - pos_inicial + 1
                    If contadornombre < 0 Then
                        cadena2ImprimirNombre = ""
                    Else
                        cadena2ImprimirNombre = If(IsNothing(grid_seleccion_2.Rows(contadornombre).Cells(1).Value), "", grid_seleccion_2.Rows(contadornombre).Cells(1).Value)
                    End If
                    If k < pagActual Then
                        If etiq.Nombre Then
                            Dim cadena As String = cadena2ImprimirNombre

                            ' Names are cut to 20 characters so they fit one line of the label.
                            If cadena.Length > 0 Then
                                If cadena.Length > 20 Then
                                    cadena = cadena.Substring(0, 20)
                                End If
                            End If
                            If etiq.Nombre_negrita Then
                                e.Graphics.DrawString(cadena, fuente_bold, Brushes.Black, XCodigobarras, XNombre)
                            Else
                                e.Graphics.DrawString(cadena, fuente, Brushes.Black, XCodigobarras, XNombre)
                            End If
                            ' Moves right by one column width plus the gap between columns.
                            XCodigobarras = XCodigobarras + posicion + Bbe
                            k = k + 1
                        End If
                    End If

                End If
                m = m + 1
            Next
            m = valoractual
            XNombre = XNombre + 10
            XCodigobarras = Abe
            'codigo barras
            If etiq.Codigobarras Then
                For i = 1 To columnas
                    If m < pagActual Then
                        contadorcodigo = m - pos_inicial + 1
                        If contadorcodigo < 0 Then
                            cadena2ImprimirCodBarras = ""
                            siguientecodigobarras = ""
                        Else
                            cadena2ImprimirCodBarras = If(IsNothing(grid_seleccion_2.Rows(contadorcodigo).Cells(0).Value), "", grid_seleccion_2.Rows(contadorcodigo).Cells(0).Value)
                            ' The code is cut to 16 characters before ObtenerCodigoModuloBarras
                            ' converts it.
                            If cadena2ImprimirCodBarras.Length > 16 Then
                                cadena2ImprimirCodBarras = cadena2ImprimirCodBarras.Substring(0, 16)
                            End If

                            cadena2ImprimirCodBarras = ObtenerCodigoModuloBarras(cadena2ImprimirCodBarras)
                            ' Code 39 fonts read the asterisk as the start and stop character, so
                            ' the code is only scannable when wrapped this way.
                            siguientecodigobarras = "*" & cadena2ImprimirCodBarras & "*"
                        End If
                        If j < pagActual Then
                            If etiq.Codigobarras_negrita Then
                                e.Graphics.DrawString(siguientecodigobarras, fuentecodigo_bold, Brushes.Black, XCodigobarras, XNombre)
                            Else
                                e.Graphics.DrawString(siguientecodigobarras, fuentecodigo, Brushes.Black, XCodigobarras, XNombre)
                            End If
                            XCodigobarras = XCodigobarras + posicion + Bbe
                            j = j + 1
                        End If

                    End If
                    m = m + 1
                Next
            End If
            m = valoractual
            ' With ajusteY_codigobarras set to 17 above, the 25-unit step is the one taken,
            ' leaving room for the taller barcode glyphs.
            If ajusteY_codigobarras = 15 Then
                XNombre += 20
                XCodigobarras = 0 + Abe
            Else
                XNombre += 25
                XCodigobarras = 0 + Abe
            End If
            'PVP
            If (etiq.Pvp) Then

                For i = 1 To columnas
                    If m < pagActual Then
                        contadorpvp = m - pos_inicial + 1
                        If contadorpvp < 0 Then
                            cadena2ImprimirPvp = ""
                        Else
                            cadena2ImprimirPvp = If(IsNothing(grid_seleccion_2.Rows(contadorpvp).Cells(4).Value), "", grid_seleccion_2.Rows(contadorpvp).Cells(4).Value)
                        End If

                        ' cc counts each slot that passes through the price pass, so it also
                        ' decides when the while loop and the page run end.
                        If cc < pagActual Then

                            ' An empty price draws nothing but still steps the column and counts
                            ' the slot, keeping later columns aligned.
                            If cadena2ImprimirPvp.Length > 0 Then
                                cadena2ImprimirPvp = FormatNumber(cadena2ImprimirPvp, 2) & " " & moneda
                                If etiq.Pvp_negrita Then
                                    If contadorpvp < 0 Then
                                        e.Graphics.DrawString(cadena2ImprimirPvp, fuente_bold, Brushes.Black, XCodigobarras + 30, XNombre) '-----------------PVP
                                    Else
                                        e.Graphics.DrawString(cadena2ImprimirPvp, fuente_bold, Brushes.Black, XCodigobarras + 30, XNombre) '-----------------PVP

                                    End If
                                Else
                                    If contadorpvp < 0 Then
                                        e.Graphics.DrawString(cadena2ImprimirPvp, fuente_bold, Brushes.Black, XCodigobarras + 30, XNombre) '-----------------PVP
                                    Else
                                        e.Graphics.DrawString(cadena2ImprimirPvp, fuente, Brushes.Black, XCodigobarras + 30, XNombre) '-----------------PVP
                                    End If

                                End If
                            End If

                            XCodigobarras = XCodigobarras + posicion + Bbe
                            cc = cc + 1
                        End If
                    End If
                    m = m + 1
                Next

            Else

                ' Without the price pass cc must still move, or the while loop would not end. Here
                ' it rises by one row of labels at a time.
                cc = cc + columnas
            End If

            m = valoractual
            XNombre += 10
            XCodigobarras = 0 + Abe
            'Talla
            If (etiq.Talla Or etiq.Color) Then
                For i = 1 To columnas
                    limspace = ""
                    If m < pagActual Then
                        contadortalla = m - pos_inicial + 1
                        If contadortalla < 0 Then
                            cadena2ImprimirTalla = ""
                            cadena2ImprimirColor = ""
                        Else
                            cadena2ImprimirTalla = If(IsNothing(grid_seleccion_2.Rows(contadortalla).Cells(2).Value), "", grid_seleccion_2.Rows(contadortalla).Cells(2).Value)
                            cadena2ImprimirColor = If(IsNothing(grid_seleccion_2.Rows(contadortalla).Cells(3).Value), "", grid_seleccion_2.Rows(contadortalla).Cells(3).Value)
                        End If

                        If etiq.Talla Then
                            If contadortalla < 0 Then
                                limspace = ""
                            Else
                                If cadena2ImprimirTalla.Length > 0 Then
                                    limspace = cadena2ImprimirTalla
                                End If
                            End If

                        Else
                            limspace = ""
                        End If

                        If etiq.Color Then
                            If contadortalla < 0 Then
                                limspace = ""
                            Else
                                If cadena2ImprimirColor.Length > 0 Then
                                    limspace += " - " & cadena2ImprimirColor
                                End If
                            End If

                        Else
                            limspace += ""
                        End If

                        ' Either bold flag makes the whole size/colour line bold.
                        If l < pagActual Then
                            If etiq.Talla_negrita Or etiq.Color_negrita Then
                                e.Graphics.DrawString(limspace, fuenteminima_bold, Brushes.Black, XCodigobarras + 30, XNombre)
                            Else
                                e.Graphics.DrawString(limspace, fuenteminima, Brushes.Black, XCodigobarras + 30, XNombre)
                            End If

                            XCodigobarras = XCodigobarras + posicion + Bbe
                            l = l + 1
                        End If

                    End If
                    m = m + 1
                Next
            End If

            XNombre += 10
            ' Moves the slot cursor to the first slot of the next label row.
            m = valoractual + columnas
            i = 1
            x = x + 1
            formatoCadena.Dispose()

        End While

        ' Another page is requested only while slots remain; the fonts are released once the page
        ' is drawn.
        If (cc < pagActual) Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
        fuente.Dispose()
        fuenteminima.Dispose()
        fuenteminima_bold.Dispose()
        fuente_bold.Dispose()
        fuentecodigo.Dispose()
        fuentecodigo_bold.Dispose()
    End Sub


    ''' <summary>
    ''' Draws pactualImprimir labels stacked down the page, each advancing the vertical cursor by
    ''' the measured height of what it drew, then writes a loading notice below them.
    ''' </summary>
    Private Sub printDocumentCargaImpresion(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim i As Integer = 0

        Dim fuente As New Font("Calibri", 7, FontStyle.Regular)
        Dim fuente_minima As New Font("Calibri", 10, FontStyle.Regular)
        Dim fuente_grande As New Font("Calibri", 20, FontStyle.Regular)
        Dim fuente_grande_bold As New Font("Calibri", 20, FontStyle.Bold)
        Dim fuente_extragrande_bold As New Font("Calibri", 30, FontStyle.Bold)
        Dim fuenteCategoria As New Font("Calibri", 10, FontStyle.Regular)
        Dim fuenteCategoria_Bold As New Font("Calibri", 10, FontStyle.Bold)

        Dim fuentecodigo As New Font("Idautomationhc39m", 20, FontStyle.Regular)
        Dim fuentecodigo_bold As New Font("Idautomationhc39m", 20, FontStyle.Bold)

        Dim XNombre As Single = 5
        Dim XCodigobarras As Single = 0
        Dim XPvp As Single = 0
        Dim Xtalla As Single = 0

        Dim j As Integer = 1
        Dim contador As Integer = 0
        Dim pos_inicial As Integer = 1
        Dim y As Single = 5
        Dim z As Single = 5

        Dim codigobarras As String = ""
        Dim nombre As String = ""
        Dim pvp As String = ""
        Dim siguientecodigocompleto As String = ""
        Dim siguientecodigobarras As String = "" ' pone el codigo de barras con el asterisco delante y detras


        Dim monedasimbolo As String = ""
        Dim categoria As String = ""
        Dim codeSetAct As Integer = 0
        While j <= pactualImprimir

            Dim cuenta As Integer = 0

            Dim c As Integer = 0

            Dim contadorfilas As Integer = grid_seleccion.Rows.Count
            ' Finds the row that holds label number contador by running total of quantities. E.g.
            ' quantities 2 and 3: label 0 hits row 0 (2 > 0) and label 2 hits row 1 (5 > 2). Past
            ' the total, pos_inicial keeps its previous value.
            For i = 0 To contadorfilas - 1
                cuenta += grid_seleccion.Rows(i).Cells("Nombre_cantidad").Value
                If cuenta > contador Then
                    pos_inicial = i 'Starting at specifc row in datagrid
                    Exit For
                End If
            Next

            ' Cell 0 holds the code, cell 1 the name and cell 4 the price; missing values become
            ' empty text.
            codigobarras = If(IsNothing(grid_seleccion.Rows(pos_inicial).Cells(0).Value), "", grid_seleccion.Rows(pos_inicial).Cells(0).Value) 'Set the product code

            nombre = If(IsNothing(grid_seleccion.Rows(pos_inicial).Cells(1).Value), "", grid_seleccion.Rows(pos_inicial).Cells(1).Value)

            pvp = If(IsNothing(grid_seleccion.Rows(pos_inicial).Cells(4).Value), "", grid_seleccion.Rows(pos_inicial).Cells(4).Value) 'Set the price

            ' An empty price is shown as 0 so FormatNumber always gets a number.
            If pvp.Length = 0 Then
                pvp = "0"
            End If

            pvp = (FormatNumber(pvp, 2) & " " & moneda)

            If etiq.Nombre Then
                ' The value returned by DibujarDescripcionProducto becomes the Y position for the
                ' lines that follow.
                XNombre = DibujarDescripcionProducto(e.Graphics, nombre, fuente_grande, XCodigobarras, XNombre, 35)
            End If


            If etiq.Pvp Then
                e.Graphics.DrawString(pvp, fuente_extragrande_bold, Brushes.Black, XCodigobarras + 70, XNombre) '-----------------PVP
                ' Advancing by the measured height keeps the next line from overlapping the large
                ' price.
                XNombre = XNombre + e.Graphics.MeasureString(pvp, fuente_extragrande_bold).Height
            End If

            Dim PVP_XMEDIDA As Double = 0
            Dim CADENA_PVP_XMEDIDA As String = ""
            ' Cell 6 is read as the product code for the per-measure lookup, and the line is drawn
            ' only when a unit text and a positive price come back and the unit is not "und".
            If Not IsNothing(grid_seleccion.Rows(pos_inicial).Cells(6).Value) Then
                CADENA_PVP_XMEDIDA = ObtenerUnidadesMedidayPrecio(CType(grid_seleccion.Rows(pos_inicial).Cells(6).Value, Long), PVP_XMEDIDA)
                If CADENA_PVP_XMEDIDA.Length > 0 And PVP_XMEDIDA > 0 Then
                    If Not CADENA_PVP_XMEDIDA.ToLower = "und" Then
                        ' The unit text loses its last character before drawing, e.g. "ud" is
                        ' shown as "u".
                        Dim CADENA_PVPINFERIOR_XMEDIDA As String = FormatNumber(PVP_XMEDIDA, 2) & " " & moneda & " " & CADENA_PVP_XMEDIDA.Substring(0, CADENA_PVP_XMEDIDA.Length - 1)
                        e.Graphics.DrawString(CADENA_PVPINFERIOR_XMEDIDA, fuente, Brushes.Black, XCodigobarras + 70, XNombre) '-----------------PVP X LITRO,GR,ML,KG...
                        XNombre = XNombre + e.Graphics.MeasureString(CADENA_PVPINFERIOR_XMEDIDA, fuente).Height
                    End If
                End If
            End If

            If etiq.Codigobarras Then
                codigobarras = ObtenerCodigoModuloBarras(codigobarras)
                siguientecodigobarras = "*" & codigobarras & "*"
                e.Graphics.DrawString(siguientecodigobarras, fuentecodigo, Brushes.Black, XCodigobarras + 70, XNombre) '-----------------Codigo de barras
                XNombre = XNombre + e.Graphics.MeasureString(siguientecodigobarras, fuentecodigo).Height
            End If


            If etiq.Nombre = False And etiq.Pvp = False Then
                If etiq.Codigobarras = True Then
                    codigobarras = ObtenerCodigoModuloBarras(codigobarras)
                    siguientecodigobarras = "*" & codigobarras & "*"
                End If
            End If

            ' With neither name nor price printed and no value in cell 6, a fixed text line is
            ' drawn in their place.
            If etiq.Nombre = False And etiq.Pvp = False And IsNothing(grid_seleccion.Rows(pos_inicial).Cells(6).Value) Then
                Dim codserial As String = "IXRONO"
                e.Graphics.DrawString(codserial, fuente_minima, Brushes.Black, 0, XNombre)
                XNombre = XNombre + e.Graphics.MeasureString(codserial, fuente_minima).Height
            End If

            XCodigobarras = 0
            contador = contador + 1 'Counter for row at datagrid 
            j = j + 1

        End While

        ' Written 60 units below the last label drawn.
        e.Graphics.DrawString("CARGANDO...", fuente_grande_bold, Brushes.Black, 0, XNombre + 60)
    End Sub

    ''' <summary>
    ''' Returns the measure abbreviation for a product and sets precioxMedida through the ByRef
    ''' argument. It returns empty text and 0 when titulolector matches none of the markers or no
    ''' stock row exists.
    ''' </summary>
    Public Function ObtenerUnidadesMedidayPrecio(ByVal codProd As Long, ByRef precioxMedida As Double) As String
        Dim cadena As String = ""
        precioxMedida = 0
        ' The query runs only when titulolector equals or contains one of these markers.
        If titulolector = "DNS" Or titulolector.Contains("ETIQUETATOP") Or titulolector.Contains("ETIQUETA_TOP") Or titulolector.Contains("ETIQUETAMARKET") Or titulolector.Contains("ETIQUETA_TREBOL") Or titulolector.Contains("ETIQUETACANELAS") Or titulolector.Contains("ETIQUETA_PRIMAVERA") Or titulolector.Contains("ZENDETIX") Then
            ' codProd is a Long, so only digits are joined into the query text.
            Dim consultaPrecioxMedida As String = "SELECT medidas.abrevmedida, precioxmedida FROM stock inner join medidas on(stock.medida=medidas.codmedida) where codprod=" & codProd
            Dim lector As DataTableReader = BD.ConsultaBD_DataTableReader(consultaPrecioxMedida)
            If lector.Read Then
                ' Only the first returned row is used; a null abbreviation becomes "ud" and a null
                ' price becomes 0.
                cadena = IIf(IsDBNull(lector.Item("abrevmedida")), "ud", lector.Item("abrevmedida"))
                ' FormatNumber rounds the price to two decimals before it is stored back as a
                ' Double.
                precioxMedida = FormatNumber(IIf(IsDBNull(lector.Item("precioxmedida")), 0, lector.Item("precioxmedida")), 2)
            End If
            lector.Close()
        End If
        Return cadena
    End Function
 
End Class
