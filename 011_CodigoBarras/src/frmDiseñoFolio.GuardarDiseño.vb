' Saves the label-sheet design entered on the form, either by inserting a new design row or by
' updating an existing one, depending on the value of DisenoElegido. The insert path reads one
' value from a query and adds one to it to get the new design code. It then fills a DataTable
' through an OleDb adapter, builds one new row from the form's toggles, check boxes and text
' boxes, and lets the adapter's generated INSERT write it. The update path builds the same
' settings as a string of column='value' pairs and hands it to Consulta.Update_BD_Local with a
' condition taken from lb_codigoetiqueta. Both paths then share one closing sequence that hides
' the save button, sets DialogResult to OK and closes the form.
Imports System.Data.OleDb
Imports System.Object

Partial Public Class frmDiseñoFolio
    Inherits System.Windows.Forms.Form

#Region "Codigo No usado"
    Private Sub GuardarDiseño()


        ' Accumulates the update branch's assignment list; each piece is appended followed by the
        ' separator string stored under 5522.
        Dim ar As String = ""
        Dim nombre As String
        Dim talla As String
        Dim color As String
        Dim pvp As String
        Dim codigo_barras As String
        Dim nombre_neg As String
        Dim talla_neg As String
        Dim color_neg As String
        Dim pvp_neg As String
        Dim codigo_neg As String
        Dim a1 As Integer
        Dim b1 As Integer
        Dim c1 As Integer
        Dim d1 As Integer
        Dim e1 As Integer
        Dim f1 As Integer
        Dim etiq_x_fila As Integer
        Dim etiq_x_col As Integer
        Dim alto_etiqueta As Integer
        Dim ancho_etiqueta As Integer
        Dim alto_folio As Integer
        Dim ancho_folio As Integer

        Dim codigo_AI As Integer
        Dim codigo_disenoE As String
        Dim FormatoSQLAI As String = Cadenas.Almacen.Obtener(19849)

        Dim lin_ACT As System.Data.DataTableReader
        ' The first row of this reader supplies the current code, from which the new design's code
        ' is derived.
        lin_ACT = Consulta.ConsultaBD_DataTableReader(FormatoSQLAI)


        ' With no row, or a null column, the base code is 0, so the new design gets code 1.
        If lin_ACT.Read Then
            codigo_AI = IIf(IsDBNull(lin_ACT(Cadenas.Almacen.Obtener(19970))), 0, lin_ACT(Cadenas.Almacen.Obtener(19970)))
        Else
            codigo_AI = 0
        End If


        ' The Integer sum is converted to text on assignment, so a stored 41 gives "42".
        codigo_disenoE = codigo_AI + 1

        ' Only two values of DisenoElegido save anything; any other value skips both branches but
        ' still reaches the shared tail, which closes the form with DialogResult OK.
        If DisenoElegido = Cadenas.Almacen.Obtener(19995) Then
            Dim I As Integer
            Dim sConsultaBD As String
            Dim dtbDatos As DataTable
            Dim dtaFolio As OleDbDataAdapter
            Dim dtcFolio As OleDbCommandBuilder
            Dim rowFolio As DataRow
            Dim lngRegistrosActualizados As Integer

            ' Inicializar informacion
            dtbDatos = New DataTable
            sConsultaBD = Cadenas.Almacen.Obtener(20010)
            ' The adapter's select query defines the table schema that NewRow and the command
            ' builder rely on.
            dtaFolio = New OleDbDataAdapter(sConsultaBD, Consulta._conexion)
            dtcFolio = New OleDbCommandBuilder(dtaFolio)
            ' The command builder derives the INSERT from the select query, and True names its
            ' parameters after the columns.
            dtaFolio.InsertCommand = dtcFolio.GetInsertCommand(True)
            ' Obtener informacion
            lngRegistrosActualizados = dtaFolio.Fill(dtbDatos)
            ' NewRow only shapes a row to the filled schema; it stays detached until Rows.Add, so
            ' the steps below can still exit without touching the table.
            rowFolio = dtbDatos.NewRow
            ' Actualizar informacion
            Dim aca As Boolean = False
            Dim nivel As Integer = 0
            ' The code computed from the first query becomes the new row's key value.
            rowFolio.Item(Cadenas.Almacen.Obtener(20057)) = codigo_disenoE

            ' An empty name shows a message and leaves without saving, so the form stays open.
            If txt_nombreetiqueta.Text = "" Then
                MsgBox(Cadenas.Almacen.Obtener(19808), )
                Exit Sub
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(19474)) = IIf(IsDBNull(txt_nombreetiqueta.Text), Cadenas.Almacen.Obtener(2888), txt_nombreetiqueta.Text)
            End If

            ' This toggle is compared with CBool of a stored string, while the other toggles below
            ' are compared with True directly.
            If bt_on_nombre.Valor = CBool(Cadenas.Almacen.Obtener(5360)) Then
                rowFolio.Item(Cadenas.Almacen.Obtener(19503)) = Cadenas.Almacen.Obtener(4389)
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(19503)) = Cadenas.Almacen.Obtener(3437)
            End If
            ' Every option from here on is stored as one of two strings: the one under 4389 when
            ' the control is on and the one under 3437 when it is off.
            If check_nombre_neg.Checked = True Then
                rowFolio.Item(Cadenas.Almacen.Obtener(19516)) = Cadenas.Almacen.Obtener(4389)
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(19516)) = Cadenas.Almacen.Obtener(3437)
            End If

            If check_nombre_cen.Checked = True Then
                rowFolio.Item(Cadenas.Almacen.Obtener(20070)) = Cadenas.Almacen.Obtener(4389)
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(20070)) = Cadenas.Almacen.Obtener(3437)
            End If

            ' Each field has three settings: shown (the toggle), a check box ending in _neg and a
            ' check box ending in _cen, and each setting goes to its own column.
            If bt_on_talla.Valor = True Then
                rowFolio.Item(Cadenas.Almacen.Obtener(19545)) = Cadenas.Almacen.Obtener(4389)
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(19545)) = Cadenas.Almacen.Obtener(3437)
            End If
            If check_talla_neg.Checked = True Then
                rowFolio.Item(Cadenas.Almacen.Obtener(19570)) = Cadenas.Almacen.Obtener(4389)
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(19570)) = Cadenas.Almacen.Obtener(3437)
            End If
            If check_talla_cen.Checked = True Then
                rowFolio.Item(Cadenas.Almacen.Obtener(20101)) = Cadenas.Almacen.Obtener(4389)
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(20101)) = Cadenas.Almacen.Obtener(3437)
            End If

            If bt_on_color.Valor = True Then
                rowFolio.Item(Cadenas.Almacen.Obtener(19597)) = Cadenas.Almacen.Obtener(4389)
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(19597)) = Cadenas.Almacen.Obtener(3437)
            End If
            If check_color_neg.Checked = True Then
                rowFolio.Item(Cadenas.Almacen.Obtener(19608)) = Cadenas.Almacen.Obtener(4389)
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(19608)) = Cadenas.Almacen.Obtener(3437)
            End If
            If check_color_cen.Checked = True Then
                rowFolio.Item(Cadenas.Almacen.Obtener(20130)) = Cadenas.Almacen.Obtener(4389)
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(20130)) = Cadenas.Almacen.Obtener(3437)
            End If

            If bt_on_pvp.Valor = True Then
                rowFolio.Item(Cadenas.Almacen.Obtener(19635)) = Cadenas.Almacen.Obtener(4389)
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(19635)) = Cadenas.Almacen.Obtener(3437)
            End If

            If check_pvp_neg.Checked = True Then
                rowFolio.Item(Cadenas.Almacen.Obtener(19642)) = Cadenas.Almacen.Obtener(4389)
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(19642)) = Cadenas.Almacen.Obtener(3437)
            End If

            If check_pvp_cen.Checked = True Then
                rowFolio.Item(Cadenas.Almacen.Obtener(20159)) = Cadenas.Almacen.Obtener(4389)
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(20159)) = Cadenas.Almacen.Obtener(3437)
            End If


            If bt_on_codigobarras.Valor = True Then
                rowFolio.Item(Cadenas.Almacen.Obtener(19665)) = Cadenas.Almacen.Obtener(4389)
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(19665)) = Cadenas.Almacen.Obtener(3437)
            End If

            If check_codigo_neg.Checked = True Then
                rowFolio.Item(Cadenas.Almacen.Obtener(19690)) = Cadenas.Almacen.Obtener(4389)
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(19690)) = Cadenas.Almacen.Obtener(3437)
            End If

            If check_codigo_cen.Checked = True Then
                rowFolio.Item(Cadenas.Almacen.Obtener(20184)) = Cadenas.Almacen.Obtener(4389)
            Else
                rowFolio.Item(Cadenas.Almacen.Obtener(20184)) = Cadenas.Almacen.Obtener(3437)
            End If

            ' Val reads the leading number of the text, so "12.5mm" gives 12.5 and empty text
            ' gives 0. That number, not the text, is written to the column.
            rowFolio.Item(Cadenas.Almacen.Obtener(20227)) = IIf(IsDBNull(Val(txt_a.Text)), Cadenas.Almacen.Obtener(3437), Val(txt_a.Text))
            rowFolio.Item(Cadenas.Almacen.Obtener(20230)) = IIf(IsDBNull(Val(txt_b.Text)), Cadenas.Almacen.Obtener(3437), Val(txt_b.Text))
            rowFolio.Item(Cadenas.Almacen.Obtener(20233)) = IIf(IsDBNull(Val(txt_c.Text)), Cadenas.Almacen.Obtener(3437), Val(txt_c.Text))
            rowFolio.Item(Cadenas.Almacen.Obtener(20236)) = IIf(IsDBNull(Val(txt_d.Text)), Cadenas.Almacen.Obtener(3437), Val(txt_d.Text))
            rowFolio.Item(Cadenas.Almacen.Obtener(19567)) = IIf(IsDBNull(Val(txt_e.Text)), Cadenas.Almacen.Obtener(3437), Val(txt_e.Text))
            rowFolio.Item(Cadenas.Almacen.Obtener(20239)) = IIf(IsDBNull(Val(txt_f.Text)), Cadenas.Almacen.Obtener(3437), Val(txt_f.Text))
            ' The label and paper dimensions follow the same Val rule as the offsets above.
            rowFolio.Item(Cadenas.Almacen.Obtener(20242)) = IIf(IsDBNull(Val(txt_etiqxfila.Text)), Cadenas.Almacen.Obtener(4389), Val(txt_etiqxfila.Text))
            rowFolio.Item(Cadenas.Almacen.Obtener(19793)) = IIf(IsDBNull(Val(txt_etixcol.Text)), Cadenas.Almacen.Obtener(26313), Val(txt_etixcol.Text))
            rowFolio.Item(Cadenas.Almacen.Obtener(20253)) = IIf(IsDBNull(Val(txt_altoetiqueta.Text)), Cadenas.Almacen.Obtener(20278), Val(txt_altoetiqueta.Text))
            rowFolio.Item(Cadenas.Almacen.Obtener(20283)) = IIf(IsDBNull(Val(txt_anchoetiqueta.Text)), Cadenas.Almacen.Obtener(20310), Val(txt_anchoetiqueta.Text))
            rowFolio.Item(Cadenas.Almacen.Obtener(20315)) = IIf(IsDBNull(Val(txt_altopapel.Text)), Cadenas.Almacen.Obtener(20278), Val(txt_altopapel.Text))
            rowFolio.Item(Cadenas.Almacen.Obtener(20334)) = IIf(IsDBNull(Val(txt_anchopapel.Text)), Cadenas.Almacen.Obtener(20310), Val(txt_anchopapel.Text))
            ' The row records the current user under one column and today's date under another.
            rowFolio.Item(Cadenas.Almacen.Obtener(19774)) = IIf(IsDBNull(UsuarioActual), "", UsuarioActual)
            ' ToShortDateString follows the current culture, so the stored date text depends on
            ' the machine's regional settings.
            rowFolio.Item(Cadenas.Almacen.Obtener(20355)) = Today.ToShortDateString
            rowFolio.Item(Cadenas.Almacen.Obtener(19556)) = Cadenas.Almacen.Obtener(3437)

            rowFolio.Item(Cadenas.Almacen.Obtener(20366)) = Cadenas.Almacen.Obtener(9011)
            ' The filled rows stay Unchanged, so Update sends only this Added row through the
            ' INSERT command; its return value is the number of rows written.
            dtbDatos.Rows.Add(rowFolio)
            lngRegistrosActualizados = dtaFolio.Update(dtbDatos)
            ' The table, builder and adapter are disposed once the insert has run, and none of
            ' them is used again below.
            dtbDatos.Dispose()
            dtcFolio.Dispose()
            dtaFolio.Dispose()
            ' This further statement runs through GrabacionBD only after the adapter's insert has
            ' completed.
            Dim ErroresAI As Integer = Consulta.GrabacionBD(Cadenas.Almacen.Obtener(20393))
            ' Hiding the save button here happens again in the shared tail, so it also holds after
            ' the update branch.
            cmdGuardarDiseño.Visible = False
        ElseIf DisenoElegido = Cadenas.Almacen.Obtener(19378) Then

            ' This branch maps the same controls to the same two strings, but it keeps them in
            ' locals for the text it builds.
            If bt_on_nombre.Valor = CBool(Cadenas.Almacen.Obtener(5360)) Then
                nombre = Cadenas.Almacen.Obtener(4389)
            Else
                nombre = Cadenas.Almacen.Obtener(3437)
            End If

            If check_nombre_neg.Checked = True Then
                nombre_neg = Cadenas.Almacen.Obtener(4389)
            Else
                nombre_neg = Cadenas.Almacen.Obtener(3437)
            End If

            If bt_on_talla.Valor = True Then
                talla = Cadenas.Almacen.Obtener(4389)
            Else
                talla = Cadenas.Almacen.Obtener(3437)
            End If
            If check_talla_neg.Checked = True Then
                talla_neg = Cadenas.Almacen.Obtener(4389)
            Else
                talla_neg = Cadenas.Almacen.Obtener(3437)
            End If

            If bt_on_color.Valor = True Then
                color = Cadenas.Almacen.Obtener(4389)
            Else
                color = Cadenas.Almacen.Obtener(3437)
            End If
            If check_color_neg.Checked = True Then
                color_neg = Cadenas.Almacen.Obtener(4389)
            Else
                color_neg = Cadenas.Almacen.Obtener(3437)
            End If

            If bt_on_pvp.Valor = True Then
                pvp = Cadenas.Almacen.Obtener(4389)
            Else
                pvp = Cadenas.Almacen.Obtener(3437)
            End If

            If check_pvp_neg.Checked = True Then
                pvp_neg = Cadenas.Almacen.Obtener(4389)
            Else
                pvp_neg = Cadenas.Almacen.Obtener(3437)
            End If

            If bt_on_codigobarras.Valor = True Then
                codigo_barras = Cadenas.Almacen.Obtener(4389)
            Else
                codigo_barras = Cadenas.Almacen.Obtener(3437)
            End If

            If check_codigo_neg.Checked = True Then
                codigo_neg = Cadenas.Almacen.Obtener(4389)
            Else
                codigo_neg = Cadenas.Almacen.Obtener(3437)
            End If

            ' This branch reads the text with Val, as the insert branch does, so empty text gives 0
            ' and "12abc" gives 12. Fractions are rounded half to even, so 2.5 becomes 2 and 3.5
            ' becomes 4.
            alto_folio = CInt(Val(txt_altopapel.Text))
            ' Assigning to Integer fails at run time if Val gives a number outside the Integer
            ' range, and nothing is saved in that case.
            ancho_folio = CInt(Val(txt_anchopapel.Text))
            etiq_x_col = CInt(Val(txt_etixcol.Text))
            etiq_x_fila = CInt(Val(txt_etiqxfila.Text))
            alto_etiqueta = CInt(Val(txt_altoetiqueta.Text))
            ancho_etiqueta = CInt(Val(txt_anchoetiqueta.Text))


            a1 = CInt(Val(txt_a.Text))
            b1 = CInt(Val(txt_b.Text))
            c1 = CInt(Val(txt_c.Text))
            d1 = CInt(Val(txt_d.Text))
            e1 = CInt(Val(txt_e.Text))
            f1 = CInt(Val(txt_f.Text))

            ' Single quotes in the name are doubled, so O'Neil becomes O''Neil inside the quoted
            ' value.
            ar = Cadenas.Almacen.Obtener(20436) + Replace(txt_nombreetiqueta.Text, "'", "''") + Cadenas.Almacen.Obtener(5522)

            ' Each visibility and bold choice is appended between its own prefix string and the
            ' shared separator.
            ar = ar + Cadenas.Almacen.Obtener(20467) + nombre + Cadenas.Almacen.Obtener(5522)

            ar = ar + Cadenas.Almacen.Obtener(20482) + nombre_neg + Cadenas.Almacen.Obtener(5522)

            ar = ar + Cadenas.Almacen.Obtener(20513) + talla + Cadenas.Almacen.Obtener(5522)

            ar = ar + Cadenas.Almacen.Obtener(20526) + talla_neg + Cadenas.Almacen.Obtener(5522)

            ar = ar + Cadenas.Almacen.Obtener(20555) + color + Cadenas.Almacen.Obtener(5522)

            ar = ar + Cadenas.Almacen.Obtener(20568) + color_neg + Cadenas.Almacen.Obtener(5522)

            ar = ar + Cadenas.Almacen.Obtener(20597) + pvp + Cadenas.Almacen.Obtener(5522)

            ar = ar + Cadenas.Almacen.Obtener(20606) + pvp_neg + Cadenas.Almacen.Obtener(5522)

            ar = ar + Cadenas.Almacen.Obtener(20631) + codigo_barras + Cadenas.Almacen.Obtener(5522)

            ar = ar + Cadenas.Almacen.Obtener(20658) + codigo_neg + Cadenas.Almacen.Obtener(5522)

            ' The centred options go in under the insert branch's column names, each as COLUMN='value'
            ' with the same pair of values and the same separator.
            ar = ar + Cadenas.Almacen.Obtener(20070) + "='" + If(check_nombre_cen.Checked, Cadenas.Almacen.Obtener(4389), Cadenas.Almacen.Obtener(3437)) + Cadenas.Almacen.Obtener(5522)
            ar = ar + Cadenas.Almacen.Obtener(20101) + "='" + If(check_talla_cen.Checked, Cadenas.Almacen.Obtener(4389), Cadenas.Almacen.Obtener(3437)) + Cadenas.Almacen.Obtener(5522)
            ar = ar + Cadenas.Almacen.Obtener(20130) + "='" + If(check_color_cen.Checked, Cadenas.Almacen.Obtener(4389), Cadenas.Almacen.Obtener(3437)) + Cadenas.Almacen.Obtener(5522)
            ar = ar + Cadenas.Almacen.Obtener(20159) + "='" + If(check_pvp_cen.Checked, Cadenas.Almacen.Obtener(4389), Cadenas.Almacen.Obtener(3437)) + Cadenas.Almacen.Obtener(5522)
            ar = ar + Cadenas.Almacen.Obtener(20184) + "='" + If(check_codigo_cen.Checked, Cadenas.Almacen.Obtener(4389), Cadenas.Almacen.Obtener(3437)) + Cadenas.Almacen.Obtener(5522)

            ' The & operator turns the Integer into text, so an offset of 5 is appended as "5".
            ar = ar & Cadenas.Almacen.Obtener(20701) & a1 & Cadenas.Almacen.Obtener(5522)

            ar = ar & Cadenas.Almacen.Obtener(20706) & b1 & Cadenas.Almacen.Obtener(5522)

            ar = ar & Cadenas.Almacen.Obtener(20711) & c1 & Cadenas.Almacen.Obtener(5522)

            ar = ar & Cadenas.Almacen.Obtener(20716) & d1 & Cadenas.Almacen.Obtener(5522)

            ar = ar & Cadenas.Almacen.Obtener(20721) & e1 & Cadenas.Almacen.Obtener(5522)

            ' The order in which the pieces are appended is the order of the assignments in the
            ' final text.
            ar = ar & Cadenas.Almacen.Obtener(20726) & f1 & Cadenas.Almacen.Obtener(5522)

            ar = ar & Cadenas.Almacen.Obtener(20731) & etiq_x_fila & Cadenas.Almacen.Obtener(5522)

            ar = ar & Cadenas.Almacen.Obtener(20744) & etiq_x_col & Cadenas.Almacen.Obtener(5522)

            ar = ar & Cadenas.Almacen.Obtener(20761) & alto_etiqueta & Cadenas.Almacen.Obtener(5522)

            ar = ar & Cadenas.Almacen.Obtener(20788) & ancho_etiqueta & Cadenas.Almacen.Obtener(5522)

            ar = ar & Cadenas.Almacen.Obtener(20817) & alto_folio & Cadenas.Almacen.Obtener(5522)

            ' The label and paper sizes close the numeric part, just as they did in the insert
            ' branch.
            ar = ar & Cadenas.Almacen.Obtener(20838) & ancho_folio & Cadenas.Almacen.Obtener(5522)

            ' The user name has its quotes doubled in the same way as the label name.
            ar = ar + Cadenas.Almacen.Obtener(26320) + Replace(UsuarioActual, "'", "''") + Cadenas.Almacen.Obtener(5522)

            ' The row to update is picked by Val of the label text, so a non-numeric label selects
            ' code 0.
            Consulta.Update_BD_Local(Cadenas.Almacen.Obtener(20903), ar, "", False, Cadenas.Almacen.Obtener(20922) & Val(lb_codigoetiqueta.Text) & Cadenas.Almacen.Obtener(2888), False, "", "", "", -1)

        End If
        ' The shared tail runs after either branch and after neither; only the empty-name exit in
        ' the insert branch skips it.
        cmdGuardarDiseño.Visible = False
        cmd_modificar.Visible = True
        ' The form drops its instancia reference before it closes.
        instancia = Nothing
        ' Callers that show the form modally receive OK here, whether or not a row was written.
        DialogResult = DialogResult.OK
        ' The name box is cleared before the form closes, so the next save cannot reuse the old
        ' name by accident.
        txt_nombreetiqueta.Text = ""
        ' Close runs last, after every database call above has returned.
        Me.Close()


    End Sub
#End Region
End Class
