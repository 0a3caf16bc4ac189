' Loads the receipt-printer settings and fills the client history form, then handles editing one
' observation in a pop-up panel. LoadClienteData fills the client name and the observations grid
' for the cldDesde–cldHasta date range. It then either reloads consumption or loads consumption
' history, depending on _isCajaView. Editing shows the frModObsCaja panel and keeps the original
' entry in txtobs.Tag; saving writes the change, hides the panel and reloads the grid.
Imports System.Data.OleDb
Imports Utilidades
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports Ticket
Imports System.IO
Imports App.Reports


Partial Public Class frmHistorial
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reads the IMPRESORAS row whose ID is _connectionKey; if no row matches, the printer fields
    ''' keep their previous values.
    ''' </summary>
    Private Sub LoadTicketSettings()
        Dim Sql As String
        Sql = "SELECT * " _
            & "FROM IMPRESORAS " _
            & "WHERE  ID=" & _connectionKey & ";"
        Dim drImpresora As DataTableReader = _database.ConsultaBD_DataTableReader(Sql)
        If drImpresora.Read Then
            impresoraTicket = IIf(IsDBNull(drImpresora("IMPRESORA")), "", drImpresora("IMPRESORA"))
            ' A null line width falls back to 36 characters; null text settings become empty
            ' strings.
            numCaracteresImp = IIf(IsDBNull(drImpresora("numCaracteres")), 36, drImpresora("numCaracteres"))
            secuenciaCorte = IIf(IsDBNull(drImpresora("secuenciaCorte")), "", drImpresora("secuenciaCorte"))
            puerto = IIf(IsDBNull(drImpresora("modoImpresion")), "", drImpresora("modoImpresion"))
        End If
        drImpresora.Close()
    End Sub

    Private Sub LoadClienteData()
        lblNomCliente.Text = DataHelpers.GetNameById(_database, _clientId)
        DataHelpers.LoadReportIntoGrid(_connection, _clientId, lb_Observaciones, _clientStoreName, _isClientMigrated, cldDesde.Value, cldHasta.Value)
        If _isCajaView Then
            ReloadConsumption()
        Else
            LoadConsumoHistory()
        End If
        ' Clears the grid selection so no observation starts out selected after loading.
        lb_Observaciones.ClearSelection()
    End Sub

    Private Sub OnCloseClick(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub OpenHelpFile(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click

        ' The help PDF opens only when it exists under the startup folder; otherwise the click
        ' does nothing.
        If (System.IO.File.Exists(Application.StartupPath() & "\Ayuda Gestora\panel_consulta_o_venta.pdf")) Then
            Dim Visor_PDF As Process
            Visor_PDF = System.Diagnostics.Process.Start(Application.StartupPath() & "\Ayuda Gestora\panel_consulta_o_venta.pdf")
        End If
    End Sub

    Private Sub ShowSelectedObservation(sender As Object, e As EventArgs) Handles cmdModificarObservacion.Click

        If lb_Observaciones.CurrentRow Is Nothing Then
            Exit Sub
        End If

        ' Grid columns 1, 2 and 3 hold the date, the seller and the observation text.
        Dim fechaoriginal As String = lb_Observaciones.CurrentRow.Cells(1).Value.ToString
        Dim vendedor As String = lb_Observaciones.CurrentRow.Cells(2).Value.ToString
        Dim observacion As String = lb_Observaciones.CurrentRow.Cells(3).Value.ToString


        If lb_Observaciones.CurrentRow Is Nothing = 0 Then
            If fechaoriginal.Length > 11 Then
                ' Tag keeps the original entry as "date  -  seller  -  text", with "--" for any
                ' empty part; an empty seller gives "date  -  --  -  text".
                txtobs.Tag = IIf(fechaoriginal = "", "--", fechaoriginal) & "  -  " & IIf(vendedor = "", "--", vendedor) & "  -  " & IIf(observacion = "", "--", observacion)

                frModObsCaja.Location = New Point(12, 199)
                frModObsCaja.BackColor = _colorizer.ObtenerColor_Foco
                frModObs.BackColor = _colorizer.ObtenerColor_Foco

                frModObsCaja.Visible = True
                frModObs.Visible = True

                txtobs.Text = observacion
            End If
        End If

    End Sub

    Private Sub SaveObservacion(sender As Object, e As EventArgs) Handles cmdAceptarMod.Click
        ' txtobs carries both the edited text and, in its Tag, the original entry set by
        ' ShowSelectedObservation.
        ModificarObservacion(_database, txtobs, _clientId, lblNomCliente.Text)
        frModObsCaja.Visible = False

        DataHelpers.LoadReportIntoGrid(_connection, _clientId, lb_Observaciones, _clientStoreName, _isClientMigrated, cldDesde.Value, cldHasta.Value)
    End Sub

    Private Sub HideObsCajaPanel(sender As Object, e As EventArgs) Handles cmdCancelarMod.Click
        ' Cancel only hides the panel; txtobs keeps its text and Tag until the next edit.
        frModObsCaja.Visible = False
    End Sub

End Class
