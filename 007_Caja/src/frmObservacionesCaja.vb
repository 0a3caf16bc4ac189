' Shows today's active cash-desk observations for the current centre and lets the user add, edit
' or delete them. The constructor picks the date-literal format from the connection string, builds
' and colours the form, then translates it. Load fills the grid. Adding swaps frInicio for
' frNueva: an employee is picked on the touch panel, the text is inserted and the grid reloaded.
' Clicking a row opens frModObservacion. Accepting updates the row, or deletes it when the text is
' empty, matching on date, centre, employee and the old text.
Imports App
Imports Utilidades

Public Class frmObservacionesCaja
    Dim coloreador As Colorear
    ''' <summary>
    ''' Format for the date literal placed between # marks in WHERE clauses. It becomes yyyy/MM/dd
    ''' when the connection string contains "mysql" or "odbc" in any letter case.
    ''' </summary>
    Dim formatofechaHistorico As String = "dd/MM/yyyy"
    Dim seleccFondosVarios As Boolean = False
    Sub New(posicion As Point, tamaño As Size)
        If LCase(Database._conexion.ConnectionString).Contains("mysql") Or LCase(Database._conexion.ConnectionString).Contains("odbc") Then
            formatofechaHistorico = "yyyy/MM/dd"
            seleccFondosVarios = True
        End If
        ' The colouring key is the executing assembly's name, a backslash, and this form's full
        ' type name.
        coloreador = New Colorear(Connection, BusinessName, BusinessCode, Reflection.Assembly.GetExecutingAssembly.GetName.Name + "\" + Me.GetType.ToString())
        ' Must follow the Colorear creation because lanzarPrincipal colours the form. It also runs
        ' InitializeComponent, so controls exist before translation below.
        lanzarPrincipal(tamaño, posicion)

        cargarIdiomaSegunBD()
    End Sub

    Private Sub cargarIdiomaSegunBD()
        'Gestion Idiomas
        If DocumentPrefix <> "0" Then
            Languages = New Idiomas
            Languages.TraducirFormulario(Connection, Me)
        End If
        'Gestion Idiomas
    End Sub
    Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        InitializeComponent()
        coloreador.ColorearFormulario(Me)
        ' Scales the form from its designer size to the requested size, then places it at the
        ' given point.
        FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, True)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

    Private Sub frmObservacionesCaja_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The panel's colour toggle starts from the global UseBarcodeScanner flag.
        panelEmpleados.ColorActivado = UseBarcodeScanner
        lblNomEmpleado.Text = ""
        cargarObservaciones()
    End Sub

    Private Sub cargarObservaciones()
        ' Cleared first so repeated reloads do not duplicate rows.
        lbObservaciones.Rows.Clear()
        Dim sqlObs As String = "SELECT a.Automatica, a.Observacion, a.Empleado FROM ObservacionesCaja a " & _
                        "WHERE FechaHistorico = #" & Format(Date.Now.Date, formatofechaHistorico) & "# AND " & _
                        "a.Estado = 1 AND a.CodigoCentro = '" & CenterCode & "'"
        Dim dr As DataTableReader
        dr = Database.ConsultaBD_DataTableReader(sqlObs)
        While dr.Read
            ' First column is employee, space, four characters of Automatica starting at position
            ' 3, colon, text. For Automatica "AB1234CD" that gives "1234". The edit handlers strip
            ' up to the first colon, so the text round-trips only if that prefix has none.
            Me.lbObservaciones.Rows.Add(dr("Empleado") & " " & Mid(dr("Automatica"), 3, 4) & ":" & dr("Observacion"), dr("Empleado"))
        End While
        dr.Close()
    End Sub

    Private Sub cmdNueva_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNueva.Click
        cargarEmpleados()
        frNueva.Location = frInicio.Location
        frInicio.Visible = False
        frNueva.Visible = True
    End Sub

    Private Sub cargarEmpleados()
        Dim lista As List(Of Object)
        lista = LoadPanelItems(Database)
        ' Each panel item gets the image flag and the click handler that selects the employee.
        For Each objeto As PanelTactil.ObjetoPanel In lista
            objeto.MostrarImagen = UseBarcodeScanner
            AddHandler objeto.ClickBoton, AddressOf objeto_ClickBoton
        Next
        panelEmpleados.MostrarLista(lista)
    End Sub

    Private Sub objeto_ClickBoton(sender As Object, objetoPanel As PanelTactil.ObjetoPanel)
        Dim objeto = New PanelTactil.ObjetoPanel
        objeto = objetoPanel
        Dim empleado As PersonRecord = objeto.Valor
        ' Shows the name plus at most six characters of Unit. For example, "Kitchen" becomes
        ' "Kitche...". The Tag keeps the code that is saved as Empleado.
        lblNomEmpleado.Text = empleado.Name & " " & empleado.Unit.Substring(0, Math.Min(6, empleado.Unit.Length)) & "..."
        lblNomEmpleado.Tag = empleado.Code
        txtNuevaObs.Focus()
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        frInicio.Visible = True
        frNueva.Visible = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Saves only with an employee code above -1 and non-empty text. Otherwise nothing happens
        ' and frNueva stays open.
        If lblNomEmpleado.Tag > -1 Then
            If txtNuevaObs.Text.Length > 0 Then
                GuardarObservaciones()
                cargarObservaciones()
                frInicio.Visible = True
                frNueva.Visible = False
            End If
        End If
    End Sub

    Sub GuardarObservaciones()
        Dim sql As String
        ' Builds "field = value," pairs for Insert_BD_Local, with today's date and the current
        ' short time. Single quotes in the text are doubled.
        sql = "FechaHistorico = " & CDate(Date.Now.Date) & ","
        sql += "FechaHoraFinal = " & Date.Now.ToShortTimeString & ","
        sql += "Empleado = " & lblNomEmpleado.Tag & ","
        sql += "Observacion = " & Replace(txtNuevaObs.Text, "'", "''") & ","
        sql += "CodigoCentro = " & CenterCode & ","
        Database.Insert_BD_Local("ObservacionesCaja", sql, CurrentUser, InsertFlag, "")
    End Sub

    Private Sub lbObservaciones_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles lbObservaciones.CellClick
        ' A header click (RowIndex -1) does nothing.
        If e.RowIndex < 0 Then Exit Sub
        'Modificar la observacion
        frModObservacion.Top = frInicio.Height - frModObservacion.Height
        frModObservacion.Left = 0
        frModObservacion.Visible = True
        lbObservaciones.Height = frModObservacion.Top - 5
        cmdNueva.Visible = False
        cmd_Salir.Visible = False
        Dim obs = Me.lbObservaciones.Rows(e.RowIndex).Cells("Observacion").Value
        ' If there is no colon, IndexOf gives -1, so the whole cell text is taken.
        txtModObservacion.Text = obs.Substring(obs.IndexOf(":") + 1)
        ' The row index is kept so the accept handler can read the original values.
        txtModObservacion.Tag = e.RowIndex
        Dim b As Boolean = txtModObservacion.Focus

    End Sub

    Private Sub cmdCancelarMod_Click(sender As Object, e As EventArgs) Handles cmdCancelarMod.Click
        frModObservacion.Visible = False
        lbObservaciones.Height = cmdNueva.Top
        cmdNueva.Visible = True
        cmd_Salir.Visible = True
    End Sub

    Private Sub cmdAceptarMod_Click(sender As Object, e As EventArgs) Handles cmdAceptarMod.Click
        ' The old text comes from the grid, not the edit box, because it identifies the row in the
        ' WHERE clause. Rows with the same text for the same employee that day all match.
        Dim obs = Me.lbObservaciones.Rows(txtModObservacion.Tag).Cells("Observacion").Value
        obs = obs.Substring(obs.IndexOf(":") + 1)
        Dim empleado = Me.lbObservaciones.Rows(txtModObservacion.Tag).Cells("empleado").Value
        Dim obsCampos As String = ""
        obsCampos = "Observacion = " & Replace(txtModObservacion.Text, "'", "''") & ","
        ' Non-empty text updates the row; empty text deletes it.
        If txtModObservacion.Text.Length > 0 Then
            Database.Update_BD_Local("ObservacionesCaja", obsCampos, CurrentUser, InsertFlag, _
                                          "WHERE FechaHistorico = #" & Format(Date.Now.Date, formatofechaHistorico) & "# AND " & _
                                          "CodigoCentro = '" & CenterCode & "' AND " & _
                                          "Empleado = " & empleado & " AND " & _
                                          "Observacion = '" & Replace(obs, "'", "''") & "'")
        Else
            'BORRAR
            Database.Delete_BD_Local("ObservacionesCaja", CurrentUser, InsertFlag, _
                                          "WHERE FechaHistorico = #" & Format(Date.Now.Date, formatofechaHistorico) & "# AND " & _
                                          "CodigoCentro = '" & CenterCode & "' AND " & _
                                          "Empleado = " & empleado & " AND " & _
                                          "Observacion = '" & Replace(obs, "'", "''") & "'")
        End If
        ' Restores the same layout as cancel, then reloads so the grid shows the stored change.
        frModObservacion.Visible = False
        lbObservaciones.Height = cmdNueva.Top
        cmdNueva.Visible = True
        cmd_Salir.Visible = True
        cargarObservaciones()
    End Sub


#Region "Metodos sobreesctritos de los produtos hijos a los que se aplica el panel tactil"

    Private Sub txtNuevaObs_GotFocus(sender As Object, e As EventArgs) Handles txtNuevaObs.GotFocus
        ' Highlights the focused box and selects its text so typing replaces it.
        txtNuevaObs.BackColor = coloreador.ObtenerColor_Foco
        txtNuevaObs.SelectAll()
    End Sub

    Private Sub txtNuevaObs_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNuevaObs.KeyPress
        ' Enter is ignored; Escape leaves frNueva without saving.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
        ElseIf e.KeyChar = Convert.ToChar(Keys.Escape) Then
            cmd_Salir_Click(sender, EventArgs.Empty)
        End If
    End Sub

    Private Sub txtModObservacion_GotFocus(sender As Object, e As EventArgs) Handles txtModObservacion.GotFocus
        txtModObservacion.BackColor = coloreador.ObtenerColor_Foco
        txtModObservacion.SelectAll()
    End Sub

    Private Sub txtModObservacion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtModObservacion.KeyPress
        ' Escape cancels the edit like cmdCancelarMod.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
        ElseIf e.KeyChar = Convert.ToChar(Keys.Escape) Then
            cmdCancelarMod_Click(sender, EventArgs.Empty)
        End If
    End Sub

    Private Sub panelEmpleados_ColorActivadoChanged(sender As Object, e As EventArgs) Handles panelEmpleados.ColorActivadoChanged
        ' Stores the toggle in ConfiguracionGlobal and updates UseBarcodeScanner. That flag sets
        ' MostrarImagen the next time employees are loaded.
        Dim cad As String = "ColorearPanelTactil = " & panelEmpleados.ColorActivado & ","

        Database.Update_BD_Local("ConfiguracionGlobal", cad, CurrentUser, InsertFlag, "")
        UseBarcodeScanner = panelEmpleados.ColorActivado
    End Sub
#End Region

End Class
