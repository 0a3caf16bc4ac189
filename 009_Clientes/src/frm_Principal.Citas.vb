' Adjusts the main client form for the profile it was launched with and handles its secondary
' actions. ApplyMenuVisibility hides or shows buttons according to _launchArgs and _allowDeposit.
' Click handlers open the pets window or a modal messaging dialog, each only when the matching
' compilation constant is defined. The pending-calls panel reloads its grid whenever either date
' picker changes. LoadSummaryGrid replaces each row's observations with a summary of study lines
' from BuildItemSummary, along with their summed amount.
Imports Utilidades


Imports Clientes.Cadenas
Imports Utilidades.Utilidades1
Imports System.Data.OleDb
Imports LocucionVoz.ClsVoz
Imports Clientes.ClsDatos


Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can attach the click and value-changed
    ''' handlers to these controls.
    ''' </summary>
    Friend WithEvents cmdHistorialClinico As Button
    Friend WithEvents cmdFichaTecnica As Button
    Friend WithEvents cmdSMS As Button
    Friend WithEvents cmddeposito As Button
    Friend WithEvents cmdMascota As Button
    Friend WithEvents PanelCitas As Panel
    Friend WithEvents gridResumen As DataGridView
    Friend WithEvents cmdCitasPendientes As Button
    Friend WithEvents cmdBonos As Button
    Friend WithEvents dtpDesde As DateTimePicker
    Friend WithEvents dtpHasta As DateTimePicker

#Region "Inicio"

    Private Sub ApplyMenuVisibility()

        ' Profiles that match no case, and the empty admin and reader cases, keep the designer's
        ' visibility for every button.
        Select Case _launchArgs

            Case c006Admin

            Case c008Lector

            Case c010Disenyo
                cmdFichaTecnica.Visible = False
                cmdSMS.Visible = False
                ' In every profile that sets it, the deposit button's visibility follows
                ' _allowDeposit rather than being forced off.
                cmddeposito.Visible = _allowDeposit
                cmdBonos.Visible = False
                cmdCitasPendientes.Visible = False
            Case c035Recepcion
                cmdFichaTecnica.Visible = False
                cmddeposito.Visible = _allowDeposit
                cmdBonos.Visible = False
                cmdCitasPendientes.Visible = False
            Case c012Laboratorio
                cmdFichaTecnica.Visible = False
                cmddeposito.Visible = _allowDeposit
                cmdBonos.Visible = False
                cmdCitasPendientes.Visible = False
            Case c037AlmacenDiseno
                cmdFichaTecnica.Visible = False
                cmddeposito.Visible = _allowDeposit
                cmdBonos.Visible = False
                cmdCitasPendientes.Visible = False
            Case c025LecturaHistorial
                cmdHistorialClinico.Visible = False
                cmdFichaTecnica.Visible = False
                cmdSMS.Visible = False
                cmddeposito.Visible = _allowDeposit
                cmdBonos.Visible = False
                cmdCitasPendientes.Visible = False
            Case c011DiseñoOPTICO
                cmdHistorialClinico.Visible = False
                cmdFichaTecnica.Visible = False
                cmddeposito.Visible = _allowDeposit
                cmdBonos.Visible = False
                cmdCitasPendientes.Visible = False
            Case c034LecturaOptico
                cmdHistorialClinico.Visible = False
                cmdSMS.Visible = False
                cmddeposito.Visible = _allowDeposit
                cmdBonos.Visible = False
                cmdCitasPendientes.Visible = False
            Case c009LecturaDiseño
                cmdHistorialClinico.Visible = False
                cmddeposito.Visible = _allowDeposit
                cmdBonos.Visible = False
                cmdCitasPendientes.Visible = False
            Case c024OficinaDeposito
                cmddeposito.Visible = _allowDeposit

            Case "1"
                ' For profile "1", the deposit button is only changed when the license type is 1;
                ' otherwise it keeps its designed visibility.
                If _license.ObtenerTipoLic = 1 Then
                    cmddeposito.Visible = _allowDeposit
                End If

            Case c038AlmacenOPTICO
                cmddeposito.Visible = _allowDeposit
            Case c022AlmacenRecepcion
                cmddeposito.Visible = _allowDeposit
            Case c039LabLaserLT1, c043LabCorte

                ' The pets button is moved to the pending-appointments button's position and then
                ' hidden as well.
                cmdMascota.Location = cmdCitasPendientes.Location
                cmdMascota.Visible = False
                cmdFichaTecnica.Visible = False
                cmdHistorialClinico.Visible = False

        End Select

    End Sub


    Private Sub ReleaseInstanceOnClose(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing the shared reference stops a later request for the instance from getting this
        ' closed form.
        _instance = Nothing
    End Sub

    Private Sub OpenPetsForm(sender As Object, e As EventArgs) Handles cmdMascota.Click
#If Mascotas Then
        ' Without the Mascotas compilation constant this handler compiles empty and the click does
        ' nothing.
        Dim FrmMascota As Mascotas.frm_Principal = Mascotas.frm_Principal.Instance(
                                                        _accessConnection, _discoName, _licenseOwner, _resizer, _alertText, _clientId, 0)

        FrmMascota.Show()
#End If

    End Sub


    Private Sub OpenSmsDialog(sender As Object, e As EventArgs) Handles imgWA.Click
#If EnvioMensajes Then
        Dim frmMnsjes As New EnvioMensajes.frmMensaje(_accessConnection,
                                                      _discoName,
                                                      _licenseOwner,
                                                      _resizer,
                                                      _alertText,
                                                      _clientId,
                                                      "")

        ' Shown modally, so the main form is blocked until the message dialog closes.
        frmMnsjes.ShowDialog()
#End If

    End Sub

#End Region

#Region "Panel1"
    Private Function LookupValueById(ClienteEstudio As Long) As String
        Dim respuesta As String = ""
        ' Builds the display name as treatment, first name and surnames joined by single spaces;
        ' an empty string is returned when no row matches the id.
        Dim Ord = "select IdCliente,Tratamiento+' '+Nombre+' '+Apellidos as Cliente from Clientes where Idcliente=" & ClienteEstudio
        Dim Tabla As DataTableReader = _database.ConsultaBD_DataTableReader(Ord)
        If Tabla.Read = True Then
            respuesta = Tabla("Cliente")
        End If
        Return respuesta
    End Function
#End Region

#Region "Panel Resumen Citas"

    Private Sub HideAppointmentsPanel(sender As Object, e As EventArgs) Handles cmdCerrarCitas.Click
        PanelCitas.Visible = False
    End Sub
    Private Sub ShowAppointmentsPanel(sender As Object, e As EventArgs) Handles cmdCitasPendientes.Click

        PanelCitas.Location = Panel1.Location
        PanelCitas.Visible = True
        ' Assigning Now to both pickers raises their ValueChanged events when the value actually
        ' changes, and that reloads the grid.
        dtpDesde.Value = DateTime.Now
        dtpHasta.Value = DateTime.Now

    End Sub
    Private Sub OnDateRangeChanged(sender As Object, e As EventArgs) Handles dtpDesde.ValueChanged
        LoadSummaryGrid()
    End Sub
    Private Sub OnDateRangeSelected(sender As Object, e As EventArgs) Handles dtpHasta.ValueChanged
        LoadSummaryGrid()
    End Sub

    Private Sub LoadSummaryGrid()
        ' Picks calls for this form's client whose date falls strictly between the two picker
        ' values, formatted with _dateFormat. CONVERT style 108 shows only the time part as
        ' hh:mi:ss.
        Dim Ord As String = "select IdLlamada,IdCliente as IdCliente,(select CONVERT(varchar,FechaLlamada,108))as [Hora A Llamar],Observaciones from Llamadas  where 
                            IdFormulario=" & _clientId & " and 
                            FechaLlamada > '" & Format(dtpDesde.Value, _dateFormat) & "' and FechaLlamada < '" & Format(dtpHasta.Value, _dateFormat) & "'"
        ' Only rows with LlamadaCita = 0 are listed, newest first.
        Ord += " and LlamadaCita=0 order by FechaLlamada Desc"
        Dim Tabla As DataTable = _database.ConsultaBD_DataTable(Ord)
        Tabla.TableName = "Llamadas"
        gridResumen.DataSource = Tabla

        For Each fila As DataGridViewRow In gridResumen.Rows
            Dim Importe As Double = 0
            ' The query's own Observaciones value is overwritten with the line summary. Importe
            ' starts at 0 for each row, so amounts never carry over from the previous row.
            fila.Cells("Observaciones").Value = BuildItemSummary(fila.Cells("IdCliente").Value, Importe)
            fila.Cells("Importe").Value = Importe
        Next
    End Sub
    ''' <summary>
    ''' Coste is ByRef and accumulated with +=, so the caller must pass a starting value, normally
    ''' 0.
    ''' </summary>
    Private Function BuildItemSummary(ClienteEstudio As Long, ByRef Coste As Double) As String
        Dim Ord = "select * from LineasEstudio where IdClienteEstudio=" & ClienteEstudio
        Dim Tabla As DataTableReader = _database.ConsultaBD_DataTableReader(Ord)

        BuildItemSummary = ""
        Do While Tabla.Read
            BuildItemSummary = BuildItemSummary & Tabla("Detalle") & " - "
            ' Null amounts count as 0, so one line without an amount does not stop the total.
            Coste += IIf(IsDBNull(Tabla("Importe")), 0, Tabla("Importe"))
        Loop
        Tabla.Close()
        ' Each detail is followed by " - ", so the last three characters are trimmed. For example,
        ' details A and B give "A - B - " (8 characters), which Mid cuts to "A - B". When no lines
        ' are found the string stays empty.
        If BuildItemSummary.Length > 2 Then BuildItemSummary = Mid(BuildItemSummary, 1, BuildItemSummary.Length - 3)
        Return BuildItemSummary
    End Function

#End Region

    ''' <summary>
    ''' Opens the same modal message dialog as the imgWA image, with an empty final argument, and
    ''' only when EnvioMensajes is defined.
    ''' </summary>
    Private Sub OpenMessageDialog(sender As Object, e As EventArgs) Handles cmdWhatsApp.Click
#If EnvioMensajes Then
        Dim frmMnsjes As New EnvioMensajes.frmMensaje(_accessConnection,
                                                      _discoName,
                                                      _licenseOwner,
                                                      _resizer,
                                                      _alertText,
                                                      _clientId,
                                                      "")

        frmMnsjes.ShowDialog()
#End If

    End Sub
End Class
