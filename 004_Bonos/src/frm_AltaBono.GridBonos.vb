' Handles the bono grid on the bono form and the panels that hang off it: filtering bonos by name,
' showing a selected bono's consumptions, opening child dialogs to modify, return or schedule
' appointments, and deleting consumptions. Clicking a bono row reveals the action buttons and
' loads its consumptions; most later actions read the bono number from the grid's current row
' rather than from stored state. Child dialogs that end with OK, and successful deletions, trigger
' RefreshBonos so the grid reflects the database. A licence check runs once the form is shown and
' can close it.
Imports Utilidades.Utilidades
Imports FacturacionElectronicaPV.Facturacion
Imports System.Data.OleDb
Imports ConfRegional
Imports App

Partial Public Class frm_AltaBono
    Inherits System.Windows.Forms.Form

#Region "Filtrar"
    ''' <summary>
    ''' Returns how many rows remain visible after filtering, or 0 when there is no data source or
    ''' the filter throws. Single quotes are doubled, so "O'Neil" becomes the filter Nombre LIKE
    ''' '%O''Neil%'.
    ''' </summary>
    Public Function Filtrar_DataGridView(nombre As String, BindingSource As BindingSource, DataGridView As DataGridView) As Integer

        If BindingSource.DataSource Is Nothing Then
            Return 0
        End If

        Try

            Dim filter As String = String.Empty

            ' An empty search text leaves the filter empty, which shows every row again.
            If (nombre.Length > 0) Then
                filter = String.Format("{0} LIKE '%{1}%'", "Nombre", nombre.Replace("'", "''"))
            End If

            BindingSource.Filter = filter
            DataGridView.DataSource = BindingSource.DataSource
            Return BindingSource.Count
        Catch ex As Exception
            MsgBox(ex.Message.ToString(), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Nothing)
            Return 0
        End Try

    End Function

    Private Sub OnSearchTextChanged(sender As Object, e As EventArgs) Handles txtBuscaCliente.TextChanged
        ' The returned row count is not used; the call is made for its filtering side effect.
        Dim RowFiltered As Integer = Filtrar_DataGridView(txtBuscaCliente.Text, _bindingSource, gridBonos)

    End Sub

#End Region


#Region "Click de GridBonos"

    Private Sub gridBonos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridBonos.CellClick
        ' A row index of -1 is the column header, which is ignored.
        If e.RowIndex >= 0 Then
            ' Rows with an empty bono number keep the action buttons in their current state.
            If gridBonos.Rows(e.RowIndex).Cells(BON_NUMERO_BONO).Value.ToString().Length > 0 Then

                'Habilitar Botones de GridBono
                cmdModificarBono.Visible = True
                cmdProgramarCitas.Visible = True
                cmdEliminar.Visible = True
                cmdDevolucion.Visible = True
                cmdHojaSeguimiento.Visible = True

                ' LoadConsumos reads the bono from the grid's current row, not from e.RowIndex,
                ' and runs before _currentBonoNumber is updated.
                LoadConsumos()

                'Establecer bono Activo 
                _currentBonoNumber = CInt(gridBonos.Rows(e.RowIndex).Cells(BON_NUMERO_BONO).Value.ToString())

            End If
        End If

    End Sub

#End Region


    Private Sub cmdModificarBono_Click(sender As Object, e As EventArgs) Handles cmdModificarBono.Click
        ' Opens the sale dialog for the current row's bono, modally, with the form's bono type.
        Dim frmVenderBono As New frm_VenderBono(_bonoType, CLng(gridBonos.Rows(gridBonos.CurrentCell.RowIndex).Cells(BON_NUMERO_BONO).Value))
        Dim resultadoFormularioHijo As DialogResult

        resultadoFormularioHijo = frmVenderBono.ShowDialog()

        ' Cancelling the dialog leaves the grid as it is; only OK reloads it.
        If resultadoFormularioHijo = Windows.Forms.DialogResult.OK Then
            RefreshBonos()
        End If

    End Sub

    Private Sub cmdHistorico_Click(sender As Object, e As EventArgs) Handles cmdHistorico.Click
        LoadAllBonos()
    End Sub

    Private Sub cmdCaducados_Click(sender As Object, e As EventArgs) Handles cmdCaducados.Click
        FilterBonosByDate()
    End Sub

    Private Sub OnDevolucionBonoClick(sender As Object, e As EventArgs) Handles cmdDevolucion.Click
        ' Same modal pattern as modifying a bono: pass the bono type and number, reload only on
        ' OK.
        Dim frmDevolucionBono As New frm_DevolucionBono(_bonoType, CLng(gridBonos.Rows(gridBonos.CurrentCell.RowIndex).Cells(BON_NUMERO_BONO).Value))
        Dim resultadoFormularioHijo As DialogResult

        resultadoFormularioHijo = frmDevolucionBono.ShowDialog()

        If resultadoFormularioHijo = Windows.Forms.DialogResult.OK Then
            RefreshBonos()
        End If

    End Sub

#Region "program citas bono "

    Private Sub OnProgramarCitasClick(sender As Object, e As EventArgs) Handles cmdProgramarCitas.Click
        Dim frm_ProgramarCitasParaBono As Agenda.frm_ProgramarCitas
        Dim citasDisponibles As List(Of Long)
        Dim lineas As Long
        ' citas que están por consumir el bono =>

        citasDisponibles = GetLinkedBonoIds(gridBonos.Rows(gridBonos.CurrentCell.RowIndex).Cells(BON_NUMERO_BONO).Value)

        lineas = citasDisponibles.Count

        ' With an empty list, because the bono lookup found no row, nothing opens and the user
        ' gets no message.
        If lineas > 0 Then

            ' si aun quedan consumos disponibles para el cliente y esta  
            'condionado a que el cliente no tenga otra cita asignada en esa misma fecha
            'en caso de tenerla mostraria un mensaje indicando que el cliente ya tendria otra cita
            'programada para esa misma fecha
            frm_ProgramarCitasParaBono = New Agenda.frm_ProgramarCitas(_cone, CLng(gridBonos.Rows(gridBonos.CurrentCell.RowIndex).Cells(BON_NUMERO_CLIENTE).Value), citasDisponibles)
            ' Opened modeless, so this form does not wait or refresh when scheduling finishes.
            frm_ProgramarCitasParaBono.Show()

        End If

    End Sub

    ''' <summary>
    ''' Builds the list handed to the scheduling form. If the bono's first row has a non-null count
    ''' above COUNT_DEFAULT_UNO, that count alone is returned as the single entry. Otherwise the
    ''' same row's client number drives a second query, and every row of that query is added.
    ''' </summary>
    Private Function GetLinkedBonoIds(numBono As Object) As List(Of Long)
        Dim dtr As DataTableReader
        Dim listaCitasPorProgramar As List(Of Long) = New List(Of Long)

        dtr = _database.ConsultaBD_DataTableReader(SELECT_COUNT_CITAS_PROGRAMADAS_BONO_DISPONIBLES & numBono)

        ' When the first query returns no row, the list stays empty.
        If dtr.Read Then
            If IsDBNull(dtr(COUNT_CITAS_PROGRAMADAS)) = False _
            AndAlso dtr(COUNT_CITAS_PROGRAMADAS) > COUNT_DEFAULT_UNO Then

                listaCitasPorProgramar.Add(CLng(dtr(COUNT_CITAS_PROGRAMADAS)))

            Else

                ' This read happens before dtr is replaced, so it comes from the bono query's row.
                Dim aux As Long = CLng(dtr(BON_NUMERO_CLIENTE))
                dtr = _database.ConsultaBD_DataTableReader((SELECT_CITAS_A_PROGRAMAR_BONO_POR_CLIENTE & aux))

                While dtr.Read()
                    listaCitasPorProgramar.Add(CLng(dtr(COUNT_CITAS_PROGRAMADAS)))
                End While

            End If
        End If

        Return listaCitasPorProgramar
    End Function

#End Region

    Private Sub panelSecciones_Load(sender As Object, e As EventArgs) Handles panelSecciones.Load

    End Sub

#Region "GridHistorico/  Consumos"

    Private Sub LoadConsumos()
        Dim consulta As String
        Dim auxDataSet As DataSet
        Dim adaptador As OleDbDataAdapter
        Dim reg As Integer

        ' The bono number is appended to the consumptions query taken from the current grid row.
        consulta = consulta_consumos_bonos & gridBonos.Rows(gridBonos.CurrentCell.RowIndex).Cells(BON_NUMERO_BONO).Value

        auxDataSet = New DataSet()
        adaptador = New OleDbDataAdapter(consulta, _cone)
        auxDataSet.Reset()
        ' Reset clears any earlier tables so that only this bono's consumptions are bound.
        reg = adaptador.Fill(auxDataSet, TABLA_CONSUMOS)
        gridConsumos.DataSource = auxDataSet.Tables(TABLA_CONSUMOS)

        'Realizar Consulta Para actualizar número de consumos Realizados.
        gridBonos.Rows(gridBonos.CurrentCell.RowIndex).Cells(BON_GRID_CONSUMOS_REAL).Value = auxDataSet.Tables(TABLA_CONSUMOS).Rows.Count

    End Sub

    Private Sub OnFormLoadCheckLicense(sender As Object, e As EventArgs) Handles Me.Shown

        ' When this returns True, the expiry notice is shown modally and the form closes whatever
        ' the notice returns.
        If IsLicenseValid() = True Then
            Dim frmCaducidadLicenciaMod As New Avisos.frmModCaducado(_cone, CodUsuario, CodDependiente, FormLayout, DatosAviso)
            Dim resultFormulario As DialogResult
            resultFormulario = frmCaducidadLicenciaMod.ShowDialog()
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the licence type equals ID_ENTERPRISE_PATH and ComprobarFechas
    ''' reports True. Any other licence type returns False without checking dates.
    ''' </summary>
    Private Function IsLicenseValid() As Boolean
        Dim util As New Utilidades.Utilidades1(_database, CodUsuario, CodDependiente, DatosLicencia, Application.StartupPath)
        Dim tipoLicencia As String = util.ObtenerTipoLic()
        Dim caducado As Boolean = False


        If tipoLicencia = ID_ENTERPRISE_PATH Then
            caducado = util.ComprobarFechas(tipoLicencia)
        End If

        Return caducado

    End Function


#End Region

    Private Sub ImagenTitulo_Click(sender As Object, e As EventArgs) Handles ImagenTitulo.Click

    End Sub

    Private Sub OnConsumosCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridConsumos.CellClick
        Dim resp As MsgBoxResult
        If e.RowIndex >= 0 Then
            ' Only clicks on the "Eliminar" column act. The user must confirm with OK, because the
            ' message warns that the item goes back to stock.
            If e.ColumnIndex = gridConsumos.Columns("Eliminar").Index Then
                resp = MsgBox("Va a eliminar una consumición ya realizada. Esto conlleva la vuelta al inventario/stock del consumo facturado" _
                                 , MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation _
                                  , "Avisos")
                If resp = MsgBoxResult.Ok Then
                    EliminarConsumo(CLng(gridBonos.Rows(gridBonos.CurrentCell.RowIndex).Cells(BON_NUMERO_BONO).Value) _
                                     , CLng(gridConsumos.Rows(e.RowIndex).Cells(BON_INDICE_CONSUMOS).Value))
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Deletes one consumption, identified by bono and index. An incidence is logged and the grid
    ''' refreshed only when at least one row was deleted.
    ''' </summary>
    Public Sub EliminarConsumo(ByVal numBono As Long, ByVal indice As Long)
        Dim strSql1 As String

        strSql1 = "delete * from bonohistorico where numbono =" & numBono & " and indice =" & indice

        If _database.GrabacionBD(strSql1) > 0 Then
            _database.GenerarIncidencia("BONO", "Elimino del consumo " & numBono, "", "", 1, obtenerCodEmpleado(), "select nombre from bonos where numbono =" & numBono)
            RefreshBonos()
        End If

    End Sub

    ''' <summary>
    ''' Looks up the employee code for the current user, keyed on CodUsuario joined to
    ''' CodDependiente with quotes doubled. It returns 2 when no row matches and -1 when the code is
    ''' null.
    ''' </summary>
    Public Function obtenerCodEmpleado() As Long
        Dim resultado As Integer = 2
        Dim strSql As String
        Dim dtr As DataTableReader

        strSql = "select pro_empleados.codigo from syrovio.usuarios, pro_empleados  where  usuarios.empleado = pro_empleados.nombre and usuarios.codigo ='" & Replace(CodUsuario & CodDependiente, "'", "''") & "'"

        dtr = _database.ConsultaBD_DataTableReader(strSql)

        If dtr.Read Then
            resultado = IIf(IsDBNull(dtr("codigo")), -1, dtr("codigo"))
        End If

        dtr.Close()

        obtenerCodEmpleado = resultado

    End Function


    Private Sub cmdHojaSeguimiento_Click(sender As Object, e As EventArgs) Handles cmdHojaSeguimiento.Click
        ' Uses CurrentRow, unlike the other handlers, which go through CurrentCell.
        Dim NumFactBono As Long = ObtenerNumFacturaBono(CLng(gridBonos.CurrentRow().Cells(BON_NUMERO_BONO).Value))

        ' The follow-up sheet is saved only when an invoice number above COUNT_DEFAULT_CERO was
        ' found.
        If NumFactBono > COUNT_DEFAULT_CERO Then
            SaveBonus(NumFactBono, COUNT_DEFAULT_TRUE)
        End If

    End Sub

    ''' <summary>
    ''' Returns nfact from the first history row of the bono, or COUNT_DEFAULT_CERO when there is no
    ''' row or the value is null.
    ''' </summary>
    Public Function ObtenerNumFacturaBono(numBono As Long) As Long
        Dim resultado As Long = COUNT_DEFAULT_CERO
        Dim SELECT_COUNT_BONOS_DISPONIBLES As String = "select nfact from bonohistorico where numbono = " & numBono
        Dim dtr As DataTableReader

        dtr = _database.ConsultaBD_DataTableReader(SELECT_COUNT_BONOS_DISPONIBLES)

        If dtr.Read Then
            resultado = IIf(IsDBNull(dtr("nfact")), COUNT_DEFAULT_CERO, dtr("nfact"))
        End If

        dtr.Close()

        Return resultado

    End Function

End Class
