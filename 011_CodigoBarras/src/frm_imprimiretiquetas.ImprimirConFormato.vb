' Builds sheets of product labels from the rows of grid_seleccion. In each row, cell 0 holds the
' code, 1 the name, 2 the size, 3 the colour, 4 the price, and the Cell_ns_cantidad column how
' many labels the row needs. ImprimirEtiquetasConFormato fills one DatosListados with a sheet's
' worth of slots and shows it in an RDLC report through visualizarChart. The two PrintPage
' handlers draw the same data straight onto a page, one in two columns and one centred in a single
' column. All of them advance the shared cursor ImprimirEtiquetasInicioX, so a later call carries
' on where the previous one stopped. Codes are padded by codigoBarrsFormato and wrapped in
' asterisks, the Code 39 start and stop character, before being drawn in a barcode font.
Imports LocucionVoz
Imports System.Drawing.Printing

Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sheet settings: Columnas and Filas pick the sheet layout, and Nombre, Pvp, Codigobarras,
    ''' Talla and Color choose which fields are printed.
    ''' </summary>
    Dim m_tipooficina As Etiqueta
    ''' <summary>
    ''' Number of labels each PrintPage handler draws in one call.
    ''' </summary>
    Dim cantidadDeFolios As Integer
    ''' <summary>
    ''' Running count of labels already consumed across calls. The print handlers map it back to a
    ''' grid row through cumulative quantities.
    ''' </summary>
    Dim ImprimirEtiquetasInicioX As Integer
    ''' <summary>
    ''' Text appended after the euro sign on printed prices.
    ''' </summary>
    Dim MonedaDefecto As String
    ''' <summary>
    ''' Grid row that ImprimirEtiquetasConFormato is working on. It is kept between calls so a row
    ''' split across sheets resumes on the next one.
    ''' </summary>
    Dim m_grid_selected_index As Integer
    ''' <summary>
    ''' Units of the current row already placed on earlier sheets. It is reset to 0 once the row is
    ''' finished.
    ''' </summary>
    Dim m_grid_unidades_impresas As Integer

    ''' <summary>
    ''' Fills one sheet of label slots numbered from 1, starting at slot comenzarPor, and leaves
    ''' earlier slots blank so a partly used sheet can be reused. For example, on a 4x11 sheet with
    ''' comenzarPor 5, slots 1 to 4 stay empty and products fill slots 5 to 44. Units that do not
    ''' fit remain pending in the two m_grid fields for the next call.
    ''' </summary>
    Sub ImprimirEtiquetasConFormato(ByVal comenzarPor As Integer)
        Dim m_tabla As New List(Of DatosListados)
        Dim precio As Double = 0.0
        Dim nombre As String = ""
        Dim codigo As String = ""
        Dim tallaTxt As String = ""
        Dim colorTxt As String = ""
        Dim ccc As String = ""
        Dim i As Integer = 1

        i = comenzarPor
        Dim totalarticulos As Integer = 0
        For Each fila As DataGridViewRow In grid_seleccion.Rows
            ' Total labels wanted across all rows. It is compared further down with the cursor to
            ' stop once everything has been placed.
            totalarticulos = totalarticulos + CInt(fila.Cells(Lang.Dictionary.Cell_ns_cantidad).Value)
        Next
        Dim articulosimprimir As Integer = totalarticulos + i - 1

        ' Only three sheet layouts are recognised. Any other Columnas/Filas pair leaves this at 0,
        ' so the loop places nothing and no report below matches.
        Dim etiquetasporfolio As Integer = 0
        If m_tipooficina.Columnas = 4 And m_tipooficina.Filas = 11 Then
            etiquetasporfolio = 44
        ElseIf m_tipooficina.Columnas = 3 And m_tipooficina.Filas = 11 Then
            etiquetasporfolio = 33
        ElseIf m_tipooficina.Columnas = 3 And m_tipooficina.Filas = 9 Then
            etiquetasporfolio = 27
        End If

        Dim m_datos As New DatosListados

        Dim j As Integer = 1
        While j <= etiquetasporfolio
            ' Slot j is blanked when it lies before the starting slot or when the row index has
            ' run past the grid. j still advances so every slot up to the end of the sheet gets an
            ' entry.
            If i > j Or m_grid_selected_index > grid_seleccion.Rows.Count - 1 Then
                m_datos.texto(j, "")
                m_datos.codigo(j, "")
                m_datos.numero(j, 0)
                j = j + 1
            Else
                Dim ip As Integer = 1
                ' Remaining units of the current row are its quantity minus those placed on
                ' earlier sheets. For example, quantity 10 with 6 already printed leaves 4.
                Dim art_cant As Integer = grid_seleccion.Rows(m_grid_selected_index).Cells(Lang.Dictionary.Cell_ns_cantidad).Value
                If m_grid_unidades_impresas > 0 Then
                    art_cant = art_cant - m_grid_unidades_impresas
                End If
                ' Each pass fills one slot with one unit of the current row. The loop leaves early
                ' when the sheet has no slots left.
                Do Until ip > art_cant
                    nombre = IIf(IsNothing(grid_seleccion.Rows(m_grid_selected_index).Cells(1).Value), "", grid_seleccion.Rows(m_grid_selected_index).Cells(1).Value)
                    Dim Nombretmp As String = nombre
                    If Nombretmp.Length > 0 Then
                        If Nombretmp.Length > 20 Then Nombretmp = Nombretmp.Substring(0, 20)
                    End If
                    codigo = IIf(IsNothing(grid_seleccion.Rows(m_grid_selected_index).Cells(0).Value), "", grid_seleccion.Rows(m_grid_selected_index).Cells(0).Value)
                    ' Codes are cut to 16 characters, then padded to at least 7 and wrapped in
                    ' asterisks, so "123" becomes "*0000123*".
                    If codigo.Length > 16 Then codigo = codigo.Substring(0, 16)
                    ccc = codigoBarrsFormato(codigo)
                    codigo = "*" & ccc & "*"
                    precio = IIf(IsNothing(grid_seleccion.Rows(m_grid_selected_index).Cells(4).Value), 0, grid_seleccion.Rows(m_grid_selected_index).Cells(4).Value)
                    m_datos.texto(j, Nombretmp)
                    m_datos.codigo(j, codigo)
                    m_datos.numero(j, precio)

                    Dim talla_color_txt As String = ""

                    ' Builds text such as "T:" plus the size and "C:" plus the colour, each part
                    ' cut to 10 characters. The comma is added only when a size was found;
                    ' tallaTxt stays empty while Talla is off, so colour alone gets no comma.
                    If m_tipooficina.Talla Then
                        tallaTxt = IIf(IsNothing(grid_seleccion.Rows(m_grid_selected_index).Cells(2).Value), "", grid_seleccion.Rows(m_grid_selected_index).Cells(2).Value)
                        If tallaTxt.Length > 0 Then
                            If tallaTxt.Length > 10 Then tallaTxt = tallaTxt.Substring(0, 10)
                            talla_color_txt = "T:" & tallaTxt
                        End If
                    End If
                    If m_tipooficina.Color Then
                        If tallaTxt.Length > 0 Then
                            talla_color_txt = talla_color_txt & ", "
                        End If
                        colorTxt = IIf(IsNothing(grid_seleccion.Rows(m_grid_selected_index).Cells(3).Value), "", grid_seleccion.Rows(m_grid_selected_index).Cells(3).Value)
                        If colorTxt.Length > 0 Then
                            If colorTxt.Length > 10 Then colorTxt = colorTxt.Substring(0, 10)
                            talla_color_txt = talla_color_txt & "C:" & colorTxt
                        End If

                    End If
                    ' TallaColor is written only when there is size or colour text.
                    If talla_color_txt.Length > 0 Then
                        m_datos.TallaColor(j, talla_color_txt)
                    End If

                    ip = ip + 1
                    j = j + 1
                    If j > etiquetasporfolio Then
                        Exit Do
                    End If
                Loop

                ' ip - 1 is the number of units placed in this pass.
                m_grid_unidades_impresas = m_grid_unidades_impresas + (ip - 1)
                ' Once the row is finished, the next row is selected. With a single grid row the
                ' index stays at 0 while the unit count still resets.
                If m_grid_unidades_impresas >= grid_seleccion.Rows(m_grid_selected_index).Cells(Lang.Dictionary.Cell_ns_cantidad).Value Then
                    If grid_seleccion.Rows.Count > 1 Then
                        m_grid_selected_index = m_grid_selected_index + 1
                    End If
                    m_grid_unidades_impresas = 0
                    ' Stops filling once the cursor plus the units just placed reach the grand
                    ' total. Slots after this point are not written.
                    If ImprimirEtiquetasInicioX + ip - 1 >= totalarticulos Then
                        Exit While
                    End If
                End If
            End If
        End While
        ' The report receives a one-entry list holding the whole sheet.
        m_tabla.Add(m_datos)
        ' The cursor advances by the slots this sheet offered: starting at slot 5 on a 4x11 sheet
        ' gives 44 - 5 + 1 = 40.
        If comenzarPor > 1 Then
            ImprimirEtiquetasInicioX = ImprimirEtiquetasInicioX + (etiquetasporfolio - comenzarPor + 1)
        Else
            ImprimirEtiquetasInicioX = ImprimirEtiquetasInicioX + etiquetasporfolio
        End If
        ' The templates with size and colour are used when either flag is on, otherwise the
        ' SinTalla variants. In both cases the embedded resource is chosen to match the sheet
        ' layout.
        If m_tipooficina.Talla Or m_tipooficina.Color Then
            If m_tipooficina.Columnas = 4 And m_tipooficina.Filas = 11 Then
                visualizarChart("CodigoBarras.rptEtiquetas4x11cm.rdlc", m_tabla)
            ElseIf m_tipooficina.Columnas = 3 And m_tipooficina.Filas = 11 Then
                visualizarChart("CodigoBarras.rptEtiquetas3x11cm.rdlc", m_tabla)
            ElseIf m_tipooficina.Columnas = 3 And m_tipooficina.Filas = 9 Then
                visualizarChart("CodigoBarras.rptEtiquetas3x9cm.rdlc", m_tabla)
            End If
        Else
            If m_tipooficina.Columnas = 4 And m_tipooficina.Filas = 11 Then
                visualizarChart("CodigoBarras.rptEtiquetas4x11cmSinTalla.rdlc", m_tabla)
            ElseIf m_tipooficina.Columnas = 3 And m_tipooficina.Filas = 11 Then
                visualizarChart("CodigoBarras.rptEtiquetas3x11cmSinTalla.rdlc", m_tabla)
            ElseIf m_tipooficina.Columnas = 3 And m_tipooficina.Filas = 9 Then
                visualizarChart("CodigoBarras.rptEtiquetas3x9cmSinTalla.rdlc", m_tabla)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens a new frmGrafico, hands it the table and points its local report at the named embedded
    ''' RDLC resource. Show does not wait, so several previews can be open at once.
    ''' </summary>
    Private Sub visualizarChart(ByVal nombre_report As String, ByVal tabla As List(Of DatosListados))
        Dim frm2 As New frmGrafico()
        frm2.tabla = tabla
        frm2.ReportViewer1.LocalReport.ReportEmbeddedResource = nombre_report
        frm2.Show()
    End Sub

    ''' <summary>
    ''' Prepends one "0" for each value from the current length up to 6. Codes shorter than 7
    ''' characters therefore become exactly 7, and longer ones pass unchanged: "123" gets four zeros
    ''' to give "0000123", and an empty code becomes "0000000".
    ''' </summary>
    Private Function codigoBarrsFormato(txtCodigo As String) As String
        Dim codigo As String = txtCodigo
        For i = Len(txtCodigo) To 6 Step 1
            codigo = "0" & codigo
        Next
        Return codigo
    End Function

    ''' <summary>
    ''' Draws cantidadDeFolios labels on one page in two columns: odd j at x = 0, even j at half the
    ''' paper width. Each column keeps its own running Y (YpointsProductImpar or YpointsProductPar),
    ''' so the columns stack independently.
    ''' </summary>
    Private Sub PrintDocumentAlbaranCBEtiquetasTallaColor_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim indiceProducto As Integer = 0
        ' Create the printing font: 
        Dim areaImprimibleX As Single = e.PageSettings.PaperSize.Width

        Dim FontConsolas As New System.Drawing.Font("Consolas", 9, FontStyle.Regular)
        Dim FontConsolasBold As New System.Drawing.Font("Consolas", 9, FontStyle.Bold)
        Dim FontCodigoBarras As New System.Drawing.Font("Free 3 of 9", 20, FontStyle.Regular)
        Dim FontCodigoBarrasBold As New System.Drawing.Font("Free 3 of 9", 20, FontStyle.Bold)


        'initial X and Y point where the next line printing starting. 
        Dim Xpoints As Single = 5
        Dim WidthLine As Single = 0.0
        Dim YpointsProduct As Single = 0.0
        Dim YpointsProductPar As Single = 5
        Dim YpointsProductImpar As Single = 5

        'loopcontrol
        Dim j As Integer = 1

        Dim maxLinesPerPage As Single = 5
        'Font height
        Dim hFont As Single = 0.0


        ' Each pass prints one label and moves the shared cursor on by one.
        For numero As Integer = 1 To cantidadDeFolios Step 1


            'sumamos las cantidades de los productos añadidos 
            Dim cantidadDeProductos As Integer = 0


            ' Finds the row for the cursor by cumulative quantity. With quantities 3 and 2,
            ' cursors 0 to 2 map to row 0 and cursors 3 to 4 map to row 1. If the cursor is past
            ' the total, indiceProducto keeps the row found last.
            For i As Integer = 0 To grid_seleccion.Rows.Count - 1
                cantidadDeProductos += grid_seleccion.Rows(i).Cells(Lang.Dictionary.Cell_ns_cantidad).Value
                'Comprobamos el indice del articulo que toca imprimir
                If cantidadDeProductos > ImprimirEtiquetasInicioX Then

                    indiceProducto = i
                    Exit For
                End If
            Next


            'tratamiento del producto que hay que imprimir
            Dim codigoBarra As String = IIf(IsNothing(grid_seleccion.Rows(indiceProducto).Cells(0).Value), "", grid_seleccion.Rows(indiceProducto).Cells(0).Value)
            Dim producto As String = IIf(IsNothing(grid_seleccion.Rows(indiceProducto).Cells(1).Value), "", grid_seleccion.Rows(indiceProducto).Cells(1).Value)
            If producto.Length > 17 Then producto = producto.Substring(0, 17)
            Dim pvp As String = IIf(IsNothing(grid_seleccion.Rows(indiceProducto).Cells(4).Value), "", grid_seleccion.Rows(indiceProducto).Cells(4).Value)
            pvp = " " & pvp & "€ " & MonedaDefecto
            ' A missing size or colour becomes a single space here.
            Dim tallaTxt As String = IIf(IsNothing(grid_seleccion.Rows(indiceProducto).Cells(2).Value), " ", grid_seleccion.Rows(indiceProducto).Cells(2).Value)
            Dim colorTxt As String = IIf(IsNothing(grid_seleccion.Rows(indiceProducto).Cells(3).Value), " ", grid_seleccion.Rows(indiceProducto).Cells(3).Value)

            ' Even label numbers go to the right half and start at that column's Y; odd ones go to
            ' the left.
            If j Mod 2 = 0 Then
                WidthLine = e.PageSettings.PaperSize.Width / 2
                YpointsProduct = YpointsProductPar
            Else
                WidthLine = 0
                YpointsProduct = YpointsProductImpar
            End If

            If m_tipooficina.Nombre Then
                e.Graphics.DrawString(producto, FontConsolas, System.Drawing.Brushes.Black, WidthLine, YpointsProduct)
                ' Every drawn field moves both the label's Y and its column's Y by the measured
                ' height, so the next label in that column starts below this one.
                YpointsProduct += e.Graphics.MeasureString(producto, FontConsolas).Height
                If j Mod 2 = 0 Then
                    YpointsProductPar += e.Graphics.MeasureString(producto, FontConsolas).Height
                Else
                    YpointsProductImpar += e.Graphics.MeasureString(producto, FontConsolas).Height
                End If
            End If
            If m_tipooficina.Pvp Then
                e.Graphics.DrawString(pvp, FontConsolas, System.Drawing.Brushes.Black, WidthLine, YpointsProduct)
                YpointsProduct += e.Graphics.MeasureString(pvp, FontConsolas).Height
                If j Mod 2 = 0 Then
                    YpointsProductPar += e.Graphics.MeasureString(pvp, FontConsolas).Height
                Else
                    YpointsProductImpar += e.Graphics.MeasureString(pvp, FontConsolas).Height
                End If
            End If
            If m_tipooficina.Codigobarras Then
                codigoBarra = codigoBarrsFormato(codigoBarra)
                codigoBarra = "*" & codigoBarra & "*"
                e.Graphics.DrawString(codigoBarra, FontCodigoBarras, System.Drawing.Brushes.Black, WidthLine, YpointsProduct)
                YpointsProduct += e.Graphics.MeasureString(codigoBarra, FontCodigoBarras).Height
                If j Mod 2 = 0 Then
                    YpointsProductPar += e.Graphics.MeasureString(codigoBarra, FontCodigoBarras).Height
                Else
                    YpointsProductImpar += e.Graphics.MeasureString(codigoBarra, FontCodigoBarras).Height
                End If
            End If
            If m_tipooficina.Talla Then
                e.Graphics.DrawString(tallaTxt, FontConsolas, System.Drawing.Brushes.Black, WidthLine, YpointsProduct)
                ' When colour is also printed, size and colour share one line, so Y advances only
                ' after the colour is drawn.
                If Not m_tipooficina.Color Then
                    YpointsProduct += e.Graphics.MeasureString(tallaTxt, FontConsolas).Height
                    If j Mod 2 = 0 Then
                        YpointsProductPar += e.Graphics.MeasureString(tallaTxt, FontConsolas).Height
                    Else
                        YpointsProductImpar += e.Graphics.MeasureString(tallaTxt, FontConsolas).Height
                    End If
                End If
            End If
            If m_tipooficina.Color Then
                ' The colour starts 5 units past the measured width of the size text. The shared
                ' line then advances by the size text's height.
                WidthLine = WidthLine + e.Graphics.MeasureString(tallaTxt, FontConsolas).Width
                e.Graphics.DrawString(colorTxt, FontConsolas, System.Drawing.Brushes.Black, WidthLine + 5, YpointsProduct)
                YpointsProduct += e.Graphics.MeasureString(tallaTxt, FontConsolas).Height
                If j Mod 2 = 0 Then
                    YpointsProductPar += e.Graphics.MeasureString(tallaTxt, FontConsolas).Height
                Else
                    YpointsProductImpar += e.Graphics.MeasureString(tallaTxt, FontConsolas).Height
                End If
            End If

            ' A blank line separates consecutive labels in the same column.
            e.Graphics.DrawString(" ", FontConsolas, System.Drawing.Brushes.Black, WidthLine, YpointsProduct)
            YpointsProduct += e.Graphics.MeasureString(" ", FontConsolas).Height
            If j Mod 2 = 0 Then
                YpointsProductPar += e.Graphics.MeasureString(" ", FontConsolas).Height
            Else
                YpointsProductImpar += e.Graphics.MeasureString(" ", FontConsolas).Height
            End If

            WidthLine = 0
            j += 1

            ImprimirEtiquetasInicioX += 1



        Next

        ' A final blank string is drawn 50 below the left column. The fonts are created on every
        ' call and disposed here.
        e.Graphics.DrawString(" ", FontConsolas, System.Drawing.Brushes.Black, 0, YpointsProductImpar + 50)
        FontConsolas.Dispose()
        FontConsolasBold.Dispose()
        FontCodigoBarras.Dispose()
        FontCodigoBarrasBold.Dispose()


    End Sub

    ''' <summary>
    ''' Single-column version: each label is a vertical block centred on the printable width. Size
    ''' and colour share one line, centred at a quarter and three quarters of the width.
    ''' </summary>
    Private Sub PrintDocumentAlbaranCBEtiquetasTallaColor_PrintPage_Vertical(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim center As New System.Drawing.StringFormat()
        center.Alignment = StringAlignment.Center
        Dim indiceProducto As Integer = 0
        ' Create the printing font: 
        Dim FontConsolas As New System.Drawing.Font("Consolas", 10, FontStyle.Regular)
        Dim FontConsolasBold As New System.Drawing.Font("Consolas", 10, FontStyle.Bold)
        Dim FontConsolasTC As New System.Drawing.Font("Consolas", 10, FontStyle.Regular)
        Dim FontConsolasTCBold As New System.Drawing.Font("Consolas", 10, FontStyle.Bold)
        Dim FontCodigoBarras As New System.Drawing.Font("Free 3 of 9", 24, FontStyle.Regular)
        Dim FontCodigoBarrasBold As New System.Drawing.Font("Free 3 of 9", 24, FontStyle.Bold)


        'initial X and Y point where the next line printing starting. 
        Dim Xpoints As Single = 5
        Dim WidthLine As Single = 0.0
        Dim YpointsProduct As Single = 5
        Dim YpointsProductPar As Single = 5
        Dim YpointsProductImpar As Single = 5

        'loopcontrol
        Dim j As Integer = 1

        Dim maxLinesPerPage As Single = 5
        'Font height
        Dim hFont As Single = 0.0


        For numero As Integer = 1 To cantidadDeFolios Step 1


            'sumamos las cantidades de los productos añadidos 
            Dim cantidadDeProductos As Integer = 0


            For i As Integer = 0 To grid_seleccion.Rows.Count - 1
                cantidadDeProductos += grid_seleccion.Rows(i).Cells(Lang.Dictionary.Cell_ns_cantidad).Value
                'Comprobamos el indice del articulo que toca imprimir
                If cantidadDeProductos > ImprimirEtiquetasInicioX Then

                    indiceProducto = i
                    Exit For
                End If
            Next


            'tratamiento del producto que hay que imprimir
            Dim codigoBarra As String = IIf(IsNothing(grid_seleccion.Rows(indiceProducto).Cells(0).Value), "", grid_seleccion.Rows(indiceProducto).Cells(0).Value)
            Dim producto As String = IIf(IsNothing(grid_seleccion.Rows(indiceProducto).Cells(1).Value), "", grid_seleccion.Rows(indiceProducto).Cells(1).Value)
            If producto.Length > 35 Then producto = producto.Substring(0, 35)
            Dim pvp As String = IIf(IsNothing(grid_seleccion.Rows(indiceProducto).Cells(4).Value), "", grid_seleccion.Rows(indiceProducto).Cells(4).Value)
            pvp = " " & pvp & "€ " & MonedaDefecto
            ' A missing size or colour becomes an empty string here. The Length checks below use
            ' this to skip the size/colour line when both are empty.
            Dim tallaTxt As String = IIf(IsNothing(grid_seleccion.Rows(indiceProducto).Cells(2).Value), "", grid_seleccion.Rows(indiceProducto).Cells(2).Value)
            Dim colorTxt As String = IIf(IsNothing(grid_seleccion.Rows(indiceProducto).Cells(3).Value), "", grid_seleccion.Rows(indiceProducto).Cells(3).Value)


            If m_tipooficina.Nombre Then
                WidthLine = e.PageSettings.PrintableArea.Width / 2
                e.Graphics.DrawString(producto, FontConsolas, System.Drawing.Brushes.Black, WidthLine, YpointsProduct, center)
                WidthLine = 0
                YpointsProduct += e.Graphics.MeasureString(producto, FontConsolas).Height

            End If
            If m_tipooficina.Pvp Then
                WidthLine = e.PageSettings.PrintableArea.Width / 2
                ' Price and barcode are centred 30 units right of the middle, while the name is
                ' centred on the middle itself.
                e.Graphics.DrawString(pvp, FontConsolasBold, System.Drawing.Brushes.Black, WidthLine + 30, YpointsProduct, center)
                WidthLine = 0
                YpointsProduct += e.Graphics.MeasureString(pvp, FontConsolasBold).Height
            End If

            If m_tipooficina.Codigobarras Then
                codigoBarra = codigoBarrsFormato(codigoBarra)
                codigoBarra = "*" & codigoBarra & "*"
                WidthLine = e.PageSettings.PrintableArea.Width / 2
                e.Graphics.DrawString(codigoBarra, FontCodigoBarras, System.Drawing.Brushes.Black, WidthLine + 30, YpointsProduct, center)
                WidthLine = 0
                YpointsProduct += e.Graphics.MeasureString(codigoBarra, FontCodigoBarras).Height
            End If

            If m_tipooficina.Talla Then
                WidthLine = e.PageSettings.PrintableArea.Width / 4
                e.Graphics.DrawString(tallaTxt, FontConsolasTC, System.Drawing.Brushes.Black, WidthLine + 30, YpointsProduct, center)
                ' With Color off, the line advances only if there is size or colour text; with
                ' Color on, the colour branch does the advancing.
                If Not m_tipooficina.Color Then
                    If tallaTxt.Length > 0 Or colorTxt.Length > 0 Then
                        YpointsProduct += e.Graphics.MeasureString(tallaTxt, FontConsolasTC).Height
                    End If
                End If
            End If
            If m_tipooficina.Color Then
                WidthLine = e.PageSettings.PrintableArea.Width * 0.75
                e.Graphics.DrawString(colorTxt, FontConsolas, System.Drawing.Brushes.Black, WidthLine, YpointsProduct, center)
                ' The shared size/colour line advances by the size text's height when either text
                ' is non-empty.
                If tallaTxt.Length > 0 Or colorTxt.Length > 0 Then
                    YpointsProduct += e.Graphics.MeasureString(tallaTxt, FontConsolasTC).Height

                End If
            End If
            e.Graphics.DrawString(" ", FontConsolas, System.Drawing.Brushes.Black, 0, YpointsProduct)
            YpointsProduct += e.Graphics.MeasureString(" ", FontConsolas).Height

            WidthLine = 0
            j += 1

            ImprimirEtiquetasInicioX += 1

        Next

        ' A final blank string is drawn 60 below the last label, then the fonts and the centring
        ' StringFormat are disposed.
        e.Graphics.DrawString(" ", FontConsolas, System.Drawing.Brushes.Black, 0, YpointsProduct + 60)
        FontConsolas.Dispose()
        FontConsolasBold.Dispose()
        FontConsolasTC.Dispose()
        FontConsolasTCBold.Dispose()
        FontCodigoBarras.Dispose()
        FontCodigoBarrasBold.Dispose()
        center.Dispose()


    End Sub

End Class
