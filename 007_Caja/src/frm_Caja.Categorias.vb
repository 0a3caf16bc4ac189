' Responds to the four category buttons. Each click stores a sale mode code in AppGlobals and
' updates the description label. It then highlights the clicked button and refreshes the group and
' rate display. The rate display is tinted with a color read from _categoryRow after MostrarGrupo
' runs.
Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

    Private Sub CategoryButton_Click(sender As Object, e As EventArgs) Handles cmdFamilias.Click, cmdPack.Click, cmdServicios.Click, cmdProductos.Click

        fr_UltimaVenta.Visible = True

        Dim Grupo As Button = CType(sender, Button)
        Select Case Grupo.Name

            Case cmdFamilias.Name

                App.AppGlobals.SaleMode = "F"

            Case cmdPack.Name

                App.AppGlobals.SaleMode = "PV"

            Case cmdProductos.Name

                App.AppGlobals.SaleMode = "PD"

            Case cmdServicios.Name

                App.AppGlobals.SaleMode = "S"

        End Select

        lblDescItem.Text = Grupo.Text + "  -  " + Label12.Text

        AlignButtonsTo(sender)

        MostrarGrupo()

        Dim ColorCategoria As Color = Drawing.Color.White

        ' The color stays white unless Region holds a non-empty value.
        If Not (_categoryRow Is Nothing) Then
            If Not _categoryRow.Region Is Nothing Then
                If Not IsDBNull(_categoryRow.Region) Then
                    If _categoryRow.Region.Length > 0 Then
                        ' CInt must parse Region as an integer, and the outer FromArgb forces full
                        ' opacity. For example, "16711680" gives opaque red.
                        ColorCategoria = Drawing.Color.FromArgb(255, Drawing.Color.FromArgb(CInt(_categoryRow.Region)))
                    End If
                End If
            End If
        End If

        MostrarTarifa(ColorCategoria)

        ct_buscar_c.Focus()

    End Sub

    Private Sub AlignButtonsTo(ByVal cButton As Button)

        ' Every button is reset before the chosen one is raised, so only one looks pressed; a
        ' pressed cmdPack sits at 71.
        cmdServicios.Top = 13
        cmdPack.Top = 78
        cmdProductos.Top = 143
        cmdFamilias.Top = 208


        Dim cTop As Color = cmd_Salir.BackColor

        cmdServicios.BackColor = cTop
        cmdPack.BackColor = cTop
        cmdProductos.BackColor = cTop
        cmdFamilias.BackColor = cTop

        ' Moving up 7 from its reset position makes the pressed button show raised.
        cButton.Top = cButton.Top - 7
        cButton.BackColor = App.AppGlobals.SelectionColor

    End Sub

End Class
