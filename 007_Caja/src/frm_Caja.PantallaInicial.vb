' Builds the cash register form's starting screen and handles its help and language buttons.
' PantallaInicial reads configuration, the database and shared AppGlobals state to fill labels,
' button texts, colors, panel items and the sale date picker, and it writes colors and the current
' sale number back into AppGlobals. The theme in AppGlobals.LanguageCode and the flag
' gb_GraficoActivado decide which help button shows and the texts of two buttons.
Imports FacturacionElectronicaPV
Imports PanelTactil.cConfiguracion_EntornoPOS
Imports Ticket.Ticket
Imports Ticket.clases_Ticket_Parametros
Imports ServicioCorreos
Imports Buscar.FN_Buscar
Imports ConfRegional.FN_ConfRegional
Imports System.Net.Mail
Imports Utilidades.FuncionesGlobales
Imports Utilidades.Impresora_Termica
Imports System.Data.SqlClient
Imports Buscar
Imports Empleados.Fichar_Empleado
Imports Empleados.FN_Empleados
Imports ConteoCierreCaja.ConteoCaja
Imports Utilidades
Imports Utilidades.StyleColor
Imports ClientesConDeuda
Imports Mascotas
Imports App

Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

    Public Sub PantallaInicial()


        ' The custom button border is applied only when this setting holds a non-empty value.
        If FN_Configuracion(gc_borderBoton_Default) <> "" Then

            FN_BorderBoton_Activado()

        End If

        SetTextToolTips(gc_Texto_TT_Caja)
        SetLabelInfo(gc_label_info)
        lblUltimaFactura.Text = AppGlobals.CurrentSale.ObtenerUltimoNumFacReal(AppGlobals.Database)


        ColorearBarra_Zoom()
        Desplazamiento_Foco()
        CopyColorSettings()
        ' Raises the services category click so the panel starts on that category; it runs after
        ' CopyColorSettings, so the shared colors are already set.
        CategoryButton_Click(cmdServicios, EventArgsHolder.Instance)
        ' Shows zero with AppGlobals.DecimalPlaces as the number of decimals and no digit
        ' grouping.
        CajaText_Pago.Text = FormatNumber(0, AppGlobals.DecimalPlaces, TriState.UseDefault, TriState.UseDefault, TriState.False)
        ' Replaces the "CATN" placeholder with the count of active sales; a second call finds no
        ' placeholder and leaves the old count.
        cmd_VentasActivas.Text = cmd_VentasActivas.Text.Replace("CATN", AppGlobals.CurrentSale.ObtenerCantidadVentasActivas(AppGlobals.Database))

        ' Pending items are loaded before ApplyPanelVisibility runs on Frame4.
        AppGlobals.PendingItems = AppGlobals.LoadPanelItems(AppGlobals.Database)
        AppGlobals.ApplyPanelVisibility(Frame4)

        If AppGlobals.ViewerConnected Then

            AppGlobals.Viewer.MostrarTexto(AppGlobals.ViewerFirstLine, "Escribe un Precio - Pulsa Enter")

        End If

        ' Uses Contains, so any theme name with one of these substrings matches, while the check
        ' below needs an exact match and the graphics flag.
        If AppGlobals.LanguageCode.Contains("MetroPT_Mod") Or AppGlobals.LanguageCode.Contains("MetroBaseMaterial") Or AppGlobals.LanguageCode.Contains("MetroPTDark_Mod") Then

            Button3.Visible = gbMostrar_RealizarCuenta

        End If

        If (AppGlobals.LanguageCode = "MetroPT_Mod" And gb_GraficoActivado = True) Or (AppGlobals.LanguageCode = "MetroPTDark_Mod" And gb_GraficoActivado = True) Or _
            (AppGlobals.LanguageCode = "MetroBaseMaterial" And gb_GraficoActivado = True) Then

            cmdFichaTecnica.Text = "Ver Referencia"

        End If

        ' Both help buttons share one spot; the branch below sets the visibility of only one of
        ' them, by theme.
        HtmlHelpButton.Location = cmd_Ayuda.Location

        If AppGlobals.LanguageCode = "MetroDark" And gb_GraficoActivado = True Then

            HtmlHelpButton.Visible = gbMostrar_AyudaHtml

        Else

            cmd_Ayuda.Visible = gb_MostrarAyudaBoton

        End If

        If AppGlobals.AutoPrint Then txtnomCliente.Text = Diccionario.Traduccion_Literal("Introduzca Cliente o Mascota")

        AppGlobals.CurrentSaleNumber = gc_Hora_UltimaTicket_ms

        cmdTarjetaRegalo.Visible = gb_MostrarTarjetaRegalo

        fr_UltimaVenta.BackColor = _colorizer.ObtenerColor_Barras

        ' With TicketBai the date picker starts at now and is narrowed to fit the info picture
        ' beside it with a 3-pixel gap. For example, width 200 and picture width 24 give width
        ' 173, and the picture's Left becomes the picker's Left plus 176.
        If AppGlobals.TicketBaiActive Then

            dtpFechaVenta.Value = System.DateTime.Now
            dtpFechaVenta.Enabled = True
            dtpFechaVenta.Width = dtpFechaVenta.Width - picInfoTB.Width - 3
            picInfoTB.Top = dtpFechaVenta.Top
            picInfoTB.Left = dtpFechaVenta.Left + dtpFechaVenta.Width + 3
            picInfoTB.Visible = True

        Else

            ' A nonzero value of SaleDateEditable enables the picker, and 0 disables it.
            dtpFechaVenta.Enabled = CInt(AppGlobals.SaleDateEditable)

        End If


    End Sub

    ''' <summary>
    ''' Returns True for every license type except provisional activation, where the result of the
    ''' date check decides.
    ''' </summary>
    Private Function CheckLicense() As Boolean

        Dim TipoLic As String = _utilities.ObtenerTipoLic
        Dim bRetValue As Boolean = True

        If TipoLic = TipoLicencia.activacion_provisional Then

            bRetValue = _utilities.ComprobarFechas(CInt(TipoLic))

        End If


        Return bRetValue

    End Function

    ''' <summary>
    ''' Copies zoom, focus and text colors from the colorizer and from current controls into
    ''' AppGlobals, where other code can read them.
    ''' </summary>
    Private Sub CopyColorSettings()

        AppGlobals.CategoryColor0 = _colorizer.ObtenercolorZoom1
        AppGlobals.TitleColor = _colorizer.ObtenercolorZoom2
        AppGlobals.ButtonColor = _colorizer.ObtenercolorZoom3
        AppGlobals.BorderColor = _colorizer.ObtenercolorZoom4
        AppGlobals.DefaultLabelColor = lblHora.ForeColor
        AppGlobals.BackgroundColor = cmd_Salir.FlatAppearance.BorderColor
        AppGlobals.SelectionColor = _colorizer.ObtenerColor_Foco
        AppGlobals.HighlightColor = Panel2.BackColor
        AppGlobals.SuccessColor = _colorizer.ObtenerColor_Color_Letra_Boton_Panel

    End Sub

    Private Sub OpenHelp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Ayuda.Click, HtmlHelpButton.Click

        Dim rutaAyuda = ""

        ' Only the MetroDark theme with graphics on gets the web help path; otherwise an empty
        ' path is passed along with the local path under the startup folder.
        If AppGlobals.LanguageCode = "MetroDark" And gb_GraficoActivado = True Then rutaAyuda = gc_rutaVideosAyudasWEB

        AppGlobals.FormResizer.AbrirAyuda(rutaAyuda, Application.StartupPath & gc_rutaVideosAyudas)

    End Sub

    Private Sub Bandera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bandera.Click


        ' Gets the regional settings form with the connection and business data, then shows it
        ' without blocking this form.
        Dim frmIdioma = ConfRegional.frm_Principal.Instance(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.FormResizer, AppGlobals.DocumentPrefix)

        frmIdioma.Show()

    End Sub

End Class
