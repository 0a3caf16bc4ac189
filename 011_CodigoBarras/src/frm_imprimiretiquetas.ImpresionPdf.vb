' Draws product labels onto print pages from the selection grids and sends a cut command straight
' to a printer. Two PrintPage handlers do the drawing. ImprimirEtiquetaRibbon_4columnas stacks
' ImprimirCopiasNum labels down one page. ImprimirEtiqueta lays labels out in columns and rows and
' asks for further pages until every selected unit is placed. Both read the field flags in Records
' and advance contador_articulos, which is the cursor that carries progress from one PrintPage
' event to the next. ObtenerSecuenciaCorte loads the cut sequence and port from the store
' configuration, and CortarTicket turns such a ";"-separated sequence into characters for
' RawPrinterHelper.
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports Microsoft
Imports System.Data.SqlClient
Imports CodigoBarras.ConexionBD

Imports CodigoBarras.RawPrinterHelper

Partial Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Company code, concatenated directly into the configuration query in ObtenerSecuenciaCorte.
    ''' </summary>
    Dim empresa As String
    ''' <summary>
    ''' Database connection that ObtenerSecuenciaCorte queries.
    ''' </summary>
    Dim CNX As ConexionBD
    ''' <summary>
    ''' Label settings read by both handlers: which fields to print and whether each is bold,
    ''' margins and gaps in millimetres, column count and paper width.
    ''' </summary>
    Dim Records As Etiqueta

    ''' <summary>
    ''' Number of labels ImprimirEtiquetaRibbon_4columnas draws in a single call.
    ''' </summary>
    Dim ImprimirCopiasNum As Integer
    ''' <summary>
    ''' Count of label slots already placed. Both handlers advance it, and ImprimirEtiqueta resumes
    ''' each new page from it, so its value carries over between PrintPage events of the same job.
    ''' </summary>
    Dim contador_articulos As Integer
    ''' <summary>
    ''' Currency text appended after every formatted price.
    ''' </summary>
    Dim NombreMoneda As String


#Region "IMPRESION PDF"


    ''' <summary>
    ''' PrintPage handler that stacks labels vertically on one page. It never sets HasMorePages, so
    ''' one call produces at most one page.
    ''' </summary>
    Private Sub ImprimirEtiquetaRibbon_4columnas(ByVal sender As Object, ByVal e As PrintPageEventArgs)

        ' Declared outside the copy loop. If no row's running quantity passes the cursor, the
        ' previous copy's row is reused, and row 0 is used on the first copy.
        Dim item As Integer = 0

        Dim codBarras As String
        Dim primer_producto As String
        Dim precio As String

        'nuevas font
        Dim fuente_normal As New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        Dim fuente_normal_titulo As New Font("Microsoft Sans Serif", 15, FontStyle.Regular)
        Dim fuente_negrita_titulo As New Font("Microsoft Sans Serif", 15, FontStyle.Bold)
        Dim fuente_negrita_precio As New Font("Microsoft Sans Serif", 30, FontStyle.Bold)
        Dim fuente_normal_codigoBarras As New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        Dim fuente_negrita_codigoBarras As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim fuente_normal_codigoBarrasGrande As New Font("C39HrP24DhTt", 20, FontStyle.Regular)
        Dim fuente_negrita_codigoBarrasGrande As New Font("C39HrP24DhTt", 20, FontStyle.Bold)
        Dim fuente_thin As New Font("Microsoft Sans Serif", 7, FontStyle.Regular)

        ' Gap added below the wrapped product name before the price is drawn.
        Dim y_codigobarrasgrande As Single = 5

        Dim xNombre As Single = 0.0F
        Dim yNombre As Single = 5.0F
        Dim contaproduc_1 As Integer = 1
        Dim yPvp As Single = 5.0F
        Dim yGrande As Single = 5.0F

        ' One pass per copy. yNombre keeps growing across passes, so each copy is drawn below the
        ' one before it.
        While ((Not (contaproduc_1 > ImprimirCopiasNum)))
            Dim cont As Integer = 0
            ' Finds the grid row that owns the current unit by summing quantities. For example,
            ' with quantities 2 and 3 and a cursor of 2, row 0 brings the total to 2 (not above
            ' 2), and row 1 brings it to 5, so row 1 is chosen.
            For numProductosMostrar As Integer = 0 To grid_seleccion.Rows.Count - 1
                cont = CInt(cont + Me.grid_seleccion.Rows.Item(numProductosMostrar).Cells.Item(PosArticulo_Cantidad).Value)
                If (cont > Me.contador_articulos) Then
                    item = numProductosMostrar
                    Exit For
                End If
            Next

            'se hace con iif para que si es null devuelva cadena vacia
            codBarras = CType(IIf(IsNothing(grid_seleccion.Rows.Item(item).Cells.Item(0).Value), "", grid_seleccion.Rows.Item(item).Cells.Item(0).Value), String)
            'se hace con iif para que si es null devuelva cadena vacia
            primer_producto = CType(IIf(IsNothing(grid_seleccion.Rows.Item(item).Cells.Item(1).Value), "", grid_seleccion.Rows.Item(item).Cells.Item(1).Value), String)
            ' Cells 0, 1 and 4 hold the barcode, the name and the price.
            precio = CType(IIf(IsNothing(grid_seleccion.Rows.Item(item).Cells.Item(4).Value), "", grid_seleccion.Rows.Item(item).Cells.Item(4).Value), String)

            'nuevo precio
            If (precio.Length = 0) Then
                precio = "0.00"
            End If

            ' Price is formatted to two decimals, followed by the currency text.
            precio = FormatNumber(precio, 2) & " " & NombreMoneda

            '********************************************
            'Imprimir etiqueta
            '********************************************
            If (Records.Nombre = True) Then
                ' The name wraps at 37 characters, and at most two lines are drawn. The returned y
                ' plus the 5-unit gap becomes the next drawing position.
                yNombre = y_codigobarrasgrande + DibujarDescripcionProducto(e.Graphics, primer_producto, fuente_normal_titulo, 0, yNombre, 37)
            End If

            'precio
            If (Records.Pvp = True) Then
                ' Price is drawn 70 units in from the left edge in the 30-point bold font, and y
                ' advances by its measured height.
                e.Graphics.DrawString(precio, fuente_negrita_precio, Brushes.Black, xNombre + 70, yNombre)
                yNombre = (yNombre + e.Graphics.MeasureString(precio, fuente_negrita_precio).Height)
            End If

            If (Records.Codigobarras = True) Then
                ' The code is spaced by CodigoBarras_EntreCaracteres and then enclosed in
                ' asterisks before it is drawn with the C39HrP24DhTt font.
                codBarras = CodigoBarras_EntreCaracteres(codBarras)
                codBarras = ("*" _
                            + (codBarras + "*"))
                e.Graphics.DrawString(codBarras, fuente_normal_codigoBarrasGrande, Brushes.Black, xNombre + 70, yNombre)
                yNombre = (yNombre + e.Graphics.MeasureString(codBarras, fuente_normal_codigoBarrasGrande).Height)
            End If

            ' When no field is enabled, a placeholder string is drawn so the label still takes up
            ' vertical space.
            If (((Records.Nombre = False) _
                        AndAlso ((Records.Pvp = False) _
                        AndAlso (Records.Codigobarras = False)))) Then
                Dim cadena_texto_1 As String = "ppppppppp"

                e.Graphics.DrawString(cadena_texto_1, fuente_normal, Brushes.Black, 0, yNombre)
                yNombre = (yNombre + e.Graphics.MeasureString(cadena_texto_1, fuente_normal).Height)
            End If

            xNombre = 0

            ' Both counters advance once per label, so the next copy looks up the row for the next
            ' unit.
            contaproduc_1 = (contaproduc_1 + 1)
            Me.contador_articulos = (Me.contador_articulos + 1)
        End While

        ' Draws a single space 60 units below the last content.
        e.Graphics.DrawString(" ", fuente_thin, Brushes.Black, 0, yNombre + 60)
        ' Fonts are created on every page call, so they are disposed here to release their GDI
        ' handles.
        For Each f As Font In {fuente_normal, fuente_normal_titulo, fuente_negrita_titulo, fuente_negrita_precio, fuente_normal_codigoBarras, fuente_negrita_codigoBarras, fuente_normal_codigoBarrasGrande, fuente_negrita_codigoBarrasGrande, fuente_thin}
            f.Dispose()
        Next

    End Sub

    ''' <summary>
    ''' Word-wraps text on spaces into lines of at most maxLetras characters, draws the first two
    ''' lines from posY down, and returns the y just below the last drawn line. For example,
    ''' "CAMISETA MANGA CORTA AZUL" with a limit of 10 gives "CAMISETA", "MANGA" and "CORTA AZUL",
    ''' and only the first two are drawn. Empty text draws nothing and returns posY unchanged.
    ''' </summary>
    Private Function DibujarDescripcionProducto(ByVal g As Graphics, ByVal text As String, ByVal letra As Font, ByVal posX As Single, ByVal posY As Single, maxLetras As Integer) As Single

        Dim arrayText As String() = text.Split(New [Char]() {" "c})
        Dim line As String = ""
        Dim lines As New List(Of String)()

        For Each s As String In arrayText
            ' A word that would push the line past the limit starts a new line. A single word
            ' longer than the limit is kept whole on its own line.
            If (((line & " " & s).Trim().Length > maxLetras)) Then
                lines.Add(line.Trim())
                line = s
            Else
                line = (line & " " & s)
            End If
        Next

        ' Flushes the last partial line, because the loop only adds a line when the next word
        ' overflows it.
        If (line.Trim().Length > 0) Then
            lines.Add(line.Trim())
        End If

        Dim contador As Integer = 0
        For Each s As String In lines
            ' Stops after two lines, so text beyond the second line is silently dropped.
            If (contador > 1) Then
                Exit For
            End If

            g.DrawString(s, letra, Brushes.Black, posX, posY)
            posY = (posY + g.MeasureString(s, letra).Height)
            contador = (contador + 1)
        Next

        Return posY

    End Function
#End Region

    ''' <summary>
    ''' Reads the cut sequence and printer port for the company into secuenciaCorte and puerto.
    ''' DBNull becomes an empty string. If no row matches, both keep their previous values.
    ''' </summary>
    Private Sub ObtenerSecuenciaCorte()

        Dim dt As DataTableReader = CNX.ConsultaBD_DataTableReader("SELECT  Cegid_Impresora_Corte,Cegid_Puerto_Impresora FROM TabConfiguracionTienda WHERE CodigoEmpresa=" & empresa & " ")

        If dt.Read Then
            secuenciaCorte = IIf(IsDBNull(dt.Item("Cegid_Impresora_Corte")), "", dt.Item("Cegid_Impresora_Corte"))
            puerto = IIf(IsDBNull(dt.Item("Cegid_Puerto_Impresora")), "", dt.Item("Cegid_Puerto_Impresora"))
        End If

    End Sub

    ''' <summary>
    ''' Sends up to five control characters to the printer. Each ";"-separated part of secuencia
    ''' goes through Val and then Chr. For example, "65;66" sends "A", "B" and three Chr(0)
    ''' characters, because missing parts stay empty and Val("") is 0. Five characters are therefore
    ''' sent whatever the length of the sequence.
    ''' </summary>
    Sub CortarTicket(ByVal impresora As String, ByVal secuencia As String, ByVal puerto As String)

        Dim dosele_1 As String = ""
        Dim dosele_2 As String = ""
        Dim dosele_3 As String = ""
        Dim dosele_4 As String = ""
        Dim dosele_5 As String = ""

        Dim sas As Object

        ' Each UBound check guards its index, so sequences with fewer than five parts do not
        ' throw. Parts past the fifth are ignored.
        If (UBound(Split(secuencia, ";")) >= 0) Then
            dosele_1 = Split(secuencia, ";")(0)
        End If

        If (UBound(Split(secuencia, ";")) >= 1) Then
            dosele_2 = Split(secuencia, ";")(1)
        End If

        If (UBound(Split(secuencia, ";")) >= 2) Then
            dosele_3 = Split(secuencia, ";")(2)
        End If

        If (UBound(Split(secuencia, ";")) >= 3) Then
            dosele_4 = Split(secuencia, ";")(3)
        End If

        If (UBound(Split(secuencia, ";")) >= 4) Then
            dosele_5 = Split(secuencia, ";")(4)
        End If

        ' Val turns non-numeric parts into 0, so they are sent as Chr(0) as well.
        sas = RawPrinterHelper.SendStringToPrinter(impresora, CStr(Chr(Val(dosele_1))) _
                                                   & CStr(Chr(Val(dosele_2))) _
                                                   & CStr(Chr(Val(dosele_3))) _
                                                   & CStr(Chr(Val(dosele_4))) _
                                                   & CStr(Chr(Val(dosele_5))) _
                                                   )

    End Sub


    ''' <summary>
    ''' PrintPage handler for the column layout. Each page draws up to 12 rows of numColumnas
    ''' labels. Every row is drawn band by band: description, barcode, price, then size and colour.
    ''' Every band re-walks the same slots from posicion_inicio_fila. The page asks for another page
    ''' while contador_articulos is short of the total.
    ''' </summary>
    Private Sub ImprimirEtiqueta(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        'dibujo del codigo de barras
        Dim margen_y, margen_x, planchay, a6, a4, a5, alto_pagina As Integer
        Dim n As Integer = 0
        Dim contador_cod_impresos As Integer = 0
        Dim contador_productos_impresos As Integer = 0
        Dim contador_alt_impresos As Integer = 0
        Dim texto As String
        Dim articulosImprimir As Integer = 0
        Dim xPos As Single = 0
        Dim existeArticulo As Boolean = True
        Dim existeCopia As Boolean = True
        Dim y_pos As Single
        Dim tamaño_codigo_barras As Single = 10
        Dim tamaño_descripcion As Single = 25
        Dim contador_imprimir_numero_unidades As Integer = 1

        ' Slot number where printing starts, at least 1. The first (value - 1) slots are left
        ' blank so a partly used label sheet can be reused.
        contador_imprimir_numero_unidades = Math.Max(1, CInt(Val(txt_empezar.Text)))

        'datos en pixeles.
        margen_x = Records.D * 3.78
        margen_y = Records.A * 3.78
        planchay = Records.C * 3.78
        a5 = Records.F * 3.78
        a6 = Records.B * 3.78
        a4 = Records.E * 3.78
        alto_pagina = Records.Anchopapel * 3.78

        Dim codBarras_final As String
        Dim numColumnas As Integer = Records.Columnas

        Dim calcu_ancho_pag As Integer = CInt(((Records.Anchopapel - Records.A) - ((numColumnas - 1) * Records.B)) / numColumnas / 2)

        ' Width of one label column. For example, paper 100 mm (378), A and D of 5 mm (19 each), B
        ' of 3 mm (11) and 3 columns give (378 - 19 - 19 - 22) / 3 = 106.
        Dim anchoPagina As Double = (alto_pagina - margen_y - margen_x - ((numColumnas - 1) * a6)) / numColumnas

        ' Both branches add planchay once. Narrow columns (under 150) use a 10-point text font and
        ' a 24-point barcode font; wider ones use 12 and 25.
        If (anchoPagina >= 150) Then
            y_pos += planchay
            tamaño_codigo_barras = "12"
        Else
            If (anchoPagina < 150) Then
                y_pos += planchay
                tamaño_codigo_barras = "10"
                tamaño_descripcion = "24"
            End If
        End If

        'cuestion de ancho papel
        If (anchoPagina > 300) Then
            y_pos += planchay
            tamaño_codigo_barras = "14"
            tamaño_descripcion = "20"
            calcu_ancho_pag -= 10
        End If

        'instanciamos los valores de la fuente
        Dim fuente As New Font("Microsoft Sans Serif", tamaño_codigo_barras, FontStyle.Regular)
        Dim fuente_peque As New Font("Microsoft Sans Serif", tamaño_codigo_barras - 2, FontStyle.Regular)
        Dim fuente_peque_negrita As New Font("Microsoft Sans Serif", tamaño_codigo_barras - 2, FontStyle.Bold)
        Dim fuente_negrita As New Font("Microsoft Sans Serif", tamaño_codigo_barras, FontStyle.Bold)
        Dim fuente_Gde As New Font("C39HrP24DhTt", tamaño_descripcion, FontStyle.Regular)
        Dim fuente_Gde_negrita As New Font("C39HrP24DhTt", tamaño_descripcion, FontStyle.Bold)

        'obtenemos el alto de la fuente
        y_pos += fuente.GetHeight(e.Graphics)

        Dim descripcion_alternativa As String = ""
        Dim codBarras As String = ""
        Dim precio_texto As String = ""
        Dim talla_texto As String = ""
        Dim color_texto As String = ""

        Dim n_cod As Integer = 0
        Dim numArticulosMostrar As Integer = 0
        Dim contador_pos_grid_ett, posicion_inicio_fila, contFila As Integer
        Dim filasPorPagina As Double

        'controlamos la impresion  datos del codigo de barra
        For Each fila As DataGridViewRow In Me.grid_seleccion.Rows
            Dim temp_value As Integer = CType(fila.Cells.Item(PosArticulo_Cantidad).Value, Integer)
            numArticulosMostrar += temp_value
        Next

        ' Blank leading slots count toward the total. For example, 7 units starting at slot 3 give
        ' 9 slots.
        articulosImprimir = (numArticulosMostrar + (contador_imprimir_numero_unidades - 1))

        contador_cod_impresos = 0
        contador_productos_impresos = 0
        contador_alt_impresos = 0
        ' Resumes where the previous page stopped.
        contador_pos_grid_ett = Me.contador_articulos
        contFila = 0
        filasPorPagina = 0
        filasPorPagina = 12

        'mientras que no hayamos imprimido todos los articulos elegidos
        While contFila < filasPorPagina And Me.contador_articulos < articulosImprimir
            Dim sf As StringFormat = New StringFormat
            sf.LineAlignment = StringAlignment.Center

            ' The horizontal start of each row is the A offset (margen_y).
            xPos = 0 + margen_y
            posicion_inicio_fila = contador_pos_grid_ett

            'descripciones
            For n = 1 To numColumnas
                If contador_pos_grid_ett < articulosImprimir Then
                    ' Maps a slot to a row of grid_seleccion_2. With a start of 3, slots 0 and 1
                    ' give -2 and -1 (blank), and slot 2 reads row 0. grid_seleccion_2 therefore
                    ' needs a row for every unit summed above.
                    n_cod = contador_pos_grid_ett - contador_imprimir_numero_unidades + 1

                    If n_cod < 0 Then
                        descripcion_alternativa = ""
                    Else
                        'se hace con iif para que si es null devuelva cadena vacia
                        descripcion_alternativa = CType(IIf(IsNothing(grid_seleccion_2.Rows.Item(n_cod).Cells.Item(1).Value), "", grid_seleccion_2.Rows.Item(n_cod).Cells.Item(1).Value), String)
                    End If

                    If contador_productos_impresos < articulosImprimir Then
                        If Records.Nombre = True Then
                            Dim descripcion As String = descripcion_alternativa
                            If descripcion.Length > 0 Then
                                ' Descriptions are cut to 20 characters to fit the column.
                                If descripcion.Length > 20 Then
                                    descripcion = descripcion.Substring(0, 20)
                                End If
                            End If

                            If Records.Nombre_negrita = True Then
                                e.Graphics.DrawString(descripcion, fuente_negrita, Brushes.Black, xPos, y_pos)
                            Else
                                e.Graphics.DrawString(descripcion, fuente, Brushes.Black, xPos, y_pos)
                            End If

                            ' Each drawn label moves x by one column width plus the B gap.
                            xPos = xPos + anchoPagina + a6
                            contador_productos_impresos += 1
                        End If
                    End If
                End If

                contador_pos_grid_ett += 1
            Next

            contador_pos_grid_ett = posicion_inicio_fila
            ' Fixed 20-unit step from the description band to the barcode band.
            y_pos += 20
            xPos = margen_y

            'codigos de barras
            If Records.Codigobarras = True Then
                For n = 1 To numColumnas
                    If contador_pos_grid_ett < articulosImprimir Then
                        n_cod = contador_pos_grid_ett - contador_imprimir_numero_unidades + 1

                        If n_cod < 0 Then
                            codBarras = ""
                            codBarras_final = ""
                        Else
                            'se hace con iif para que si es null devuelva cadena vacia
                            codBarras = CType(IIf(IsNothing(grid_seleccion_2.Rows.Item(n_cod).Cells.Item(0).Value), "", grid_seleccion_2.Rows.Item(n_cod).Cells.Item(0).Value), String)
                            ' The code is cut to 16 characters, then spaced and enclosed in
                            ' asterisks as in the ribbon layout. Blank slots draw an empty string
                            ' but still take a column.
                            If codBarras.Length > 16 Then
                                codBarras = codBarras.Substring(0, 16)
                            End If
                            codBarras = CodigoBarras_EntreCaracteres(codBarras)
                            codBarras_final = "*" & codBarras & "*"
                        End If

                        If contador_cod_impresos < articulosImprimir Then
                            If Records.Codigobarras_negrita = True Then
                                e.Graphics.DrawString(codBarras_final, fuente_Gde_negrita, Brushes.Black, xPos, y_pos)
                            Else
                                e.Graphics.DrawString(codBarras_final, fuente_Gde, Brushes.Black, xPos, y_pos)
                            End If

                            xPos = xPos + anchoPagina + a6
                            contador_cod_impresos += 1
                        End If
                    End If

                    contador_pos_grid_ett += 1
                Next
            End If

            contador_pos_grid_ett = posicion_inicio_fila

            ' The sizes set above are 25, 24 or 20, so the 40-unit step is the one taken.
            If tamaño_descripcion = 15 Then
                y_pos += 35
                xPos = 0 + margen_y
            Else
                y_pos += 40
                xPos = 0 + margen_y
            End If

            'precio
            If Records.Pvp = True Then
                For n = 1 To numColumnas
                    If contador_pos_grid_ett < articulosImprimir Then
                        n_cod = contador_pos_grid_ett - contador_imprimir_numero_unidades + 1

                        If n_cod < 0 Then
                            precio_texto = ""
                        Else
                            precio_texto = CType(IIf(IsNothing(grid_seleccion_2.Rows.Item(n_cod).Cells.Item(4).Value), "", grid_seleccion_2.Rows.Item(n_cod).Cells.Item(4).Value), String)
                        End If

                        If Me.contador_articulos < articulosImprimir Then
                            ' An empty price draws nothing, but the slot still advances the column
                            ' and the cursor below.
                            If precio_texto.Length > 0 Then
                                precio_texto = FormatNumber(precio_texto, 2) & " " & NombreMoneda

                                If Records.Pvp_negrita = True Then
                                    If n_cod < 0 Then
                                        e.Graphics.DrawString(precio_texto, fuente_negrita, Brushes.Black, xPos + 50, y_pos)
                                    Else
                                        e.Graphics.DrawString(precio_texto, fuente_negrita, Brushes.Black, xPos + 50, y_pos)
                                    End If
                                Else
                                    If n_cod < 0 Then
                                        e.Graphics.DrawString(precio_texto, fuente_negrita, Brushes.Black, xPos + 50, y_pos)
                                    Else
                                        e.Graphics.DrawString(precio_texto, fuente, Brushes.Black, xPos + 50, y_pos)
                                    End If
                                End If
                            End If

                            xPos = xPos + anchoPagina + a6
                            Me.contador_articulos += 1
                        End If
                    End If

                    contador_pos_grid_ett += 1
                Next
            Else
                ' With prices off, the cursor jumps a whole row at once, so it can pass
                ' articulosImprimir on the last row.
                Me.contador_articulos += numColumnas
            End If

            contador_pos_grid_ett = posicion_inicio_fila
            y_pos += 15
            xPos = 0 + margen_y

            'talla y color
            If Records.Talla = True Or Records.Color = True Then
                For n = 1 To numColumnas
                    texto = ""

                    If contador_pos_grid_ett < articulosImprimir Then
                        n_cod = contador_pos_grid_ett - contador_imprimir_numero_unidades + 1

                        If n_cod < 0 Then
                            talla_texto = ""
                            color_texto = ""
                        Else
                            talla_texto = CType(IIf(IsNothing(grid_seleccion_2.Rows.Item(n_cod).Cells.Item(2).Value), "", grid_seleccion_2.Rows.Item(n_cod).Cells.Item(2).Value), String)
                            color_texto = CType(IIf(IsNothing(grid_seleccion_2.Rows.Item(n_cod).Cells.Item(3).Value), "", grid_seleccion_2.Rows.Item(n_cod).Cells.Item(3).Value), String)
                        End If

                        If Records.Talla = True Then
                            If n_cod < 0 Then
                                texto = ""
                            Else
                                If talla_texto.Length > 0 Then
                                    texto = talla_texto
                                End If
                            End If
                        Else
                            texto = ""
                        End If

                        If Records.Color = True Then
                            If n_cod < 0 Then
                                texto = ""
                            Else
                                If color_texto.Length > 0 Then
                                    texto = texto & " " & color_texto
                                End If
                            End If
                        Else
                            texto = texto
                        End If

                        If contador_alt_impresos < articulosImprimir Then
                            ' Either bold flag makes the whole size-and-colour text bold.
                            If Records.Talla_negrita Or Records.Color_negrita Then
                                e.Graphics.DrawString(texto, fuente_peque_negrita, Brushes.Black, xPos + 40, y_pos)
                            Else
                                e.Graphics.DrawString(texto, fuente_peque, Brushes.Black, xPos + 40, y_pos)
                            End If

                            xPos = xPos + anchoPagina + a6
                            contador_alt_impresos += 1
                        End If
                    End If

                    contador_pos_grid_ett += 1
                Next
            End If

            ' Gap to the next row. The slot walker moves on by one full row of columns.
            y_pos += 20
            contador_pos_grid_ett = posicion_inicio_fila + numColumnas
            n = 1
            sf.Dispose()

            contFila += 1
        End While

        'para controlar si se sale o no del bucle de impresion
        If Me.contador_articulos < articulosImprimir Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
        ' Per-page fonts are disposed before the handler returns.
        For Each f As Font In {fuente, fuente_peque, fuente_peque_negrita, fuente_negrita, fuente_Gde, fuente_Gde_negrita}
            f.Dispose()
        Next

    End Sub

End Class
