' Runs the query area of the form. The user picks a query or fault type, enters an email and a
' text, and a grid lists earlier queries. ControlesInicialesAzure sets the starting state, fonts,
' colours from objColorear and column widths. Choosing a type reveals Panel2, a long enough text
' reveals Panel3, and leaving the email box with a valid address runs the send button's handler
' directly. The refresh button and the timer both call ActualizarDatosAzure(False). Selecting a
' grid row shows its detail only when the row's Tag holds a ConsultaAzureCache.
Imports System.Text.RegularExpressions

Partial Public Class frmPrincipal
    Inherits Form


#Region "Funcionalidad Azure"
    Private Sub optAveria_Enter(sender As Object, e As EventArgs) Handles optAveria.Enter
        ' Highlights the option with the shared focus colour; sender is Object, so BackColor is
        ' set through late binding.
        sender.BackColor = objColorear.ObtenerColor_Foco
    End Sub

    Private Sub optAveria_Leave(sender As Object, e As EventArgs) Handles optAveria.Leave
        ' Restores the input background so that only the focused control looks highlighted.
        sender.BackColor = objColorear.ObtenercolorTextBox
    End Sub

    ''' <summary>
    ''' One handler serves both option buttons, so picking either type reveals Panel2; nothing here
    ''' hides it again.
    ''' </summary>
    Private Sub optConsulta_CheckedChanged(sender As Object, e As EventArgs) Handles optConsulta.CheckedChanged, optAveria.CheckedChanged
        If optConsulta.Checked Or optAveria.Checked Then
            Panel2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' A valid address starts sending at once by calling cmdEnviar_Click with the button as sender,
    ''' as if it had been clicked.
    ''' </summary>
    Private Sub txtEmail_Leave(sender As Object, e As EventArgs) Handles txtEmail.Leave
        If IsValidEmail(txtEmail.Text) Then
            cmdEnviar_Click(cmdEnviar, EventArgs.Empty)
        Else
            lblEmailNoValido.Visible = True
        End If
    End Sub

    Public Function IsValidEmail(email As String) As Boolean
        If email = String.Empty Then Return False
        ' create a new Instance of the Regex class
        Dim re As New Regex("^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$")
        ' Use the match method to match "strExpression" with the expression in re
        Dim m As Match = re.Match(email)
        ' store the results in Count
        Dim count As Integer = m.Captures.Count
        ' Check the count to see if it is greater than 0 and return it to the user
        Return count > 0
    End Function

    ''' <summary>
    ''' The text must exceed 15 characters before Panel3 appears, so 16 characters are enough. While
    ''' it is shorter, focus is kept in the box.
    ''' </summary>
    Private Sub txtConsulta_TextChanged(sender As Object, e As EventArgs) Handles txtConsulta.TextChanged
        If txtConsulta.Text.Length > 15 Then
            Panel3.Visible = True
        Else
            txtConsulta.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Order matters: checking optConsulta raises CheckedChanged, which shows Panel2 before fonts,
    ''' colours and columns are applied.
    ''' </summary>
    Private Sub ControlesInicialesAzure()
        optConsulta.Checked = True
        ConfigurarFuentesAzure()
        ControladorColores()
        ConfigurarColumnasGrid()
        lblEstadoAzure.Text = ""
        lblDetalleAzure.Text = "Seleccione una consulta para ver su detalle..."
        txtRespuestaAzure.Text = "Seleccione una consulta para ver su respuesta..."
    End Sub

    ''' <summary>
    ''' The recursive pass sets every control to 11 pt first, and the specific fonts below are set
    ''' afterwards. Moving them above EstandarizarFuentes would let the blanket pass overwrite them.
    ''' </summary>
    Private Sub ConfigurarFuentesAzure()
        Dim fuenteGrid As New Font("Microsoft Sans Serif", 11.0F, FontStyle.Regular)
        EstandarizarFuentes(Me, fuenteGrid)
        lblNuevaConsultaAzure.Font = New Font("Microsoft Sans Serif", 12.0F, FontStyle.Regular)
        lblHistorialAzure.Font = New Font("Microsoft Sans Serif", 12.0F, FontStyle.Regular)
        lblNuevaConsultaAzure.TextAlign = ContentAlignment.MiddleCenter
        lblHistorialAzure.TextAlign = ContentAlignment.MiddleCenter
        lblTitulo.Font = New Font("Microsoft Sans Serif", 15.0F, FontStyle.Regular)
        lblCabeceraAzure.Font = New Font("Microsoft Sans Serif", 15.0F, FontStyle.Regular)
        cmdEnviar.Font = New Font("Microsoft Sans Serif", 11.0F, FontStyle.Regular)
        lblCorreoAzure.Font = New Font("Microsoft Sans Serif", 13.0F, FontStyle.Regular)
        lblConsultaAzure.Font = New Font("Microsoft Sans Serif", 13.0F, FontStyle.Regular)
        lblDetalleAzure.Font = New Font("Microsoft Sans Serif", 16.0F, FontStyle.Regular)
        dgvConsultasAzure.Font = fuenteGrid
        dgvConsultasAzure.DefaultCellStyle.Font = fuenteGrid
        dgvConsultasAzure.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 12.0F, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first, so nested panels and their children get the same Font
    ''' instance.
    ''' </summary>
    Private Sub EstandarizarFuentes(ByVal contenedor As Control, ByVal nuevaFuente As Font)
        For Each control As Control In contenedor.Controls
            control.Font = nuevaFuente
            If control.HasChildren Then
                EstandarizarFuentes(control, nuevaFuente)
            End If
        Next control
    End Sub

    ''' <summary>
    ''' All colours come from objColorear. An exception in any getter or assignment skips the
    ''' remaining assignments without any message.
    ''' </summary>
    Private Sub ControladorColores()
        Try
            Dim colorFondoControl As Color = objColorear.ObtenercolorHijo
            Dim colorFondoInputs As Color = objColorear.ObtenercolorTextBox
            Dim colorFoco As Color = objColorear.ObtenerColor_Foco
            Dim colorTextos As Color = objColorear.Obtenercolorletra

            ' Paneles 
            pnlNuevaConsultaAzure.BackColor = colorFondoControl
            pnlHistorialAzure.BackColor = colorFondoControl
            pnlWhatsAzure.BackColor = colorFondoControl

            ' Labels 
            lblCabeceraAzure.ForeColor = colorTextos
            lblSubCabeceraAzure.ForeColor = colorTextos
            lblNuevaConsultaAzure.ForeColor = colorTextos
            lblNuevaConsultaInfoAzure.ForeColor = colorTextos
            lblTipoConsultaAzure.ForeColor = colorTextos
            lblCorreoAzure.ForeColor = colorTextos
            lblConsultaAzure.ForeColor = colorTextos
            lblHistorialAzure.ForeColor = colorTextos
            lblHistorialInfoAzure.ForeColor = colorTextos
            lblDetalleAzure.ForeColor = colorTextos
            lblEstadoAzure.ForeColor = colorTextos

            optConsulta.ForeColor = colorTextos
            optAveria.ForeColor = colorTextos

            txtEmail.BackColor = colorFondoInputs
            txtEmail.ForeColor = colorTextos
            txtConsulta.BackColor = colorFondoInputs
            txtConsulta.ForeColor = colorTextos
            txtRespuestaAzure.BackColor = colorFondoInputs
            txtRespuestaAzure.ForeColor = colorTextos

            cmdEnviar.BackColor = colorFoco
            cmdEnviar.ForeColor = colorTextos
            btnActualizarAzure.BackColor = colorFoco
            btnActualizarAzure.ForeColor = colorTextos
            dgvConsultasAzure.BackgroundColor = colorFondoInputs
            dgvConsultasAzure.DefaultCellStyle.BackColor = colorFondoInputs
            dgvConsultasAzure.DefaultCellStyle.ForeColor = colorTextos
            dgvConsultasAzure.DefaultCellStyle.SelectionBackColor = colorFoco
            dgvConsultasAzure.DefaultCellStyle.SelectionForeColor = colorTextos

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fixes the widths of the side columns and lets the query column fill the space left. Returns
    ''' early while the grid does not exist.
    ''' </summary>
    Private Sub ConfigurarColumnasGrid()
        If dgvConsultasAzure Is Nothing Then Exit Sub
        colIndiceAzure.Width = 110
        colFechaAzure.Width = 140
        colHoraAzure.Width = 130
        colEstadoAzure.Width = 140
        colEliminarAzure.Width = 125
        colConsultaAzure.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    Private Sub btnActualizar_Click(sender As Object, e As EventArgs) Handles btnActualizarAzure.Click
        ActualizarDatosAzure(False)
    End Sub

    Private Sub timerActualizar_Tick(sender As Object, e As EventArgs) Handles tmrActualizarAzure.Tick
        ActualizarDatosAzure(False)
    End Sub

    ''' <summary>
    ''' Turns stored text into plain multi-line text in these steps: escaped "\n" and "\r" sequences
    ''' become CRLF, runs of CRLF collapse to one, tags are removed, and br and p tags become line
    ''' breaks. Example: "&lt;p&gt;Hola&lt;/p&gt;&amp;nbsp;x" becomes CRLF, "Hola", CRLF, " x", and
    ''' the final Trim yields "Hola", CRLF, " x".
    ''' </summary>
    Private Function TruncarTexto(entrada As String) As String

        If String.IsNullOrWhiteSpace(entrada) Then Return ""
        Dim resultado As String = entrada.Replace("\n", vbCrLf).Replace("\r", vbCrLf).Trim()

        ' Only collapses breaks that exist before the tag steps; breaks added later for br and p
        ' tags are not merged.
        resultado = Regex.Replace(resultado, "(\r\n)+", vbCrLf, RegexOptions.Multiline)

        resultado = resultado.Replace("<table>", "").Replace("</table>", "")

        resultado = Regex.Replace(resultado, "</?div[^>]*>", "")

        resultado = Regex.Replace(resultado, "<br\s*/?>", vbCrLf)

        resultado = Regex.Replace(resultado, "</?p[^>]*>", vbCrLf)

        ' Runs after the br and p replacements so those tags are turned into line breaks before
        ' all remaining tags are removed.
        resultado = Regex.Replace(resultado, "<[^>]+>", "")

        resultado = Regex.Replace(resultado, "&nbsp;", " ")

        resultado = resultado.Trim()
        Return resultado
    End Function

    Private Sub dgvConsultasAzure_SelectionChanged(sender As Object, e As EventArgs) Handles dgvConsultasAzure.SelectionChanged
        ' With no grid or no selected row, the detail panes keep their current text.
        If (If(dgvConsultasAzure Is Nothing, True, (dgvConsultasAzure.SelectedRows.Count = 0))) = True Then
            Exit Sub
        End If

        Dim cac As ConsultaAzureCache

        ' Rows whose Tag is not a ConsultaAzureCache are ignored.
        cac = TryCast(dgvConsultasAzure.SelectedRows(0).Tag, ConsultaAzureCache)

        If cac Is Nothing Then
            Exit Sub
        End If
        lblDetalleAzure.Text = "Consulta: " + cac.Id.ToString + " - " + cadena(cac.Consulta)


        Dim consulta As String = TruncarTexto(cac.Descripcion)

        Dim respuesta As String
        ' A blank resolution shows a waiting message instead of an empty answer.
        If String.IsNullOrWhiteSpace(cac.Resolucion) Then
            respuesta = "Todavía no obtuvimos respuesta..."
        Else
            respuesta = TruncarTexto(cac.Resolucion)
        End If
        txtRespuestaAzure.Text = "Pregunta: " + consulta + vbCrLf + vbCrLf + "Respuesta: " + respuesta
        ' Puts the caret at the start with nothing selected, so the box opens at the question
        ' rather than the end.
        txtRespuestaAzure.SelectionStart = 0
        txtRespuestaAzure.SelectionLength = 0
    End Sub

    Private Sub colConsultaAzure_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dgvConsultasAzure.CellPainting
        ' Skips header cells (row -1) and the first column; only the delete column is
        ' custom-drawn.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 1 Then Return

        If dgvConsultasAzure.Columns(e.ColumnIndex).Name <> "colEliminarAzure" Then Exit Sub

        e.PaintBackground(e.CellBounds, True)

        Dim padding As Integer = 4 ' Agrega algo de espacio alrededor del icono

        ' Calcula el área del cuadrado basado en el tamaño de la celda
        Dim cuadradoRect As New Rectangle(e.CellBounds.X + padding, e.CellBounds.Y + padding, e.CellBounds.Width - (padding * 2) - 1, e.CellBounds.Height - (padding * 2) - 1)

        ' Dibuja el fondo blanco del cuadrado
        Using brush As New SolidBrush(System.Drawing.Color.White)
            e.Graphics.FillRectangle(brush, cuadradoRect)
        End Using

        ' Dibuja el borde
        Using pen As New Pen(System.Drawing.Color.FromArgb(0, 177, 10))
            e.Graphics.DrawRectangle(pen, cuadradoRect)
        End Using
        ' Dibuja el texto dentro del cuadrado
        TextRenderer.DrawText(e.Graphics, "Eliminar", dgvConsultasAzure.Font, cuadradoRect, Color.Black, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)

        ' Marks the cell as painted so the grid does not draw its default content over the button
        ' look.
        e.Handled = True
    End Sub

#End Region

End Class
