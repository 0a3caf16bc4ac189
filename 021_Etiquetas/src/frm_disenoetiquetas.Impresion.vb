' Prints a test page of the label layout and controls which parts of the label design form are
' shown. A click on the test button creates a PrintDocument for the configured printer.
' DrawLabelPage draws its single page from the margin, size and count fields, laying out fixed
' texts in rows of labels. Small handlers reveal the margins group and the save button, and
' ModifyDesign switches the form into the ETQ_PPAL mode that UpdateControlVisibility checks. The
' form is kept as one cached instance that is cleared on close, and lanzarPrincipal sets up
' colouring, resizing and the edit restriction after InitializeComponent.
Imports System.Drawing.Printing
Imports System.IO
Imports Utilidades

Partial Public Class frm_disenoetiquetas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides the save and test buttons and shows the data and design groups. The size and colour
    ''' controls appear only when _articleType contains one of four codes. The save button comes
    ''' back only in ETQ_PPAL mode, so calling this after ModifyDesign keeps it visible.
    ''' </summary>
    Private Sub UpdateControlVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmdGuardarDiseño.Visible = False
        bt_probar.Visible = False
        Group_datos.Visible = True
        Group_diseno.Visible = True
        If _articleType.Contains("601") Or _articleType.Contains("615") Or _articleType.Contains("321") Or _articleType.Contains("1829") Then
            bt_on_talla.Visible = True
            bt_on_color.Visible = True
            txtLinea_talla.Visible = True
            txtLinea_color.Visible = True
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

        If _currentMode = "ETQ_PPAL" Then
            Me.cmdGuardarDiseño.Visible = True
        End If


    End Sub
    ''' <summary>
    ''' Left-pads with zeros to three characters because the loop runs from the length up to 2: "7"
    ''' gets two zeros and becomes "007", "12" becomes "012", and a code of three or more characters
    ''' comes back unchanged.
    ''' </summary>
    Private Function PadCode(ByVal code As String) As String
        Dim result As String = code
        Dim position As Integer
        Dim length As Integer = Len(code)
        For position = length To 2
            result = "0" + result
        Next
        PadCode = result
    End Function
    Private Sub PrintLabelsToPrinter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_probar.Click
        ' A new document on each click means DrawLabelPage is attached once per print, and the
        ' page goes to the printer named in _printerName.
        Dim documento As New PrintDocument()
        documento.PrinterSettings.PrinterName = _printerName
        AddHandler documento.PrintPage, AddressOf DrawLabelPage
        documento.Print()
    End Sub
    ''' <summary>
    ''' Draws one page of labels in columns, each row stacking a name, code, price and size/colour
    ''' line. Four separate counters (y, numeroX, x, alinear) cap each line type at the total from
    ''' txt_etiqxfila, so the last row may be partly filled: with a total of 5 and 2 labels per row,
    ''' the rows hold 2, 2 and 1.
    ''' </summary>
    Private Sub DrawLabelPage(ByVal sender As System.Object, ByVal e As PrintPageEventArgs)
        Dim margen_izdo As Integer
        Dim margen_dcho As Integer
        Dim margen_sup As Integer
        Dim AnchoMargenInterno As Integer
        Dim AltoEtiqueta As Integer
        Dim AltoMargen As Integer
        Dim AnchoMargen As Integer
        Dim i As Integer = 0
        Dim x As Integer = 0
        Dim numeroX As Integer = 0
        Dim y As Integer = 0
        Dim alinear As Integer = 0
        Dim resultado As String
        Dim numeroY As Integer = Val(txt_etiqxfila.Text)
        Dim posicion_x As Single = 0
        Dim mostrar_talla As Boolean = True
        Dim mostrar_color As Boolean = True
        Dim posicion_y As Single
        Dim tam1linea As Single = 10
        Dim margen_entre_lin_y As Single = 25
        ' Each measurement field is scaled by 3.78 and stored in an Integer, which rounds the
        ' result: a value of 5 gives 18.9 and becomes 19.
        margen_dcho = Val(txt_d.Text) * 3.78
        margen_izdo = Val(txt_a.Text) * 3.78
        margen_sup = Val(txt_c.Text) * 3.78
        AltoMargen = Val(txt_f.Text) * 3.78
        AnchoMargenInterno = Val(txt_b.Text) * 3.78
        AltoEtiqueta = Val(txt_e.Text) * 3.78
        AnchoMargen = Val(txt_anchopapel.Text) * 3.78
        Dim ocupacionEtiquetas As Integer = Val(txt_etixcol.Text)
        ' Label width is the paper width minus both side margins and the gaps between labels,
        ' divided by the column count. With paper 100, sides 5 and 5, gap 3 and two columns, this
        ' is (378 - 19 - 19 - 11) / 2 = 164.5.
        Dim AnchoEtiqueta As Double = (AnchoMargen - margen_izdo - margen_dcho - (ocupacionEtiquetas - 1) * AnchoMargenInterno) / ocupacionEtiquetas
        ' The width picks the font size: 164.5 lies between 150 and 300 and uses 8.5 points. Below
        ' 150 uses 10, and above 300 uses 12 with 23 instead of 25 for the code font.
        If AnchoEtiqueta >= 150 Then
            posicion_y = posicion_y + margen_sup
            tam1linea = 8.5
            margen_entre_lin_y = 25
        Else
            If AnchoEtiqueta < 150 Then
                posicion_y = posicion_y + margen_sup
                tam1linea = 10
                margen_entre_lin_y = 25
            End If
        End If
        If AnchoEtiqueta > 300 Then
            posicion_y = posicion_y + margen_sup
            tam1linea = 12
            margen_entre_lin_y = 23
        End If
        Dim f As New Font("Tahoma", tam1linea, FontStyle.Regular)
        Dim b As New Font("Tahoma", tam1linea, FontStyle.Bold)

        ' The code line uses margen_entre_lin_y as its font size, so it is drawn much larger than
        ' the other lines.
        Dim f1 As New Font("Tahoma", margen_entre_lin_y, FontStyle.Regular)
        Dim b1 As New Font("Tahoma", margen_entre_lin_y, FontStyle.Bold)
        ' The start height is set here from the top margin plus one line of the small font,
        ' replacing the values added above.
        posicion_y = margen_sup + f.GetHeight(e.Graphics)

        ' The loop ends when the price counter x reaches the total. x advances only inside
        ' the column loop, so the loop also ends at once when the labels-per-column field is
        ' below 1.
        While x < numeroY And ocupacionEtiquetas > 0
            posicion_x = 0 + margen_izdo
            For i = 1 To ocupacionEtiquetas
                If y < numeroY Then
                    ' The name counter y advances only when the name switch is on. Each drawn
                    ' label moves x by the label width plus a fixed 10 plus the gap.
                    If bt_on_nombre.Valor Then
                        If check_nombre_neg.Checked = True Then
                            e.Graphics.DrawString("RALVIZO PROVISOR S.A.", b, Brushes.Black, posicion_x, posicion_y)
                        Else
                            e.Graphics.DrawString("RALVIZO PROVISOR S.A.", f, Brushes.Black, posicion_x, posicion_y)
                        End If
                        posicion_x = posicion_x + AnchoEtiqueta + 10 + AnchoMargenInterno
                        y = y + 1
                    End If
                End If
            Next i
            posicion_y = posicion_y + 20
            posicion_x = 0 + margen_izdo
            If bt_on_codigobarras.Valor Then
                For i = 1 To ocupacionEtiquetas
                    If numeroX < numeroY Then
                        If check_codigo_neg.Checked = True Then
                            e.Graphics.DrawString("68486786", b1, Brushes.Black, posicion_x, posicion_y)
                        Else
                            e.Graphics.DrawString("68486786", f1, Brushes.Black, posicion_x, posicion_y)
                        End If
                        posicion_x = posicion_x + AnchoEtiqueta + 10 + AnchoMargenInterno
                        numeroX = numeroX + 1
                    End If
                Next i
            End If
            ' margen_entre_lin_y is only ever 25 or 23 in this method, so the code line is
            ' followed by a step of 50.
            If margen_entre_lin_y = 15 Then
                posicion_y = posicion_y + 35
                posicion_x = 0 + margen_izdo
            Else
                posicion_y = posicion_y + 50
                posicion_x = 0 + margen_izdo

            End If


            For i = 1 To ocupacionEtiquetas
                If x < numeroY Then
                    If check_pvp_neg.Checked = True Then
                        e.Graphics.DrawString("15.25 Eur", b, Brushes.Black, posicion_x, posicion_y)
                    Else
                        e.Graphics.DrawString("15.25 Eur", f, Brushes.Black, posicion_x, posicion_y)
                    End If
                    posicion_x = posicion_x + AnchoEtiqueta + 10 + AnchoMargenInterno
                    x = x + 1
                End If
            Next i
            posicion_y = posicion_y + 20
            posicion_x = 0 + margen_izdo
            ' mostrar_talla and mostrar_color are both set True above and never changed, so the
            ' line reads the size followed by the colour.
            If mostrar_talla Or mostrar_color Then
                If mostrar_talla Then
                    resultado = "L "
                Else
                    resultado = ""
                End If
                If mostrar_color Then
                    resultado = resultado + "BLANCO"
                Else
                    resultado = resultado
                End If
                For i = 1 To ocupacionEtiquetas
                    If alinear < numeroY Then
                        ' Either bold box makes the whole combined size and colour line bold.
                        If check_talla_neg.Checked = True Or check_color_neg.Checked = True Then
                            e.Graphics.DrawString(resultado, b, Brushes.Black, posicion_x, posicion_y)
                        Else
                            e.Graphics.DrawString(resultado, f, Brushes.Black, posicion_x, posicion_y)

                        End If
                        posicion_x = posicion_x + AnchoEtiqueta + 10 + AnchoMargenInterno
                        alinear = alinear + 1
                    End If
                Next i
                ' A row ends after the label height plus the fixed steps of 20, 50, 20 and 20
                ' between its lines.
                posicion_y = posicion_y + 20 + AltoEtiqueta
            End If
            i = 1
        End While
        f.Dispose()
        b.Dispose()
        f1.Dispose()
        b1.Dispose()
        ' Everything is drawn on this single page.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' This handler and the ones after it only reveal the margins group, the save button, or both.
    ''' </summary>
    Private Sub ShowMarginsGroup(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Group_margenes.Visible = True

    End Sub

    Private Sub ShowMarginsAndEnableSave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Group_margenes.Visible = True
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub ShowMarginsAndEnableSaveSecond(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Group_margenes.Visible = True
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub ShowMarginsAndEnableSaveThird(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Group_margenes.Visible = True
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub ShowMarginsAndEnableSaveFourth(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Group_margenes.Visible = True
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub ShowMarginsAndEnableSaveFifth(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Group_margenes.Visible = True
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub EnableSaveDesign(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub EnableSaveDesignSecond(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub EnableSaveDesignThird(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmdGuardarDiseño.Visible = True

    End Sub

    Private Sub EnableSaveDesignFourth(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub EnableSaveDesignFifth(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub EnableSaveDesignSixth(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmdGuardarDiseño.Visible = True
    End Sub

    ''' <summary>
    ''' Unlocks editing and enters ETQ_PPAL mode, which UpdateControlVisibility reads to keep the
    ''' save button shown.
    ''' </summary>
    Private Sub ModifyDesign(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_modificar.Click
        EnableControls()
        cmd_modificar.Visible = False
        Me.cmdGuardarDiseño.Visible = True
        _currentMode = "ETQ_PPAL"
    End Sub

    Private Sub HandlePaintNoOp(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    ''' <summary>
    ''' Returns the cached form. When one exists it is brought to the front and the new arguments
    ''' are ignored, so a second call cannot change its connection or list code.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String, ByVal codigolista As Integer) As frm_disenoetiquetas
        Get
            If _instance Is Nothing Then
                _instance = New frm_disenoetiquetas(conexion, disco, proc, tamaño, idiomaTrad, codigolista)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property
    Private Sub ClearInstanceOnClose(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Shown with ShowDialog, a closed form is hidden, not disposed, so the cache is cleared here.
        _instance = Nothing
    End Sub

    Public Sub lanzarPrincipal()
        ' _initializing stays False during InitializeComponent and the Colorear construction, then
        ' turns True before colouring and resizing.
        _initializing = False
        InitializeComponent()
        _colorizer = New Colorear(_connection, _diskName, _paperSize, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "" & Me.GetType().ToString())
        _initializing = True
        _colorizer.ColorearFormulario(Me)
        ' The resizer scales the form from the stored original size, and the resulting size then
        ' becomes the new reference.
        _resizer.ObtenerDimensiones(_originalWidth, _originalHeight)
        _resizer.CambiarTamaño(Me, Me.Width, Me.Height, _originalWidth, _originalHeight, True)
        _originalWidth = Me.Width
        _originalHeight = Me.Height
        ' The edit restriction is looked up by the form's Name, so this must run after
        ' InitializeComponent has set it.
        _restriccionModificar = _colorizer.ObtenerRestriccionModificar(Me.Name)
    End Sub

    Private Sub ApplyTranslation()
        ' Translation is skipped when no language is set. _initializing is held False while the
        ' form is translated, as in lanzarPrincipal.
        If _language <> "" Then
            _initializing = False
            _languages = New Idiomas()
            _languages.TraducirFormulario(_connection, Me)
            _initializing = True
        End If
    End Sub

    Public Sub AbroConexionInformes()
        Dim cadena As String = "" & Application.StartupPath & ""
        ' The report connection is only created here, not opened.
        _reportConnection = New OleDb.OleDbConnection(cadena)
    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""
        nombre = Split(Path.GetFileName(_connection.DataSource), "")(0)
        If LCase(_connection.ConnectionString).Contains("") Or LCase(_connection.ConnectionString).Contains("") Then
            nombre = _connection.Database
        End If
        ' The name comes from the data-source file name, or from the Database property when the
        ' connection-string test passes, and is returned in upper case.
        Return UCase(nombre)
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, and the base call sits in
            ' Finally so it runs even if that release throws.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
