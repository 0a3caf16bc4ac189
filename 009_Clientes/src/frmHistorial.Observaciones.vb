' Saves and lists free-text observations on the client history form, and switches the form between
' its observation and consumption views. The new-observation button toggles between editing and
' saving. On save it gets an employee code, asking for one if needed. GuardarObservacion then
' writes the text as numbered rows, and the grid is reloaded. ObtenerNumObservacion gives each
' saved observation the next per-client number. Its rows share that number and differ by
' SECUENCIA.
Imports System.Data.OleDb
Imports Utilidades.Recursos
Imports Utilidades

Imports Clientes.Recursos
Imports App.Reports

Partial Public Class frmHistorial
    Inherits System.Windows.Forms.Form


    Public Sub GuardarObservacion(bd As Utilidades.ConexionBD, empleado As String, cadena As String, codCliente As String, FECHA As Date)
        Dim x As Integer
        Dim total As Integer
        Dim txtObs As String
        Dim observ As String

        Dim m_num_observacion As Long
        ' All chunks of this observation share one number, taken from the highest existing one for
        ' the client before any row is inserted.
        m_num_observacion = ObtenerNumObservacion(bd, codCliente)

        ' Line breaks become single spaces, so txtObs keeps the length of the original text and
        ' each 133-character slice is a plain single-line row.
        cadena = Replace(cadena, ControlChars.NewLine, " ")

        cadena = Replace(cadena, vbNewLine, " ")

        txtObs = Replace(cadena, vbCr, " ")
        txtObs = Replace(txtObs, vbLf, " ")


        observ = "" & "Cliente validacion"


        If Len(cadena) > 0 Then
            ' Chunk count is a ceiling division. For example, 300 characters gives 300 Mod 133 =
            ' 34, so Int(300/133 + 1) = 3 rows: characters 1-133, 134-266 and 267-300. Exactly 266
            ' characters gives 2 rows. Empty text inserts nothing.
            If Len(cadena) Mod 133 > 0 Then
                total = Int(Val(Len(txtObs) / 133 + 1))
            Else
                total = Val(Len(txtObs) / 133)
            End If
            For x = 0 To total - 1

                Dim sql As String
                sql = " insert into Observaciones (CODIGOCLIENTE,FECHA,EMPLEADO,OBSERVACION,SECUENCIA,num_observacion) values ('" & Replace(codCliente, "'", "''") & "',"
                ' The date is written as month/day/year text, with no time part.
                sql = sql & "'" & Format(FECHA, "MM/dd/yyyy") & "',"
                sql = sql & "'" & Replace(empleado, "'", "''") & "',"
                ' Each slice is trimmed, and single quotes are doubled so the text can sit inside
                ' the SQL literal.
                sql = sql & "'" & Replace(Trim(Mid(txtObs, 133 * x + 1, 133)), "'", "''") & "',"
                ' SECUENCIA starts at 1 and keeps the chunks in order within one observation
                ' number.
                sql = sql & "'" & x + 1 & "',"
                sql = sql & "'" & m_num_observacion & "')"
                ' The store name is passed to the insert as an empty string rather than Nothing.
                If IsNothing(Me._clientStoreName) Then
                    _clientStoreName = ""
                End If
                bd.Insert_BD_Local("Observaciones", sql, _clientStoreName, _isClientMigrated, "")
            Next x
        End If
    End Sub

    Public Function ObtenerNumObservacion(bd As Utilidades.ConexionBD, cod As String) As Long
        Dim num_observacion As Long = 0
        Dim reader As DataTableReader
        reader = bd.ConsultaBD_DataTableReader("SELECT max (num_observacion) AS Nada FROM Observaciones WHERE CODIGOCLIENTE='" & Replace(cod, "'", "''") & "'")
        If reader.Read Then
            ' Nothing compared with a Boolean counts as False, so this passes only when the MAX is
            ' not null. A client with no observations keeps 0, and a maximum of 4 yields 5.
            If IsDBNull(reader.Item("Nada")) = Nothing Then
                num_observacion = reader.Item("Nada") + 1
            End If
        End If
        reader.Close()
        Return num_observacion
    End Function


    ''' <summary>
    ''' ConfigurarBotones runs after every visibility change, so it can adjust the buttons again.
    ''' </summary>
    Public Sub OcultarMostrarBotones(mostrar As Boolean)
        cmd_Salir.Visible = mostrar
        Me.Button2.Visible = mostrar
        Me.cmdBuscar.Visible = mostrar
        Me.cmdModificarObservacion.Visible = mostrar
        Me.cmdBonos.Visible = mostrar
        ConfigurarBotones()
    End Sub

    ''' <summary>
    ''' The first click lays the text box over the observation list and clears it for typing. The
    ''' second click saves the text and restores the list.
    ''' </summary>
    Private Sub ToggleObservationEditor(sender As Object, e As EventArgs) Handles cmdNuevaObservacion.Click
        If txtObservaciones.Visible = False Then
            OcultarMostrarBotones(False)

            ' cmdBonos is shown again while editing, after the call above hid it with the other
            ' buttons.
            cmdBonos.Visible = True

            Me.cmdNuevaObservacion.Text = "Guardar"
            txtObservaciones.Top = lb_Observaciones.Top
            txtObservaciones.Left = lb_Observaciones.Left
            txtObservaciones.Width = lb_Observaciones.Width
            txtObservaciones.Height = lb_Observaciones.Height

            lb_Observaciones.Visible = False
            txtObservaciones.Visible = True

            txtObservaciones.Text = ""
            Call txtObservaciones.Focus()
        Else
            ' Si no completan el código del empleado ,abrimos el formulario para que lo busquen
            If _employeeCode = Nothing Then
                Dim l As New Point(Me.Left + frHijo.Left, Me.Top + frHijo.Top + 100)
                Dim S As Size = frHijo.Size
                Dim emp As New frmEmpleados(_connection, l, S, _colorizer, _resizer, _cadenaSistema, True)
                Dim output As DialogResult
                output = emp.ShowDialog()
                If output = Windows.Forms.DialogResult.OK Then
                    _employeeCode = emp.Valor
                Else
                    Exit Sub
                End If
            End If
            GuardarObservacion(_database, _employeeCode, txtObservaciones.Text, Me._clientId, Date.Now)

            ' The grid is reloaded for the selected date range, so the new rows appear only if
            ' today falls inside it.
            DataHelpers.LoadReportIntoGrid(_connection, _clientId, Me.lb_Observaciones, Me._clientStoreName, _isClientMigrated, Me.cldDesde.Value, Me.cldHasta.Value)
            lb_Observaciones.Visible = True
            txtObservaciones.Visible = False
            Me.cmdNuevaObservacion.Text = "Nuevo"
            OcultarMostrarBotones(True)
        End If

    End Sub


    '--------------------------------------------------------------------------------------------------
    '       Opción que nos permite bsucar a un cliente y mostrar su información.
    '--------------------------------------------------------------------------------------------------

    Private Sub SelectClientFromSearch(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        Dim v As String

        Dim frmAcercaDe As Buscar.Clientes = New Buscar.Clientes
        v = frmAcercaDe.Buscar(Me._connection)

        ' The search returns the fields joined by a separator. Field 0 is the client id, which
        ' must convert to Long, and the form is then reloaded for that client.
        If v <> Recursos.cValorCancelar Then
            Me._clientId = CType(Split(v, Recursos.cSeparadorCampos)(0), Long)
            Dim nombre As String
            nombre = Split(v, Recursos.cSeparadorCampos)(1)
            LoadClienteData()
        End If
    End Sub

    Private Sub RefreshData(sender As Object, e As EventArgs) Handles Button2.Click
        LoadClienteData()
    End Sub

    '--------------------------------------------------------------------------------------------------
    '       Muestra el consumo (abonos) que ha hecho el cliente mostrado
    '--------------------------------------------------------------------------------------------------
    Private Sub ShowConsumptionPanel(sender As Object, e As EventArgs) Handles cmd_Observaciones.Click
        ' Clicking cmd_Observaciones highlights that button, hides the observation frame and
        ' buttons, and shows the consumption panel.
        Me.cmd_Consumo.BackColor = _colorizer.ObtenercolorFondoBoton
        Me.cmd_Observaciones.BackColor = _colorizer.ObtenerColor_Foco
        OcultarMostrarBotones(False)


        Me.frObservaciones.Visible = False

        Me.PanelConsumo.Visible = True
    End Sub

    ''' <summary>
    ''' This is the reverse of the handler above: it highlights cmd_Consumo, restores the buttons
    ''' and shows the observation frame.
    ''' </summary>
    Private Sub ShowObservationsPanel(sender As Object, e As EventArgs) Handles cmd_Consumo.Click
        Me.cmd_Observaciones.BackColor = _colorizer.ObtenercolorFondoBoton
        Me.cmd_Consumo.BackColor = _colorizer.ObtenerColor_Foco
        OcultarMostrarBotones(True)

        Me.PanelConsumo.Visible = False

        Me.frObservaciones.Visible = True
    End Sub

    Public Function ObtenerEmpleadosVentasCompartidas(bd As Utilidades.ConexionBD, numFacturaReal As Long, esBoleta As Boolean) As String
        Dim nombres As String = ""
        Dim reader As DataTableReader
        Dim sql As String = "SELECT EMPLEADOS.Codigo,EMPLEADOS.Nombre As cod,CONSUMOTOTAL.NUMFACTREAL As cod FROM EMPLEADOS,CONSUMOTOTAL WHERE EMPLEADOS.Codigo = CONSUMOTOTAL.EMPLEADO And CONSUMOTOTAL.NUMFACTREAL = " & numFacturaReal
        ' For a boleta the number is matched against FRA_SIMP instead of NUMFACTREAL.
        If esBoleta = True Then
            sql = "SELECT EMPLEADOS.Codigo,EMPLEADOS.Nombre As cod,CONSUMOTOTAL.NUMFACTREAL As cod FROM EMPLEADOS,CONSUMOTOTAL WHERE EMPLEADOS.Codigo = CONSUMOTOTAL.EMPLEADO And CONSUMOTOTAL.FRA_SIMP = " & numFacturaReal
        End If
        reader = bd.ConsultaBD_DataTableReader(sql)
        While reader.Read
            If IsDBNull(reader.Item("Codigo")) = False And IsDBNull(reader.Item("cod")) = False Then
                ' Each employee is added as "code - first four letters of the column read as cod /
                ' ". Rows with a null code or cod are skipped.
                nombres &= reader.Item("Codigo") & " - " & Mid(reader.Item("cod"), 1, 4) & " / "
            End If
        End While
        reader.Close()
        If nombres.Length > 0 Then
            ' Dropping the last two characters removes the final "/ ". For example, "7 - Juan / "
            ' becomes "7 - Juan ". With no rows, an empty string is returned.
            nombres = Mid(nombres, 1, nombres.Length - 2)
        End If
        Return nombres
    End Function
End Class
