' Loads a client's observations from the OBSERVACIONES table into the lb_Observaciones grid, and
' lets the user write and save a new one. cargarObservacionesCli groups consecutive rows that
' share a date and EMPLEADO value, then passes each group to AñadoObservaciones_grid, which splits
' the text into grid rows. cmdNuevaObservacion_Click swaps the grid for txtObservaciones on its
' first click. Its second click gets an employee from frmEmpleados, saves the observation and
' calls cargarObservacionesCli to refresh the grid.
Imports Utilidades
Partial Public Class frmPrincipal
    Inherits Form



    ''' <summary>
    ''' Rebuilds the grid on every call. When the query returns no rows, the grid is left empty.
    ''' </summary>
    Public Sub cargarObservacionesCli()
        Dim codObservaciones As Long = 0
        Dim daVisitas As OleDb.OleDbDataAdapter
        Dim DsVisitas As New DataSet
        Dim consulta As String
        Dim fec_ant As String = ""
        Dim txt_ant As String = ""
        Dim Cod_Empleado2 As String = ""
        Dim fecha2 As String
        Dim nombre_empleado As String = ""
        Dim nom_empleado2 As String
        Dim CadenaCliente As String = ""

        ' On the remote database, rows are also limited to COD_CTRL equal to serial, passed as the
        ' positional OLE DB parameter. A Nothing serial becomes an empty string.
        If bd_remota = True Then
            consulta = "SELECT CODIGO,EMPLEADO,SWNUEVAVISITA,FECHAREALIZACION,DESCRIPCION " &
                           "FROM OBSERVACIONES WHERE EMPLEADO = '" & codCliente &
                           "' AND COD_CTRL = ?"
        Else
            consulta = "SELECT CODIGO,EMPLEADO,SWNUEVAVISITA,FECHAREALIZACION,DESCRIPCION " &
                           "FROM OBSERVACIONES WHERE EMPLEADO = '" & codCliente & "'"
        End If
        ' Puts the newest date first, so rows of one date arrive one after another for the
        ' grouping loop.
        consulta += " ORDER BY FECHAREALIZACION DESC,CODIGO DESC"

        daVisitas = New OleDb.OleDbDataAdapter(consulta, conn)
        If bd_remota = True Then
            daVisitas.SelectCommand.Parameters.AddWithValue("?", If(serial, ""))
        End If
        DsVisitas.Reset()
        daVisitas.Fill(DsVisitas, "OBSERVACIONES")

        lb_Observaciones.Rows.Clear()

        If DsVisitas.Tables("OBSERVACIONES").Rows.Count > 0 Then

            ' Columns 3 to 5 hold employee, full text and date for each row and are hidden. Only
            ' column 1 (date) and column 2 (text) show.
            lb_Observaciones.ColumnCount = 6
            lb_Observaciones.Columns(3).Visible = False
            lb_Observaciones.Columns(4).Visible = False
            lb_Observaciones.Columns(5).Visible = False

            lb_Observaciones.ColumnHeadersVisible = True     'cabecera de las columnas
            lb_Observaciones.RowHeadersVisible = True
            lb_Observaciones.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            lb_Observaciones.Columns(0).FillWeight = 8
            lb_Observaciones.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

            While codObservaciones < DsVisitas.Tables("OBSERVACIONES").Rows.Count

                fecha2 = IIf(IsDBNull(DsVisitas.Tables("OBSERVACIONES").Rows(codObservaciones).Item("FECHAREALIZACION")), "", DsVisitas.Tables("OBSERVACIONES").Rows(codObservaciones).Item("FECHAREALIZACION"))
                nom_empleado2 = IIf(IsDBNull(DsVisitas.Tables("OBSERVACIONES").Rows(codObservaciones).Item("EMPLEADO")), "", DsVisitas.Tables("OBSERVACIONES").Rows(codObservaciones).Item("EMPLEADO"))

                ' Rows with the same date and EMPLEADO are merged into one block. A row with
                ' SWNUEVAVISITA = -1 gets the "Nueva Observación" marker before its text, so the
                ' grid starts a new line there.
                If fec_ant = fecha2 And txt_ant = nom_empleado2 Then

                    If DsVisitas.Tables("OBSERVACIONES").Rows(codObservaciones).Item("SWNUEVAVISITA") = -1 Then
                        CadenaCliente += "Nueva Observación"
                    End If

                    CadenaCliente = CadenaCliente & DsVisitas.Tables("OBSERVACIONES").Rows(codObservaciones).Item("DESCRIPCION") 'el interior completo

                Else

                    ' Closes the previous block. On the first row CadenaCliente is still empty, so
                    ' nothing is added.
                    AñadoObservaciones_grid(CadenaCliente, fec_ant, nombre_empleado, lb_Observaciones, Cod_Empleado2)

                    nombre_empleado = nom_empleado2

                    fec_ant = fecha2
                    txt_ant = IIf(IsDBNull(DsVisitas.Tables("OBSERVACIONES").Rows(codObservaciones).Item("EMPLEADO")), "", DsVisitas.Tables("OBSERVACIONES").Rows(codObservaciones).Item("EMPLEADO"))
                    ' Builds the block label from the EMPLEADO value, then ") ", then the first 25
                    ' characters of the first description.
                    Cod_Empleado2 = IIf(IsDBNull(DsVisitas.Tables("OBSERVACIONES").Rows(codObservaciones).Item("EMPLEADO")), "", DsVisitas.Tables("OBSERVACIONES").Rows(codObservaciones).Item("EMPLEADO")) & ") " & Mid(IIf(IsDBNull(DsVisitas.Tables("OBSERVACIONES").Rows(codObservaciones).Item("DESCRIPCION")), "", DsVisitas.Tables("OBSERVACIONES").Rows(codObservaciones).Item("DESCRIPCION")), 1, 25)

                    CadenaCliente = DsVisitas.Tables("OBSERVACIONES").Rows(codObservaciones).Item("DESCRIPCION")

                End If

                codObservaciones += 1
            End While

            ' Flushes the last block, which no Else branch reaches.
            AñadoObservaciones_grid(CadenaCliente, fec_ant, nombre_empleado, lb_Observaciones, Cod_Empleado2)

        End If
    End Sub


    ''' <summary>
    ''' Adds one block as one or more grid rows. Only the first row shows FECHA in column 1, so a
    ''' multi-row block reads as one dated entry.
    ''' </summary>
    Sub AñadoObservaciones_grid(ByVal cadena As String, ByVal FECHA As String, ByVal empleado As String, ByVal lista As DataGridView, ByVal nomempleado As String)

        Dim longitud As Integer
        Dim I As Integer
        Dim textoaux As String = ""
        Dim cadenaaux As String = ""
        Dim Auxiliar As String = ""

        ' cadenaaux turns each marker into a line break and goes into hidden column 4. cadena
        ' turns each marker into a visible "Observación: " label, which the split below uses as a
        ' break point.
        cadenaaux = Replace(cadena, "Nueva Observación", vbCrLf)
        cadena = Replace(cadena, "Nueva Observación", "Observación: ")

        If cadena <> "" Then

            Auxiliar = nomempleado & " : " & cadena

            longitud = 0
            I = 1

            ' Splits the text into pieces of at most 87 characters. For example, 200 characters
            ' with no labels give pieces starting at 1, 88 and 175.
            While I <= Len(Auxiliar)

                longitud = 87
                textoaux = Mid(Auxiliar, I, longitud)

                ' A label after the first character ends the piece just before it, so each
                ' observation starts its own row. A label at position 1 is not cut, which keeps
                ' longitud above zero and the loop moving forward.
                If InStr(textoaux, "Observación: ") > 1 Then
                    longitud = (InStr(textoaux, "Observación: ") - 1)
                    textoaux = Mid(textoaux, 1, longitud)
                End If

                textoaux = Replace(textoaux, vbCrLf, "")

                If textoaux Is vbCrLf Then
                    If textoaux.Length > 9 Then
                        If textoaux.Substring(9, 13) = "Observación:" Then
                            textoaux = Mid(textoaux, 21)
                        End If
                    End If
                End If

                Dim fila As New DataGridViewRow
                With fila

                    .CreateCells(lista)
                    .Cells(0).Value = ""
                    .Cells(2).Value = textoaux
                    .Cells(3).Value = empleado
                    .Cells(4).Value = cadenaaux
                    .Cells(5).Value = FECHA

                    If I = 1 Then
                        .Cells(1).Value = FECHA
                    End If

                    ' Inserting at Count - 1 keeps the new rows in the order they are added.
                    lista.Rows.Insert(lista.Rows.Count - 1, fila)

                End With

                ' Advances by the piece length, which is shorter than 87 when a label cut it.
                I = longitud + I

            End While

        End If

    End Sub


#Region "ManejoControles"

    ''' <summary>
    ''' The first click lays txtObservaciones over the grid with the same bounds. The second click
    ''' saves. If the dialog isn't confirmed with OK, the text stays open for another try.
    ''' </summary>
    Private Sub cmdNuevaObservacion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNuevaObservacion.Click
        If Me.txtObservaciones.Visible = False Then
            Me.cmdNuevaObservacion.Text = "Guardar Observación de " & Me.lblNomCliente.Text
            txtObservaciones.Top = Me.lb_Observaciones.Top
            txtObservaciones.Left = Me.lb_Observaciones.Left
            txtObservaciones.Width = Me.lb_Observaciones.Width
            txtObservaciones.Height = Me.lb_Observaciones.Height
            Me.lb_Observaciones.Visible = False
            Me.txtObservaciones.Visible = True
            Me.txtObservaciones.Text = ""

            Me.txtObservaciones.Focus()
        Else
            ' Places the dialog from the form and nested frame offsets plus fixed offsets.
            Dim ptoForm As New Point(Me.Left + Me.frHijo.Left + Me.frOpciones.Left + Me.frObservaciones.Left + 194, Me.Top + Me.frHijo.Top + Me.frOpciones.Top + Me.frObservaciones.Top + 77)
            Dim sizeForm As Size = Me.frObservaciones.Size

            Dim P As New frmEmpleados(conn, disco_g, proc_g, ptoForm, sizeForm, redimens, idiomaTraduccion, False)
            Select Case P.ShowDialog()
                Case Windows.Forms.DialogResult.OK
                    Me.codUsuario = P.Valor
                    Me.cmdNuevaObservacion.Text = "Nueva Observación"
                    ' Saves with the chosen employee and the current time, then reloads the grid.
                    GuardarObservacion(Me.codUsuario, Me.txtObservaciones.Text, Me.codCliente, Date.Now())
                    cargarObservacionesCli()
                    Me.lb_Observaciones.Visible = True
                    Me.txtObservaciones.Visible = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Highlights the box and selects all its text on entry. LostFocus restores the normal color.
    ''' </summary>
    Private Sub txtObservaciones_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtObservaciones.GotFocus
        Me.txtObservaciones.BackColor = Me.colores.ObtenerColor_Foco
        Me.txtObservaciones.SelectionStart = 0
        Me.txtObservaciones.SelectionLength = Len(Me.txtObservaciones.Text)
    End Sub


    Private Sub txtObservaciones_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtObservaciones.LostFocus
        Me.txtObservaciones.BackColor = Me.colores.ObtenercolorTextBox
    End Sub

#End Region

End Class
