' Prints product labels from the selection grids in a Windows Forms dialog. Button1_Click checks
' that rows, a label layout and a printer name exist, then picks a print path from the layout's
' column and row counts and from Cadena_pvp. It attaches the matching PrintPage handler to a
' PrintDocument, prints, and closes the form. ImprimirEtiquetas_5x12 draws a sheet row by row,
' each row as stacked lines of name, barcode text, price and Talla/Color text, reading label data
' from grid_seleccion_2 and quantities from grid_seleccion. The field m_Etiquetas_impresas carries
' the count of finished positions across PrintPage calls and decides when printing stops.
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System
Imports LocucionVoz
Imports System.Speech.Synthesis
Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Drawing.Drawing2D

Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    'variables privadas
    Dim m_Cantidad_etiquetas As Integer
    ''' <summary>
    ''' Shared by all instances of the form; each print path sets it to Nothing just before closing
    ''' the form.
    ''' </summary>
    Private Shared etiquetas_form As frm_imprimiretiquetas
    ''' <summary>
    ''' Layout of the label sheet: printer, columns, rows, spacings and which lines to show. While
    ''' it is Nothing, Button1_Click prints nothing and only shows a message.
    ''' </summary>
    Private etiquetas As frm_imprimiretiquetas.Etiqueta
    ''' <summary>
    ''' Set by the two-column and vertical print path to half the total label quantity, rounded up.
    ''' </summary>
    Dim m_Totalregistros As Integer
    ''' <summary>
    ''' Sum of the quantity cells of grid_seleccion, built up with += by the print paths that do not
    ''' use the fixed sheet layouts.
    ''' </summary>
    Dim Totalproductos As Integer
    Dim cadena_codigo As String
    Dim Cadena_pvp As String
    ''' <summary>
    ''' Number of positions already laid out. ImprimirEtiquetas_5x12 reads it at the start of every
    ''' page and raises it row by row, so a run begins at whatever value it holds when Print is
    ''' called.
    ''' </summary>
    Dim m_Etiquetas_impresas As Integer
    ''' <summary>
    ''' Appended after each price once it has been formatted to two decimals.
    ''' </summary>
    Dim simbolo_moneda As String
    Dim it As Integer
    Dim it_2 As Integer

    ''' <summary>
    ''' Checks run from the outside in: a row in either grid, a layout, a printer name, then a
    ''' non-zero numeric cadena_codigo. When a check fails, only a message box is shown and the form
    ''' stays open.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If grid_seleccion.Rows.Count > 0 Or grid_seleccion_2.Rows.Count > 0 Then
            If Not IsNothing(etiquetas) Then
                If etiquetas.Impresora.Length > 0 Then
                    If Val(cadena_codigo) = 0 Then
                        Dim respuesta As MsgBoxResult = MsgBox("", MsgBoxStyle.OkOnly)
                    Else
                        If Cadena_pvp = "" Then
                            If Not IsNothing(etiquetas) Then
                                ' Sheets of 4x11, 3x11 and 3x9 labels go through
                                ' ImprimirEtiquetasConFormato in repeated passes. Every other
                                ' layout in this branch is printed through a single PrintDocument.
                                If (etiquetas.Columnas = 4 And etiquetas.Filas = 11) Or (etiquetas.Columnas = 3 And etiquetas.Filas = 11) Or (etiquetas.Columnas = 3 And etiquetas.Filas = 9) Then
                                    it = 0
                                    m_Etiquetas_impresas = 0
                                    it_2 = 0
                                    ' total is the sum of the quantity cells of grid_seleccion, so
                                    ' a row with quantity 3 counts as three labels.
                                    Dim total As Integer = 0
                                    For Each fila As DataGridViewRow In grid_seleccion.Rows
                                        total += CInt(fila.Cells("").Value)
                                    Next
                                    Dim formato As Integer = 1
                                    Dim pasada As Integer = 1
                                    ' The loop ends only once m_Etiquetas_impresas reaches total,
                                    ' so each ImprimirEtiquetasConFormato call has to advance it.
                                    ' Only the first pass takes its starting format from
                                    ' txt_empezar; every later pass uses format 1.
                                    Do While m_Etiquetas_impresas < total
                                        If pasada = 1 Then
                                            formato = CInt(Val(txt_empezar.Text))
                                        Else
                                            formato = 1
                                        End If
                                        ImprimirEtiquetasConFormato(formato)
                                        pasada += 1
                                    Loop
                                Else
                                    ' The 4x12, 5x12 and 6x20 layouts all share the
                                    ' ImprimirEtiquetas_5x12 handler.
                                    Dim documento As New PrintDocument()
                                    documento.PrinterSettings.PrinterName = etiquetas.Impresora
                                    If etiquetas.Columnas = 4 And etiquetas.Filas = 12 Then
                                        AddHandler documento.PrintPage, AddressOf ImprimirEtiquetas_5x12
                                    ElseIf etiquetas.Columnas = 5 And etiquetas.Filas = 12 Then
                                        AddHandler documento.PrintPage, AddressOf ImprimirEtiquetas_5x12
                                    ElseIf etiquetas.Columnas = 6 And etiquetas.Filas = 20 Then
                                        AddHandler documento.PrintPage, AddressOf ImprimirEtiquetas_5x12
                                    End If
                                    ' Print is synchronous. It calls the PrintPage handler once
                                    ' per page until HasMorePages is False, so the form closes
                                    ' only after every page has been generated.
                                    documento.Print()
                                    etiquetas_form = Nothing
                                    m_Cantidad_etiquetas = 0
                                    Close()
                                End If
                            Else
                                Dim respuesta As MsgBoxResult = MsgBox("", MsgBoxStyle.Information, "")
                            End If
                        ElseIf Cadena_pvp = "" Then
                            For Each fila As DataGridViewRow In grid_seleccion.Rows
                                Totalproductos += CInt(fila.Cells("").Value)
                            Next
                            ' secuenciaCorte is reset before Print. Because Print returns only
                            ' after the handler has run, the check below sees whatever the handler
                            ' left in it and calls CortarTicket only when it holds text.
                            secuenciaCorte = ""
                            Dim documento As New PrintDocument()
                            documento.PrinterSettings.PrinterName = etiquetas.Impresora
                            AddHandler documento.PrintPage, AddressOf ImprimirEtiqueta
                            documento.Print()
                            If secuenciaCorte.Length > 0 Then
                                CortarTicket(etiquetas.Impresora, secuenciaCorte, "")
                            End If
                            etiquetas_form = Nothing
                            m_Cantidad_etiquetas = 0
                            Close()
                        ElseIf Cadena_pvp = "" Then
                            For Each fila As DataGridViewRow In grid_seleccion.Rows
                                Totalproductos += CInt(fila.Cells("").Value)
                            Next
                            secuenciaCorte = ""
                            Dim documento As New PrintDocument()
                            documento.PrinterSettings.PrinterName = etiquetas.Impresora
                            ' Same sequence as the single-label path above, but drawn by the
                            ' four-column ribbon handler.
                            AddHandler documento.PrintPage, AddressOf ImprimirEtiquetaRibbon_4columnas
                            documento.Print()
                            If secuenciaCorte.Length > 0 Then
                                CortarTicket(etiquetas.Impresora, secuenciaCorte, "")
                            End If
                            etiquetas_form = Nothing
                            m_Cantidad_etiquetas = 0
                            Close()
                        Else
                            ' In this path m_Totalregistros is half of the summed quantity,
                            ' rounded up, and the handler is chosen by the column count.
                            Dim documento As New PrintDocument()
                            For Each fila As DataGridViewRow In grid_seleccion.Rows
                                Totalproductos += CInt(fila.Cells("").Value)
                            Next
                            m_Totalregistros = Totalproductos
                            ' Rounds half upward. For 7 labels mitad is 3.5, and CInt(3.5) gives 4
                            ' by banker's rounding. The difference of -0.5 is non-zero, so the
                            ' result is 7 \ 2 + 1 = 4. For 8 labels the difference is 0 and the
                            ' result is 4.
                            Dim mitad As Double = m_Totalregistros / 2
                            If Not (mitad - CInt(mitad) = 0) Then
                                m_Totalregistros = Totalproductos \ 2
                                m_Totalregistros += 1
                            Else
                                m_Totalregistros = CInt(Totalproductos / 2)
                            End If
                            If Cadena_pvp.Length > 0 Then
                                If Cadena_pvp = "" Then
                                    secuenciaCorte = ""
                                End If
                            End If
                            documento.PrinterSettings.PrinterName = etiquetas.Impresora
                            ' Exactly two columns select the horizontal handler; any other column
                            ' count uses the vertical one.
                            If etiquetas.Columnas = 2 Then
                                AddHandler documento.PrintPage, AddressOf PrintDocumentAlbaranCBEtiquetasTallaColor_PrintPage
                            Else
                                AddHandler documento.PrintPage, AddressOf PrintDocumentAlbaranCBEtiquetasTallaColor_PrintPage_Vertical
                            End If
                            documento.Print()
                            ' The cut is sent only when the Cadena_pvp test that reset
                            ' secuenciaCorte before printing also passes after printing.
                            If Cadena_pvp.Length > 0 Then
                                If Cadena_pvp = "" Then
                                    If secuenciaCorte.Length > 0 Then
                                        CortarTicket(etiquetas.Impresora, secuenciaCorte, "")
                                    End If
                                End If
                            End If
                            etiquetas_form = Nothing
                            m_Cantidad_etiquetas = 0
                            Close()
                        End If
                    End If
                Else
                    MsgBox("", MsgBoxStyle.Information, "")
                End If
            Else
                Dim respuesta As MsgBoxResult = MsgBox("", MsgBoxStyle.Information, "")
            End If
        Else
            Dim respuesta As MsgBoxResult = MsgBox("", MsgBoxStyle.Information, "")
        End If
    End Sub

    ''' <summary>
    ''' PrintPage handler for the 4x12, 5x12 and 6x20 sheets. Each call fills at most
    ''' etiquetas.Filas rows of etiquetas.Columnas labels, starting from m_Etiquetas_impresas, so
    ''' each call continues where the previous page stopped.
    ''' </summary>
    Private Sub ImprimirEtiquetas_5x12(sender As Object, e As PrintPageEventArgs)
        Dim margen_a, margen_d, margen_c, separacion, margen_e, margen_f, ancho_papel As Integer
        Dim columna As Integer = 0
        Dim cont_codigos As Integer = 0
        Dim cont_nombres As Integer = 0
        Dim cont_tallas As Integer = 0
        Dim texto_talla As String
        Dim total_etiquetas As Integer = 0
        Dim pos_x As Single = 0
        Dim pos_y As Single
        Dim tam_fuente As Single = 8
        Dim tam_fuente_codigo As Single = 22
        Dim empezar As Integer = 1
        ' Positions before empezar get blank text. Values below 1 count as 1, including text that
        ' Val reads as 0.
        empezar = CInt(Val(txt_empezar.Text))
        If empezar < 1 Then empezar = 1
        ' Each layout dimension is scaled by 3.78 and rounded; for example, 5 becomes 18.9 and
        ' then 19.
        margen_d = CInt(etiquetas.D * 3.78)
        margen_a = CInt(etiquetas.A * 3.78)
        margen_c = CInt(etiquetas.C * 3.78)
        margen_f = CInt(etiquetas.F * 3.78)
        separacion = CInt(etiquetas.B * 3.78)
        margen_e = CInt(etiquetas.E * 3.78)
        ancho_papel = CInt(etiquetas.Anchopapel * 3.78)
        Dim texto_codigo As String
        Dim columnas As Integer = etiquetas.Columnas
        Dim margen_centrado As Integer = CInt((etiquetas.Anchopapel - etiquetas.A - (columnas - 1) * etiquetas.B) / columnas / 2)
        ' Width of one label: the paper width minus margins A and D and the gaps between columns,
        ' divided by the column count. With paper 210, A = D = 5, B = 2 and 4 columns, (794 - 19 -
        ' 19 - 3 * 8) / 4 = 183, so each column starts 191 units to the right of the previous one.
        Dim ancho_etiqueta As Double = (ancho_papel - margen_a - margen_d - (columnas - 1) * separacion) / columnas
        If ancho_etiqueta >= 150 Then
            pos_y += margen_c
        Else
            If ancho_etiqueta < 150 Then pos_y += margen_c
        End If
        If ancho_etiqueta > 300 Then
            pos_y += margen_c
            margen_centrado -= 10
        End If
        Dim fuente As New Font("", tam_fuente, FontStyle.Regular)
        Dim fuente_pequena As New Font("", tam_fuente - 2, FontStyle.Regular)
        Dim fuente_pequena_negrita As New Font("", tam_fuente - 2, FontStyle.Bold)
        Dim fuente_negrita As New Font("", tam_fuente, FontStyle.Bold)
        Dim fuente_codigo As New Font("", tam_fuente_codigo, FontStyle.Regular)
        Dim fuente_codigo_negrita As New Font("", tam_fuente_codigo, FontStyle.Bold)
        ' pos_y starts one regular-font line height below the top of the page.
        pos_y = fuente.GetHeight(e.Graphics)
        Dim nombre As String = ""
        Dim codigo As String = ""
        Dim pvp As String = ""
        Dim valor_talla As String = ""
        Dim valor_color As String = ""
        Dim indice_fila As Integer = 0
        Dim total_cantidad As Integer = 0
        Dim posicion, inicio_fila, fila As Integer
        Dim filas As Double
        ' The quantity total is worked out again from grid_seleccion on every page.
        For Each fila_grid As DataGridViewRow In grid_seleccion.Rows
            total_cantidad += CInt(fila_grid.Cells("").Value)
        Next
        ' Includes the blank positions before the start. For example, 10 labels starting at
        ' position 3 give total_etiquetas 12, with positions 0 and 1 left blank.
        total_etiquetas = total_cantidad + empezar - 1
        ' All line counters and the position resume from the labels already finished, so a new
        ' page continues with the next label.
        cont_codigos = m_Etiquetas_impresas
        cont_nombres = m_Etiquetas_impresas
        cont_tallas = m_Etiquetas_impresas
        posicion = m_Etiquetas_impresas
        fila = 0
        filas = 0
        filas = etiquetas.Filas
        ' Each pass draws one row. The page ends after etiquetas.Filas rows or once every position
        ' is done.
        Do While fila < filas And m_Etiquetas_impresas < total_etiquetas
            Dim formato As New StringFormat()
            formato.LineAlignment = StringAlignment.Center
            pos_x = 0 + margen_a
            inicio_fila = posicion
            For columna = 1 To columnas
                If posicion < total_etiquetas Then
                    ' Maps a sheet position to a row of grid_seleccion_2. With empezar 3,
                    ' positions 0 and 1 give -2 and -1 (blank), and position 2 gives row 0.
                    ' grid_seleccion_2 therefore needs at least as many rows as the summed
                    ' quantity.
                    indice_fila = posicion - empezar + 1
                    If indice_fila < 0 Then
                        nombre = ""
                    Else
                        ' Column 1 holds the name. A Nothing cell prints as empty, and names
                        ' longer than 20 characters are cut to 20.
                        nombre = CStr(IIf(IsNothing(grid_seleccion_2.Rows(indice_fila).Cells(1).Value), "", grid_seleccion_2.Rows(indice_fila).Cells(1).Value))
                    End If
                    If cont_nombres < total_etiquetas Then
                        If etiquetas.Nombre Then
                            Dim texto_nombre As String = nombre
                            If texto_nombre.Length > 0 Then
                                If texto_nombre.Length > 20 Then texto_nombre = texto_nombre.Substring(0, 20)
                            End If
                            If etiquetas.Nombre_negrita Then
                                e.Graphics.DrawString(texto_nombre, fuente_negrita, Brushes.Black, pos_x, pos_y)
                            Else
                                e.Graphics.DrawString(texto_nombre, fuente, Brushes.Black, pos_x, pos_y)
                            End If
                            ' pos_x moves to the next column only when a name has been drawn.
                            pos_x = CSng(pos_x + ancho_etiqueta + separacion)
                            cont_nombres += 1
                        End If
                    End If
                End If
                posicion += 1
            Next
            ' Every line of the row restarts from inicio_fila, so all lines address the same
            ' labels.
            posicion = inicio_fila
            pos_y += 20
            pos_x = margen_a
            If etiquetas.Codigobarras Then
                For columna = 1 To columnas
                    If posicion < total_etiquetas Then
                        indice_fila = posicion - empezar + 1
                        If indice_fila < 0 Then
                            codigo = ""
                            texto_codigo = ""
                        Else
                            ' Column 0 holds the code. It is cut to 16 characters and passed
                            ' through ObtenerCodigoModuloBarras, then wrapped and drawn in the
                            ' larger barcode font.
                            codigo = CStr(IIf(IsNothing(grid_seleccion_2.Rows(indice_fila).Cells(0).Value), "", grid_seleccion_2.Rows(indice_fila).Cells(0).Value))
                            If codigo.Length > 16 Then codigo = codigo.Substring(0, 16)
                            codigo = ObtenerCodigoModuloBarras(codigo)
                            texto_codigo = "" & codigo & ""
                        End If
                        If cont_codigos < total_etiquetas Then
                            If etiquetas.Codigobarras_negrita Then
                                e.Graphics.DrawString(texto_codigo, fuente_codigo_negrita, Brushes.Black, pos_x, pos_y)
                            Else
                                e.Graphics.DrawString(texto_codigo, fuente_codigo, Brushes.Black, pos_x, pos_y)
                            End If
                            pos_x = CSng(pos_x + ancho_etiqueta + separacion)
                            cont_codigos += 1
                        End If
                    End If
                    posicion += 1
                Next
            End If
            posicion = inicio_fila
            ' The step after the barcode line depends on the barcode font size; with the 22-point
            ' size set above, it is 40.
            If tam_fuente_codigo = 15 Then
                pos_y += 35
                pos_x = 0 + margen_a
            Else
                pos_y += 40
                pos_x = 0 + margen_a
            End If
            If etiquetas.Pvp Then
                For columna = 1 To columnas
                    If posicion < total_etiquetas Then
                        indice_fila = posicion - empezar + 1
                        If indice_fila < 0 Then
                            pvp = ""
                        Else
                            ' Column 4 holds the price. FormatNumber gives it two decimals before
                            ' simbolo_moneda is appended, and the text is drawn 50 units into the
                            ' label.
                            pvp = CStr(IIf(IsNothing(grid_seleccion_2.Rows(indice_fila).Cells(4).Value), "", grid_seleccion_2.Rows(indice_fila).Cells(4).Value))
                        End If
                        If m_Etiquetas_impresas < total_etiquetas Then
                            If pvp.Length > 0 Then
                                pvp = FormatNumber(pvp, 2) & "" & simbolo_moneda
                                If etiquetas.Pvp_negrita Then
                                    If indice_fila < 0 Then
                                        e.Graphics.DrawString(pvp, fuente_negrita, Brushes.Black, pos_x + 50, pos_y)
                                    Else
                                        e.Graphics.DrawString(pvp, fuente_negrita, Brushes.Black, pos_x + 50, pos_y)
                                    End If
                                Else
                                    If indice_fila < 0 Then
                                        e.Graphics.DrawString(pvp, fuente_negrita, Brushes.Black, pos_x + 50, pos_y)
                                    Else
                                        e.Graphics.DrawString(pvp, fuente, Brushes.Black, pos_x + 50, pos_y)
                                    End If
                                End If
                            End If
                            pos_x = CSng(pos_x + ancho_etiqueta + separacion)
                            ' While prices are shown, only this line raises m_Etiquetas_impresas,
                            ' once per position below total_etiquetas, whether or not the price
                            ' text is empty. It therefore decides when the row and page loops
                            ' stop.
                            m_Etiquetas_impresas += 1
                        End If
                    End If
                    posicion += 1
                Next
            Else
                ' With prices hidden, the counter rises once for each position of the row that is
                ' below the total.
                m_Etiquetas_impresas = Math.Min(inicio_fila + columnas, total_etiquetas)
            End If
            posicion = inicio_fila
            pos_y += 20
            pos_x = 0 + margen_a
            If etiquetas.Talla Or etiquetas.Color Then
                For columna = 1 To columnas
                    texto_talla = ""
                    If posicion < total_etiquetas Then
                        indice_fila = posicion - empezar + 1
                        If indice_fila < 0 Then
                            valor_talla = ""
                            valor_color = ""
                        Else
                            ' Columns 2 and 3 hold Talla and Color. When both are enabled, the
                            ' color is appended to the Talla text, and a bold setting on either
                            ' makes the whole line bold.
                            valor_talla = CStr(IIf(IsNothing(grid_seleccion_2.Rows(indice_fila).Cells(2).Value), "", grid_seleccion_2.Rows(indice_fila).Cells(2).Value))
                            valor_color = CStr(IIf(IsNothing(grid_seleccion_2.Rows(indice_fila).Cells(3).Value), "", grid_seleccion_2.Rows(indice_fila).Cells(3).Value))
                        End If
                        If etiquetas.Talla Then
                            If indice_fila < 0 Then
                                texto_talla = ""
                            Else
                                If valor_talla.Length > 0 Then texto_talla = valor_talla
                            End If
                        Else
                            texto_talla = ""
                        End If
                        If etiquetas.Color Then
                            If indice_fila < 0 Then
                                texto_talla = ""
                            Else
                                If valor_color.Length > 0 Then texto_talla = texto_talla & "" & valor_color
                            End If
                        End If
                        If cont_tallas < total_etiquetas Then
                            If etiquetas.Talla_negrita Or etiquetas.Color_negrita Then
                                e.Graphics.DrawString(texto_talla, fuente_pequena_negrita, Brushes.Black, pos_x + 40, pos_y)
                            Else
                                e.Graphics.DrawString(texto_talla, fuente_pequena, Brushes.Black, pos_x + 40, pos_y)
                            End If
                            pos_x = CSng(pos_x + ancho_etiqueta + separacion)
                            cont_tallas += 1
                        End If
                    End If
                    posicion += 1
                Next
            End If
            pos_y += margen_c
            ' Moves to the first position of the next row.
            posicion = inicio_fila + columnas
            fila += 1
            formato.Dispose()
        Loop
        ' Asking for another page makes PrintDocument call this handler again, which then resumes
        ' at m_Etiquetas_impresas.
        If m_Etiquetas_impresas < total_etiquetas Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
        ' The fonts are created on every page and released here once the page has been drawn.
        fuente.Dispose()
        fuente_pequena.Dispose()
        fuente_pequena_negrita.Dispose()
        fuente_negrita.Dispose()
        fuente_codigo.Dispose()
        fuente_codigo_negrita.Dispose()
    End Sub

End Class
