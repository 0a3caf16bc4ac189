' Adds a coloured tab button for a chosen menu button and loads the movements grid for that kind
' of movement; clicking a tab removes it. The shared _menuButtons list holds the open tabs in
' creation order, and each new tab is placed from the last entry, overlapping it slightly. Grid
' loading happens only when a new tab is created.
Imports Utilidades
Partial Public Class frmMovimientos
    Inherits System.Windows.Forms.Form

    Sub CrearYColocarBoton(botonPadre As Button)
        Dim _ColorBoton As System.Drawing.Color
        ' These two steps run even when the tab already exists, so a repeat click still resets the
        ' panels and shows the grid.
        ResetPanelVisibility()
        gridStock.Visible = True
        Dim NuevoNombre As String = botonPadre.Name + "_1"
        ' The "_1" suffix names one tab per parent button, so duplicates are never created.
        If HasButtonNamed(NuevoNombre) = False Then
            Dim Nuevobotón As New Button
            Nuevobotón.Name = botonPadre.Name + "_1"
            frHijo.Controls.Add(Nuevobotón)

            ' The tab fills the gap between cmdTraspasos and the grid: with Top 10, Height 40 and
            ' grid Top 80, it gets Top 50 and Height 30.
            Nuevobotón.Height = gridStock.Top - (cmdTraspasos.Top + cmdTraspasos.Height)
            Nuevobotón.Width = cmdTraspasos.Width / 10
            Nuevobotón.Top = cmdTraspasos.Top + cmdTraspasos.Height
            If _menuButtons.Count = 0 Then
                Nuevobotón.Left = cmdEntradas.Left
            Else
                ' Overlaps the last tab by 15 pixels: last Left 100, Width 60 gives 145.
                Nuevobotón.Left = _menuButtons.Item(_menuButtons.Count - 1).Left + _menuButtons.Item(_menuButtons.Count - 1).Width - 15
            End If
            Nuevobotón.Text = botonPadre.Text
            AddHandler Nuevobotón.Click, AddressOf OnCreatedButtonClick
            Nuevobotón.FlatStyle = FlatStyle.Flat
            Nuevobotón.FlatAppearance.BorderSize = 0
            _ColorBoton = Color.White
            Dim tipoBot As Int32
            ' An unlisted parent name keeps White and tipoBot 0.
            Select Case botonPadre.Name
                Case "cmdEntradas"
                    _ColorBoton = Color.LavenderBlush
                    tipoBot = 1
                Case "cmdInventario", "cmdVentas"
                    _ColorBoton = Color.PeachPuff
                    tipoBot = 2
                Case "cmdTraspasos"
                    _ColorBoton = Color.LemonChiffon
                    tipoBot = 3
                Case "cmdOpcion4", "cmdRegularizaciones"
                    _ColorBoton = Color.PaleGreen
                    tipoBot = 4
                Case "cmdOpcion5", "cmdInventarios"
                    _ColorBoton = Color.Turquoise
                    tipoBot = 5
                Case "cmdOpcion6", "cmdDevVentas"
                    _ColorBoton = Color.Thistle
                    tipoBot = 6
                Case "cmdOpcion7", "cmdDevProv"
                    _ColorBoton = Color.Pink
                    tipoBot = 7
                Case "cmdOpcion8", "cmdDevConsumo"
                    _ColorBoton = Color.LightGray
                    tipoBot = 8
                Case "cmdOpcion9", "cmdBajaConsumo"
                    _ColorBoton = Color.DarkGray
                    tipoBot = 9

            End Select
            Nuevobotón.BackColor = _ColorBoton
            _menuButtons.Add(Nuevobotón)
            FillMovementsGrid(botonPadre, _ColorBoton, tipoBot)
        End If
    End Sub

    Private Sub OnCreatedButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Dropping the tab from the list makes the next tab align to the new last entry, or to
        ' cmdEntradas once the list is empty.
        _menuButtons.Remove(sender)
        sender.Visible = False
        sender.Dispose()

    End Sub

End Class
