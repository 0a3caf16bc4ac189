' Fills the options form from global settings and writes three of its checkboxes back when the
' user toggles them. PantallaInicial first loads settings through AppGlobals. For each checkbox,
' option button and slider it then picks one of two stored values according to a global flag or
' comparison. It also sets three sliders and their day labels from numeric settings, places the
' voice buttons beside their controls, and queries the database to decide whether cmdConteo and
' cmdCajaInicial show. The CheckedChanged handlers store a chosen string under one shared key with
' Update_BD_Local, then copy the choice into the AppGlobals flag that PantallaInicial reads, so
' memory and database stay in step.
Imports Utilidades.Utilidades1
Imports LocucionVoz
Imports App

Partial Public Class frmOpcionesCaja
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------
    '------------------------------------------------------------------
    Sub PantallaInicial()
        '********** Cargamos las opciones en la tabla de usuarios
        AppGlobals.LoadMigrationSettings(AppGlobals.Database)
        ' Both loads run before any AppGlobals value is read below, so every branch in this method
        ' depends on this order.
        AppGlobals.LoadBillingSettings(AppGlobals.Database, AppGlobals.DeviceId)

        ' Each setting below follows one pattern: a global flag or comparison selects which of two
        ' stored integers is read, and a nonzero integer means Checked or Visible. Assigning
        ' Checked on a WinForms CheckBox raises CheckedChanged whenever the state actually
        ' changes. So for chkDefecto, chkCodBarras and chkEspDinDep, loading can also run the
        ' write-back handlers at the end of this class.
        If AppGlobals.TouchItemType = EmbeddedData.ReadInt32(33124) Then
            chkTipoCaja.Checked = EmbeddedData.ReadInt32(33128) <> 0
        Else
            chkTipoCaja.Checked = EmbeddedData.ReadInt32(33132) <> 0
        End If
        '*** Vemos si es un punto Multiempleado
        If AppGlobals.EnableBarcode Then
            ' Only this branch sets the visibility of chkVariosEmp and LocucionVozMini5; in the
            ' other branch they keep whatever visibility they already had.
            chkEmplUnico.Checked = EmbeddedData.ReadInt32(33136) <> 0
            chkVariosEmp.Visible = EmbeddedData.ReadInt32(33140) <> 0
            LocucionVozMini5.Visible = EmbeddedData.ReadInt32(33144) <> 0
        Else
            chkEmplUnico.Checked = EmbeddedData.ReadInt32(33148) <> 0
        End If
        '*** Vemos si el punto admite varios empleados al mismo tiempo
        If AppGlobals.AllowDiscount Then
            chkVariosEmp.Checked = EmbeddedData.ReadInt32(33152) <> 0
        Else
            chkVariosEmp.Checked = EmbeddedData.ReadInt32(33156) <> 0
        End If
        '*** Vemos si será un punto por defecto
        If AppGlobals.AutoPrint Then
            chkDefecto.Checked = EmbeddedData.ReadInt32(33160) <> 0
        Else
            chkDefecto.Checked = EmbeddedData.ReadInt32(33164) <> 0
        End If
        '*** Vemos si será un punto con dispositivo de código de barras
        If AppGlobals.ShowTaxes Then
            chkCodBarras.Checked = EmbeddedData.ReadInt32(33168) <> 0
        Else
            chkCodBarras.Checked = EmbeddedData.ReadInt32(33172) <> 0
        End If
        '*** Vemos si Existe Cajón de efectivo
        If AppGlobals.UsePrinter Then
            chkEspDinDep.Checked = EmbeddedData.ReadInt32(33176) <> 0
        Else
            chkEspDinDep.Checked = EmbeddedData.ReadInt32(33180) <> 0
            ' This visibility can be replaced again by the ObtenerTipoLic check further down,
            ' which runs later and therefore wins.
            chkEspDinDep.Visible = EmbeddedData.ReadInt32(33184) <> 0
            LocucionVozMini2.Visible = EmbeddedData.ReadInt32(33188) <> 0
        End If

        '******* Vemos si Lista Productos por posición
        If UCase(AppGlobals.ItemSortOrder) = StringTable.GetString(54525) Then
            optNombre.Checked = EmbeddedData.ReadInt32(33200) <> 0
        Else
            optPosicion.Checked = EmbeddedData.ReadInt32(33204) <> 0
        End If
        ' String.Contains is case-sensitive, so the language code must contain the looked-up text
        ' in the same case before cmdPresupuesto's visibility is changed.
        If AppGlobals.LanguageCode.Contains(StringTable.GetString(38791)) Then cmdPresupuesto.Visible = EmbeddedData.ReadInt32(33208) <> 0

        '***** Si la aplicación no recibe alertas de caducidad,
        '***** no mostramos la opcion del dinero en deposito
        If _utilities.ObtenerTipoLic = EmbeddedData.ReadInt32(33212) Then
            chkEspDinDep.Visible = EmbeddedData.ReadInt32(33216) <> 0
            LocucionVozMini2.Visible = EmbeddedData.ReadInt32(33220) <> 0
        End If


        '******* Vemos cuando el punto deja cambiar el password del empleado
        If AppGlobals.AllowNegativeStock Then
            chkPwdCambioEmpleado.Checked = EmbeddedData.ReadInt32(33224) <> 0
        Else
            chkPwdCambioEmpleado.Checked = EmbeddedData.ReadInt32(33228) <> 0
        End If

        '******** Cargamos las opciones de tarjeta regalo y devolución y caducidad
        '---------------------------------------------------------------------------
        If AppGlobals.ReorderLevel > EmbeddedData.ReadInt32(33232) Then
            ' Math.Min keeps the computed position from exceeding the slider's Maximum, while the
            ' label shows the unscaled ReorderLevel followed by a suffix.
            slCadTarjetaRegalo.Value = Math.Min(slCadTarjetaRegalo.Maximum, CInt((AppGlobals.ReorderLevel / EmbeddedData.ReadDouble(33236)) + EmbeddedData.ReadDouble(33244)))
            lblDiasTarjetaRegalo.Text = CStr(AppGlobals.ReorderLevel) & StringTable.GetString(54042)
        Else
            slCadTarjetaRegalo.Value = slCadTarjetaRegalo.Maximum
            lblDiasTarjetaRegalo.Text = StringTable.GetString(26755)
        End If

        ' Same mapping as above, driven by MaxDiscountPercent for slDiasDevolucion.
        If AppGlobals.MaxDiscountPercent > EmbeddedData.ReadInt32(33252) Then
            slDiasDevolucion.Value = Math.Min(slDiasDevolucion.Maximum, CInt((AppGlobals.MaxDiscountPercent / EmbeddedData.ReadDouble(33256)) + EmbeddedData.ReadDouble(33264)))
            lblDiasDevolucion.Text = CStr(AppGlobals.MaxDiscountPercent) & StringTable.GetString(54042)
        Else
            slDiasDevolucion.Value = slDiasDevolucion.Maximum
            lblDiasDevolucion.Text = StringTable.GetString(26755)
        End If

        '---------------------------------------------
        If AppGlobals.WarningThreshold > EmbeddedData.ReadInt32(33272) Then
            ' Here the bound is not the slider's Maximum: when lDias exceeds one stored integer,
            ' it is replaced by a second stored integer before being assigned to slDiasCad.
            Dim lDias As Integer = CInt(AppGlobals.WarningThreshold / EmbeddedData.ReadDouble(33276) + EmbeddedData.ReadDouble(33284))
            If lDias > EmbeddedData.ReadInt32(33292) Then lDias = EmbeddedData.ReadInt32(33296)
            slDiasCad.Value = lDias
            lbldiasCad.Text = CStr(AppGlobals.WarningThreshold) & StringTable.GetString(54042)
        Else
            slDiasCad.Value = slDiasCad.Maximum
            lbldiasCad.Text = StringTable.GetString(26755)
        End If
        ' Called only after every checkbox and slider above has its value.
        RefreshLineaXProductoState()

        '---------------------------------------------------------------
        _incidentCodeQuote = AppGlobals.WarningThreshold
        _cashBoxNumber = AppGlobals.ReorderLevel
        _cashSessionCode = AppGlobals.MaxDiscountPercent

        '--------------------------------------------------------------------
        LocucionVozMini1.ColorFondoBoton = _colorer.ObtenerColor_MarcoBoton
        LocucionVozMini1.Top = chkDefecto.Top + EmbeddedData.ReadInt32(33300)
        LocucionVozMini1.Left = chkDefecto.Left - EmbeddedData.ReadInt32(33304)

        LocucionVozMini2.ColorFondoBoton = _colorer.ObtenerColor_MarcoBoton
        LocucionVozMini2.Top = chkEspDinDep.Top + EmbeddedData.ReadInt32(33308)
        LocucionVozMini2.Left = chkEspDinDep.Left - EmbeddedData.ReadInt32(33312)

        LocucionVozMini3.ColorFondoBoton = _colorer.ObtenerColor_MarcoBoton
        LocucionVozMini3.Top = chkPwdCambioEmpleado.Top + EmbeddedData.ReadInt32(33316)
        LocucionVozMini3.Left = chkPwdCambioEmpleado.Left - EmbeddedData.ReadInt32(33320)

        LocucionVozMini4.ColorFondoBoton = _colorer.ObtenerColor_MarcoBoton
        LocucionVozMini4.Top = chkEmplUnico.Top + EmbeddedData.ReadInt32(33324)
        LocucionVozMini4.Left = chkEmplUnico.Left - EmbeddedData.ReadInt32(33328)

        LocucionVozMini5.ColorFondoBoton = _colorer.ObtenerColor_MarcoBoton
        LocucionVozMini5.Top = chkVariosEmp.Top + EmbeddedData.ReadInt32(33332)
        LocucionVozMini5.Left = chkVariosEmp.Left - EmbeddedData.ReadInt32(33336)

        LocucionVozMini6.ColorFondoBoton = _colorer.ObtenerColor_MarcoBoton
        LocucionVozMini6.Top = chkLineaXProducto.Top + EmbeddedData.ReadInt32(33340)
        LocucionVozMini6.Left = chkLineaXProducto.Left - EmbeddedData.ReadInt32(33344)

        LocucionVozMini7.ColorFondoBoton = _colorer.ObtenerColor_MarcoBoton
        LocucionVozMini7.Top = chkTipoCaja.Top + EmbeddedData.ReadInt32(33348)
        LocucionVozMini7.Left = chkTipoCaja.Left - EmbeddedData.ReadInt32(33352)

        LocucionVozMini8.ColorFondoBoton = _colorer.ObtenerColor_MarcoBoton
        LocucionVozMini8.Top = chkCodBarras.Top + EmbeddedData.ReadInt32(33356)
        LocucionVozMini8.Left = chkCodBarras.Left - EmbeddedData.ReadInt32(33360)

        LocucionVozMini9.ColorFondoBoton = _colorer.ObtenerColor_MarcoBoton
        ' LocucionVozMini9 to 11 use their label's Top exactly and are offset only horizontally.
        LocucionVozMini9.Top = Label1.Top
        LocucionVozMini9.Left = Label1.Left - EmbeddedData.ReadInt32(33364)

        LocucionVozMini10.ColorFondoBoton = _colorer.ObtenerColor_MarcoBoton
        LocucionVozMini10.Top = Label3.Top
        LocucionVozMini10.Left = Label3.Left - EmbeddedData.ReadInt32(33368)

        LocucionVozMini11.ColorFondoBoton = _colorer.ObtenerColor_MarcoBoton
        LocucionVozMini11.Top = Label2.Top
        LocucionVozMini11.Left = Label2.Left - EmbeddedData.ReadInt32(33372)

        '----------------------------------------------------------
        cmdConteo.Visible = EmbeddedData.ReadInt32(33376) <> 0
        ' Only the first row of the result is examined.
        Dim oRCaja As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(StringTable.GetString(54538))
        If oRCaja.Read Then
            ' The If expression gives 1 for DBNull and 0 otherwise, and comparing that with a
            ' stored integer selects which case continues; the length and equality tests that
            ' follow read the column as text.
            If If(IsDBNull(oRCaja(StringTable.GetString(50259))), 1, 0) = EmbeddedData.ReadInt32(33380) Then
                If oRCaja(StringTable.GetString(50259)).ToString.Length > EmbeddedData.ReadInt32(33384) Then
                    If oRCaja(StringTable.GetString(50259)).ToString = StringTable.GetString(25911) Then
                        cmdConteo.Visible = EmbeddedData.ReadInt32(33396) <> 0
                        cmdCajaInicial.Visible = EmbeddedData.ReadInt32(33400) <> 0
                    End If
                End If
            End If
        End If
        ' The reader is closed whether or not a row was read.
        oRCaja.Close()
    End Sub

    '------------------------------------------------------------
    '------------------------------------------------------------
    Private Sub DefectoCheckChanged(sender As System.Object, e As System.EventArgs) Handles chkDefecto.CheckedChanged
        ' Checked and unchecked states write different looked-up strings under the same key,
        ' passing the current user. AutoPrint is then updated so the AutoPrint branch in
        ' PantallaInicial reads the new value the next time it runs.
        Dim sValorOpArranque As String = ""
        If chkDefecto.Checked = True Then
            sValorOpArranque = StringTable.GetString(54680)
            AppGlobals.Database.Update_BD_Local(StringTable.GetString(31902), sValorOpArranque,
                     AppGlobals.CurrentUser, EmbeddedData.ReadInt32(33404) <> 0, "", EmbeddedData.ReadInt32(33408) <> 0, "", "", "", EmbeddedData.ReadInt32(33412))
            AppGlobals.AutoPrint = EmbeddedData.ReadInt32(33416) <> 0
        Else
            sValorOpArranque = StringTable.GetString(54723)
            AppGlobals.Database.Update_BD_Local(StringTable.GetString(31902), sValorOpArranque,
                       AppGlobals.CurrentUser, EmbeddedData.ReadInt32(33420) <> 0, "", EmbeddedData.ReadInt32(33424) <> 0, "", "", "", EmbeddedData.ReadInt32(33428))
            AppGlobals.AutoPrint = EmbeddedData.ReadInt32(33432) <> 0
        End If
        '----------------------------------
    End Sub
    ''' <summary>
    ''' MouseMove fires repeatedly while the pointer moves over the checkbox and each time just
    ''' replaces the help text; nothing here clears it when the pointer leaves.
    ''' </summary>
    Private Sub ShowDefectoHelp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles chkDefecto.MouseMove
        txtAyuda.Text = StringTable.GetString(54764)
    End Sub
    '----------------------------------------------------------------
    '----------------------------------------------------------------
    Private Sub CodBarrasCheckChanged(sender As System.Object, e As System.EventArgs) Handles chkCodBarras.CheckedChanged
        ' Same write-back pattern as DefectoCheckChanged under the same key, with different
        ' strings, mirrored into ShowTaxes, which PantallaInicial uses to choose chkCodBarras's
        ' state.
        Dim sValorOpArranque As String = ""
        If chkCodBarras.Checked = True Then
            sValorOpArranque = StringTable.GetString(55768)
            AppGlobals.Database.Update_BD_Local(StringTable.GetString(31902), sValorOpArranque,
                      AppGlobals.CurrentUser, EmbeddedData.ReadInt32(33436) <> 0, "", EmbeddedData.ReadInt32(33440) <> 0, "", "", "", EmbeddedData.ReadInt32(33444))
            AppGlobals.ShowTaxes = EmbeddedData.ReadInt32(33448) <> 0
        Else
            sValorOpArranque = StringTable.GetString(55801)
            AppGlobals.Database.Update_BD_Local(StringTable.GetString(31902), sValorOpArranque,
                       AppGlobals.CurrentUser, EmbeddedData.ReadInt32(33452) <> 0, "", EmbeddedData.ReadInt32(33456) <> 0, "", "", "", EmbeddedData.ReadInt32(33460))
            AppGlobals.ShowTaxes = EmbeddedData.ReadInt32(33464) <> 0
        End If
        '----------------------------------
    End Sub
    ''' <summary>
    ''' Like ShowDefectoHelp, shows this checkbox's help text while the pointer moves over it.
    ''' </summary>
    Private Sub ShowCodBarrasHelp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles chkCodBarras.MouseMove
        txtAyuda.Text = StringTable.GetString(55832)
    End Sub

    '------------------------------------------------------------------
    '------------------------------------------------------------------
    Private Sub EspDinDepCheckChanged(sender As System.Object, e As System.EventArgs) Handles chkEspDinDep.CheckedChanged
        ' Same pattern again. The UsePrinter value set here also decides, in PantallaInicial,
        ' whether chkEspDinDep and LocucionVozMini2 have their visibility reset.
        Dim sValorOpArranque As String = ""
        If chkEspDinDep.Checked = True Then
            sValorOpArranque = StringTable.GetString(56512)
            AppGlobals.Database.Update_BD_Local(StringTable.GetString(31902), sValorOpArranque,
                      AppGlobals.CurrentUser, EmbeddedData.ReadInt32(33468) <> 0, "", EmbeddedData.ReadInt32(33472) <> 0, "", "", "", EmbeddedData.ReadInt32(33476))
            AppGlobals.UsePrinter = EmbeddedData.ReadInt32(33480) <> 0
        Else
            sValorOpArranque = StringTable.GetString(56537)
            AppGlobals.Database.Update_BD_Local(StringTable.GetString(31902), sValorOpArranque,
                       AppGlobals.CurrentUser, EmbeddedData.ReadInt32(33484) <> 0, "", EmbeddedData.ReadInt32(33488) <> 0, "", "", "", EmbeddedData.ReadInt32(33492))
            AppGlobals.UsePrinter = EmbeddedData.ReadInt32(33496) <> 0
        End If
        '----------------------------------
    End Sub
    ''' <summary>
    ''' Shows this checkbox's help text on every pointer movement over it, as the other help
    ''' handlers do.
    ''' </summary>
    Private Sub ShowEspDinDepHelp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles chkEspDinDep.MouseMove
        txtAyuda.Text = StringTable.GetString(56560)
    End Sub

End Class
