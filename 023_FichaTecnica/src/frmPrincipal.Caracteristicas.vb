' Handles the characteristics tab of the technical-card form and the pieces around it. It covers
' entering, listing and deleting the client's rows in OrdenesCaracteristicas, filling the combos
' from Presupuestos_Lineas, the licence check on Shown, and the zone buttons and focus colours of
' the moulding panel. Adding a row stores it through GrabarCarac and then rebuilds
' gridCaracteristicas from the database, so the grid shows stored rows. CargarDatosMigracion sets
' serial and bd_remota, which every insert and delete here passes on, so it has to run before
' them.
Imports PanelTactil
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Utilidades
Imports Ticket

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Dim baseDeDatos As ConexionBD
    ''' <summary>
    ''' Set only by CargarDatosMigracion. Along with serial it goes to every local insert and
    ''' delete, and it switches the observations query to filter by COD_CTRL.
    ''' </summary>
    Dim bd_remota As Boolean
    Dim serial As String
    ''' <summary>
    ''' Holds the Tag of the zone button pressed last.
    ''' </summary>
    Dim ultimoBotonZona As String
    Dim conn As OleDbConnection
    Dim redimens As Redimensionar
    Dim colores As Colorear
    Dim serv As String
    Dim BDConfig As String
    Dim dirImagen As String
    Dim dirApp As String
    Dim codCliente As Long
    Dim codUsuario As Long

    ''' <summary>
    ''' Adds a row only when at least one of the four combos has text. The grid row added here is
    ''' short-lived, because CargarGridCaracteristicas clears and reloads the grid right after the
    ''' save.
    ''' </summary>
    Private Sub cmdAceptarCaracteristicas_Click(sender As Object, e As EventArgs) Handles cmdAceptarCaracteristicas.Click
        If cbTextura.Text <> "" Or cbCaracteristicas.Text <> "" Or cbPatologia.Text <> "" Or cbColor.Text <> "" Then
            Dim fila = gridCaracteristicas.Rows.Add()
            With gridCaracteristicas.Rows(gridCaracteristicas.Rows.Count - 1)

                .Cells("fecha").Value = Date.Now

                .Cells("Textura").Value = IIf(cbTextura.Text.Length > 0, cbTextura.Text, "")
                .Cells("Caracteristicas").Value = IIf(cbCaracteristicas.Text.Length > 0, cbCaracteristicas.Text, "")
                .Cells("Patologia").Value = IIf(cbPatologia.Text.Length > 0, cbPatologia.Text, "")
                .Cells("Color").Value = IIf(cbColor.Text.Length > 0, cbColor.Text, "")
            End With
            ' GrabarCarac reads the combo texts directly, so it must run before
            ' limpiarCamposCaracteristicas clears them.
            GrabarCarac()
            CargarGridCaracteristicas()
            ' Typed values are appended to the combo lists so they can be picked again. No
            ' duplicate check is made, so re-entering a listed value adds it a second time.
            If (cbTextura.Text.Trim().Length > 0) Then
                cbTextura.Items.Add(cbTextura.Text)
            End If
            If (cbCaracteristicas.Text.Trim().Length > 0) Then
                cbCaracteristicas.Items.Add(cbCaracteristicas.Text)
            End If
            If (cbPatologia.Text.Trim().Length > 0) Then
                Dim index = cbPatologia.Items.Add(cbPatologia.Text)
            End If
            If (cbColor.Text.Trim().Length > 0) Then
                Dim index = cbColor.Items.Add(cbColor.Text)
            End If

            limpiarCamposCaracteristicas()
        End If

    End Sub

    Private Sub limpiarCamposCaracteristicas()
        cbTextura.Text = ""
        cbCaracteristicas.Text = ""
        cbPatologia.Text = ""
        cbColor.Text = ""
    End Sub


    ''' <summary>
    ''' Builds a comma-separated field=value list, ending in a trailing comma, from a new id from
    ''' obtenerCodigo, codCliente, the combos' current text and codUsuario. It passes the list to
    ''' Insert_BD_Local with serial and bd_remota.
    ''' </summary>
    Public Sub GrabarCarac()
        Dim idcar As Long = obtenerCodigo("OrdenesCaracteristicas")
        Dim sqlCar As String = ""
        sqlCar &= "id=" & idcar & ","
        sqlCar &= "idCliente=" & codCliente & ","
        sqlCar &= "Textura=" & cbTextura.Text & ","
        sqlCar &= "Caracteristicas=" & cbCaracteristicas.Text & ","
        sqlCar &= "Patologias=" & cbPatologia.Text & ","
        sqlCar &= "Color=" & cbColor.Text & ","
        ' Only the short date string is stored, so the time shown in the grid before the reload is
        ' lost.
        sqlCar &= "FechaHora=" & Date.Now.ToShortDateString & ","
        sqlCar &= "idUsuario=" & codUsuario & ","
        baseDeDatos.Insert_BD_Local("OrdenesCaracteristicas", sqlCar, serial, bd_remota, "")
    End Sub

    ''' <summary>
    ''' Clears the grid and adds one row per stored record of codCliente, oldest FechaHora first.
    ''' </summary>
    Public Sub CargarGridCaracteristicas()
        'Rellenar grid con valores
        Dim sql As String = "select * from OrdenesCaracteristicas where idCliente=" & codCliente & " order by FechaHora asc"
        Dim reader = baseDeDatos.ConsultaBD_DataTableReader(sql)
        gridCaracteristicas.Rows.Clear()
        While (reader.Read())

            Dim fila = gridCaracteristicas.Rows.Add()
            With gridCaracteristicas.Rows(gridCaracteristicas.Rows.Count - 1)
                ' The record id kept in codigoCarac is what the CellClick handler deletes by.
                .Cells("codigoCarac").Value = reader("id")
                .Cells("fecha").Value = reader("FechaHora")
                .Cells("Textura").Value = reader("Textura")
                .Cells("Caracteristicas").Value = reader("Caracteristicas")
                .Cells("Patologia").Value = reader("Patologias")
                .Cells("Color").Value = reader("Color")
            End With

        End While
    End Sub

    ''' <summary>
    ''' Fills each combo with the distinct values of one column of Presupuestos_Lineas rows where
    ''' pos=1. GROUP BY removes repeats. cbPatologia is filled from the Lesiones column.
    ''' </summary>
    Public Sub cargarCombosCaracteristicas()

        'rellenar combos de textura, caracteristicas, color patologia
        Dim reader = baseDeDatos.ConsultaBD_DataTableReader("select Textura from [Presupuestos_Lineas] where pos=1 GROUP BY Textura")
        cbTextura.Items.Clear()
        While (reader.Read())
            Dim index = cbTextura.Items.Add(reader("Textura"))
        End While

        reader = baseDeDatos.ConsultaBD_DataTableReader("select Caracteristicas from [Presupuestos_Lineas] where pos=1 GROUP BY Caracteristicas")
        cbCaracteristicas.Items.Clear()
        While (reader.Read())
            Dim index = cbCaracteristicas.Items.Add(reader("Caracteristicas"))
        End While

        reader = baseDeDatos.ConsultaBD_DataTableReader("select Lesiones from [Presupuestos_Lineas] where pos=1 GROUP BY Lesiones")
        cbPatologia.Items.Clear()
        While (reader.Read())
            cbPatologia.Items.Add(reader("Lesiones"))
        End While

        reader = baseDeDatos.ConsultaBD_DataTableReader("select Color from [Presupuestos_Lineas] where pos=1 GROUP BY Color")
        cbColor.Items.Clear()
        While (reader.Read())
            Dim index = cbColor.Items.Add(reader("Color"))
        End While
    End Sub

    ''' <summary>
    ''' Reads the Serial row of Configuracion. A null or empty value sets bd_remota with an empty
    ''' serial. Either of the two listed values sets bd_remota and keeps that value as serial. Any
    ''' other value, or no row, leaves bd_remota False and serial empty.
    ''' </summary>
    Public Sub CargarDatosMigracion()
        serial = ""
        bd_remota = False
        Dim readerO = baseDeDatos.ConsultaBD_DataTableReader("select * from Configuracion where Campo='Serial'")
        If (readerO.Read()) Then
            If (IsDBNull(readerO("Valor"))) Then
                bd_remota = True
                serial = ""
            Else
                ' These are separate Ifs, not ElseIf, but the compared values differ, so at most
                ' one of them matches.
                If (readerO("Valor") = "") Then
                    bd_remota = True
                    serial = ""
                End If

                If (readerO("Valor") = "19873673464") Then
                    bd_remota = True
                    serial = readerO("Valor")
                End If


                If (readerO("Valor") = "58585858582") Then
                    bd_remota = True
                    serial = readerO("Valor")
                End If


            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the licence type is 3 and ComprobarFechas returns True for it. Type 1
    ''' or any other type returns False. tipoLic is a String compared with numbers, so it is
    ''' converted, and a non-numeric value throws.
    ''' </summary>
    Private Function caducadaPrueba() As Boolean
        Dim resultado As Boolean
        Dim sub_Utilidades As New Utilidades.Utilidades1(baseDeDatos, serv, BDConfig, dirApp, Application.StartupPath)
        Dim tipoLic As String = sub_Utilidades.ObtenerTipoLic
        resultado = False
        If tipoLic = 1 Then
            resultado = False
        ElseIf tipoLic = 3 Then
            resultado = sub_Utilidades.ComprobarFechas(tipoLic)
        End If

        Return resultado
    End Function

    ''' <summary>
    ''' When the licence check reports expiry, this shows the notice modally, clears the shared
    ''' instanciaPrincipal reference and closes the form. Otherwise it opens the characteristics tab
    ''' through pulsarboton.
    ''' </summary>
    Private Sub frmPrincipal_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If caducadaPrueba() = True Then
            Dim frmPrueba = New Avisos.frmModCaducado(conn, serv, BDConfig, redimens, dirImagen)
            Dim resultado = frmPrueba.ShowDialog()
            instanciaPrincipal = Nothing
            Me.Close()
            Return
        Else
            pulsarboton(cmdCaracteristicas, 1)
        End If

    End Sub

    'carga los datos del cliente y llena los grids
    Private Sub cargarDatosCliente()


        'Mostrar Nombre y apellidos clientes sobre zona trabajos por color
        Dim cli = baseDeDatos.ConsultaBD_DataTableReader("select Nombre,Apellidos from Clientes where id=" & codCliente)
        ' The label is set only when the client row exists. Its TextChanged handler copies the
        ' text to the three other panel labels.
        If (cli.Read()) Then
            lblNomCliente.Text = cli("Nombre") & " " & cli("Apellidos")
        End If
        CargarGridCaracteristicas()

        cargarGridTrabColor()

        cargarGridTrabMold()
        cargarObservacionesCli()
    End Sub
    ''' <summary>
    ''' Puts the other three panels at the characteristics panel's position, so whichever panel is
    ''' visible appears in the same place.
    ''' </summary>
    Private Sub ColocarPanales()
        frTrabajosColor.Location = frCaracteristicas.Location
        frMoldeados.Location = frCaracteristicas.Location
        frObservaciones.Location = frCaracteristicas.Location

    End Sub
    ''' <summary>
    ''' Shared by the three zone buttons. It first resets all three, then raises the pressed one so
    ''' its bottom sits 5 pixels inside frMolde. For example, with frMolde.Top 200 and a button
    ''' height 40, Top becomes 165. It also highlights the button and records its Tag before
    ''' clearing the work fields.
    ''' </summary>
    Private Sub cmdZonas_Click(sender As Object, e As EventArgs) Handles cmdZonaP.Click, cmdZonaL.Click, cmdZonaMF.Click
        ColocarIndicadores()
        Dim but As Button = sender
        but.Visible = True
        but.Top = frMolde.Top - but.Height + 5
        but.BackColor = colores.ObtenerColor_Foco
        ultimoBotonZona = but.Tag
        vaciarTrabajos()
        txtTipoMolde.Focus()

    End Sub


    ''' <summary>
    ''' Gives the three zone buttons cmd_Salir's back colour and sets their tops 50 pixels above
    ''' frMolde's bottom edge.
    ''' </summary>
    Private Sub ColocarIndicadores()

        cmdZonaMF.BackColor = cmd_Salir.BackColor
        cmdZonaL.BackColor = cmd_Salir.BackColor
        cmdZonaP.BackColor = cmd_Salir.BackColor
        cmdZonaMF.Top = frMolde.Top + frMolde.Height - 50
        cmdZonaL.Top = cmdZonaMF.Top
        cmdZonaP.Top = cmdZonaMF.Top
    End Sub


    ''' <summary>
    ''' A click on any cell of a data row deletes that record by its codigoCarac id and removes the
    ''' row at once. The header row, index -1, is ignored.
    ''' </summary>
    Private Sub gridCaracteristicas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridCaracteristicas.CellClick
        If (e.RowIndex > -1) Then

            Dim row = gridCaracteristicas.Rows(e.RowIndex)
            baseDeDatos.Delete_BD_Local("OrdenesCaracteristicas", serial, bd_remota, "id=" & row.Cells("codigoCarac").Value)

            gridCaracteristicas.Rows.RemoveAt(e.RowIndex)

            limpiarCamposCaracteristicas()
        End If
    End Sub


    Private Sub lblNomCliente_TextChanged(sender As Object, e As EventArgs) Handles lblNomCliente.TextChanged
        Label27.Text = lblNomCliente.Text
        Label32.Text = lblNomCliente.Text
        Label33.Text = lblNomCliente.Text
    End Sub

    ''' <summary>
    ''' Works late-bound through sender, so each handled control must expose BackColor,
    ''' SelectionStart and SelectionLength. Selecting all text lets typing replace it.
    ''' </summary>
    Private Sub txts_GotFocus(sender As Object, e As EventArgs) Handles txtTiempoCalor.GotFocus, txtTipoCalor.GotFocus, txtTipoMolde.GotFocus, txtTiempoExposicion.GotFocus, txtObservacionesMolde.GotFocus
        sender.BackColor = colores.ObtenerColor_Foco
        sender.selectionstart = 0
        sender.selectionlength = sender.Text.Length
    End Sub

    Private Sub txts_LostFocus(sender As Object, e As EventArgs) Handles txtTiempoCalor.LostFocus, txtTipoCalor.LostFocus, txtTipoMolde.LostFocus, txtTiempoExposicion.LostFocus, txtObservacionesMolde.LostFocus
        sender.BackColor = colores.ObtenercolorTextBox
    End Sub

    ''' <summary>
    ''' Maps 0, 1 and 2 to bitmap file names, and any other value returns an empty string. No return
    ''' type is declared, so the result is typed as Object.
    ''' </summary>
    Private Function obtenerImagen(tipo As Integer)

        Dim nombre As String = ""
        Select Case tipo
            Case 0
                nombre = "frontal.bmp"
            Case 1
                nombre = "lateral.bmp"
            Case 2
                nombre = "mentoFrontal.bmp"
        End Select

        Return nombre
    End Function

End Class
