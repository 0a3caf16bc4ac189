' Draws product labels from the form's grids and sends raw control characters to a printer.
' PrintLabelsGrid and PrintSingleLabel are PrintPage handlers that read the layout stored in
' _currentLabel, multiply its measurements by 3.78, and draw up to four pieces of text per label
' taken from fixed cells of grid_seleccion_2: code in cell 0, name in 1, size in 2, colour in 3
' and price in 4. The grid handler lays out every label as rows of columns on one page, after
' skipping the number of blank positions given in txt_empezar. The single handler draws only the
' row selected by _pageIndex. Choosing a model in cb_modeloetiquetas loads its layout through
' LoadLabel once _comboLoaded is set.
Imports System.Drawing.Printing

Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converts up to five comma-separated numbers into one character each with Val and Chr, then
    ''' sends the five characters straight to the named printer through RawPrinterHelper. Missing or
    ''' non-numeric entries become Chr(0) because Val returns 0 for them, and entries after the
    ''' fifth are ignored. For example, "10,20,30" sends Chr(10) Chr(20) Chr(30) Chr(0) Chr(0). A
    ''' value outside the range Chr accepts raises an exception.
    ''' </summary>
    Public Sub CortarTicket(impresora As String, secuencia As String, puerto As String)

        Dim v1 As String = ""
        Dim v2 As String = ""
        Dim v3 As String = ""
        Dim v4 As String = ""
        Dim v5 As String = ""

        ' UBound of the split array gives the highest field index, so only fields that exist are
        ' copied and the rest stay empty.
        If UBound(Split(secuencia, ",")) >= 0 Then v1 = Split(secuencia, ",")(0)
        If UBound(Split(secuencia, ",")) >= 1 Then v2 = Split(secuencia, ",")(1)
        If UBound(Split(secuencia, ",")) >= 2 Then v3 = Split(secuencia, ",")(2)
        If UBound(Split(secuencia, ",")) >= 3 Then v4 = Split(secuencia, ",")(3)
        If UBound(Split(secuencia, ",")) >= 4 Then v5 = Split(secuencia, ",")(4)


        Dim bytes = RawPrinterHelper.SendStringToPrinter(impresora, Chr(Val(v1)) & Chr(Val(v2)) & Chr(Val(v3)) & Chr(Val(v4)) & Chr(Val(v5)))

    End Sub
    ''' <summary>
    ''' Draws every label in a single page call, arranged as rows of _currentLabel.Columnas columns.
    ''' The label count is the sum of CANTIDAD in grid_seleccion, and each label's data is read from
    ''' grid_seleccion_2 by label index.
    ''' </summary>
    Private Sub PrintLabelsGrid(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim fila As Integer
        Dim altura As Integer
        Dim xp As Single = 0.0F
        Dim ancho, margenes_columnas, margenes_filas, largo_codigo, ancho_papel As Integer
        Dim fila_nombre, fila_codigo, fila_precio, fila_pvp, lineastotales, cont_fila, cont_fila_inicio, anchofila As Integer
        cont_fila = 0
        fila_codigo = 0
        fila_precio = 0
        fila_pvp = 0
        lineastotales = 0
        Dim codigobarras As Single

        Dim interlineado_nombre As Single = 10.0
        Dim interlineado_codigo As Single = 25.0


        Dim numetiquetas As Integer = 1
        ' Val of txt_empezar is the 1-based position of the first printed label. Values below 1,
        ' including empty or non-numeric text, become 1, so no blank positions are skipped.
        numetiquetas = Val(Me.txt_empezar.Text)
        If numetiquetas < 1 Then numetiquetas = 1
        ' Each measurement is scaled by 3.78 and stored as Integer, which rounds: a
        ' HorizontalMargin of 5 gives 18.9, stored as 19. Go by the property read, not the local's
        ' name. margenes_filas (from HorizontalMargin) is the x where every band starts. ancho
        ' (from VerticalMargin) is the gap between columns. altura (from LeftOffset) and
        ' largo_codigo (from HorizontalSpacing) add space between label rows.
        margenes_columnas = _currentLabel.VerticalSpacing * 3.78
        margenes_filas = _currentLabel.HorizontalMargin * 3.78
        largo_codigo = _currentLabel.HorizontalSpacing * 3.78
        anchofila = _currentLabel.TopOffset * 3.78

        Dim nombre_acortado As String
        ' ESPACIO MARGENES
        ancho = _currentLabel.VerticalMargin * 3.78
        altura = _currentLabel.LeftOffset * 3.78
        ancho_papel = _currentLabel.Anchopapel * 3.78


        Dim ncolumnas As Integer = _currentLabel.Columnas
        Dim cx_codigo As Integer

        ' 1 NOMBRE
        ' 2 CODIGOBARRAS
        ' 3 PVP

        cx_codigo = (_currentLabel.Anchopapel - _currentLabel.HorizontalMargin - ((ncolumnas - 1) * _currentLabel.VerticalMargin)) / ncolumnas / 2

        ' ancho_datos is the scaled width of one column. Example: Anchopapel 100, HorizontalMargin
        ' 5, VerticalSpacing 0, VerticalMargin 2 and two columns give (378 − 19 − 0 − 8) / 2 =
        ' 175.5, and each column step moves xp by 175.5 + 8. The cx_codigo value just above is
        ' computed from the unscaled values and is later used as a character count. With the same
        ' figures it is (100 − 5 − 2) / 2 / 2 = 23.25, stored as 23.
        Dim ancho_datos As Double = (ancho_papel - margenes_filas - margenes_columnas - (ncolumnas - 1) * ancho) / ncolumnas

        ' Font sizes follow the column width. Below 150, names use 8 and barcodes 10. From 150 up,
        ' names use 10 and barcodes keep 25. Above 300, both use 15 and the name length limit
        ' drops by 10 characters. The 175.5 example gets a 10 pt name and a 25 pt barcode.
        If ancho_datos >= 150 Then
            codigobarras += largo_codigo
            interlineado_nombre = 10
        ElseIf ancho_datos < 150 Then
            codigobarras += largo_codigo
            interlineado_nombre = 8
            interlineado_codigo = 10
        End If
        If ancho_datos > 300 Then
            codigobarras += largo_codigo
            interlineado_nombre = 15
            interlineado_codigo = 15

            cx_codigo -= 10
        End If



        ' The two fonts two points smaller serve the TALLA/COLOR band. The large bold font serves
        ' bold names and every PVP drawn for a blank slot. The Code128 fonts render the barcode
        ' band from plain text.
        Dim Font_nombre_etiqueta As New Font("Arial", interlineado_nombre, FontStyle.Regular)
        Dim Font_nombre_etiqueta_normal As New Font("Arial", interlineado_nombre - 2, FontStyle.Regular)
        Dim Font_nombre_etiqueta_negrita As New Font("Arial", interlineado_nombre - 2, FontStyle.Bold)
        Dim Font_nombre_etiqueta_negrita_gr As New Font("Arial", interlineado_nombre, FontStyle.Bold)
        Dim CodeFont As New Font("Code128", interlineado_codigo, FontStyle.Regular)
        Dim CodeFont_bold As New Font("Code128", interlineado_codigo, FontStyle.Bold)

        ' The y cursor codigobarras starts one name-font line height below the top, replacing the
        ' amounts added above, and then moves down through each row's bands.
        codigobarras = Font_nombre_etiqueta.GetHeight(e.Graphics)

        Dim codigo_etiqueta As String
        Dim pvp_etiqueta As String
        Dim nombre As String = ""
        Dim codigo As String = ""
        Dim pvp As String = ""
        Dim talla_etiqueta As String = ""
        Dim color_etiqueta As String = ""


        Dim tolines As Integer = 0
        ' A null CANTIDAD counts as 0, and non-numeric text makes CInt throw. grid_seleccion_2 is
        ' indexed by label number, so it must hold at least tolines rows.
        For Each fila_cantidad As DataGridViewRow In grid_seleccion.Rows
            tolines += CInt(fila_cantidad.Cells("CANTIDAD").Value)
        Next


        Dim segundocontador As Integer = 0

        ' Counts label slots, including the blank leading ones. Example: starting at 3 with
        ' quantities 2 and 3 gives 5 + 2 = 7 slots. Slots 0 and 1 map to fila −2 and −1 and stay
        ' blank, and slot 2 maps to grid_seleccion_2 row 0.
        lineastotales = tolines + (numetiquetas - 1)

        fila_nombre = 0
        fila_codigo = 0
        fila_precio = 0
        fila_pvp = 0
        cont_fila = 0

        ' Each pass draws one row of labels as up to four bands. Each band rewinds to
        ' cont_fila_inicio and walks the same ncolumnas slots. fila_nombre ends the loop and grows
        ' by one per PVP drawn.
        While fila_nombre < lineastotales
            ' NOMBRES
            Dim sf As New StringFormat
            sf.LineAlignment = StringAlignment.Center
            xp = 0 + margenes_filas
            cont_fila_inicio = cont_fila

            ' Slots past lineastotales draw nothing, but cont_fila still advances, so a short last
            ' row leaves its remaining columns empty.
            For segundocontador = 1 To ncolumnas
                If cont_fila < lineastotales Then

                    fila = cont_fila - numetiquetas + 1
                    nombre = ""

                    If fila >= 0 Then
                        nombre = grid_seleccion_2.Rows(fila).Cells(1).Value
                    End If

                    If fila_precio < lineastotales Then

                        If _currentLabel.Nombre Then
                            ' The name is cut to cx_codigo − 5 characters (18 in the example).
                            ' Left rejects a negative length, so cx_codigo must be at least 5
                            ' here. Blank slots draw an empty name but still move xp, keeping
                            ' later labels in their columns.
                            nombre_acortado = Microsoft.VisualBasic.Left(nombre, cx_codigo - 5)

                            If _currentLabel.Nombre_negrita Then
                                e.Graphics.DrawString(nombre_acortado, Font_nombre_etiqueta_negrita_gr, Brushes.Black, xp, codigobarras)

                            Else
                                e.Graphics.DrawString(nombre_acortado, Font_nombre_etiqueta, Brushes.Black, xp, codigobarras)
                            End If
                            xp = xp + ancho_datos + ancho
                            fila_precio += 1
                        End If

                    End If
                End If
                cont_fila += 1

            Next
            ' CODIGOS
            cont_fila = cont_fila_inicio
            ' The barcode band sits a fixed 20 units below the names.
            codigobarras += 20
            xp = 0 + margenes_filas
            If _currentLabel.Codigobarras Then
                For segundocontador = 1 To ncolumnas
                    If cont_fila < lineastotales Then

                        fila = cont_fila - numetiquetas + 1
                        If fila >= 0 Then
                            ' A null code cell becomes empty text. The code is framed by the same
                            ' character on both sides before it is drawn in the Code128 font.
                            ' Blank slots draw an empty string but still advance xp.
                            codigo = IIf(IsNothing(grid_seleccion_2.Rows(fila).Cells(0).Value), "", grid_seleccion_2.Rows(fila).Cells(0).Value)
                            codigo_etiqueta = "Æ" & codigo & "Æ"
                        Else
                            codigo = ""
                            codigo_etiqueta = ""
                        End If

                        If fila_codigo < lineastotales Then


                            If _currentLabel.Codigobarras_negrita Then
                                e.Graphics.DrawString(codigo_etiqueta, CodeFont_bold, Brushes.Black, xp, codigobarras)
                            Else
                                e.Graphics.DrawString(codigo_etiqueta, CodeFont, Brushes.Black, xp, codigobarras)
                            End If

                            xp = xp + ancho_datos + ancho
                            fila_codigo += 1

                        End If
                    End If
                    cont_fila += 1

                Next
            End If
            ' PVPs
            cont_fila = cont_fila_inicio
            ' The gap down to the PVP band is 35 only when the barcode font is 15 (columns wider
            ' than 300); otherwise it is 50.
            If interlineado_codigo = 15 Then
                codigobarras += 35
                xp = 0 + margenes_filas
            Else
                codigobarras += 50
                xp = 0 + margenes_filas
            End If

            If _currentLabel.Pvp Then
                For segundocontador = 1 To ncolumnas
                    If cont_fila < lineastotales Then

                        fila = cont_fila - numetiquetas + 1

                        pvp = ""
                        If fila >= 0 Then
                            ' The price comes from cell 4. The "PVP:" prefix is added only for
                            ' real labels, and blank slots draw an empty string.
                            pvp = IIf(IsNothing(grid_seleccion_2.Rows(fila).Cells(4).Value), "", grid_seleccion_2.Rows(fila).Cells(4).Value)
                        End If

                        If fila_nombre < lineastotales Then

                            If _currentLabel.Pvp_negrita Then
                                If fila >= 0 Then
                                    e.Graphics.DrawString("PVP:" & pvp, Font_nombre_etiqueta_negrita_gr, Brushes.Black, xp, codigobarras)
                                Else
                                    e.Graphics.DrawString(pvp, Font_nombre_etiqueta_negrita_gr, Brushes.Black, xp, codigobarras)
                                End If
                            Else
                                If fila >= 0 Then
                                    e.Graphics.DrawString("PVP:" & pvp, Font_nombre_etiqueta, Brushes.Black, xp, codigobarras)
                                Else
                                    e.Graphics.DrawString(pvp, Font_nombre_etiqueta_negrita_gr, Brushes.Black, xp, codigobarras)
                                End If

                            End If
                            xp = xp + ancho_datos + ancho
                            fila_nombre += 1
                        End If
                    End If
                    cont_fila += 1

                Next
            Else
                ' Without a PVP band, fila_nombre grows once per row instead of once per label.
                ' The loop therefore runs lineastotales rows, and rows with no slots left only
                ' move the cursor down.
                fila_nombre += 1
            End If

            cont_fila = cont_fila_inicio

            ' PARAMETROS TALLA Y COLOR

            codigobarras += 20
            xp = 0 + margenes_filas
            ' Builds one string with TALLA first and COLOR on the next line via vbCrLf. When only
            ' COLOR is on, the string starts with a line break, so the colour appears on the
            ' second line. Either bold flag makes the whole band bold.
            If _currentLabel.Talla Or _currentLabel.Color Then

                For segundocontador = 1 To ncolumnas
                    If cont_fila < lineastotales Then

                        fila = cont_fila - numetiquetas + 1

                        If fila >= 0 Then
                            talla_etiqueta = IIf(IsNothing(grid_seleccion_2.Rows(fila).Cells(2).Value), "", grid_seleccion_2.Rows(fila).Cells(2).Value)
                            color_etiqueta = IIf(IsNothing(grid_seleccion_2.Rows(fila).Cells(3).Value), "", grid_seleccion_2.Rows(fila).Cells(3).Value)
                        Else
                            talla_etiqueta = ""
                            color_etiqueta = ""
                        End If


                        If _currentLabel.Talla Then
                            If fila >= 0 Then
                                pvp_etiqueta = "TALLA:" & talla_etiqueta
                            Else
                                pvp_etiqueta = ""
                            End If
                        Else
                            pvp_etiqueta = ""
                        End If
                        If _currentLabel.Color Then
                            If fila >= 0 Then
                                pvp_etiqueta += vbCrLf & "COLOR:" & color_etiqueta
                            Else
                                pvp_etiqueta = ""
                            End If
                        Else
                            pvp_etiqueta = pvp_etiqueta
                        End If

                        If fila_pvp < lineastotales Then

                            If _currentLabel.Talla_negrita Or _currentLabel.Color_negrita Then
                                e.Graphics.DrawString(pvp_etiqueta, Font_nombre_etiqueta_negrita, Brushes.Black, xp, codigobarras)
                            Else
                                e.Graphics.DrawString(pvp_etiqueta, Font_nombre_etiqueta_normal, Brushes.Black, xp, codigobarras)
                            End If
                            xp = xp + ancho_datos + ancho
                            fila_pvp += 1

                        End If
                    End If
                    cont_fila += 1

                Next
            End If


            ' Moves to the next label row: 20 plus the scaled HorizontalSpacing and LeftOffset. It
            ' then moves cont_fila past the ncolumnas slots just drawn.
            codigobarras = codigobarras + 20 + largo_codigo + altura
            cont_fila = cont_fila_inicio + ncolumnas
            sf.Dispose()

        End While
        Font_nombre_etiqueta.Dispose()
        Font_nombre_etiqueta_normal.Dispose()
        Font_nombre_etiqueta_negrita.Dispose()
        Font_nombre_etiqueta_negrita_gr.Dispose()
        CodeFont.Dispose()
        CodeFont_bold.Dispose()

        ' No further page is requested, so the whole grid prints on one page.
        e.HasMorePages = False
    End Sub


    ''' <summary>
    ''' Draws the one label for grid_seleccion_2 row _pageIndex in a single column. Each band is
    ''' placed below the previous one by that band's measured text height, not by the fixed gaps
    ''' PrintLabelsGrid uses.
    ''' </summary>
    Private Sub PrintSingleLabel(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)


        Dim fila As Integer
        Dim altura As Integer
        Dim xp As Single = 0.0F
        Dim ancho, margenes_columnas, margenes_filas, anchofila, largo_codigo, ancho_papel As Integer
        Dim fila_nombre As Integer = 0
        Dim codigobarras As Single

        Dim interlineado_nombre As Single = 10.0
        Dim interlineado_codigo As Single = 25.0


        Dim numetiquetas As Integer = 1
        numetiquetas = Val(Me.txt_empezar.Text)

        margenes_columnas = _currentLabel.VerticalSpacing * 3.78
        margenes_filas = _currentLabel.HorizontalMargin * 3.78
        largo_codigo = _currentLabel.HorizontalSpacing * 3.78
        anchofila = _currentLabel.TopOffset * 3.78

        ' ESPACIO MARGENES
        ancho = _currentLabel.VerticalMargin * 3.78
        altura = _currentLabel.LeftOffset * 3.78
        ' Writes the paper width of 50 into the shared _currentLabel, so later readers such as
        ' PrintLabelsGrid also see 50.
        _currentLabel.Anchopapel = 50
        ancho_papel = _currentLabel.Anchopapel * 3.78

        Dim ncolumnas As Integer = 1
        Dim cx_codigo As Integer

        ' 1 NOMBRE
        ' 2 CODIGOBARRAS
        ' 3 PVP

        cx_codigo = (_currentLabel.Anchopapel - _currentLabel.HorizontalMargin - ((ncolumnas - 1) * _currentLabel.VerticalMargin)) / ncolumnas / 2

        ' With one column, ancho_datos is 189 minus the scaled HorizontalMargin and
        ' VerticalSpacing, so it passes 300 only if those values are negative. Example: margins of
        ' 5 and 0 give 189 − 19 = 170, so name and barcode fonts are both 10. In that case
        ' cx_codigo is (50 − 5) / 2 = 22.5, stored as 22 by banker's rounding, which allows 17
        ' name characters.
        Dim ancho_datos As Double = (ancho_papel - margenes_filas - margenes_columnas - (ncolumnas - 1) * ancho) / ncolumnas

        ' Unlike the grid handler, the 150 branch here also sets the barcode font to 10.
        If ancho_datos >= 150 Then
            codigobarras += largo_codigo
            interlineado_nombre = 10
            interlineado_codigo = 10
        ElseIf ancho_datos < 150 Then
            codigobarras += largo_codigo
            interlineado_nombre = 8
            interlineado_codigo = 10
        End If
        If ancho_datos > 300 Then
            codigobarras += largo_codigo
            interlineado_nombre = 15
            interlineado_codigo = 15
        End If



        Dim Font_nombre_etiqueta As New Font("Arial", interlineado_nombre, FontStyle.Regular)
        Dim Font_nombre_etiqueta_normal As New Font("Arial", interlineado_nombre - 2, FontStyle.Regular)
        Dim Font_nombre_etiqueta_negrita As New Font("Arial", interlineado_nombre - 2, FontStyle.Bold)
        Dim Font_nombre_etiqueta_negrita_gr As New Font("Arial", interlineado_nombre, FontStyle.Bold)
        Dim CodeFont As New Font("Code128", interlineado_codigo, FontStyle.Regular)
        Dim CodeFont_bold As New Font("Code128", interlineado_codigo, FontStyle.Bold)

        codigobarras = Font_nombre_etiqueta.GetHeight(e.Graphics)

        Dim nombre_etiqueta As String
        Dim codigo_etiqueta As String = ""
        Dim nombre As String = ""
        Dim pvp As String = ""
        Dim codigo As String = ""
        Dim color_etiqueta As String, talla_etiqueta As String
        Dim columna_codigos As Integer

        fila = _pageIndex

        ' NOMBRES
        Dim sf As New StringFormat
        sf.LineAlignment = StringAlignment.Center

        ' Every row lookup uses columna_codigos, taken from _pageIndex, so it must be a valid row
        ' index of grid_seleccion_2.
        columna_codigos = _pageIndex

        xp = 0 + margenes_filas
        nombre = grid_seleccion_2.Rows(columna_codigos).Cells(1).Value

        Dim nombre_acortado As String = Microsoft.VisualBasic.Left(nombre, cx_codigo - 5)


        If _currentLabel.Nombre Then
            If _currentLabel.Nombre_negrita Then
                e.Graphics.DrawString(nombre_acortado, Font_nombre_etiqueta_negrita_gr, Brushes.Black, xp, codigobarras)
            Else
                e.Graphics.DrawString(nombre_acortado, Font_nombre_etiqueta, Brushes.Black, xp, codigobarras)
            End If

            xp = xp + ancho_datos + 10 + ancho
            fila_nombre += 1
        End If
        ' The barcode is drawn 10 units to the right of where the other bands start.
        xp = 10 + margenes_filas

        ' CODIGOS
        If _currentLabel.Codigobarras Then

            codigo = IIf(IsNothing(grid_seleccion_2.Rows(columna_codigos).Cells(0).Value), "", grid_seleccion_2.Rows(columna_codigos).Cells(0).Value)
            codigo_etiqueta = "Æ" & codigo & "Æ"

        End If

        ' Codigo de barras
        If codigo.Length > 0 Then
            ' The barcode drops below the name by the name's measured height, but only when the
            ' name band is on. codigo stays empty when the barcode option is off, so nothing is
            ' drawn then.
            If _currentLabel.Nombre Then
                codigobarras += e.Graphics.MeasureString(nombre_acortado, Font_nombre_etiqueta).Height
            End If

            If _currentLabel.Codigobarras_negrita Then
                e.Graphics.DrawString(codigo_etiqueta, CodeFont_bold, Brushes.Black, xp, codigobarras)
            Else
                e.Graphics.DrawString(codigo_etiqueta, CodeFont, Brushes.Black, xp, codigobarras)
            End If
        End If

        xp = xp + ancho_datos + 10 + ancho

        If interlineado_codigo = 15 Then

            xp = 0 + margenes_filas
        Else

            xp = 0 + margenes_filas
        End If

        ' Pvp
        If _currentLabel.Pvp Then
            ' The price is read only when enabled. An empty price draws nothing and adds no
            ' height.
            pvp = IIf(IsNothing(grid_seleccion_2.Rows(columna_codigos).Cells(4).Value), "", grid_seleccion_2.Rows(columna_codigos).Cells(4).Value)
        End If

        If pvp.Length > 0 Then
            ' The price moves down by the barcode's measured height only when a barcode exists.
            ' Otherwise it is drawn at the starting y, level with the name.
            If codigo.Length > 0 Then
                If _currentLabel.Codigobarras_negrita Then
                    codigobarras += e.Graphics.MeasureString(codigo_etiqueta, CodeFont_bold).Height
                Else
                    codigobarras += e.Graphics.MeasureString(codigo_etiqueta, CodeFont).Height
                End If
            End If


            If _currentLabel.Pvp_negrita Then
                e.Graphics.DrawString("PVP:" & pvp, Font_nombre_etiqueta_negrita_gr, Brushes.Black, xp, codigobarras)
            Else
                e.Graphics.DrawString("PVP:" & pvp, Font_nombre_etiqueta, Brushes.Black, xp, codigobarras)
            End If

        End If

        xp = 0 + margenes_filas

        ' PARAMETROS TALLA Y COLOR
        If _currentLabel.Talla Or _currentLabel.Color Then
            If columna_codigos < 0 Then
                talla_etiqueta = ""
                color_etiqueta = ""
            Else
                talla_etiqueta = IIf(IsNothing(grid_seleccion_2.Rows(columna_codigos).Cells(2).Value), "", grid_seleccion_2.Rows(columna_codigos).Cells(2).Value)
                color_etiqueta = IIf(IsNothing(grid_seleccion_2.Rows(columna_codigos).Cells(3).Value), "", grid_seleccion_2.Rows(columna_codigos).Cells(3).Value)
            End If

            ' Composes TALLA and COLOR the same way the grid handler does: COLOR goes on a second
            ' line, and a leading line break appears when only COLOR is on.
            If _currentLabel.Talla Then
                If columna_codigos < 0 Then
                    nombre_etiqueta = ""
                Else
                    nombre_etiqueta = "TALLA:" & talla_etiqueta
                End If
            Else
                nombre_etiqueta = ""
            End If

            If _currentLabel.Color Then
                If columna_codigos < 0 Then
                    nombre_etiqueta = ""
                Else
                    nombre_etiqueta = nombre_etiqueta & vbCrLf & "COLOR:" & color_etiqueta
                End If
            Else
                nombre_etiqueta = nombre_etiqueta
            End If

            If nombre_etiqueta.Length > 0 Then


                If pvp.Length > 0 Then
                    ' The drop before TALLA/COLOR is the price measured in the large bold font,
                    ' whatever font drew it. It applies only when a price exists.
                    codigobarras += e.Graphics.MeasureString(pvp, Font_nombre_etiqueta_negrita_gr).Height
                End If

                If _currentLabel.Talla_negrita Or _currentLabel.Color_negrita Then
                    e.Graphics.DrawString(nombre_etiqueta, Font_nombre_etiqueta_negrita, Brushes.Black, xp, codigobarras)
                Else
                    e.Graphics.DrawString(nombre_etiqueta, Font_nombre_etiqueta_normal, Brushes.Black, xp, codigobarras)
                End If

                xp = xp + ancho_datos + 10 + ancho
            End If

        End If
        If secuenciaCorte.Length > 0 Then
        End If
        sf.Dispose()
        Font_nombre_etiqueta.Dispose()
        Font_nombre_etiqueta_normal.Dispose()
        Font_nombre_etiqueta_negrita.Dispose()
        Font_nombre_etiqueta_negrita_gr.Dispose()
        CodeFont.Dispose()
        CodeFont_bold.Dispose()
        e.HasMorePages = False

    End Sub
    ''' <summary>
    ''' Reacts only after _comboLoaded is true, so selection changes raised before then are ignored.
    ''' The selected value is always stored as text, but LoadLabel runs only when Val of that text
    ''' is above 0; "0" or non-numeric values load nothing. A Nothing SelectedValue would throw at
    ''' ToString.
    ''' </summary>
    Private Sub OnModelSelectionChanged(sender As Object, e As EventArgs) Handles cb_modeloetiquetas.SelectedIndexChanged
        If _comboLoaded = True Then
            _modeloEtiqueta = cb_modeloetiquetas.SelectedValue.ToString
            If Val(_modeloEtiqueta) > 0 Then
                LoadLabel(CInt(cb_modeloetiquetas.SelectedValue))
            End If

        End If
    End Sub


End Class
