' Presents a chart-options dialog. The user picks a daily, monthly or yearly view, a starting
' period and a chart style, and the choices are handed back through Friend fields once the form
' closes with OK or Cancel. Each constructor fills in defaults and builds the controls through
' lanzarPrincipal, which also colours, scales and translates the form. It then hides or moves
' buttons for the requested variant. Clicking a view button records it, lays out the panel of date
' inputs beneath it and starts a timer that slides the other view buttons 15 pixels per tick until
' the panel fits. Window resizes rescale all controls from the last recorded size, kept in Ancho
' and Altura.
Imports Reporting
' 031's statistics menu reads these selectors' choices under its own names (see its Selectores029.vb).
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("ListadosPrincipal")>

Public Class FrmSeleccion

    ''' <summary>
    ''' Width and height the layout was last scaled to; every rescale goes from these values to the
    ''' new size and then stores the size it produced.
    ''' </summary>
    Private Ancho As Double
    Private Altura As Double
    ''' <summary>
    ''' Last window state other than Minimized, so Form_Resize can recognise a restore from
    ''' maximized even when the window was minimized in between.
    ''' </summary>
    Private EstadoAnterior As FormWindowState = FormWindowState.Normal

    ''' <summary>
    ''' Previous and current view button; both start as ButtonHolder.Instance in Load, which the
    ''' timer and ColocarBotonesSecundarios treat as "no earlier press".
    ''' </summary>
    Private BotonOldPulsado As Button
    Private Botoncurpulsado As Button

    ''' <summary>
    ''' Outputs read by the caller after the dialog closes: the view as "Dia", "Meses" or "Años",
    ''' the chart style "B" or "P", the starting date parts, and the text set by the accept-type
    ''' buttons.
    ''' </summary>
    Friend SelectedView As String
    Friend ChoiceResult As String
    Friend YearFrom As Integer
    Friend MonthFrom As Integer
    Friend DayFrom As Integer
    Friend ExtraOption As String

#Region "Propiedades Publicas"
    Sub New(ActivoFacturas As Boolean)

        SelectedView = ""
        ChoiceResult = ""
        ' The date starts as 1 January 2000 until Load or a control handler overwrites it.
        YearFrom = 2000
        MonthFrom = 1
        DayFrom = 1
        ExtraOption = ""
        ' Llamada necesaria para el diseñador.

        lanzarPrincipal()

        ' Controls exist only after lanzarPrincipal has run InitializeComponent, so every
        ' visibility change must come after that call.
        If ActivoFacturas Then
            ch_Completo.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' With sinFormato the bar and point buttons are hidden and cmdAceptar takes the bar button's
    ''' slot, so the dialog can only close with ExtraOption set and ChoiceResult left empty.
    ''' </summary>
    Sub New(ActivoFacturas As Boolean, sinFormato As Boolean)
        SelectedView = ""
        ChoiceResult = ""
        YearFrom = 2000
        MonthFrom = 1
        DayFrom = 1
        ExtraOption = ""
        ' Llamada necesaria para el diseñador.

        lanzarPrincipal()

        If ActivoFacturas Then
            ch_Completo.Visible = True
        End If
        If sinFormato Then
            cmdBarras.Visible = False
            cmdPuntos.Visible = False
            ' The location is read from cmdBarras after it is hidden; hiding does not change its
            ' position.
            cmdAceptar.Location = cmdBarras.Location
            cmdAceptar.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Bar and point buttons are hidden here whatever sinFormato says, and cmdAceptar, cmdEmpleados
    ''' and cmdFecha take over their slots; in the daily layout ColocarBotonesSecundarios shows
    ''' either cmdAceptar or the other two, so overlapping buttons are not visible together.
    ''' </summary>
    Sub New(titulo As String, ActivoFacturas As Boolean, sinFormato As Boolean, VistaDiaria As Boolean)
        SelectedView = ""
        ChoiceResult = ""
        YearFrom = 2000
        MonthFrom = 1
        DayFrom = 1
        ExtraOption = ""
        ' Llamada necesaria para el diseñador.

        lanzarPrincipal()

        If ActivoFacturas Then
            ch_Completo.Visible = True
        End If
        If VistaDiaria Then
            cmdDiaria.Visible = True
        End If
        cmdBarras.Visible = False
        cmdPuntos.Visible = False
        cmdAceptar.Location = cmdBarras.Location
        cmdAceptar.Visible = True
        cmdEmpleados.Location = cmdBarras.Location
        cmdFecha.Location = cmdPuntos.Location
        lblTitulo.Text = titulo
    End Sub


#End Region

#Region "Colorear"

    ''' <summary>
    ''' Builds the controls, then colours the form with a Colorear instance keyed by the assembly
    ''' name, "Graficos" and the form's type name, and stores it in ReportQueries.Coloring.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()

        'Creamos la clase
        ReportQueries.Coloring = New Utilidades.Colorear(ReportQueries.PrimaryConnection, ReportQueries.SettingText1, ReportQueries.SettingText2, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "Graficos" & Me.GetType().ToString())

        ReportQueries.Coloring.ColorearFormulario(Me)

        'Investigamos cual es la resolucion actual
        ReportQueries.Resizer.ObtenerDimensiones(Ancho, Altura)
        ' ObtenerDimensiones fills Ancho and Altura with the current resolution; the form is
        ' scaled from its design size to that, and the size that results becomes the baseline for
        ' later resizes.
        ReportQueries.Resizer.CambiarTamaño(Me, Me.Width, Me.Height, Ancho, Altura, False)
        Ancho = Me.Width
        Altura = Me.Height


        ' Translation runs after scaling and colouring.
        TraducirFormularios()

        ReportQueries.SecondaryColor = ReportQueries.Coloring.Obtenercolorletra
        ' Read only after ColorearFormulario has run, so any colour it applied to cmdSalir's
        ' border is what ends up in PrimaryColor.
        ReportQueries.PrimaryColor = cmdSalir.FlatAppearance.BorderColor

    End Sub

    Private Sub TraducirFormularios()
        ' When SettingText3 equals [DEFAULT] the designer texts stay and ReportQueries.Language is
        ' left untouched.
        If ReportQueries.SettingText3 <> [DEFAULT] Then
            ReportQueries.Language = New Utilidades.Idiomas
            ReportQueries.Language.TraducirFormulario(ReportQueries.PrimaryConnection, Me)
        End If
    End Sub

    ''' <summary>
    ''' Records the size before a user drag, so ResizeEnd knows where the scaling starts.
    ''' </summary>
    Private Sub frmPadre_ResizeBegin(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
        Ancho = Me.Width
        Altura = Me.Height

    End Sub

    Private Sub frmPadre_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Dim nAncho As Double
        Dim nAlto As Double

        nAncho = Me.Width
        nAlto = Me.Height

        ' The form is put back to its pre-drag size so CambiarTamaño can scale the controls from
        ' the old size to the new one in a single step.
        Me.Width = Ancho
        Me.Height = Altura

        ReportQueries.Resizer.CambiarTamaño(Me, Ancho, Altura, nAncho, nAlto, False)

        Ancho = Me.Width
        Altura = Me.Height

    End Sub

    Private Sub Form_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim GW As Double
        Dim GH As Double

        ' Maximizing, and restoring from maximized, do not raise ResizeBegin or ResizeEnd, so those
        ' cases are handled here the same way.
        Dim Restaurada As Boolean = WindowState = FormWindowState.Normal AndAlso EstadoAnterior = FormWindowState.Maximized
        ' Because Minimized is never stored, the sequence maximized, minimized, normal still
        ' counts as a restore from maximized and gets rescaled.
        If WindowState <> FormWindowState.Minimized Then EstadoAnterior = WindowState
        ' Only maximize and restore are handled here; ordinary drags go through ResizeEnd, so they
        ' are not scaled twice.
        If WindowState = FormWindowState.Maximized OrElse Restaurada Then
            GW = Me.Width
            GH = Me.Height

            ' As in ResizeEnd, the form returns to the baseline size first, so scaling runs from
            ' Ancho and Altura to the new size.
            Me.Width = Ancho
            Me.Height = Altura
            ReportQueries.Resizer.CambiarTamaño(Me, Ancho, Altura, GW, GH, False)

            Ancho = Me.Width
            Altura = Me.Height
        End If


    End Sub


#End Region

#Region "Eventos Controles"
    ''' <summary>
    ''' The combos are filled before selecting, because an item must be in the list to be selected;
    ''' the selections fire the SelectedIndexChanged handlers, which set YearFrom and MonthFrom.
    ''' </summary>
    Private Sub frmPadre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Cargamos los años y los meses.
        PonerAñosEnCB()
        PonerMesesEnCB()

        Me.cbanyoDesde.SelectedItem = Now.Year
        ' This matches an item because PonerMesesEnCB formats with the same "MMMM" pattern in the
        ' same culture.
        Me.cbmesDesde.SelectedItem = Format(DateTime.Now(), "MMMM")
        dtpDia.Value = DateTime.Now()

        ' Setting both to the sentinel makes the first click take the "no earlier press" branches.
        BotonOldPulsado = ButtonHolder.Instance
        Botoncurpulsado = ButtonHolder.Instance
    End Sub
    Private Sub PonerAñosEnCB()
        Dim ano As Integer

        'Cargamos los años en los combos.
        For ano = Now.Year To 2000 - 1 Step -1
            ' Newest year first, down to 1999 inclusive because the end value is 2000 - 1; with a
            ' current year Y the combo holds Y - 1998 entries.
            cbanyoDesde.Items.Add(ano)
        Next
    End Sub
    Private Sub PonerMesesEnCB()
        Dim mes As Integer
        Dim FechaCor As Date

        'Cargamos los meses en los combos
        For mes = 1 To 12
            ' Only the month part matters; the item at index i is month i + 1, which
            ' cbmesDesde_SelectedIndexChanged relies on.
            FechaCor = New Date(2016, mes, 1)
            cbmesDesde.Items.Add(Format(FechaCor, "MMMM"))
        Next mes
    End Sub

    ''' <summary>
    ''' Each tick moves buttons 15 pixels towards their target; once within 15 pixels it snaps them
    ''' to a 20-pixel gap, stops the timer and shows the panel. The branch depends on the current
    ''' press and, in the daily layout, on the previous one.
    ''' </summary>
    Private Sub tmrMovBoton_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMovBoton.Tick
        ' Without the daily button only cmdMensual moves: when it is pressed it climbs above the
        ' panel placed over cmdAnual; when cmdAnual is pressed it drops back to 20 pixels above
        ' cmdAnual, since the panel then sits below cmdAnual.
        If cmdDiaria.Visible = False Then
            'Primer rango
            Select Case Botoncurpulsado.Name
                Case "cmdMensual"
                    ' Example: with the panel top at 200 and cmdMensual 40 high, it climbs until
                    ' its bottom is under 185, then snaps to top 140, bottom 160.
                    If cmdMensual.Top + cmdMensual.Height < PanelSecundario.Top - 15 Then
                        tmrMovBoton.Enabled = False
                        cmdMensual.Top = PanelSecundario.Top - 20 - cmdMensual.Height
                        PanelSecundario.Visible = True
                    Else
                        cmdMensual.Top = cmdMensual.Top - 15
                    End If
                Case "cmdAnual"
                    If cmdMensual.Top + cmdMensual.Height > cmdAnual.Top - 15 Then
                        tmrMovBoton.Enabled = False
                        cmdMensual.Top = cmdAnual.Top - 20 - cmdMensual.Height
                        PanelSecundario.Visible = True
                    Else
                        cmdMensual.Top = cmdMensual.Top + 15
                    End If
            End Select
        Else
            ' Daily layout, stacked as cmdDiaria, cmdMensual, cmdAnual: the panel goes under the
            ' pressed button, buttons below it move down past the panel, and buttons pushed down
            ' earlier climb back up.
            Select Case Botoncurpulsado.Name
                Case "cmdDiaria"
                    ' With no earlier press both lower buttons move down together until cmdMensual
                    ' is more than 15 pixels below the panel.
                    If BotonOldPulsado Is ButtonHolder.Instance Then
                        If cmdMensual.Top > PanelSecundario.Top + PanelSecundario.Height + 15 Then
                            tmrMovBoton.Enabled = False
                            cmdMensual.Top = PanelSecundario.Top + PanelSecundario.Height + 20
                            cmdAnual.Top = cmdMensual.Top + cmdMensual.Height + 20
                            PanelSecundario.Visible = True
                        Else
                            cmdAnual.Top = cmdAnual.Top + 15
                            cmdMensual.Top = cmdMensual.Top + 15
                        End If
                    Else
                        Select Case BotonOldPulsado.Name
                            Case "cmdMensual"
                                If cmdMensual.Top > PanelSecundario.Top + PanelSecundario.Height + 15 Then
                                    tmrMovBoton.Enabled = False
                                    cmdMensual.Top = PanelSecundario.Top + PanelSecundario.Height + 20
                                    PanelSecundario.Visible = True
                                Else
                                    cmdMensual.Top = cmdMensual.Top + 15
                                End If
                            Case "cmdAnual"
                                If cmdMensual.Top > PanelSecundario.Top + PanelSecundario.Height + 15 Then
                                    tmrMovBoton.Enabled = False
                                    cmdMensual.Top = PanelSecundario.Top + PanelSecundario.Height + 20
                                    cmdAnual.Top = cmdMensual.Top + cmdMensual.Height + 20
                                    PanelSecundario.Visible = True
                                Else
                                    cmdAnual.Top = cmdAnual.Top + 15
                                    cmdMensual.Top = cmdMensual.Top + 15
                                End If
                            ' The same button pressed again: the layout already fits, so the panel
                            ' is just shown.
                            Case "cmdDiaria"
                                PanelSecundario.Visible = True
                        End Select
                    End If

                Case "cmdMensual"
                    ' cmdAnual is the only button below cmdMensual, so it alone moves down past
                    ' the panel.
                    If BotonOldPulsado Is ButtonHolder.Instance Then
                        If cmdAnual.Top > PanelSecundario.Top + PanelSecundario.Height + 15 Then
                            tmrMovBoton.Enabled = False
                            cmdAnual.Top = PanelSecundario.Top + PanelSecundario.Height + 20
                            PanelSecundario.Visible = True
                        Else
                            cmdAnual.Top = cmdAnual.Top + 15
                        End If
                    Else
                        Select Case BotonOldPulsado.Name
                            ' Coming from the daily view, cmdMensual sits below the old panel and
                            ' climbs back to 20 pixels under cmdDiaria; cmdAnual stays where it
                            ' is.
                            Case "cmdDiaria"
                                If cmdMensual.Top < cmdDiaria.Top + cmdDiaria.Height + 15 Then
                                    tmrMovBoton.Enabled = False
                                    cmdMensual.Top = cmdDiaria.Top + cmdDiaria.Height + 20
                                    PanelSecundario.Visible = True
                                Else
                                    cmdMensual.Top = cmdMensual.Top - 15
                                End If
                            Case "cmdAnual"
                                If cmdAnual.Top > PanelSecundario.Top + PanelSecundario.Height + 15 Then
                                    tmrMovBoton.Enabled = False
                                    cmdAnual.Top = PanelSecundario.Top + PanelSecundario.Height + 20
                                    PanelSecundario.Visible = True
                                Else
                                    cmdAnual.Top = cmdAnual.Top + 15
                                End If
                            Case "cmdMensual"
                                PanelSecundario.Visible = True
                        End Select
                    End If

                Case "cmdAnual"
                    If BotonOldPulsado Is ButtonHolder.Instance Then
                        ' cmdAnual is the last button, so with no earlier press nothing has to
                        ' move.
                        PanelSecundario.Visible = True
                    Else
                        Select Case BotonOldPulsado.Name
                            Case "cmdDiaria"
                                ' Both lower buttons climb together from below the daily panel
                                ' until cmdMensual is within 15 pixels of cmdDiaria.
                                If cmdMensual.Top < cmdDiaria.Top + cmdDiaria.Height + 15 Then
                                    tmrMovBoton.Enabled = False
                                    cmdMensual.Top = cmdDiaria.Top + cmdDiaria.Height + 20
                                    cmdAnual.Top = cmdMensual.Top + cmdMensual.Height + 20
                                    PanelSecundario.Visible = True
                                Else
                                    cmdMensual.Top = cmdMensual.Top - 15
                                    cmdAnual.Top = cmdAnual.Top - 15
                                End If
                            Case "cmdMensual"
                                ' cmdAnual climbs from below the monthly panel until it is within
                                ' 15 pixels of cmdMensual's bottom.
                                If cmdAnual.Top < cmdMensual.Top + cmdMensual.Height + 15 Then
                                    tmrMovBoton.Enabled = False
                                    cmdAnual.Top = cmdMensual.Top + cmdMensual.Height + 20
                                    PanelSecundario.Visible = True
                                Else
                                    cmdAnual.Top = cmdAnual.Top - 15
                                End If
                            Case "cmdAnual"
                                PanelSecundario.Visible = True
                        End Select
                    End If
            End Select
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Positions the panel for the pressed button and chooses which inputs it shows; the panel is
    ''' hidden first, so it appears only when the timer finishes moving buttons. Expects
    ''' Botoncurpulsado to hold a view button.
    ''' </summary>
    Public Sub ColocarBotonesSecundarios()
        lblDia.Visible = False
        dtpDia.Visible = False
        PanelSecundario.Visible = False
        If cmdDiaria.Visible = False Then
            Select Case Botoncurpulsado.Name
                Case "cmdMensual"
                    PanelSecundario.Top = cmdAnual.Top - 20 - PanelSecundario.Height
                    cbmesDesde.Visible = True
                    lblMesDesde.Visible = True
                Case "cmdAnual"
                    PanelSecundario.Top = cmdAnual.Top + cmdAnual.Height + 20
                    cbmesDesde.Visible = False
                    lblMesDesde.Visible = False
            End Select
        Else
            Select Case Botoncurpulsado.Name
                Case "cmdDiaria"
                    PanelSecundario.Top = cmdDiaria.Top + cmdDiaria.Height + 20
                    cbmesDesde.Visible = False
                    lblMesDesde.Visible = False
                    cbanyoDesde.Visible = False
                    lblanyodesde.Visible = False
                    lblDia.Visible = True
                    dtpDia.Visible = True
                    cmdAceptar.Visible = False
                    cmdEmpleados.Visible = True
                    cmdFecha.Visible = True
                Case "cmdMensual"
                    ' Example: a cmdDiaria top of 10 and height of 40 gives 130, which is 20
                    ' pixels under cmdMensual once the timer leaves it at 70 (10 + 40 + 20),
                    ' provided both buttons are equally tall.
                    PanelSecundario.Top = (2 * (cmdDiaria.Height + 20)) + cmdDiaria.Top
                    cbmesDesde.Visible = True
                    lblMesDesde.Visible = True
                    cbanyoDesde.Visible = True
                    lblanyodesde.Visible = True
                    cmdAceptar.Visible = True
                    cmdEmpleados.Visible = False
                    cmdFecha.Visible = False
                Case "cmdAnual"
                    ' Under cmdAnual, the last button, the panel sits at the bottom of PanelDias
                    ' with a 10-pixel margin.
                    PanelSecundario.Top = PanelDias.Height - PanelSecundario.Height - 10
                    cbmesDesde.Visible = False
                    lblMesDesde.Visible = False
                    cbanyoDesde.Visible = True
                    lblanyodesde.Visible = True
                    cmdAceptar.Visible = True
                    cmdEmpleados.Visible = False
                    cmdFecha.Visible = False
            End Select
        End If


    End Sub

    Private Sub CualBotonPulsado(sender As Object, e As EventArgs) Handles cmdMensual.Click, cmdDiaria.Click, cmdAnual.Click
        ' The current button becomes the previous one before sender replaces it, so the timer can
        ' tell which way the buttons must move.
        BotonOldPulsado = Botoncurpulsado
        Botoncurpulsado = sender

        ' The layout is set and the panel hidden before the timer starts, otherwise the panel
        ' could show in its new place while buttons still cover it.
        ColocarBotonesSecundarios()

        tmrMovBoton.Enabled = True
        Select Case Botoncurpulsado.Name
            Case "cmdDiaria"
                SelectedView = "Dia"
            Case "cmdMensual"
                SelectedView = "Meses"
            Case "cmdAnual"
                SelectedView = "Años"
        End Select

    End Sub

    Private Sub cmdbarras_Click(sender As Object, e As EventArgs) Handles cmdBarras.Click
        ' The chart style is recorded before closing, so the caller reads it after ShowDialog
        ' returns OK.
        ChoiceResult = "B"

        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdPuntos_Click(sender As Object, e As EventArgs) Handles cmdPuntos.Click
        ChoiceResult = "P"
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cbanyoDesde_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbanyoDesde.SelectedIndexChanged
        ' SelectedItem holds the Integer added in PonerAñosEnCB.
        YearFrom = cbanyoDesde.SelectedItem
    End Sub

    Private Sub cbmesDesde_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbmesDesde.SelectedIndexChanged
        ' With no selection, index -1 becomes 0 and gives January (1); the item at index 2 gives
        ' 3.
        MonthFrom = IIf(cbmesDesde.SelectedIndex = -1, 0, cbmesDesde.SelectedIndex) + 1
    End Sub
    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        ' The fields keep whatever the controls last set, so only DialogResult tells a cancel
        ' apart.
        DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub


    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' The text is the same as cmdEmpleados sets, so ExtraOption alone does not tell these two
        ' buttons apart.
        ExtraOption = "Entre fechas"

        DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub dtpDia_ValueChanged(sender As Object, e As EventArgs) Handles dtpDia.ValueChanged
        ' The picker overwrites all three date fields, as the combos do for year and month, so
        ' whichever control changed last decides the date.
        DayFrom = dtpDia.Value.Day
        MonthFrom = dtpDia.Value.Month
        YearFrom = dtpDia.Value.Year

    End Sub
    Private Sub cmdEmpleados_Click(sender As Object, e As EventArgs) Handles cmdEmpleados.Click
        ExtraOption = "Entre fechas"
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdFecha_Click(sender As Object, e As EventArgs) Handles cmdFecha.Click
        ' This is the only button that sets "Fechas", which separates it from cmdAceptar and
        ' cmdEmpleados.
        ExtraOption = "Fechas"
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
