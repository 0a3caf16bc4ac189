' Code for the client form's photo, save, license check, search and observation actions.
' Observations are saved by GuardarObservacion, which asks ObtenerNumObservacion for the next
' order number and cuts the text into rows of at most 255 characters that share that number.
' ToggleObservationEditor works in two clicks: the first lays txtObservaciones over the list, and
' the second asks for an employee, saves the text and reloads the list. ShowSelectedObservation
' loads the chosen row into txtobs and its panel, and the accept button then calls
' ModificarObservacion.
Imports Utilidades
Imports System.Data.OleDb
Imports Buscar
Imports Avisos
Imports System.Drawing.Image
Imports LocucionVoz
Imports App.Reports

Partial Public Class frm_Principal
    Inherits Form

    Friend WithEvents fr_cabecera As Panel
    Friend WithEvents _childPanel2 As Panel
    Friend WithEvents fr_botones As Panel
    Friend WithEvents picFoto As PictureBox
    Friend WithEvents txtnombre As TextBox
    Friend WithEvents grid_Clientes As DataGridView
    Friend WithEvents _newButton2 As Button
    ''' <summary>
    ''' The observation list. The new-observation editor and the edit panel are each placed at its
    ''' top-left corner while they are shown.
    ''' </summary>
    Friend WithEvents lb_Observaciones As DataGridView
    Friend WithEvents cmdNuevaObservacion As Button
    Friend WithEvents cmdModificarObservacion As Button
    Friend WithEvents txtObservaciones As TextBox
    Friend WithEvents frModObsCaja As Panel
    Friend WithEvents frModObs As Panel
    Friend WithEvents txtobs As TextBox

#Region "FOTO"


    ''' <summary>
    ''' The chosen path is kept in picFoto.Tag as well as loaded into the picture box. ModoCambios
    ''' runs only when _canModify and _hasPendingChanges are both set.
    ''' </summary>
    Private Sub SelectPhoto()
        Dim ofd As New OpenFileDialog()
        ofd.Title = "Seleccionar Imagen"
        ofd.InitialDirectory = Application.StartupPath
        ofd.Filter = "Imágenes JPG|*.jpg;*.jpeg"
        ofd.FilterIndex = 0
        ofd.RestoreDirectory = True
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim iPath As String = ofd.FileName
            If iPath.Length > 0 Then
                picFoto.Tag = iPath
                picFoto.Load(iPath)
                If _canModify Then
                    If _hasPendingChanges Then
                        ModoCambios()
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub SaveClient()
        Dim SQLAct As String
        ' The new field values are a single underscore-joined string, in the same form as the
        ' records built in GuardarObservacion.
        SQLAct = "" & 0 & "_"
        _database.Update_BD_Local("Clientes", SQLAct, _nomTiendaCliente, _migracionCliente, " codcli = " & _clientId, True, "", "", "", _currentClientCode)
        ' The grid is reloaded before MostrarCliente so the client shown comes from the refreshed
        ' data.
        cargarGridClientes()
        MostrarCliente()
    End Sub
#End Region

    ''' <summary>
    ''' Runs only when _isDirty is set and the user answers Yes. A license type of 0 shows the
    ''' frmModCaducado dialog. Any other type inserts the detail record for the current client.
    ''' </summary>
    Private Sub CheckLicense(sender As Object, e As EventArgs) Handles cmdContConfi.Click
        If _isDirty Then
            Dim resp As Object = MsgBox("", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "")
            If resp = MsgBoxResult.Yes Then
                Dim util As New Utilidades.Utilidades1(_database, _discoName, _licenseOwner, _launchArgs, Application.StartupPath)
                Dim tipoLic As Integer = util.ObtenerTipoLic()
                If tipoLic = 0 Then
                    Dim aviso As New Avisos.frmModCaducado(_accessConnection, _discoName, _licenseOwner, _resizer, _alertText)
                    aviso.ShowDialog()
                Else
                    DataHelpers.InsertDetailRecord(_database, _auxConnection, _clientId)
#If FrmMostrarInforme Then
                    Dim p As New Point(Me.Left + fr_botones.Left, Me.Top + fr_cabecera.Top + fr_botones.Top)
                    Dim sz As Size = fr_botones.Size
                    Dim espera As New frmEspera(_accessConnection, p, sz, _colorizer, _resizer, _alertText, False)
                    espera.ShowDialog()
                    Dim informe As String = ""
                    Dim rws As DataTableReader = _database.ConsultaBD_DataTableReader("")
                    If rws.Read Then
                        If rws(0).ToString.Length > 0 Then informe = ""
                    End If
                    Dim visor As New frmMostrarInforme()
                    visor.ReportViewer1.LocalReport.ReportEmbeddedResource = informe
                    visor.Show()
#End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The search returns "NINGUNO" to do nothing, an empty string to start a new client, or a
    ''' "code_name" pair. For example, "123_PEREZ" gives codigo "123" and nombre "PEREZ", and only
    ''' those first two pieces are used.
    ''' </summary>
    Private Sub SearchClients(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        Dim resultado As String
        Dim buscador As New Buscar.Clientes()
        resultado = buscador.Buscar(_accessConnection)
        If resultado <> "NINGUNO" Then
            If resultado = "" Then
                _newButton2.PerformClick()
            Else
                Dim codigo As String = Split(resultado, "_")(0)
                Dim nombre As String = Split(resultado, "_")(1)
                BuscarEnGrid(codigo, nombre, "", "", grid_Clientes)
                MostrarCliente()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Each stored row is codCliente_date_empleado_chunk_piece_nOrden_. Pieces are numbered from 1,
    ''' and all rows of one observation share nOrden.
    ''' </summary>
    Public Sub GuardarObservacion(empleado As String, cadena As String, codCliente As String, FECHA As Date)
        Const LongMaxfich As Integer = 255
        Dim pos, NumFichas As Integer
        Dim textInsert As String
        Dim textFich As String

        Dim nOrden As Long = ObtenerNumObservacion(codCliente)

        ' Apostrophes are doubled for the SQL literal. This happens on each piece after splitting,
        ' so the doubled quotes do not count toward the 255 limit.

        textInsert = Replace(cadena, vbCrLf, "§", 1, , CompareMethod.Text)
        textInsert = Replace(textInsert, vbCrLf, "§")

        ' The emptiness check is on the original text, so an empty observation writes no rows.
        If Len(cadena) > 0 Then
            ' The number of pieces is the length divided by 255, rounded up. For example, 600
            ' characters gives 600 Mod 255 = 90, so Int(2.35) + 1 = 3 pieces. 510 characters
            ' divides evenly and gives 2 pieces.
            If Len(textInsert) Mod LongMaxfich > 0 Then
                NumFichas = Int(Len(textInsert) / LongMaxfich) + 1
            Else
                NumFichas = Val(Len(textInsert) / LongMaxfich)
            End If
            For pos = 0 To NumFichas - 1
                textFich = "" & codCliente & "_"
                textFich = textFich & "" & FECHA.ToShortDateString & "_"
                textFich = textFich & "" & empleado & "_"
                ' Piece pos starts at character 255 * pos + 1, so pos 1 reads from character 256.
                ' Each piece is trimmed of outer spaces before quoting.
                textFich = textFich & "" & Replace(Trim(Mid(textInsert, LongMaxfich * pos + 1, LongMaxfich)), "'", "''") & "_"
                textFich = textFich & "" & (pos + 1) & "_"
                textFich = textFich & "" & nOrden & "_"
                _database.Insert_BD_Local("Observaciones", textFich, _nomTiendaCliente, _migracionCliente, "")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns 1 when the query yields no row or a null "numero". Otherwise it returns numero + 1;
    ''' for example, numero 4 gives 5.
    ''' </summary>
    Public Function ObtenerNumObservacion(cod As String) As Long
        Dim nOrden As Long = 1
        Dim rws As Data.DataTableReader

        rws = _database.ConsultaBD_DataTableReader("" & cod)
        If rws.Read Then
            If IsDBNull(rws("numero")) Then
            Else
                nOrden += rws("numero")
            End If
        End If
        Return nOrden
    End Function


    ''' <summary>
    ''' On the first click the editor is empty and focused, and the modify button is hidden. On the
    ''' second click the text is saved only if an employee is chosen. On cancel the editor stays
    ''' open with its text.
    ''' </summary>
    Private Sub ToggleObservationEditor(sender As Object, e As EventArgs) Handles cmdNuevaObservacion.Click
        Dim newForm As frmEmpleados
        Dim p As Point
        Dim sz As Size
        Dim resp As DialogResult
        Dim margen As Integer

        ' If the editor is closed, this places it over the list and opens it empty.
        If txtObservaciones.Visible = False Then
            cmdNuevaObservacion.Text = "Añadir nueva..."
            txtObservaciones.Top = lb_Observaciones.Top
            txtObservaciones.Left = lb_Observaciones.Left
            txtObservaciones.Width = lb_Observaciones.Width
            txtObservaciones.Height = lb_Observaciones.Height

            lb_Observaciones.Visible = False
            txtObservaciones.Visible = True
            cmdModificarObservacion.Visible = False
            txtObservaciones.Text = ""
            txtObservaciones.Focus()
        Else
            'Calculo el margen entre el menu y el lateral izquierdo, ya que MDIParent cuenta dentro de su ancho el menu
            margen = (Me.Width - Me.ClientSize.Width) / 2

            p = New Point(margen + Me.Left + _childPanel2.Left + lb_Observaciones.Left, margen + Me.Top + _childPanel2.Top + TAMAÑO_TOP + lb_Observaciones.Top)
            ' The height covers the list plus the modify button, so the picker also hides the
            ' button area.
            sz = New Size(lb_Observaciones.Width, lb_Observaciones.Height + cmdModificarObservacion.Height)

            newForm = New frmEmpleados(_accessConnection, p, sz, _colorizer, _resizer, _alertText, False)

            resp = newForm.ShowDialog()
            If resp = DialogResult.OK Then
                ' The value picked in frmEmpleados is stored in _currentClientCode and passed as
                ' the employee argument of GuardarObservacion.
                _currentClientCode = newForm.Valor
                cmdNuevaObservacion.Text = "Nueva observación de: " & txtnombre.Text
                GuardarObservacion(_currentClientCode, txtObservaciones.Text, _clientId, Date.Now)

                ' The list is reloaded before it is shown again, so the new rows appear at once.
                DataHelpers.LoadReportIntoGrid(_accessConnection, _clientId, lb_Observaciones, _currentRecordKey, _migracionCliente, #01/01/1900#, #01/01/2001#)
                cmdModificarObservacion.Visible = True
                lb_Observaciones.Visible = True
                txtObservaciones.Visible = False
            End If
        End If

    End Sub

#Region "Funciones observaciones"
    ''' <summary>
    ''' Selecting all text on focus lets typing replace the previous content.
    ''' </summary>
    Private Sub OnObservationTextBoxEnter(sender As Object, e As EventArgs) Handles txtObservaciones.GotFocus
        txtObservaciones.BackColor = _colorizer.ObtenerColor_Foco
        txtObservaciones.SelectionStart = 0
        txtObservaciones.SelectionLength = Len(txtObservaciones.Text)
    End Sub
    Private Sub OnObservationTextBoxLeave(sender As Object, e As EventArgs) Handles txtObservaciones.LostFocus
        txtObservaciones.BackColor = _colorizer.ObtenercolorTextBox
    End Sub
    ''' <summary>
    ''' Cells 2, 3 and 4 are joined with "_" into txtobs.Tag, and the cell 3 value goes into txtobs.
    ''' The panel opens only when cell 2 is not empty.
    ''' </summary>
    Private Sub ShowSelectedObservation(sender As Object, e As EventArgs) Handles cmdModificarObservacion.Click

        If lb_Observaciones.CurrentRow Is Nothing Then Exit Sub

        Dim nuevaobs, idObs, idUsuario As String

        nuevaobs = lb_Observaciones.CurrentRow.Cells(2).Value.ToString
        idObs = lb_Observaciones.CurrentRow.Cells(3).Value.ToString
        idUsuario = lb_Observaciones.CurrentRow.Cells(4).Value.ToString

        If lb_Observaciones.CurrentRow Is Nothing = False Then
            If nuevaobs.Length > 0 Then
                txtobs.Tag = nuevaobs & "_" & idObs & "_" & idUsuario
                frModObsCaja.Top = lb_Observaciones.Top
                frModObsCaja.Left = lb_Observaciones.Left

                frModObsCaja.BackColor = _colorizer.ObtenerColor_Foco
                frModObs.BackColor = _colorizer.ObtenerColor_Foco

                frModObsCaja.Visible = True
                frModObs.Visible = True
                txtobs.Text = idObs
            End If
        End If


    End Sub




    Private Sub OnEditObservationClick(sender As Object, e As EventArgs) Handles cmdAceptarMod.Click

        ModificarObservacion()

    End Sub
    ''' <summary>
    ''' Only the outer panel is hidden. frModObs keeps its Visible setting until the next edit sets
    ''' it again.
    ''' </summary>
    Private Sub OnCancelEditClick(sender As Object, e As EventArgs) Handles cmdCancelarMod.Click
        frModObsCaja.Visible = False
    End Sub
#End Region


End Class
