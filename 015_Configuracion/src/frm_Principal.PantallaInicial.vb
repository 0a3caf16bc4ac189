' Builds the configuration form's opening screen and loads several checkbox states from the
' database. PantallaInicial places the general and other frames, then runs the permission,
' regional and migration loaders and MostrarConfiguracion. Next it shows or hides invoice,
' delivery-note, label, scale and fiscal controls according to the section names in _databaseName
' and the fiscal country in _fiscalName. Last it lines each LocucionVozMini control up beside its
' checkbox. The CargarCheck methods each read one query and set a checkbox from the first row,
' with every missing or unexpected value leaving it unchecked.
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form


    Public Sub PantallaInicial()

        ' fr_Otros takes the same location as fr_Generales and starts hidden, so the two frames
        ' share one spot below cmd_Generales.
        fr_Generales.Top = cmd_Generales.Top + cmd_Generales.Height
        fr_Generales.Left = 250
        fr_Otros.Location = fr_Generales.Location
        fr_Otros.Visible = False

        ApplyPermissions()
        Cargaridentificacionregional()
        CargarDatosMigracion()

        MostrarConfiguracion()

        ' Contains is a substring test, so a _databaseName that holds several section names can
        ' match more than one block below.
        If _databaseName.Contains(M_SECCIONES.M_Ventas) Or _databaseName.Contains(M_SECCIONES.M_AREANEC) Then
            Frame4.Visible = True
            lblTapaFacturas.Visible = True
            cmdFacturas.Visible = True
        Else
            ' Both branches hide the invoice button and its cover label; they differ only in the
            ' offsets given to lblTapaFacturas.
            If UsesInvoiceRegistry() Then
                lblTapaFacturas.Top = cmdFacturas.Top + 39
                lblTapaFacturas.Left = cmdFacturas.Left + 1255
                lblTapaFacturas.Visible = False
                cmdFacturas.Visible = False
            Else
                lblTapaFacturas.Top = cmdFacturas.Top + 51
                lblTapaFacturas.Left = cmdFacturas.Left + 1252
                lblTapaFacturas.Visible = False
                cmdFacturas.Visible = False
            End If
        End If

        ' If any one of these five delivery-note sections appears in the name, the delivery-note
        ' option and the label button are shown.
        If _databaseName.Contains(M_SECCIONES.M_Reimprimir_Albaran) Or _databaseName.Contains(M_SECCIONES.M_Detalle_Albaranes_Rango_Fechas) Or _databaseName.Contains(M_SECCIONES.M_Albaranes_Facturar_x_Cliente_sin_Despiece_Imprimir) Or _databaseName.Contains(M_SECCIONES.M_Albaranes_Facturar_x_Cliente_con_Despiece_Imprimir) Or _databaseName.Contains(M_SECCIONES.M_Albaranes_desde_Punt____sin_Despiece_Imprimir) Then
            optAlbaran.Visible = True
            cmdEtiqueta.Visible = True
        End If

        If _databaseName.Contains(M_SECCIONES.M_Etiquetas) Then
            cmdEtiqueta.Visible = True
        End If

        ' This block uses exact equality, unlike the Contains tests above, so it matches only when
        ' _databaseName is exactly one of these seven sections.
        If _databaseName = M_SECCIONES.M_Ventas Or
            _databaseName = M_SECCIONES.M_Balanza Or
            _databaseName = M_SECCIONES.M_VentaRapida_Entrada Or
            _databaseName = M_SECCIONES.M_Pedidos Or
            _databaseName = M_SECCIONES.M_PedidosProveedor Or
            _databaseName = M_SECCIONES.M_Sat Or
            _databaseName = M_SECCIONES.M_Traspaso_Entrada Then
            cb_balanza.Visible = True
            cmdEtiqueta.Visible = True
            cmdCierreAño.Visible = True
        End If

        ' The country test ignores case, so "ESPAÑA" also matches. VeriFactu is shown for that
        ' country, and TicketBai with its voice control only when the AREANEC section is present
        ' as well.
        If _fiscalName.ToLower = "españa" Then
            chkVeriFactu.Visible = True
            If _databaseName.Contains(M_SECCIONES.M_AREANEC) Then
                chkTicketBai.Visible = True
                LocucionVozMini11.Visible = True
            Else
                chkTicketBai.Visible = False
                LocucionVozMini11.Visible = False
            End If
        Else
            chkTicketBai.Visible = False
            LocucionVozMini11.Visible = False
            chkVeriFactu.Visible = False
        End If

        ' There is no Else branch here, so for other countries these two controls keep whatever
        ' visibility they already had.
        If _fiscalName.ToLower = "españa" Then
            chkFacturasRect.Visible = True
            LocucionVozMini12.Visible = True
        End If

        coloresfondo()

        ' Each voice control sits 675 units below its checkbox's Top and shares this Left. For
        ' example, a chkCajaDiaria.Top of 1000 puts LocucionVozMini4 at 1675.
        LocucionVozMini1.Top = chkContraseñas.Top + 675
        LocucionVozMini1.Left = chkContraseñas.Left - 540
        LocucionVozMini1.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton

        LocucionVozMini2.Left = LocucionVozMini1.Left
        LocucionVozMini2.Top = DynamicDepositCheckBox.Top + 675
        LocucionVozMini2.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton

        LocucionVozMini3.Left = LocucionVozMini1.Left
        LocucionVozMini3.Top = chkPrivacidad.Top + 675
        LocucionVozMini3.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton

        LocucionVozMini4.Left = LocucionVozMini1.Left
        LocucionVozMini4.Top = chkCajaDiaria.Top + 675
        LocucionVozMini4.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton

        LocucionVozMini5.Left = LocucionVozMini1.Left
        LocucionVozMini5.Top = chkVariosPrecios.Top + 675
        LocucionVozMini5.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton

        LocucionVozMini6.Left = LocucionVozMini1.Left
        LocucionVozMini6.Top = chkConteoCierre.Top + 675
        LocucionVozMini6.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton

        LocucionVozMini7.Left = LocucionVozMini1.Left
        LocucionVozMini7.Top = chkCierreCiego.Top + 675
        LocucionVozMini7.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton

        LocucionVozMini8.Left = LocucionVozMini1.Left
        LocucionVozMini8.Top = chkActivarFiltroTerminal.Top + 675
        LocucionVozMini8.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton

        LocucionVozMini9.Left = LocucionVozMini1.Left
        LocucionVozMini9.Top = chkBloqueoSinStock.Top + 675
        LocucionVozMini9.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton

        LocucionVozMini10.Left = LocucionVozMini1.Left
        LocucionVozMini10.Top = ChkPedirEmpleado.Top + 675
        LocucionVozMini10.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton

        ' This control is positioned and coloured even when the fiscal rules above have hidden it.
        LocucionVozMini11.Left = LocucionVozMini1.Left
        LocucionVozMini11.Top = chkTicketBai.Top + 675
        LocucionVozMini11.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton

        LocucionVozMini12.Left = LocucionVozMini1.Left
        LocucionVozMini12.Top = chkFacturasRect.Top + 675
        LocucionVozMini12.ColorFondoBoton = _colorizer.ObtenerColor_MarcoBoton

    End Sub

    ''' <summary>
    ''' Three sources can turn double numbering on: any row from the double-numbering query, a
    ''' global value of "Doble" or "TicketBai", or a checked TicketBai or VeriFactu box.
    ''' </summary>
    Public Sub CargarCheckDobleNumeracion()

        Dim sql As String
        Dim Dr As DataTableReader

        'por si no existe la variable
        chkDobleNumeracion.Checked = False

        Dr = _database.ConsultaBD_DataTableReader(Cadena_DobleNumeracionFactura)

        If Dr.Read Then
            chkDobleNumeracion.Checked = True

            Label23.Visible = True
            Label26.Visible = True
            txtUltBoleta.Visible = True
            txtBoletaInicial.Visible = True
        Else
            ' The checkbox is hidden when the first query returns no row, but the later steps can
            ' show it again.
            chkDobleNumeracion.Visible = False
        End If
        Dr.Close()

        sql = Cadena_ConfiguracionGlobal
        Dr = _database.ConsultaBD_DataTableReader(sql)

        If Dr.Read Then
            If IsDBNull(Dr.Item("Valor")) = False Then
                ' Any other value, a null or no row leaves the state from the first query
                ' unchanged.
                If Dr.Item("Valor").ToString = "Doble" Or Dr.Item("Valor").ToString = "TicketBai" Then
                    chkDobleNumeracion.Checked = True

                    Label23.Visible = True
                    Label26.Visible = True
                    txtUltBoleta.Visible = True
                    txtBoletaInicial.Visible = True
                    chkDobleNumeracion.Visible = True
                End If
            End If
        End If

        Dr.Close()

        ' The current TicketBai and VeriFactu check states are read here, so those boxes must
        ' already be loaded for this step to take effect.
        If chkTicketBai.Checked = True Or chkVeriFactu.Checked = True Then
            chkDobleNumeracion.Checked = True
            Label23.Visible = True
            Label26.Visible = True
            txtUltBoleta.Visible = True
            txtBoletaInicial.Visible = True
            chkDobleNumeracion.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the first column of the first row. Only the exact text "True" checks the box; "true",
    ''' "False", empty, null or no row all leave it unchecked.
    ''' </summary>
    Public Sub CargarCheckConteoCierreCaja()
        Dim Dr As DataTableReader

        chkConteoCierre.Checked = False

        Dr = _database.ConsultaBD_DataTableReader(Cadena_ConteoCierre)

        If Dr.Read Then
            If IsDBNull(Dr.Item(0)) = False Then
                If Dr.Item(0).ToString.Length > 0 Then
                    If Dr.Item(0).ToString = "True" Then
                        chkConteoCierre.Checked = True
                    End If
                End If
            End If
        End If

        Dr.Close()

    End Sub

    ''' <summary>
    ''' The same first-column test as CargarCheckConteoCierreCaja, applied to the blind-close
    ''' setting.
    ''' </summary>
    Public Sub CargarCheckConteoCierreCiego()
        Dim Dr As DataTableReader

        chkCierreCiego.Checked = False

        Dr = _database.ConsultaBD_DataTableReader(Cadena_CierreCiego)

        If Dr.Read Then
            If IsDBNull(Dr.Item(0)) = False Then
                If Dr.Item(0).ToString.Length > 0 Then
                    If Dr.Item(0).ToString = "True" Then
                        chkCierreCiego.Checked = True
                    End If
                End If
            End If
        End If

        Dr.Close()

    End Sub

    ''' <summary>
    ''' The same first-column test, applied to the rectified-invoice setting.
    ''' </summary>
    Public Sub CargarCheckFacturasRect()
        Dim Dr As DataTableReader

        chkFacturasRect.Checked = False

        Dr = _database.ConsultaBD_DataTableReader(Cadena_FacturasRect)

        If Dr.Read Then
            If IsDBNull(Dr.Item(0)) = False Then
                If Dr.Item(0).ToString.Length > 0 Then
                    If Dr.Item(0).ToString = "True" Then
                        chkFacturasRect.Checked = True
                    End If
                End If
            End If
        End If

        Dr.Close()

    End Sub

End Class
