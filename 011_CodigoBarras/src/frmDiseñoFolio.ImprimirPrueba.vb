' Drives the label-sheet design form. Editing any layout field reveals the save button, and six
' preset buttons fill the margin, label and page fields with fixed sizes and highlight themselves.
' A test print draws rows of label fields onto one page, reading the margin and paper-width boxes
' with Val and scaling them by 3.78 before placing text. The name-change handler reads _cadena and
' modo_guardar, so both must be set before it fires. cmd_modificar sets the mode to "modificar",
' which keeps the save button visible after later name edits.
Imports System.Drawing.Printing
Partial Public Class frmDiseñoFolio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Supplies the default button background that limpiarColor restores; it must be assigned
    ''' before any preset button is clicked, since each preset calls limpiarColor first.
    ''' </summary>
    Private pmnColorear As Colorear

    ''' <summary>
    ''' Tested in the name-change handler to decide whether the size and colour controls are shown;
    ''' it must be non-null when that handler runs, because Contains is called on it directly.
    ''' </summary>
    Private _cadena As String
    Private _long As Long
    ''' <summary>
    ''' Used as the printer name for the test print.
    ''' </summary>
    Private _tabla As String
    ''' <summary>
    ''' Set to "modificar" by cmd_modificar; while it holds that value, the name-change handler
    ''' shows the save button again after hiding it.
    ''' </summary>
    Private modo_guardar As String


    ''' <summary>
    ''' Read-only pair of a name and a description, fixed at construction.
    ''' </summary>
    Private Class Columna

        Public Sub New(nombre As String, descripcion As String)
            _nombre = nombre
            _descripcion = descripcion
        End Sub

        Public ReadOnly Property Nombre As String
            Get
                Return _nombre
            End Get
        End Property
        Public ReadOnly Property Descripcion As String
            Get
                Return _descripcion
            End Get
        End Property

        Private _nombre As String
        Private _descripcion As String

    End Class


    ''' <summary>
    ''' Hides the save button first and shows it again only in modify mode, so in any other mode a
    ''' name edit leaves saving unavailable. The size and colour toggles, their labels and bold
    ''' checks are shown when _cadena contains any of the tested substrings; otherwise they are
    ''' hidden along with the size and colour line boxes, which the showing branch leaves as they
    ''' were.
    ''' </summary>
    Private Sub txt_nombreetiqueta_TextChanged(sender As Object, e As EventArgs) Handles txt_nombreetiqueta.TextChanged
        cmdGuardarDiseño.Visible = False
        Group_datos.Visible = True
        Group_diseno.Visible = True
        If _cadena.Contains("") Or _cadena.Contains("") Or _cadena.Contains("") Or _cadena.Contains("") Then
            bt_on_talla.Visible = True
            bt_on_color.Visible = True
            Label5.Visible = True
            Label11.Visible = True
            check_color_neg.Visible = True
            check_talla_neg.Visible = True
        Else
            bt_on_talla.Visible = False
            bt_on_color.Visible = False
            txtLinea_talla.Visible = False
            txtLinea_color.Visible = False
            Label5.Visible = False
            Label11.Visible = False
            check_color_neg.Visible = False
            check_talla_neg.Visible = False
        End If
        If modo_guardar = "modificar" Then cmdGuardarDiseño.Visible = True
    End Sub

    ''' <summary>
    ''' The loop runs only when the length is 2 or less, once for each step from the length up to 2:
    ''' a one-character value gets the literal prepended twice, a two-character value once, and
    ''' longer values come back unchanged.
    ''' </summary>
    Private Function completarCadena(valor As String) As String
        Dim resultado As String = valor
        Dim i As Integer
        Dim longitud As Integer = Len(valor)
        For i = longitud To 2
            resultado = "" & resultado
        Next
        Return resultado
    End Function

    ''' <summary>
    ''' Builds a new document on each call, aims it at the printer named in _tabla and prints
    ''' through documento_PrintPage.
    ''' </summary>
    Private Sub imprimirPrueba(sender As Object, e As EventArgs)
        Dim documento As New PrintDocument()
        documento.PrinterSettings.PrinterName = _tabla
        AddHandler documento.PrintPage, AddressOf documento_PrintPage
        documento.Print()
    End Sub

    ''' <summary>
    ''' Draws up to totalEtiquetas cells per field, in rows of columnas labels; each row band stacks
    ''' name, barcode, price and size/colour lines. The horizontal step per label is anchoEtiqueta
    ''' plus 10 plus the scaled gap B.
    ''' </summary>
    Private Sub documento_PrintPage(sender As Object, e As PrintPageEventArgs)
        Dim margenA, margenD, margenC, margenB, margenE, margenF, anchoPapel As Integer
        Dim columna As Integer = 0
        Dim contPrecio As Integer = 0
        Dim contCodigo As Integer = 0
        Dim contNombre As Integer = 0
        Dim contTallaColor As Integer = 0
        Dim texto As String
        Dim totalEtiquetas As Integer = CInt(Val(txt_etiqxfila.Text))
        Dim posX As Single = 0
        Dim mostrarTalla As Boolean = True
        Dim mostrarColor As Boolean = True
        Dim posY As Single
        Dim tamFuente As Single = 10
        Dim tamFuenteCodigo As Single = 25

        ' Each field is multiplied by 3.78 and rounded; for example a margin of 5 becomes
        ' CInt(18.9) = 19 and a paper width of 210 becomes 794.
        margenD = CInt(Val(txt_d.Text) * 3.78)
        margenA = CInt(Val(txt_a.Text) * 3.78)
        margenC = CInt(Val(txt_c.Text) * 3.78)
        margenF = CInt(Val(txt_f.Text) * 3.78)
        margenB = CInt(Val(txt_b.Text) * 3.78)
        margenE = CInt(Val(txt_e.Text) * 3.78)
        anchoPapel = CInt(Val(txt_anchopapel.Text) * 3.78)

        Dim columnas As Integer = CInt(Val(txt_etixcol.Text))
        ' Width left for each label after the side margins and the gaps between columns, shared
        ' equally. With width 794, margins A and D of 19, gap B of 19 and 4 columns: (794 - 19 -
        ' 19 - 3 * 19) / 4 = 174.75, which takes the 150-and-over branch below.
        Dim anchoEtiqueta As Double = (anchoPapel - margenA - margenD - (columnas - 1) * margenB) / columnas

        If anchoEtiqueta >= 150 Then
            posY += margenC
            tamFuente = CSng("")
            tamFuenteCodigo = CSng("")
        ElseIf anchoEtiqueta < 150 Then
            posY += margenC
            tamFuente = CSng("")
            tamFuenteCodigo = CSng("")
        End If
        ' Runs after the two branches above, so labels wider than 300 override the sizes set for
        ' widths of 150 and over; the top margin is set again, not added a second time.
        If anchoEtiqueta > 300 Then
            posY = margenC
            tamFuente = CSng("")
            tamFuenteCodigo = CSng("")
        End If

        ' All four fonts are disposed at the end of the handler, after the row loop.
        Dim fuente As New Font("", tamFuente, FontStyle.Regular)
        Dim fuenteNegrita As New Font("", tamFuente, FontStyle.Bold)
        Dim fuenteCodigo As New Font("", tamFuenteCodigo, FontStyle.Regular)
        Dim fuenteCodigoNegrita As New Font("", tamFuenteCodigo, FontStyle.Bold)

        ' Rows start one regular-font line height below the top margin.
        posY += fuente.GetHeight(e.Graphics)

        ' The loop ends on contPrecio because the price line is drawn unconditionally, or at once
        ' with no columns. Name and barcode counters advance only when those fields are shown.
        While contPrecio < totalEtiquetas AndAlso columnas > 0
            posX = 0 + margenA
            For columna = 1 To columnas
                ' Names are drawn only while the name switch is on; when it is off, neither posX
                ' nor contNombre moves.
                If contNombre < totalEtiquetas Then
                    If bt_on_nombre.Valor Then
                        If check_nombre_neg.Checked Then
                            e.Graphics.DrawString("", fuenteNegrita, Brushes.Black, posX, posY)
                        Else
                            e.Graphics.DrawString("", fuente, Brushes.Black, posX, posY)
                        End If
                        posX = CSng(posX + anchoEtiqueta + 10 + margenB)
                        contNombre += 1
                    End If
                End If
            Next
            ' Fixed 20-unit step from the name line to the barcode line, applied even when no name
            ' was drawn.
            posY += 20
            posX = 0 + margenA

            ' Barcode cells use the code fonts and advance contCodigo only when the barcode switch
            ' is on.
            If bt_on_codigobarras.Valor Then
                For columna = 1 To columnas
                    If contCodigo < totalEtiquetas Then
                        If check_codigo_neg.Checked Then
                            e.Graphics.DrawString("", fuenteCodigoNegrita, Brushes.Black, posX, posY)
                        Else
                            e.Graphics.DrawString("", fuenteCodigo, Brushes.Black, posX, posY)
                        End If
                        posX = CSng(posX + anchoEtiqueta + 10 + margenB)
                        contCodigo += 1
                    End If
                Next
            End If

            ' The gap below the barcode line depends on the chosen code font size: 35 when it is
            ' 15, 50 for any other size.
            If tamFuenteCodigo = 15 Then
                posY += 35
                posX = 0 + margenA
            Else
                posY += 50
                posX = 0 + margenA
            End If

            ' The price line is drawn in every row. Each cell advances contPrecio, which ends the
            ' outer loop, so the last row may hold fewer than columnas prices.
            For columna = 1 To columnas
                If contPrecio < totalEtiquetas Then
                    If check_pvp_neg.Checked Then
                        e.Graphics.DrawString("", fuenteNegrita, Brushes.Black, posX, posY)
                    Else
                        e.Graphics.DrawString("", fuente, Brushes.Black, posX, posY)
                    End If
                    posX = CSng(posX + anchoEtiqueta + 10 + margenB)
                    contPrecio += 1
                End If
            Next
            posY += 20
            posX = 0 + margenA

            ' Builds the size/colour text once per row, with the colour part appended after the
            ' size part.
            If mostrarTalla Or mostrarColor Then
                If mostrarTalla Then
                    texto = ""
                Else
                    texto = ""
                End If
                If mostrarColor Then
                    texto &= ""
                Else
                    texto = texto
                End If
                For columna = 1 To columnas
                    If contTallaColor < totalEtiquetas Then
                        ' Either bold check makes the whole combined text bold; size and colour
                        ' cannot differ in weight.
                        If check_talla_neg.Checked Or check_color_neg.Checked Then
                            e.Graphics.DrawString(texto, fuenteNegrita, Brushes.Black, posX, posY)
                        Else
                            e.Graphics.DrawString(texto, fuente, Brushes.Black, posX, posY)
                        End If
                        posX = CSng(posX + anchoEtiqueta + 10 + margenB)
                        contTallaColor += 1
                    End If
                Next
                ' Moves to the next label row: 20 units for this line plus the scaled vertical gap
                ' E.
                posY = posY + 20 + margenE
            End If
            columna = 1
        End While
        ' The handler never asks for a further page, so all rows go to this single page.
        e.HasMorePages = False
        fuente.Dispose()
        fuenteNegrita.Dispose()
        fuenteCodigo.Dispose()
        fuenteCodigoNegrita.Dispose()
    End Sub

    Private Sub txt_altopapel_TextChanged(sender As Object, e As EventArgs) Handles txt_altopapel.TextChanged

    End Sub

    ''' <summary>
    ''' Each layout text box shows the save button on any change, including the changes made by the
    ''' preset buttons below.
    ''' </summary>
    Private Sub txt_anchopapel_TextChanged(sender As Object, e As EventArgs) Handles txt_anchopapel.TextChanged
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub txt_etiqxfila_TextChanged(sender As Object, e As EventArgs) Handles txt_etiqxfila.TextChanged
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub txt_etixcol_TextChanged(sender As Object, e As EventArgs) Handles txt_etixcol.TextChanged
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub txt_altoetiqueta_TextChanged(sender As Object, e As EventArgs) Handles txt_altoetiqueta.TextChanged
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub txt_anchoetiqueta_TextChanged(sender As Object, e As EventArgs) Handles txt_anchoetiqueta.TextChanged
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub txt_a_TextChanged(sender As Object, e As EventArgs) Handles txt_a.TextChanged
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub txt_b_TextChanged(sender As Object, e As EventArgs) Handles txt_b.TextChanged
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub txt_c_TextChanged(sender As Object, e As EventArgs) Handles txt_c.TextChanged
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub txt_d_TextChanged(sender As Object, e As EventArgs) Handles txt_d.TextChanged
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub txt_e_TextChanged(sender As Object, e As EventArgs) Handles txt_e.TextChanged
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub txt_f_TextChanged(sender As Object, e As EventArgs) Handles txt_f.TextChanged
        cmdGuardarDiseño.Visible = True
    End Sub

    ''' <summary>
    ''' Calls Controles, swaps the modify button for the save button and sets the mode that the
    ''' name-change handler checks.
    ''' </summary>
    Private Sub cmd_modificar_Click(sender As Object, e As EventArgs) Handles cmd_modificar.Click

        Controles()
        cmd_modificar.Visible = False
        cmdGuardarDiseño.Visible = True
        modo_guardar = "modificar"
    End Sub

    Private Sub Panel_datos_Paint(sender As Object, e As PaintEventArgs) Handles Panel_datos.Paint

    End Sub


    ''' <summary>
    ''' Preset: clears the two count fields and sets all six margins to 5, a 25 by 40 label and a
    ''' 210 by 297 page (A4 in millimetres). It then highlights this button. Filling the text boxes
    ''' also fires their change handlers.
    ''' </summary>
    Private Sub cmd80_Click(sender As Object, e As EventArgs) Handles cmd80.Click

        limpiarColor()

        txt_etiqxfila.Text = ""
        txt_etixcol.Text = ""

        txt_a.Text = 5
        txt_b.Text = 5
        txt_c.Text = 5
        txt_d.Text = 5
        txt_e.Text = 5
        txt_f.Text = 5

        txt_altoetiqueta.Text = 25
        txt_anchoetiqueta.Text = 40

        txt_altopapel.Text = 297
        txt_anchopapel.Text = 210

        cmd80.BackColor = Color.LightGreen

        cmdGuardarDiseño.Visible = True

    End Sub

    ''' <summary>
    ''' Same preset layout as cmd80, with a 50-wide label.
    ''' </summary>
    Private Sub cmd60_Click(sender As Object, e As EventArgs) Handles cmd60.Click
        limpiarColor()
        txt_etiqxfila.Text = ""
        txt_etixcol.Text = ""

        txt_a.Text = 5
        txt_b.Text = 5
        txt_c.Text = 5
        txt_d.Text = 5
        txt_e.Text = 5
        txt_f.Text = 5

        txt_altoetiqueta.Text = 25
        txt_anchoetiqueta.Text = 50

        txt_altopapel.Text = 297
        txt_anchopapel.Text = 210

        cmd60.BackColor = Color.LightGreen

        cmdGuardarDiseño.Visible = True

    End Sub

    ''' <summary>
    ''' Same preset layout, with a 55-wide label.
    ''' </summary>
    Private Sub cmd40_Click(sender As Object, e As EventArgs) Handles cmd40.Click
        limpiarColor()
        txt_etiqxfila.Text = ""
        txt_etixcol.Text = ""

        txt_a.Text = 5
        txt_b.Text = 5
        txt_c.Text = 5
        txt_d.Text = 5
        txt_e.Text = 5
        txt_f.Text = 5

        txt_altoetiqueta.Text = 25
        txt_anchoetiqueta.Text = 55

        txt_altopapel.Text = 297
        txt_anchopapel.Text = 210

        cmd40.BackColor = Color.LightGreen

        cmdGuardarDiseño.Visible = True

    End Sub

    ''' <summary>
    ''' Restores all six preset buttons to the default colour from pmnColorear, so only the button
    ''' set afterwards stays green.
    ''' </summary>
    Public Sub limpiarColor()
        cmd40.BackColor = pmnColorear.ObtenercolorFondoBoton
        cmd60.BackColor = pmnColorear.ObtenercolorFondoBoton
        cmd80.BackColor = pmnColorear.ObtenercolorFondoBoton
        cmd27.BackColor = pmnColorear.ObtenercolorFondoBoton
        cmd33.BackColor = pmnColorear.ObtenercolorFondoBoton
        cmd44.BackColor = pmnColorear.ObtenercolorFondoBoton

    End Sub


    ''' <summary>
    ''' Same preset layout, with a 30 by 70 label.
    ''' </summary>
    Private Sub cmd27_Click(sender As Object, e As EventArgs) Handles cmd27.Click
        limpiarColor()

        txt_etiqxfila.Text = ""
        txt_etixcol.Text = ""

        txt_a.Text = 5
        txt_b.Text = 5
        txt_c.Text = 5
        txt_d.Text = 5
        txt_e.Text = 5
        txt_f.Text = 5

        txt_altoetiqueta.Text = 30
        txt_anchoetiqueta.Text = 70

        txt_altopapel.Text = 297
        txt_anchopapel.Text = 210

        cmd27.BackColor = Color.LightGreen

        cmdGuardarDiseño.Visible = True

    End Sub

    ''' <summary>
    ''' Same preset layout, with a fractional 25.4 by 48.5 label.
    ''' </summary>
    Private Sub cmd44_Click(sender As Object, e As EventArgs) Handles cmd44.Click
        limpiarColor()

        txt_etiqxfila.Text = ""
        txt_etixcol.Text = ""

        txt_a.Text = 5
        txt_b.Text = 5
        txt_c.Text = 5
        txt_d.Text = 5
        txt_e.Text = 5
        txt_f.Text = 5

        txt_altoetiqueta.Text = 25.4
        txt_anchoetiqueta.Text = 48.5

        txt_altopapel.Text = 297
        txt_anchopapel.Text = 210

        cmd44.BackColor = Color.LightGreen

        cmdGuardarDiseño.Visible = True

    End Sub

    ''' <summary>
    ''' Same preset layout, with a 25.4 by 70 label.
    ''' </summary>
    Private Sub cmd33_Click(sender As Object, e As EventArgs) Handles cmd33.Click
        limpiarColor()

        txt_etiqxfila.Text = ""
        txt_etixcol.Text = ""

        txt_a.Text = 5
        txt_b.Text = 5
        txt_c.Text = 5
        txt_d.Text = 5
        txt_e.Text = 5
        txt_f.Text = 5

        txt_altoetiqueta.Text = 25.4
        txt_anchoetiqueta.Text = 70

        txt_altopapel.Text = 297
        txt_anchopapel.Text = 210

        cmd33.BackColor = Color.LightGreen

        cmdGuardarDiseño.Visible = True

    End Sub

End Class
