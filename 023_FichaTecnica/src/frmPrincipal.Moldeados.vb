' Records molding and color entries for the current technical sheet. Form fields are copied into a
' grid row and saved to the local database, and then the grid is reloaded from the database view
' filtered by CodigoFicha, so the grid ends up showing stored rows. Clicking a stored row loads
' its values back into the fields, highlights the zone button for its type, and keeps the row's
' code and index so it can be deleted. ultimoBotonZona, CodigoFicha and CodigoModificado are form
' state shared by these handlers.
Partial Public Class frmPrincipal
    Inherits Form

    Private Sub cmdAceptarMoldeados_Click(sender As Object, e As EventArgs) Handles cmdAceptarMoldeados.Click
        ' HayDatosMoldeado passes when any field is filled, so the mold type needs its own check.
        ' Trim makes a mold type of only spaces count as empty.
        If HayDatosMoldeado() = True AndAlso Trim(txtTipoMolde.Text) <> "" Then
            Dim codigo As Integer = gridMoldeados.Rows.Add
            With gridMoldeados.Rows(gridMoldeados.Rows.Count - 1)
                .Cells(Columnas.FechaHora).Value = Date.Now
                .Cells(Columnas.Tipo).Value = obtenerTipo(ultimoBotonZona)
                .Cells(Columnas.TipoMolde).Value = txtTipoMolde.Text
                .Cells(Columnas.TiempoExposicion).Value = txtTiempoExposicion.Text
                ' The grid stores heat as the cMas or cMenos marker, and gridMoldeados_CellClick
                ' compares against cMas to restore the checkbox, so the two places must use the
                ' same markers.
                .Cells(Columnas.Calor).Value = IIf(chkCalor.Checked, cMas, cMenos)
                .Cells(Columnas.TiempoCalor).Value = txtTiempoCalor.Text
                .Cells(Columnas.TipoCalor).Value = txtTipoCalor.Text
                .Cells(Columnas.Observaciones).Value = txtObservacionesMolde.Text
                ' The entry is saved first. CargaMoldeados then clears the grid and rebuilds it
                ' from the view, which replaces the row filled above with database values,
                ' including the Codigo column that this row never set. The fields are cleared
                ' last.
                GrabarMoldeado()
                CargaMoldeados()
                LimpiarMoldeado()
                ' All three zone buttons are shown again and take cmd_Salir's back color, which
                ' removes any highlight left by a row click.
                cmdZonaL.Visible = True
                cmdZonaMF.Visible = True
                cmdZonaP.Visible = True
                cmdZonaMF.BackColor = cmd_Salir.BackColor
                cmdZonaP.BackColor = cmd_Salir.BackColor
                cmdZonaL.BackColor = cmd_Salir.BackColor
            End With
        Else
            Dim result As MsgBoxResult = MsgBox("El tipo de molde no puede estar vacío, tiene que estar comprendido entre 1 y 32767 caracteres y ser diferente al existente", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Error")
            txtTipoMolde.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Leaves chkCalor as it is and swaps cmdAceptarMoldeados for cmdNuevoMoldeado, so a new entry
    ''' has to be started before another save.
    ''' </summary>
    Private Sub LimpiarMoldeado()
        txtTipoMolde.Text = ""
        txtTiempoCalor.Text = ""
        txtTiempoExposicion.Text = ""
        txtTipoCalor.Text = ""
        txtObservacionesMolde.Text = ""
        cmdNuevoMoldeado.Visible = True
        cmdAceptarMoldeados.Visible = False
    End Sub

    ''' <summary>
    ''' Trimmed text fields need a non-space character, but observations count any character. For
    ''' example, observations of a single space return True.
    ''' </summary>
    Public Function HayDatosMoldeado() As Boolean
        Dim retorno As Boolean = False
        If Trim(txtTipoMolde.Text) <> "" _
            Or Trim(txtTiempoCalor.Text) <> "" _
            Or Trim(txtTiempoExposicion.Text) <> "" _
            Or Trim(txtTipoCalor.Text) <> "" Or txtObservacionesMolde.Text.Length > 0 Then
            retorno = True
        End If
        Return retorno
    End Function

    ''' <summary>
    ''' Builds one comma-separated list of field=value pairs, each followed by a comma, and passes
    ''' it to Insert_BD_Local. The values are the raw field texts. chkCalor becomes its Boolean text
    ''' through concatenation. The date keeps no time of day, unlike the Date.Now shown in the grid.
    ''' </summary>
    Public Sub GrabarMoldeado()
        ' The new line code comes from obtenerCodigo, which reads the table before the insert.
        Dim CodigoMoldeado As Long = obtenerCodigo(nombreTablaMoldeados)
        Dim insert As String = ""
        insert = insert & cmpCodigoLinea & "=" & CodigoMoldeado & "," 'codigo
        insert = insert & cmpCodigoFicha & "=" & CodigoFicha & "," 'ficha
        ' The raw ultimoBotonZona value is stored; obtenerTipo turns it into display text only
        ' when the grid is loaded.
        insert = insert & cmpTipoMoldeado & "=" & ultimoBotonZona & "," 'tipo
        insert = insert & cmpTipoMolde & "=" & txtTipoMolde.Text & "," 'tipo molde
        insert = insert & cmpTiempoExposicion & "=" & txtTiempoExposicion.Text & "," 'tiempo exposicion
        insert = insert & cmpCalor & "=" & chkCalor.Checked & "," 'calor
        insert = insert & cmpTiempoCalor & "=" & txtTiempoCalor.Text & "," 'tiempo calor
        insert = insert & cmpTipoCalor & "=" & txtTipoCalor.Text & "," 'tipo calor
        insert = insert & cmpObservacionesMolde & "=" & txtObservacionesMolde.Text & "," 'observaciones
        insert = insert & cmpCodigoUsuario & "=" & codUsuario & "," 'usuario
        insert = insert & cmpFechaHora & "=" & Date.Now.ToShortDateString & "," 'fecha
        baseDeDatos.Insert_BD_Local(nombreTablaMoldeados, insert, serial, bd_remota, "")
    End Sub

    ''' <summary>
    ''' Runs iTFuncionObtenerCod followed by the table name and adds one to the iTCampoObtenerCod
    ''' column of the first row. For example, a value of 41 gives 42. No row, or a DBNull value,
    ''' gives 0.
    ''' </summary>
    Public Function obtenerCodigo(ByVal tabla As String) As Long
        Dim Codigo As Long = 0
        Dim Rs As DataTableReader
        Rs = baseDeDatos.ConsultaBD_DataTableReader(iTFuncionObtenerCod & tabla)
        If Rs.Read Then
            If IsDBNull(Rs.Item(iTCampoObtenerCod)) = False Then
                Codigo = Rs.Item(iTCampoObtenerCod) + 1
            End If
        End If
        Return Codigo
    End Function

    Private Sub gridMoldeados_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridMoldeados.CellClick
        ' A click on the header row has index -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        ModoModificarMoldeados = True
        With gridMoldeados.Rows(e.RowIndex)
            ' Compares the row's display text with each type's text to find the zone button to
            ' highlight. A type that matches none of them highlights no button.
            Select Case .Cells(Columnas.Tipo).Value
                Case obtenerTipo(TiposMoldeado.MuyFinas)
                    CambiarColorClick(cmdZonaMF, cColorPreseleccionado)
                Case obtenerTipo(TiposMoldeado.Limpio)
                    CambiarColorClick(cmdZonaL, cColorPreseleccionado)
                Case obtenerTipo(TiposMoldeado.Prensadas)
                    CambiarColorClick(cmdZonaP, cColorPreseleccionado)
            End Select
            ' Codigo is filled only by CargaMoldeados, and cmdEliminar_Click deletes by this
            ' value.
            CodigoModificado = .Cells(Columnas.Codigo).Value
            txtTipoMolde.Text = .Cells(Columnas.TipoMolde).Value

            txtTiempoExposicion.Text = .Cells(Columnas.TiempoExposicion).Value
            chkCalor.Checked = IIf(.Cells(Columnas.Calor).Value = cMas, True, False)
            txtTiempoCalor.Text = .Cells(Columnas.TiempoCalor).Value
            txtTipoCalor.Text = .Cells(Columnas.TipoCalor).Value
            txtObservacionesMolde.Text = .Cells(Columnas.Observaciones).Value
            cmdAceptarMoldeados.Visible = False
            cmdEliminar.Visible = True
            ' cmdNuevoMoldeado is moved beside cmdEliminar, reaching back over it by
            ' iTConstanteLeft.
            cmdNuevoMoldeado.Left = cmdEliminar.Left + cmdEliminar.Width - iTConstanteLeft
            cmdNuevoMoldeado.Top = cmdEliminar.Top
            cmdNuevoMoldeado.Visible = True
            ' The row index is kept in the button's Tag, and cmdEliminar_Click uses it to remove
            ' the grid row.
            cmdEliminar.Tag = e.RowIndex
        End With
    End Sub

    Private Sub CargaMoldeados()
        ' Selects from the moldings view for the current sheet, with iTFuncionCargaVistas appended
        ' to the condition.
        Dim SQL As String = "Select * from " & nombreVistaMoldeados & " Where " & cmpCodigoFicha & " = " & CodigoFicha & iTFuncionCargaVistas
        Dim RsMolde As DataTableReader = baseDeDatos.ConsultaBD_DataTableReader(SQL)
        gridMoldeados.Rows.Clear()
        While RsMolde.Read
            gridMoldeados.Rows.Add()
            With gridMoldeados.Rows(gridMoldeados.Rows.Count - 1)
                .Cells(Columnas.Codigo).Value = RsMolde.Item(cmpCodigoLinea)
                .Cells(Columnas.FechaHora).Value = RsMolde.Item(cmpFechaHora)
                .Cells(Columnas.Tipo).Value = obtenerTipo(RsMolde.Item(cmpTipoMoldeado))
                .Cells(Columnas.TipoMolde).Value = RsMolde.Item(cmpTipoMolde)
                .Cells(Columnas.TiempoExposicion).Value = RsMolde.Item(cmpTiempoExposicion)
                ' The stored Boolean is converted back to the cMas or cMenos marker used by the
                ' Aceptar and CellClick handlers.
                .Cells(Columnas.Calor).Value = IIf(RsMolde.Item(cmpCalor), cMas, cMenos)
                .Cells(Columnas.TiempoCalor).Value = RsMolde.Item(cmpTiempoCalor)
                .Cells(Columnas.TipoCalor).Value = RsMolde.Item(cmpTipoCalor)
                .Cells(Columnas.ObservacionesMolde).Value = RsMolde.Item(cmpObservacionesMolde)
            End With
        End While
    End Sub

    Private Sub cmdEliminar_Click(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        ' A Tag of -1 means no row is selected. Setting it back to -1 after a delete makes a
        ' second click do nothing.
        If cmdEliminar.Tag > -1 Then
            baseDeDatos.Delete_BD_Local(nombreVistaMoldeados, serial, bd_remota, cmpCodigoLinea & "=" & CodigoModificado)
            gridMoldeados.Rows.RemoveAt(cmdEliminar.Tag)
            cmdEliminar.Tag = -1
            cmdTrabajosMoldeados_Click(cmdTrabajosMoldeados, e)
        End If
    End Sub

    ''' <summary>
    ''' Works like CargaMoldeados for the color grid: the grid is cleared, then one row is added per
    ''' record of the color view for this sheet.
    ''' </summary>
    Private Sub CargaColor()
        Dim SQL As String = "Select * from " & nombreVistaColor & " Where " & cmpCodigoFicha & " = " & CodigoFicha & iTFuncionCargaVistas
        Dim rsColor As DataTableReader = baseDeDatos.ConsultaBD_DataTableReader(SQL)
        gridColor.Rows.Clear()
        While rsColor.Read
            gridColor.Rows.Add()
            With gridColor.Rows(gridColor.Rows.Count - 1)
                .Cells(ColumnasColor.Codigo).Value = rsColor.Item(cmpCodigoLinea)
                .Cells(ColumnasColor.FechaHora).Value = rsColor.Item(cmpFechaHora)
                .Cells(ColumnasColor.Producto).Value = rsColor.Item(cmpProducto)
                .Cells(ColumnasColor.Cantidad).Value = rsColor.Item(cmpCantidad)
                .Cells(ColumnasColor.Raiz).Value = rsColor.Item(cmpRaiz)
                .Cells(ColumnasColor.Medio).Value = rsColor.Item(cmpMedio)
                .Cells(ColumnasColor.Puntas).Value = rsColor.Item(cmpPuntas)
                .Cells(ColumnasColor.TiempoCalor).Value = rsColor.Item(cmpTiempoCalor)
                .Cells(ColumnasColor.TipoCalor).Value = rsColor.Item(cmpTipoCalor)
                .Cells(ColumnasColor.Observaciones).Value = rsColor.Item(cmpObservacionesColor)
            End With
        End While
    End Sub

    Private Sub cmdAceptarColor_Click(sender As Object, e As EventArgs) Handles cmdAceptarColor.Click
        ' Unlike moldings, any filled color field is enough. The same steps follow: save, reload
        ' the grid from the database, clear the fields.
        If HayDatosColor() = True Then
            Dim codigo As Integer = gridColor.Rows.Add
            With gridColor.Rows(gridColor.Rows.Count - 1)
                .Cells(ColumnasColor.FechaHora).Value = Date.Now
                .Cells(ColumnasColor.Producto).Value = txtProducto.Text
                .Cells(ColumnasColor.Cantidad).Value = txtCantidad.Text
                .Cells(ColumnasColor.Raiz).Value = txtRaiz.Text
                .Cells(ColumnasColor.Medio).Value = txtMedio.Text
                .Cells(ColumnasColor.Puntas).Value = txtPuntas.Text
                .Cells(ColumnasColor.TiempoCalor).Value = txtTiempoCalorColor.Text
                .Cells(ColumnasColor.TipoCalor).Value = txtTipoCalorColor.Text
                .Cells(ColumnasColor.Observaciones).Value = txtObservacionesColor.Text
                GrabarColor()
                CargaColor()
                LimpiarColor()
            End With
        End If
    End Sub
End Class
