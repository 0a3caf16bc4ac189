' Edits services on this screen: picking a grid row shows a service, and the new, delete, accept
' and cancel buttons run an add, modify or delete cycle over the servicios table. The methods
' share state through fields: _currentAction holds "nuevo", "modif" or "del", _canModify gates the
' change handlers, and _lastRecordId is the row left out of duplicate-code checks. New clears the
' fields, proposes a free code and sets "nuevo". Typing while _canModify and _isEditing2 are set
' shows fm_boton. Accept saves only when the code is unused.
Imports Utilidades.Cadenas
Imports PanelTactil.clases
Imports BotonAyuda
Imports LocucionVoz
Imports ConfRegional
Imports Buscar
Imports Recuperar
Imports System.Data.SqlClient
Imports Utilidades.TipoDatos
Imports Utilidades.Moneda
Imports Utilidades
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Clicking a header row gives index -1, which falls back to row 0 like any index out of range,
    ''' so the first service is shown; an empty grid does nothing.
    ''' </summary>
    Private Sub GridServiciosCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Servicios.CellClick
        Dim fila As Long
        fila = e.RowIndex
        If grid_Servicios.Rows.Count = 0 Then Exit Sub
        If fila < 0 Or fila >= grid_Servicios.Rows.Count Then
            fila = 0
        End If
        grid_Servicios.ClearSelection()
        ' The clicked row is made current before MostrarServicio is called.
        grid_Servicios.CurrentCell = grid_Servicios.Rows(fila).Cells("centrouno")
        grid_Servicios.Refresh()
        MostrarServicio()

    End Sub

    Private Sub cmdNuevo_Click(sender As Object, e As EventArgs) Handles cmdNuevo.Click
        ' _canModify stays off while fields are cleared and the code is filled, so the TextChanged
        ' handler does not call ModoCambios and set the action to "modif" before "nuevo" is
        ' assigned.
        _canModify = False
        lblMensajeEliminar.Visible = False
        ClearFields()
        LoadNextCode()
        txtnombre.Focus()
        _currentAction = "nuevo"
        _canModify = True
    End Sub

    ''' <summary>
    ''' Sets _lastRecordId to the next idservicio and puts the first unused codigoS at or above the
    ''' current maximum into txtcodigo.
    ''' </summary>
    Private Sub LoadNextCode()
        Dim sql As String
        Dim dr As DataTableReader
        Dim codigo As Long
        sql = "SELECT MAX(idservicio)  FROM servicios"
        dr = _dbConnection.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            ' An empty table returns NULL, so the new id becomes 0 + 1 = 1.
            _lastRecordId = Long.Parse(IIf(IsDBNull(dr("MAX(idservicio)")), 0, dr("MAX(idservicio)"))) + 1
        Else
            _lastRecordId = 0
        End If
        sql = "SELECT MAX(codigoS)  FROM servicios"
        dr = _dbConnection.ConsultaBD_DataTableReader(sql)
        If dr.Read = True Then
            ' A NULL or non-numeric maximum leaves the code box blank.
            If IsNumeric(dr("MAX(codigoS)")) = 0 Then
                txtcodigo.Text = ""
            Else
                txtcodigo.Text = dr("MAX(codigoS)") + 0
            End If
        Else
            txtcodigo.Text = ""
        End If

        If txtcodigo.Text = "" Then
            txtcodigo.Text = ""
        End If
        ' Example: if MAX(codigoS) is 15, the lookup finds row 15 and returns 15, so 16, 17 and so
        ' on are tried until no row other than _lastRecordId holds the code.
        codigo = CountServicesByCode(txtcodigo.Text)
        If codigo > 0 Then

            txtcodigo.Text = codigo
            If CountServicesByCode(txtcodigo.Text) > 0 Then
                codigo = codigo + 1
                txtcodigo.Text = codigo
                Do While CountServicesByCode(txtcodigo.Text) > 0
                    codigo = codigo + 1
                    txtcodigo.Text = codigo
                Loop
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the codigoS of a row other than _lastRecordId whose code equals n, or 0 when there
    ''' is none; single quotes in n are doubled for the SQL literal.
    ''' </summary>
    Private Function CountServicesByCode(ByVal n As String) As Long
        Dim dr As DataTableReader
        dr = Me._dbConnection.ConsultaBD_DataTableReader("SELECT* FROM servicios WHERE codigoS='" &
                                                   Replace(n, "'", "''") & "' AND idservicio<>'" & _lastRecordId & "'")

        CountServicesByCode = 0
        If dr.Read Then
            CountServicesByCode = dr("codigoS")
        End If
        dr.Close()
    End Function

    Private Sub ClearFields()
        txtnombre.Text = ""
        txtcodigo.Text = ""
        txtMargen.Text = ""
        txtPrecio.Text = ""
        txtDuracion.Text = ""
        txtImpuesto.Text = ""
        txtSegundoImpuesto.Text = ""
        picImagen.BackColor = Color.Transparent
        picImagen.Tag = ""
        chMostrarEnCaja.Checked = False
        lblPos.Text = 0
    End Sub

    Private Sub ApplyFocusColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnombre.GotFocus, txtcodigo.GotFocus, txtDuracion.GotFocus, txtImpuesto.GotFocus, txtPrecio.GotFocus, txtSegundoImpuesto.GotFocus, txtMargen.GotFocus
        sender.BackColor = (_colorizer.ObtenerColor_Foco)
    End Sub

    Private Sub ApplyTextBoxColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnombre.LostFocus, txtcodigo.LostFocus, txtDuracion.LostFocus, txtImpuesto.LostFocus, txtPrecio.LostFocus, txtSegundoImpuesto.LostFocus, txtMargen.LostFocus
        sender.BackColor = (_colorizer.ObtenercolorTextBox)
    End Sub

    ''' <summary>
    ''' ModoCambios runs only when both _canModify and _isEditing2 are true.
    ''' </summary>
    Private Sub RefreshEditModeOnChangeA(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDuracion.TextChanged, txtnombre.TextChanged, txtImpuesto.TextChanged, txtPrecio.TextChanged, txtSegundoImpuesto.TextChanged, txtcodigo.TextChanged, txtMargen.TextChanged, lblSeccionSeleccionada.TextChanged

        If _canModify Then
            If _isEditing2 Then ModoCambios()
        End If
    End Sub

    ''' <summary>
    ''' Keeps any action already chosen: only an empty action becomes "modif", so "nuevo" and "del"
    ''' survive later edits.
    ''' </summary>
    Public Sub ModoCambios()
        fm_boton.Top = 762
        fm_boton.Left = cmdPrimero.Left
        fm_boton.Visible = True
        lblMensajeEliminar.Visible = False
        If _currentAction = "" Then _currentAction = "modif"

    End Sub


    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ApplyAccessVisibility()
        ' The permission is read back from _colorizer rather than set to True.
        _canModify = _colorizer.ObtenerRestriccionModificar(Me.Name)
    End Sub

    Private Sub ApplyAccessVisibility()
        fm_boton.Visible = False
        Label5.Visible = False
        lblMensajeEliminar.Visible = False
        MostrarServicio()
    End Sub
    ''' <summary>
    ''' Same gating as RefreshEditModeOnChangeA.
    ''' </summary>
    Private Sub RefreshEditModeOnChangeB(sender As Object, e As EventArgs)
        If _canModify Then
            If _isEditing2 Then ModoCambios()
        End If
    End Sub
    Private Sub RefreshEditModeOnChangeC(sender As Object, e As EventArgs)
        If _canModify Then
            If _isEditing2 Then ModoCambios()
        End If
    End Sub
    Private Sub RefreshEditModeOnChangeD(sender As Object, e As EventArgs)
        If _canModify Then
            If _isEditing2 Then ModoCambios()
        End If
    End Sub


    ''' <summary>
    ''' For "nuevo" and "modif", guardar_datos runs only when no other row holds the code in
    ''' txtcodigo; otherwise a message names that code's service.
    ''' </summary>
    Private Sub SaveOrDeleteService(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Dim cod As Long
        cod = CountServicesByCode(txtcodigo.Text)
        Select Case _currentAction
            Case "nuevo"
                If cod = 0 Then
                    If guardar_datos() Then
                        ApplyAccessVisibility()
                        ' Only the "nuevo" path restores _canModify after saving.
                        _canModify = _colorizer.ObtenerRestriccionModificar(Me.Name)
                    End If
                Else
                    MsgBox("El código " + obtenernomServXCodigo(Str(cod)), MsgBoxStyle.Information, "Servicios")
                End If
            Case "modif"
                If cod = 0 Then
                    If guardar_datos() Then ApplyAccessVisibility()
                Else
                    Dim sn As MsgBoxResult = MsgBox("El código " + obtenernomServXCodigo(Str(cod)), MsgBoxStyle.Information, "Servicios")
                End If

            Case "del"
                ' Deletion goes through SaveService; the duplicate-code result is not used on this
                ' path.
                SaveService()
                ApplyAccessVisibility()
        End Select

    End Sub

    Private Sub cmdEliminar_Click(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        ' The order matters: ModoCambios hides lblMensajeEliminar and may set "modif", so the
        ' action and the label are set after it.
        ModoCambios()
        _currentAction = "del"
        lblMensajeEliminar.Visible = True
    End Sub
End Class
