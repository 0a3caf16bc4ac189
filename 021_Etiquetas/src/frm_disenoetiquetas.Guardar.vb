' Saves the label template being designed on this form to the ETIQUETAS_DISEÑO table, picking the
' path from _currentMode. It first reads the highest existing design code to derive the next one.
' Mode "1" adds a new row through a data adapter whose INSERT is generated by a command builder.
' Mode "2" packs the same settings into one tagged string and passes it to
' _database.Update_BD_Local. Both paths, and any other mode value, end by resetting the buttons,
' clearing _instance and closing the dialog with an OK result.
Imports System.Data.OleDb

Partial Public Class frm_disenoetiquetas
    Inherits Form

    Private Sub SaveLabelDesign()

        Dim SQLCadSQL As String = ""
        Dim filaUltimo As Integer
        Dim codigoDiseño As String
        Dim nombre_on As String
        Dim RDNombre_on As String
        Dim talla_on As String
        Dim RDTalla_on As String
        Dim color_on As String
        Dim RDColor_on As String
        Dim pvp_on As String
        Dim RDPvp_on As String
        Dim codigo_on As String
        Dim RDCodigo_on As String
        Dim margenIzquierda As Integer
        Dim margenSuperior As Integer
        Dim separacionColumnas As Integer
        Dim separacionFilas As Integer
        Dim altoPapel As Integer
        Dim anchoPapel As Integer
        Dim etiquetasPorFila As Integer
        Dim etiquetasPorColumna As Integer
        Dim altoEtiqueta As Integer
        Dim anchoEtiqueta As Integer
        Dim altoPapelReal As Integer
        Dim anchoPapelReal As Integer
        Dim RDBSQL As OleDbDataReader
        Dim RDB_CadSQL As String
        Dim reg As Integer
        Dim max_cod As String
        Dim objdataset1 As DataTable
        Dim objadapter1 As OleDbDataAdapter
        Dim objcb1 As OleDbCommandBuilder
        Dim miRegistro As DataRow
        Dim bln_NuevaEtiqueta As Boolean = False
        Dim intCodigoEtiqueta As Integer = 0

        'Para añadir una plantilla de etiquetas
        RDB_CadSQL = "SELECT MAX(Cod_Etiq_Diseño) AS MAXCOD FROM ETIQUETAS_DISEÑO"

        ' ConsultaBD returns a reader that is positioned before the first row, so Read must be
        ' called before the MAXCOD column can be read.
        RDBSQL = _database.ConsultaBD(RDB_CadSQL)

        If RDBSQL.Read = True Then

            ' MAX over an empty table returns one row holding NULL, so the DBNull test maps that
            ' case to 0. IIf evaluates both of its arguments, but reading the column twice is
            ' harmless here.
            filaUltimo = IIf(IsDBNull(RDBSQL("MAXCOD")), 0, RDBSQL("MAXCOD"))
        Else

            ' This branch runs only if the query returns no row at all. It gives the same result
            ' as an empty table.
            filaUltimo = 0

        End If

        ' The next code is one above the current maximum, and the sum is stored as a String. For
        ' example, MAX 7 gives "8", and an empty table gives "1".
        codigoDiseño = filaUltimo + 1

        ' "1" takes the insert path and "2" takes the update path. Any other value saves nothing
        ' but still runs the common closing steps at the end.
        If _currentMode = "1" Then

            'Insertamos un nuevo registro

            objdataset1 = New DataTable
            ' The SELECT supplies the table and key metadata that the command builder needs to
            ' generate the INSERT.
            objadapter1 = New OleDbDataAdapter("SELECT c_cod_etiq_diseño, c_nombreEtiq FROM ETIQUETAS_DISEÑO", _database._conexion)

            objcb1 = New OleDbCommandBuilder(objadapter1)

            ' Passing True makes the generated INSERT use the column names as parameter names.
            objadapter1.InsertCommand = objcb1.GetInsertCommand(True)

            ' Fill loads the existing rows and also gives the DataTable its columns, so NewRow can
            ' produce a row with a matching schema.
            Dim res1 As Integer = objadapter1.Fill(objdataset1)

            ' NewRow returns a detached row with the table's schema. It is not sent to the
            ' database until it is added at the Rows.Add step and the adapter is updated.
            miRegistro = objdataset1.NewRow

            ' Column 0 is c_cod_etiq_diseño, the first column in the SELECT, so the derived code
            ' goes into it.
            miRegistro(0) = codigoDiseño
            ' An empty name only shows the message. The code then carries on, so the row is still
            ' added and saved with c_nombreEtiq left unassigned.
            If txt_nombreetiqueta.Text = "" Then
                MsgBox("La plantilla no tiene nombre. Indica un nombre para la plantilla")

            Else
                miRegistro("c_nombreEtiq") = IIf(IsDBNull(txt_nombreetiqueta.Text), "DISEÑO DEFECTO", txt_nombreetiqueta.Text)
            End If

            ' Each of the five label fields (name, size, colour, price and barcode) stores three
            ' "SI"/"NO" flags. These are the Valor switch, the bold check and the _cen check, and
            ' the _cen check goes into the matching *cliasi column.
            If bt_on_nombre.Valor = True Then
                miRegistro("l_nom") = "SI"
            Else
                miRegistro("l_nom") = "NO"
            End If
            If check_nombre_neg.Checked = True Then
                miRegistro("l_nomneg") = "SI"
            Else
                miRegistro("l_nomneg") = "NO"
            End If
            If check_nombre_cen.Checked = True Then
                miRegistro("l_nomcliasi") = "SI"
            Else
                miRegistro("l_nomcliasi") = "NO"
            End If
            If bt_on_talla.Valor = True Then
                miRegistro("l_tall") = "SI"
            Else
                miRegistro("l_tall") = "NO"
            End If
            If check_talla_neg.Checked = True Then
                miRegistro("l_tallneg") = "SI"
            Else
                miRegistro("l_tallneg") = "NO"
            End If
            If check_talla_cen.Checked = True Then
                miRegistro("l_tallcliasi") = "SI"
            Else
                miRegistro("l_tallcliasi") = "NO"
            End If
            If bt_on_color.Valor = True Then
                miRegistro("l_color") = "SI"
            Else
                miRegistro("l_color") = "NO"
            End If
            If check_color_neg.Checked = True Then
                miRegistro("l_colorneg") = "SI"
            Else
                miRegistro("l_colorneg") = "NO"
            End If
            If check_color_cen.Checked = True Then
                miRegistro("l_colorcliasi") = "SI"
            Else
                miRegistro("l_colorcliasi") = "NO"
            End If
            If bt_on_pvp.Valor = True Then
                miRegistro("l_pvp") = "SI"
            Else
                miRegistro("l_pvp") = "NO"
            End If
            If check_pvp_neg.Checked = True Then
                miRegistro("l_pvpneg") = "SI"
            Else
                miRegistro("l_pvpneg") = "NO"
            End If
            If check_pvp_cen.Checked = True Then
                miRegistro("l_pvpcliasi") = "SI"
            Else
                miRegistro("l_pvpcliasi") = "NO"
            End If
            If bt_on_codigobarras.Valor = True Then
                miRegistro("l_codigo") = "SI"
            Else
                miRegistro("l_codigo") = "NO"
            End If
            If check_codigo_neg.Checked = True Then
                miRegistro("l_codigoneg") = "SI"
            Else
                miRegistro("l_codigoneg") = "NO"
            End If
            If check_codigo_cen.Checked = True Then
                miRegistro("l_codigocliasi") = "SI"
            Else
                miRegistro("l_codigocliasi") = "NO"
            End If

            'Guardamos los valores numericos de la plantilla
            miRegistro("n_margenIzq") = IIf(IsDBNull(Val(txt_a.Text)), "NO", Val(txt_a.Text))
            miRegistro("n_margensup") = IIf(IsDBNull(Val(txt_b.Text)), "NO", Val(txt_b.Text))
            miRegistro("n_separaciancolumnas") = IIf(IsDBNull(Val(txt_c.Text)), "NO", Val(txt_c.Text))
            miRegistro("n_separacionfilas") = IIf(IsDBNull(Val(txt_d.Text)), "NO", Val(txt_d.Text))
            miRegistro("n_alturapapel") = IIf(IsDBNull(Val(txt_e.Text)), "NO", Val(txt_e.Text))
            miRegistro("n_anchopapel") = IIf(IsDBNull(Val(txt_f.Text)), "NO", Val(txt_f.Text))
            miRegistro("n_etquetasporfilas") = IIf(IsDBNull(Val(txt_etiqxfila.Text)), "SI", Val(txt_etiqxfila.Text))
            miRegistro("n_etiquetasporcolumna") = IIf(IsDBNull(Val(txt_etixcol.Text)), "4", Val(txt_etixcol.Text))
            miRegistro("n_altoetiqueta") = IIf(IsDBNull(Val(txt_altoetiqueta.Text)), "", Val(txt_altoetiqueta.Text))
            miRegistro("n_anchoetiqueta") = IIf(IsDBNull(Val(txt_anchoetiqueta.Text)), "0", Val(txt_anchoetiqueta.Text))
            miRegistro("n_altopapelreal") = IIf(IsDBNull(Val(txt_altopapel.Text)), "", Val(txt_altopapel.Text))
            miRegistro("n_anchopapelreal") = IIf(IsDBNull(Val(txt_anchopapel.Text)), "0", Val(txt_anchopapel.Text))
            ' The printer name from _printerName is stored in c_rptusado.
            miRegistro("c_rptusado") = IIf(IsDBNull(_printerName), "", _printerName)

            ' The date is written as text in the short date format of the current culture.
            miRegistro("f_fecha") = Today.ToShortDateString()
            miRegistro("l_predeterminado") = "NO"
            miRegistro("c_usua") = "SUPER"

            ' Adding the row marks it as Added, so Update sends only this row as an INSERT. The
            ' rows already loaded by Fill are left unchanged.
            objdataset1.Rows.Add(miRegistro)

            Dim res11 As Int32 = objadapter1.Update(objdataset1)

            ' The table, the command builder and the adapter are all created inside this branch,
            ' so they are disposed here once the insert has run.
            objdataset1.Dispose()
            objcb1.Dispose()
            objadapter1.Dispose()


            Dim RETO As Integer = _database.GrabacionBD("UPDATE ARTICULOS_TIENDA SET Can_Exist=Can_Exist WHERE Can_Exist='1044780'")

            ' After an insert, the save and test buttons are hidden.
            cmdGuardarDiseño.Visible = False
            bt_probar.Visible = False
        Else

            If _currentMode = "2" Then


                ' The update branch collects only the on/off and bold flags. The _cen checkboxes
                ' are not part of the string built below.
                If bt_on_nombre.Valor = True Then
                    nombre_on = "SI"
                Else
                    nombre_on = "NO"
                End If
                If check_nombre_neg.Checked = True Then
                    RDNombre_on = "SI"
                Else
                    RDNombre_on = "NO"
                End If
                If bt_on_talla.Valor = True Then
                    talla_on = "SI"
                Else
                    talla_on = "NO"
                End If
                If check_talla_neg.Checked = True Then
                    RDTalla_on = "SI"
                Else
                    RDTalla_on = "NO"
                End If
                If bt_on_color.Valor = True Then
                    color_on = "SI"
                Else
                    color_on = "NO"
                End If
                If check_color_neg.Checked = True Then
                    RDColor_on = "SI"
                Else
                    RDColor_on = "NO"
                End If
                If bt_on_pvp.Valor = True Then
                    pvp_on = "SI"
                Else
                    pvp_on = "NO"
                End If
                If check_pvp_neg.Checked = True Then
                    RDPvp_on = "SI"
                Else
                    RDPvp_on = "NO"
                End If

                If bt_on_codigobarras.Valor = True Then
                    codigo_on = "SI"
                Else
                    codigo_on = "NO"
                End If
                If check_codigo_neg.Checked = True Then
                    RDCodigo_on = "SI"
                Else
                    RDCodigo_on = "NO"
                End If

                ' Val reads the leading number as the insert path does, so empty or non-numeric
                ' text gives 0. Decimal text is rounded to a whole number.
                altoPapelReal = Val(txt_altopapel.Text)
                anchoPapelReal = Val(txt_anchopapel.Text)
                etiquetasPorColumna = Val(txt_etixcol.Text)
                etiquetasPorFila = Val(txt_etiqxfila.Text)
                altoEtiqueta = Val(txt_altoetiqueta.Text)
                anchoEtiqueta = Val(txt_anchoetiqueta.Text)
                margenIzquierda = Val(txt_a.Text)
                margenSuperior = Val(txt_b.Text)
                separacionColumnas = Val(txt_c.Text)
                separacionFilas = Val(txt_d.Text)
                altoPapel = Val(txt_e.Text)
                anchoPapel = Val(txt_f.Text)


                'Guardamos en una cadena todos los parametros

                SQLCadSQL = "<InicioEtiquetas" & txt_nombreetiqueta.Text & ">"
                SQLCadSQL = SQLCadSQL + "<InicioNombreOn" & nombre_on & ">"
                SQLCadSQL = SQLCadSQL + "<InicioNombreNegrita" & RDNombre_on & ">"
                SQLCadSQL = SQLCadSQL + "<InicioTallaOn" & talla_on & ">"
                SQLCadSQL = SQLCadSQL + "<InicioTallaNegrita" & RDTalla_on & ">"
                SQLCadSQL = SQLCadSQL + "<InicioColorOn" & color_on & ">"
                SQLCadSQL = SQLCadSQL + "<InicioColorNegrita" & RDColor_on & ">"
                SQLCadSQL = SQLCadSQL + "<InicioPvpOn" & pvp_on & ">"
                SQLCadSQL = SQLCadSQL + "<InicioPVPNegrita" & RDPvp_on & ">"
                SQLCadSQL = SQLCadSQL + "<InicioCodigoOn" & codigo_on & ">"
                SQLCadSQL = SQLCadSQL + "<InicioCodigoNegrita" & RDCodigo_on & ">"
                ' The Integer locals are turned into text using the current culture's formatting
                ' when they are concatenated.
                SQLCadSQL = SQLCadSQL + "<InicioMargenIzquierda" & margenIzquierda & ">"
                SQLCadSQL = SQLCadSQL + "<InicioMargenSuperior" & margenSuperior & ">"
                SQLCadSQL = SQLCadSQL + "<InicioSeparacionColumnas" & separacionColumnas & ">"
                SQLCadSQL = SQLCadSQL + "<InicioSeparacionFilas" & separacionFilas & ">"
                SQLCadSQL = SQLCadSQL + "<InicioAltoPapel" & altoPapel & ">"
                SQLCadSQL = SQLCadSQL + "<InicioAnchoPapel" & anchoPapel & ">"
                SQLCadSQL = SQLCadSQL + "<InicioEtiquetasPorFila" & etiquetasPorFila & ">"
                SQLCadSQL = SQLCadSQL + "<InicioEtiquetasPorColum" & etiquetasPorColumna & ">"
                SQLCadSQL = SQLCadSQL + "<InicioAltoEtiqueta" & altoEtiqueta & ">"
                SQLCadSQL = SQLCadSQL + "<InicioAnchoEtiqueta" & anchoEtiqueta & ">"
                SQLCadSQL = SQLCadSQL + "<InicioAltoPapelReal" & altoPapelReal & ">"
                SQLCadSQL = SQLCadSQL + "<InicioAnchoPapelReal" & anchoPapelReal & ">"
                ' The printer name goes last, under the InicioRpt key.
                SQLCadSQL = SQLCadSQL + "<InicioRpt" & _printerName & ">"

                ' The update call receives the tagged string together with a condition string
                ' built from the numeric value of lb_codigoetiqueta. The remaining arguments are
                ' passed as fixed literal values.
                _database.Update_BD_Local("DISEÑO", SQLCadSQL, "", False,
                                 "Cod_Etiq_Diseño=" & Val(lb_codigoetiqueta.Text) & "DISEÑO DEFECTO", False, "", "", "", -1)

            End If
        End If

        ' These closing steps run for every mode, including values other than "1" and "2".
        cmdGuardarDiseño.Visible = False
        cmd_modificar.Visible = True

        ' _instance is set to Nothing before the form closes.
        _instance = Nothing

        ' DialogResult is set before Close, so a caller that opened the form with ShowDialog
        ' receives OK.
        Me.DialogResult = DialogResult.OK

        ' The name box is emptied before the form closes.
        txt_nombreetiqueta.Text = ""

        Me.Close()

    End Sub


End Class
