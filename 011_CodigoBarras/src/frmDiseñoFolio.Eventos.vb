' Event handlers for a label-design form where the user switches five print lines (name, size,
' colour, barcode and price) on or off, makes each one bold and centres its text, and the matching
' text boxes show the result. The on/off handlers keep a running count of shown lines and a
' running height total in instance fields. Each time a line is switched on they also reveal the
' printer group and panel. Every on/off and check handler ends with the same test: when _nombre
' matches localized text 1541, the save button becomes visible, so any design change offers
' saving. Saving requires a label name, calls GuardarDiseño, clears the shared form reference and
' closes the form with an OK result.
Imports System.Drawing.Text

Partial Public Class frmDiseñoFolio
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

    ''' <summary>
    ''' Shared by all instances of the form. The save handler sets it to Nothing before closing, so
    ''' code that reads it must allow for Nothing after a save.
    ''' </summary>
    Shared frmDiseñoF As CodigoBarras.frmDiseñoFolio
    ' cebos para saber si hay líneas a Imprimir
    Private cuenta_lineas As Integer
    ''' <summary>
    ''' Sum of the heights of shown lines. The name line adds and removes its own height, the size
    ''' and colour lines share one entry as traced in their handlers, and the barcode and price
    ''' lines add nothing.
    ''' </summary>
    Private altura_lineas As Integer
    ''' <summary>
    ''' Compared in every design handler against localized text 1541. A change reveals
    ''' cmdGuardarDiseño only when the two match.
    ''' </summary>
    Private _nombre As String

#End Region

#Region "Evento botones"

    ''' <summary>
    ''' Runs when the bt_on_nombre toggle flips. Switching on and then off returns both counters to
    ''' their start: a 20-pixel box adds 1 and 20, then subtracts 1 and 20.
    ''' </summary>
    Private Sub bt_on_nombre_CambiaValor() Handles bt_on_nombre.CambiaValor

        If bt_on_nombre.Valor = True Then
            txtLinea_nombre.Visible = True
            ' Controlo que la línea esté en primera posición

            cuenta_lineas += 1
            ' conto la altura de la línea
            altura_lineas += txtLinea_nombre.Height

            ' Hago visible la línea
            ' Grupo impresora para forzar la carga
            Group_impresora.Visible = True
            panel_impresoras.Visible = True
        Else
            txtLinea_nombre.Visible = False
            cuenta_lineas -= 1
            altura_lineas -= txtLinea_nombre.Height
        End If

        If _nombre = Extensiones.TextoIdioma(1541) Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' The size and colour lines share one height entry. The line switched on first adds
    ''' txtLinea_talla.Height. The second adds nothing because the other box is already visible.
    ''' </summary>
    Private Sub bt_on_talla_CambiaValor() Handles bt_on_talla.CambiaValor

        If bt_on_talla.Valor = True Then
            txtLinea_talla.Visible = True
            ' Controlo que la línea esté en primera posición

            cuenta_lineas += 1
            ' conto la altura de la línea/ la de color si no está activo
            If txtLinea_color.Visible = True Then
            Else
                ' Reached only while the colour box is hidden, so the shared height is counted
                ' once.
                altura_lineas += txtLinea_talla.Height
            End If

            ' Hago visible la línea
            ' Grupo impresora para forzar la carga
            Group_impresora.Visible = True
            panel_impresoras.Visible = True
        Else
            txtLinea_talla.Visible = False
        End If

        If _nombre = Extensiones.TextoIdioma(1541) Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub
    Private Sub bt_on_color_CambiaValor() Handles bt_on_color.CambiaValor
        If bt_on_color.Valor = True Then
            txtLinea_color.Visible = True
            ' Controlo que la línea esté en primera posición

            cuenta_lineas += 1
            ' conto la altura de la línea/ la de talla si no está activo
            If txtLinea_talla.Visible = True Then
            Else
                ' The height added here is also txtLinea_talla's. Turning on size first, or colour
                ' first, gives the same altura_lineas total.
                altura_lineas += txtLinea_talla.Height
            End If

            ' Hago visible la línea
            ' Grupo impresora para forzar la carga
            Group_impresora.Visible = True
            panel_impresoras.Visible = True
        Else
            txtLinea_color.Visible = False
        End If

        If _nombre = Extensiones.TextoIdioma(1541) Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' The barcode line adds to cuenta_lineas but not to altura_lineas.
    ''' </summary>
    Private Sub bt_on_codigobarras_CambiaValor() Handles bt_on_codigobarras.CambiaValor
        If bt_on_codigobarras.Valor = True Then
            txtCodBarras.Visible = True

            'controlo que la línea esté situada primera en el panel
            cuenta_lineas += 1
            ' Hago visible la línea
            ' Grupo impresora para forzar la carga
            Group_impresora.Visible = True
            panel_impresoras.Visible = True

        Else
            txtCodBarras.Visible = False
        End If

        If _nombre = Extensiones.TextoIdioma(1541) Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' As with the barcode, the price line is counted but adds no height.
    ''' </summary>
    Private Sub bt_on_pvp_CambiaValor() Handles bt_on_pvp.CambiaValor
        If bt_on_pvp.Valor = True Then
            txtLinea_pvp.Visible = True

            'controlo que la línea esté situada primera en el panel
            cuenta_lineas += 1
            ' Hago visible la línea
            ' Grupo impresora para forzar la carga
            Group_impresora.Visible = True
            panel_impresoras.Visible = True
        Else
            txtLinea_pvp.Visible = False
        End If

        If _nombre = Extensiones.TextoIdioma(1541) Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

#End Region '1 RegionEventos botones
#Region "Checks atributos de letras"

    Private Sub check_nombre_neg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_nombre_neg.CheckedChanged
        If check_nombre_neg.Checked = True Then
            ' New Font(font, style) replaces the whole style. Checking therefore leaves only Bold
            ' and unchecking leaves only Regular, and any italic or underline on the box is
            ' dropped either way.
            Me.txtLinea_nombre.Font = New Font(Me.txtLinea_nombre.Font, FontStyle.Bold)
        Else
            Me.txtLinea_nombre.Font = New Font(Me.txtLinea_nombre.Font, FontStyle.Regular)
        End If

        If _nombre = Extensiones.TextoIdioma(1541) Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub
    Private Sub check_nombre_cen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_nombre_cen.CheckedChanged
        If check_nombre_cen.Checked = True Then
            ' Unchecking sets Left rather than restoring whatever alignment the box had before.
            Me.txtLinea_nombre.TextAlign = HorizontalAlignment.Center
        Else
            Me.txtLinea_nombre.TextAlign = HorizontalAlignment.Left
        End If

        If _nombre = Extensiones.TextoIdioma(1541) Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    Private Sub check_talla_neg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_talla_neg.CheckedChanged
        If check_talla_neg.Checked = True Then
            ' Same whole-style replacement as the name line, applied to the size box.
            Me.txtLinea_talla.Font = New Font(Me.txtLinea_talla.Font, FontStyle.Bold)
        Else
            Me.txtLinea_talla.Font = New Font(Me.txtLinea_talla.Font, FontStyle.Regular)
        End If

        If _nombre = Extensiones.TextoIdioma(1541) Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub
    Private Sub check_color_neg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_color_neg.CheckedChanged
        If check_color_neg.Checked = True Then
            ' Same whole-style replacement, applied to the colour box.
            Me.txtLinea_color.Font = New Font(Me.txtLinea_color.Font, FontStyle.Bold)
        Else
            Me.txtLinea_color.Font = New Font(Me.txtLinea_color.Font, FontStyle.Regular)
        End If

        If _nombre = Extensiones.TextoIdioma(1541) Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub
    Private Sub check_pvp_neg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_pvp_neg.CheckedChanged
        If check_pvp_neg.Checked = True Then
            ' Same whole-style replacement, applied to the price box.
            Me.txtLinea_pvp.Font = New Font(Me.txtLinea_pvp.Font, FontStyle.Bold)
        Else
            Me.txtLinea_pvp.Font = New Font(Me.txtLinea_pvp.Font, FontStyle.Regular)
        End If

        If _nombre = Extensiones.TextoIdioma(1541) Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub
    Private Sub check_codigo_neg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_codigo_neg.CheckedChanged
        If check_codigo_neg.Checked = True Then
            ' Same whole-style replacement, applied to the barcode box.
            Me.txtCodBarras.Font = New Font(Me.txtCodBarras.Font, FontStyle.Bold)
        Else
            Me.txtCodBarras.Font = New Font(Me.txtCodBarras.Font, FontStyle.Regular)
        End If

        If _nombre = Extensiones.TextoIdioma(1541) Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

#End Region 'PARA COMPROBAR SI LOS CHECKS ESTAN Marcados
#Region "Check centrar campos"

    Private Sub check_talla_cen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_talla_cen.CheckedChanged
        If check_talla_cen.Checked = True Then
            ' Unchecking always returns the size text to Left.
            Me.txtLinea_talla.TextAlign = HorizontalAlignment.Center
        Else
            Me.txtLinea_talla.TextAlign = HorizontalAlignment.Left
        End If

        If _nombre = Extensiones.TextoIdioma(1541) Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub
    Private Sub check_color_cen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_color_cen.CheckedChanged
        If check_color_cen.Checked = True Then
            ' Unchecking always returns the colour text to Left.
            Me.txtLinea_color.TextAlign = HorizontalAlignment.Center
        Else
            Me.txtLinea_color.TextAlign = HorizontalAlignment.Left
        End If

        If _nombre = Extensiones.TextoIdioma(1541) Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub
    Private Sub check_pvp_cen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_pvp_cen.CheckedChanged
        If check_pvp_cen.Checked = True Then
            ' Unchecking always returns the price text to Left.
            Me.txtLinea_pvp.TextAlign = HorizontalAlignment.Center
        Else
            Me.txtLinea_pvp.TextAlign = HorizontalAlignment.Left
        End If

        If _nombre = Extensiones.TextoIdioma(1541) Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    Sub situacion_text()

    End Sub

    ''' <summary>
    ''' Like the other bold and centre checks, this one reveals the save button.
    ''' </summary>
    Private Sub check_codigo_cen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check_codigo_cen.CheckedChanged
        ' Unchecking always returns the barcode text to Left.
        If check_codigo_cen.Checked = True Then
            Me.txtCodBarras.TextAlign = HorizontalAlignment.Center
        Else
            Me.txtCodBarras.TextAlign = HorizontalAlignment.Left
        End If

        If _nombre = Extensiones.TextoIdioma(1541) Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

#End Region 'PARA Centrar los campos
#Region "Botones"

#Region "Guardar diseño"

    Private Sub cmdGuardarDiseño_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGuardarDiseño.Click

        ' With an empty name, the handler shows localized message 1882, focuses the name box and
        ' leaves the form open with nothing saved. A name of only spaces has a length above zero,
        ' so it passes this test.
        If txt_nombreetiqueta.Text.Length = 0 Then
            MsgBox(Extensiones.TextoIdioma(1882))
            txt_nombreetiqueta.Focus()
        Else
            ' DialogResult is set to OK before the save and again after it, so the form closes
            ' with OK whatever value GuardarDiseño leaves.
            DialogResult = DialogResult.OK
            GuardarDiseño()
            ' Shows the modify button once a design has been saved.
            cmd_modificar.Visible = True
            ' Clears the shared reference so it doesn't keep pointing at this form after it
            ' closes.
            frmDiseñoF = Nothing
            DialogResult = DialogResult.OK
            ' Empties the name box before closing, so the empty-name test applies again if this
            ' instance is shown again.
            txt_nombreetiqueta.Text = ""
            Me.Close()
        End If

    End Sub

#End Region

#End Region 'Botones

End Class
