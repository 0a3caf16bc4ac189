' Sets up the label-design form, either with defaults for a new label or with the stored design of
' an existing one. CargarDatosIniciales runs first. It reads the company's design table and then
' takes one of two paths, depending on whether codigo_etiqueta is zero. Both paths call cprintsOn,
' which builds one button per installed printer. A click on a button goes to imprime_click, which
' stores the printer name in cImpresoraFormulario, the same field cargarValoresImpre fills from
' the database. BloquearControles and Controles switch the same set of editing controls off and
' on.
Imports System.Drawing.Printing
Imports BotonAyuda
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Data.SqlClient

Partial Public Class frmDiseñoFolio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the first row returned from the whole design table, since the query has no WHERE
    ''' clause. A null IdDiseno gives numerodiseno -1, and a null Impresora gives impresora 1. If no
    ''' row comes back, both fields keep whatever values they already had.
    ''' </summary>
    Sub CargarDatosIniciales()
        Dim dr_a As DataTableReader
        dr_a = conexion.ConsultaBD_DataTableReader("Select IdDiseno,Impresora from " & tabla_empresa & "_EtiquetasDiseno")
        If dr_a.Read Then
            numerodiseno = IIf(IsDBNull(dr_a.Item("IdDiseno")) = True, -1, dr_a.Item("IdDiseno"))
            impresora = IIf(IsDBNull(dr_a.Item("Impresora")) = True, 1, dr_a.Item("Impresora"))
        End If

        ' Closes the reader before the other queries below open their own.
        dr_a.Close()
        ' A zero codigo_etiqueta means a new design. The form gets default margins and layout, and
        ' every group stays hidden until the user names the label.
        If codigo_etiqueta = 0 Then
            bt_on_codigobarras.Valor = False
            bt_on_color.Valor = False
            bt_on_nombre.Valor = False
            bt_on_pvp.Valor = False
            bt_on_talla.Valor = False
            tipofuente = 0
            ' Each margin defaults to 5. The default grid of 20 per row and 6 per column is the
            ' same pair that cargarValoresImpre maps to the cmd80 preset, which is why cmd80 is
            ' the button highlighted here.
            txt_a.Text = 5
            txt_b.Text = 5
            txt_c.Text = 5
            txt_d.Text = 5
            txt_e.Text = 5
            txt_f.Text = 5
            txt_etiqxfila.Text = 20
            txt_etixcol.Text = 6
            cmd80.BackColor = Color.LightGreen
            txt_altoetiqueta.Text = 25
            txt_anchoetiqueta.Text = 40
            txt_altopapel.Text = 297
            txt_anchopapel.Text = 210
            ' The printer buttons are built now even though their panel is hidden, so they are
            ' ready when the panel is shown later.
            cprintsOn()
            Group_datos.Visible = False
            Group_impresora.Visible = False
            panel_impresoras.Visible = False
            Group_tamano.Visible = False
            Group_margenes.Visible = False
            Group_diseno.Visible = False
            cmdGuardarDiseño.Visible = False
            txt_nombreetiqueta.BackColor = colores.ObtenerColor_Foco
            txt_nombreetiqueta.Focus()
        Else
            ' This path loads an existing design. The printer buttons are built before
            ' cargarValoresImpre runs, and the controls are locked last, so the loaded values open
            ' read-only until cmd_modificar is used.
            Group_impresora.Visible = True
            panel_impresoras.Visible = True
            cprintsOn()
            cargarValoresImpre()
            cmd_modificar.Visible = True
            cmdGuardarDiseño.Visible = False
            BloquearControles()
        End If
        ' Places the name box directly after its label, and Label2 5 pixels after the box. For
        ' example, a label with Left 10 and Width 80 puts the box at 90; with a box Width of 200,
        ' Label2 lands at 295.
        txt_nombreetiqueta.Left = lb_nombreetiqueta.Left + lb_nombreetiqueta.Width
        Label2.Left = txt_nombreetiqueta.Left + txt_nombreetiqueta.Width + 5
    End Sub

    ''' <summary>
    ''' Disables exactly the controls that Controles re-enables, so the two lists must be changed
    ''' together. Neither list touches txt_etiqxfila.
    ''' </summary>
    Private Sub BloquearControles()

        bt_on_nombre.Enabled = False
        bt_on_talla.Enabled = False
        bt_on_color.Enabled = False
        bt_on_pvp.Enabled = False
        bt_on_codigobarras.Enabled = False

        check_nombre_neg.Enabled = False
        check_talla_neg.Enabled = False
        check_color_neg.Enabled = False
        check_pvp_neg.Enabled = False
        check_codigo_neg.Enabled = False

        panel_impresoras.Enabled = False

        txt_altopapel.Enabled = False
        txt_anchopapel.Enabled = False
        txt_etixcol.Enabled = False
        txt_altoetiqueta.Enabled = False
        txt_anchoetiqueta.Enabled = False

        txt_a.Enabled = False
        txt_b.Enabled = False
        txt_c.Enabled = False
        txt_d.Enabled = False
        txt_e.Enabled = False
        txt_f.Enabled = False

    End Sub

    ''' <summary>
    ''' Mirror of BloquearControles: turns the same switches, bold checks, printer panel, size boxes
    ''' and margin boxes back on.
    ''' </summary>
    Private Sub Controles()

        bt_on_nombre.Enabled = True
        bt_on_talla.Enabled = True
        bt_on_color.Enabled = True
        bt_on_pvp.Enabled = True
        bt_on_codigobarras.Enabled = True

        check_nombre_neg.Enabled = True
        check_talla_neg.Enabled = True
        check_color_neg.Enabled = True
        check_pvp_neg.Enabled = True
        check_codigo_neg.Enabled = True

        panel_impresoras.Enabled = True

        txt_altopapel.Enabled = True
        txt_anchopapel.Enabled = True
        txt_etixcol.Enabled = True
        txt_altoetiqueta.Enabled = True
        txt_anchoetiqueta.Enabled = True

        txt_a.Enabled = True
        txt_b.Enabled = True
        txt_c.Enabled = True
        txt_d.Enabled = True
        txt_e.Enabled = True
        txt_f.Enabled = True

    End Sub

    ''' <summary>
    ''' Shows the design groups first, then loads the design whose idEtiqueta is codigo_etiqueta.
    ''' Every row returned is applied in turn, so if there are several, the last row's values are
    ''' the ones left on screen.
    ''' </summary>
    Private Sub cargarValoresImpre()

        Group_datos.Visible = True
        Group_diseno.Visible = True
        Group_impresora.Visible = True
        panel_impresoras.Visible = True
        GroupNumEtiquetas.Visible = True
        GroupBox3.Visible = True

        Dim cadenaDiseño As String = "SELECT Impresora,Nombre,Formulario,Margen_a,Margen_b,Margen_c,Margen_d,Margen_e,Margen_Entre,Etiqu_xFila,Etiqu_xColum,Etiqu_Alto,Etiqu_Ancho,Hoja_Alto,Hoja_Ancho FROM " & tabla_empresa & "_EtiquetasDiseno WHERE idEtiqueta=" & codigo_etiqueta
        Dim activo As String
        Dim negrita As String
        Dim drImpre As DataTableReader

        drImpre = conexion.ConsultaBD_DataTableReader(cadenaDiseño)
        ' The code label is set before any row is read, so it shows the code even when no row
        ' matches.
        lb_codigoetiqueta.Text = codigo_etiqueta

        While drImpre.Read

            txt_nombreetiqueta.Text = IIf(IsDBNull(drImpre.Item("Nombre")) = True, "", drImpre.Item("Nombre"))

            ' Each field uses a pair of values. An "activo" of 1 turns the switch on and shows
            ' that field's preview line; any other value turns the switch off but leaves the
            ' preview line's visibility as it was. The following "negrita" value sets the bold
            ' check the same way.
            activo = drImpre.Item("")
            If activo = 1 Then
                bt_on_nombre.Valor = True
                txtLinea_nombre.Visible = True
            Else
                bt_on_nombre.Valor = False
            End If
            negrita = drImpre.Item("")
            If negrita = 1 Then
                check_nombre_neg.Checked = True
            Else
                check_nombre_neg.Checked = False
            End If

            activo = drImpre.Item("")
            If activo = 1 Then
                bt_on_talla.Valor = True
                txtLinea_talla.Visible = True
            Else
                bt_on_talla.Valor = False
            End If
            negrita = drImpre.Item("")
            If negrita = 1 Then
                check_talla_neg.Checked = True
            Else
                check_talla_neg.Checked = False
            End If

            activo = drImpre.Item("")
            If activo = 1 Then
                bt_on_color.Valor = True
                txtLinea_color.Visible = True
            Else
                bt_on_color.Valor = False
            End If
            negrita = drImpre.Item("")
            If negrita = 1 Then
                check_color_neg.Checked = True
            Else
                check_color_neg.Checked = False
            End If

            activo = drImpre.Item("")
            If activo = 1 Then
                bt_on_pvp.Valor = True
                txtLinea_pvp.Visible = True
            Else
                bt_on_pvp.Valor = False
            End If
            negrita = drImpre.Item("")
            If negrita = 1 Then
                check_pvp_neg.Checked = True
            Else
                check_pvp_neg.Checked = False
            End If

            activo = drImpre.Item("")
            If activo = 1 Then
                bt_on_codigobarras.Valor = True
                txtCodBarras.Visible = True
            Else
                bt_on_codigobarras.Valor = False
            End If
            negrita = drImpre.Item("")
            If negrita = 1 Then
                check_codigo_neg.Checked = True
            Else
                check_codigo_neg.Checked = False
            End If

            ' The Formulario column holds the chosen printer name. A null name shows an empty
            ' printer label.
            lb_impresora.Text = "Impresora:" & IIf(IsDBNull(drImpre.Item("Formulario")) = True, "", drImpre.Item("Formulario"))
            cImpresoraFormulario = IIf(IsDBNull(drImpre.Item("Formulario")) = True, "", drImpre.Item("Formulario"))

            ' Fills the margin boxes in order: Margen_a to Margen_e go to txt_a to txt_e, and
            ' Margen_Entre goes to txt_f.
            txt_a.Text = drImpre.Item("Margen_a")
            txt_b.Text = drImpre.Item("Margen_b")
            txt_c.Text = drImpre.Item("Margen_c")
            txt_d.Text = drImpre.Item("Margen_d")
            txt_e.Text = drImpre.Item("Margen_e")
            txt_f.Text = drImpre.Item("Margen_Entre")

            txt_etiqxfila.Text = drImpre.Item("Etiqu_xFila")
            txt_etixcol.Text = drImpre.Item("Etiqu_xColum")
            txt_altoetiqueta.Text = drImpre.Item("Etiqu_Alto")
            txt_anchoetiqueta.Text = drImpre.Item("Etiqu_Ancho")
            txt_altopapel.Text = drImpre.Item("Hoja_Alto")
            txt_anchopapel.Text = drImpre.Item("Hoja_Ancho")

            limpiarColor()

            ' Picks the preset button that matches the column-by-row layout. For example, 3
            ' columns by 13 rows lights cmd40, and 2 by 10 lights cmd33. A pair not in the list
            ' lights no button. An empty value falls back to 6 by 20 with cmd80.
            If txt_etiqxfila.Text.Length > 0 And txt_etixcol.Text.Length > 0 Then
                If txt_etixcol.Text = "3" And txt_etiqxfila.Text = "13" Then
                    cmd40.BackColor = Color.LightGreen
                ElseIf txt_etixcol.Text = "4" And txt_etiqxfila.Text = "13" Then
                    cmd60.BackColor = Color.LightGreen
                ElseIf txt_etixcol.Text = "6" And txt_etiqxfila.Text = "20" Then
                    cmd80.BackColor = Color.LightGreen
                ElseIf txt_etixcol.Text = "2" And txt_etiqxfila.Text = "7" Then
                    cmd27.BackColor = Color.LightGreen
                ElseIf txt_etixcol.Text = "3" And txt_etiqxfila.Text = "10" Then
                    cmd44.BackColor = Color.LightGreen
                ElseIf txt_etixcol.Text = "2" And txt_etiqxfila.Text = "10" Then
                    cmd33.BackColor = Color.LightGreen
                End If
            Else
                txt_etiqxfila.Text = 20
                txt_etixcol.Text = 6
                cmd80.BackColor = Color.LightGreen
            End If

        End While
        drImpre.Close()

    End Sub


    ''' <summary>
    ''' Builds one ObjetoPanel per installed printer. The button color uses contador Mod 4, so the
    ''' fifth printer (contador 4) gets index 0 again. The full list is handed to panel_impresoras
    ''' once, after the loop.
    ''' </summary>
    Private Sub cprintsOn()

        Dim contador = 0
        Dim listimpre As New List(Of Object)()
        For Each strImpresora As String In PrinterSettings.InstalledPrinters

            objpanel_Imp = New ObjetoPanel
            Dim colorIcono As Integer = contador Mod 4

            objpanel_Imp.ColorBoton = BuscarColorIcono(colorIcono)
            objpanel_Imp.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objpanel_Imp.ColorLetraLabel = lblTitulo.ForeColor
            objpanel_Imp.TextoBoton = strImpresora.ToString
            objpanel_Imp.FuenteTextoBoton = New Font("Century Gothic", 9, FontStyle.Bold)
            objpanel_Imp.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
            objpanel_Imp.ColorMarcoBoton = colores.ObtenerColor_MarcoBoton
            objpanel_Imp.MostrarImagen = False
            objpanel_Imp.VisibleLabel = False

            ' Each button carries the impresora value current at build time together with its
            ' printer name. imprime_click reads only the name.
            Dim v As New ValorPanel(impresora, strImpresora.ToString)
            objpanel_Imp.Valor = v
            AddHandler objpanel_Imp.ClickBoton, AddressOf imprime_click
            listimpre.Add(objpanel_Imp)
            contador = contador + 1

        Next
        panel_impresoras.MostrarLista(listimpre)

    End Sub

    ''' <summary>
    ''' valor2 is the clicked ObjetoPanel. Its ValorPanel name becomes the shown printer and
    ''' cImpresoraFormulario, and the groups for label count and GroupBox3 are made visible.
    ''' </summary>
    Private Sub imprime_click(valor1 As Object, valor2 As Object)

        Dim v As New ObjetoPanel
        v = valor2
        Dim val As ValorPanel = v.Valor
        lb_impresora.Text = "Impresora:" & val.nombre
        cImpresoraFormulario = val.nombre
        GroupNumEtiquetas.Visible = True
        GroupBox3.Visible = True

    End Sub

    ''' <summary>
    ''' Sets cnombre_formulario to "Etiquetas" only when it is empty, leaving any existing name
    ''' alone.
    ''' </summary>
    Public Sub ModoCambios()

        If cnombre_formulario = "" Then
            cnombre_formulario = "Etiquetas"
        End If

    End Sub

    ''' <summary>
    ''' cprintsOn passes only the values 0 to 3, and each of them returns colores.ObtenerColor_Foco.
    ''' </summary>
    Private Function BuscarColorIcono(numeroColor As Object) As Color

        Select Case numeroColor
            Case 0
                Return colores.ObtenerColor_Foco
            Case 1
                Return colores.ObtenerColor_Foco
            Case 2
                Return colores.ObtenerColor_Foco
            Case 3
                Return colores.ObtenerColor_Foco
        End Select

    End Function

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs)


    End Sub

    Private Sub cargarvalores_control()


    End Sub

    ''' <summary>
    ''' Runs a query built from codigo and returns IdDiseno from the first row read. If no row is
    ''' read, it returns idDiseno's initial value.
    ''' </summary>
    Private Function ObtenerIdDiseno(codigo As Long) As String

        Dim idDiseno As String = ""
        Dim sentencia As String = "" & codigo & ""
        Dim drDiseno As DataTableReader = conexion.ConsultaBD_DataTableReader(sentencia)
        If drDiseno.Read Then idDiseno = drDiseno.Item("IdDiseno")
        Return idDiseno

    End Function

End Class
