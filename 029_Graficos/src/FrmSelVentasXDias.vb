' A dialog for choosing a date range and one of two result keys. The constructor builds the form,
' applies shared coloring, resizing and translation through ReportQueries, and shows the day panel
' or the month panel. Clicking a range button stores it in elboton, places two secondary buttons
' beside it, starts a timer that moves another button step by step until it reaches them, and
' fills _startDate and _endDate. Clicking a secondary button sets _resultKey and a DialogResult
' and closes the form. ParentW and Parenth hold the last accepted size and are shared by the three
' resize handlers.
Imports Reporting

Public Class FrmSelVentasXDias
    'Variables privadas de la clase.
    Dim ParentW, Parenth As Double
    ''' <summary>
    ''' The range button clicked last. The tick handlers and both Colocar methods read its Name, so
    ''' a click must assign it before any of them runs.
    ''' </summary>
    Private elboton As Button
    'Variables públicas de la clase.
    Friend _startDate As Date = Date.Now
    Friend _endDate As Date = Date.Now
    Friend _resultKey As String = StringTable.Get(89)

    Public Sub New(ByVal ActivoFacturas As Boolean, ByVal Dias As Boolean, ByVal titulo As String)
        ' This must run first, because InitializeComponent creates the controls the following
        ' lines use.
        lanzarPrincipal()
        If ActivoFacturas = True Then
            ch_Completo.Visible = NumberTable.GetInt32(14484) <> 0
        End If
        ' Both panels share one position, so only the Visible flags below decide which panel
        ' shows.
        PanelMeses.Location = PanelDias.Location
        If Dias = True Then
            PanelDias.Visible = NumberTable.GetInt32(14488) <> 0
            PanelMeses.Visible = NumberTable.GetInt32(14492) <> 0
        Else
            PanelDias.Visible = NumberTable.GetInt32(14496) <> 0
            PanelMeses.Visible = NumberTable.GetInt32(14500) <> 0
        End If

        lblTitulo.Text = titulo
    End Sub

    Public Sub lanzarPrincipal()
        InitializeComponent()

        ' The coloring object is keyed by the assembly name, a table string and this form's type
        ' name. It must exist before ColorearFormulario and before Obtenercolorletra is read
        ' below.
        ReportQueries.Coloring = New Utilidades.Colorear(ReportQueries.PrimaryConnection, ReportQueries.SettingText1, ReportQueries.SettingText2, System.Reflection.Assembly.GetExecutingAssembly().GetName.Name & StringTable.Get(35204) & Me.GetType.ToString)
        ReportQueries.Coloring.ColorearFormulario(Me) 'cambiamos el color al formulario
        ' ParentW and Parenth are passed to ObtenerDimensiones, then used as the target size in
        ' CambiarTamaño. The form's own size is passed as the current size.
        ReportQueries.Resizer.ObtenerDimensiones(ParentW, Parenth) 'obtenemos el tamaño del formulario
        ReportQueries.Resizer.CambiarTamaño(Me, Me.Width, Me.Height, ParentW, Parenth, NumberTable.GetInt32(13276) <> 0) 'redimensionamos el formulario
        ' After scaling, the fields hold the new size, so the first user resize is measured from
        ' it.
        ParentW = Me.Width 'Cargamos el nuevo tamaño.
        Parenth = Me.Height
        Cambiar_idioma()

        ' These are read after coloring, so the shared colors are the ones just applied to this
        ' form.
        ReportQueries.SecondaryColor = ReportQueries.Coloring.Obtenercolorletra 'almacenemos el color de letra
        ReportQueries.PrimaryColor = cmdSalir.FlatAppearance.BorderColor 'Guardemos el borde del botón.
    End Sub
    Private Sub Cambiar_idioma()
        ' Translation is skipped when SettingText3 equals the table string.
        If ReportQueries.SettingText3 <> StringTable.Get(35207) Then
            ReportQueries.Language = New Utilidades.Idiomas
            ReportQueries.Language.TraducirFormulario(ReportQueries.PrimaryConnection, Me)
        End If
    End Sub
    Private Sub FrmSelVentasXDias_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
        'Tamaño original del formulario
        ParentW = Me.Width
        Parenth = Me.Height
    End Sub

    ''' <summary>
    ''' The user has dragged the form to Oldw x Oldh. The form is first restored to the recorded
    ''' size, then CambiarTamaño gets both sizes. For example, a form recorded at 800x600 and
    ''' dragged to 1000x700 is set back to 800x600, and CambiarTamaño receives (800, 600, 1000,
    ''' 700).
    ''' </summary>
    Private Sub FrmSelVentasXDias_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Dim Oldh, Oldw As Double
        Oldw = Me.Width
        Oldh = Me.Height
        Me.Width = ParentW
        Me.Height = Parenth
        ' Recorded size first, dragged size second. This matches the order used in
        ' lanzarPrincipal.
        ReportQueries.Resizer.CambiarTamaño(Me, ParentW, Parenth, Oldw, Oldh, NumberTable.GetInt32(13288) <> 0)
        ParentW = Me.Width
        Parenth = Me.Height
    End Sub
    Private Sub FrmSelVentasXDias_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The same rescaling as ResizeEnd, but only when WindowState equals the table value. Other
        ' window-state changes leave the size as it is.
        If Me.WindowState = NumberTable.GetInt32(13292) Then
            Dim Oldh, Oldw As Double
            Oldw = Me.Width
            Oldh = Me.Height
            Me.Width = ParentW
            Me.Height = Parenth
            ReportQueries.Resizer.CambiarTamaño(Me, ParentW, Parenth, Oldw, Oldh, NumberTable.GetInt32(13296) <> 0)
            ParentW = Me.Width
            Parenth = Me.Height
        End If
    End Sub
    Private Sub tmrMovBoton_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMovBoton.Tick
        ' Each tick moves cmdMes by a table step. Once its bottom edge passes the edge of the
        ' target button, minus a gap, it snaps to that gap, the timer's Enabled flag is set, and
        ' the secondary buttons' visibility is set from table flags.
        Select Case elboton.Name
            Case StringTable.Get(50523)
                If Me.cmdMes.Top + Me.cmdMes.Height < Me.cmdBarras.Top - NumberTable.GetInt32(14232) Then
                    Me.tmrMovBoton.Enabled = NumberTable.GetInt32(14236) <> 0
                    Me.cmdMes.Top = Me.cmdBarras.Top - NumberTable.GetInt32(14240) - Me.cmdMes.Height
                    Me.cmdPuntos.Visible = NumberTable.GetInt32(14244) <> 0
                    Me.cmdBarras.Visible = NumberTable.GetInt32(14248) <> 0
                Else
                    Me.cmdMes.Top = Me.cmdMes.Top - NumberTable.GetInt32(14252)
                End If
            Case StringTable.Get(50448)
                If Me.cmdMes.Top + Me.cmdMes.Height > Me.cmd30Dias.Top - NumberTable.GetInt32(14256) Then
                    Me.tmrMovBoton.Enabled = NumberTable.GetInt32(14260) <> 0
                    Me.cmdMes.Top = Me.cmd30Dias.Top - NumberTable.GetInt32(14264) - Me.cmdMes.Height
                    Me.cmdPuntos.Visible = NumberTable.GetInt32(14268) <> 0
                    Me.cmdBarras.Visible = NumberTable.GetInt32(14272) <> 0
                Else
                    Me.cmdMes.Top = Me.cmdMes.Top + NumberTable.GetInt32(14276)
                End If
        End Select
    End Sub
    Private Sub tmrMovBotonMes_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMovBotonMes.Tick
        ' The same stepping as tmrMovBoton_Tick, applied to cmdAnyoActual against cmdBarrasMes or
        ' cmd12meses.
        Select Case elboton.Name
            Case StringTable.Get(50307)
                If Me.cmdAnyoActual.Top + Me.cmdAnyoActual.Height < Me.cmdBarrasMes.Top - NumberTable.GetInt32(14288) Then
                    Me.tmrMovBotonMes.Enabled = NumberTable.GetInt32(14292) <> 0
                    Me.cmdAnyoActual.Top = Me.cmdBarrasMes.Top - NumberTable.GetInt32(14296) - Me.cmdAnyoActual.Height
                    Me.cmdPuntosMes.Visible = NumberTable.GetInt32(14300) <> 0
                    Me.cmdBarrasMes.Visible = NumberTable.GetInt32(14304) <> 0
                Else
                    Me.cmdAnyoActual.Top = Me.cmdAnyoActual.Top - NumberTable.GetInt32(14308)
                End If
            Case StringTable.Get(50214)
                If Me.cmdAnyoActual.Top + Me.cmdAnyoActual.Height > Me.cmd12meses.Top - NumberTable.GetInt32(14312) Then
                    Me.tmrMovBotonMes.Enabled = NumberTable.GetInt32(14316) <> 0
                    Me.cmdAnyoActual.Top = Me.cmd12meses.Top - NumberTable.GetInt32(14320) - Me.cmdAnyoActual.Height
                    Me.cmdPuntosMes.Visible = NumberTable.GetInt32(14324) <> 0
                    Me.cmdBarrasMes.Visible = NumberTable.GetInt32(14328) <> 0
                Else
                    Me.cmdAnyoActual.Top = Me.cmdAnyoActual.Top + NumberTable.GetInt32(14332)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' One handler serves both day-panel buttons. The sender is assigned to a Button field, and its
    ''' Name chooses the layout and the date range.
    ''' </summary>
    Private Sub cmd30Dias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd30Dias.Click, cmdMes.Click
        elboton = sender
        ' The secondary buttons are placed before the timer starts, because the tick handler
        ' measures against their positions.
        ColocarBotonesSecundarios()
        Me.tmrMovBoton.Enabled = NumberTable.GetInt32(14336) <> 0

        Select Case elboton.Name
            Case StringTable.Get(50523)
                ' The day offset depends on today's day of month: on the 17th it is the first
                ' table value minus (17 minus the second table value).
                Me._startDate = Date.Now().AddDays(NumberTable.GetInt32(14348) - (Date.Now.Day - NumberTable.GetInt32(14352)))
                ' Starts from a day in the current year and month, applies the inner DateAdd, then
                ' the outer one.
                Me._endDate = DateAdd(StringTable.Get(50592), NumberTable.GetDouble(14356), DateAdd(StringTable.Get(50595), NumberTable.GetDouble(14364), DateSerial(Year(Date.Now), Month(Date.Now), NumberTable.GetInt32(14372))))
            Case StringTable.Get(50448)
                Me._startDate = Date.Now().AddDays(NumberTable.GetDouble(14376))
                Me._endDate = Date.Now()
        End Select
    End Sub
    Private Sub cmdAnyoActual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnyoActual.Click, cmd12meses.Click
        elboton = sender
        ColocarBotonesSecundariosMes()
        Me.tmrMovBotonMes.Enabled = NumberTable.GetInt32(14384) <> 0
        Select Case elboton.Name
            Case StringTable.Get(50307)
                ' CDate parses the joined string with the current culture, so the table string's
                ' date format must match that culture.
                Me._startDate = CDate(StringTable.Get(50598) & Date.Now.Year)
                Me._endDate = New Date(Date.Now.Year, NumberTable.GetInt32(14396), NumberTable.GetInt32(14400))
            Case StringTable.Get(50214)
                ' The start date is built as text from a table string, the current month, another
                ' table string and the current year minus a table offset, then parsed by CDate.
                Me._startDate = CDate(StringTable.Get(50607) & Date.Now.Month & StringTable.Get(50612) & CStr(Date.Now.Year - NumberTable.GetInt32(14404)))
                Me._endDate = Date.Now
        End Select
    End Sub
    Public Sub ColocarBotonesSecundarios()
        Me.cmdPuntos.Visible = NumberTable.GetInt32(14408) <> 0
        Me.cmdBarras.Visible = NumberTable.GetInt32(14412) <> 0
        ' This right-aligns cmdPuntos with cmd30Dias. For example, with Left 100, Width 120 and a
        ' cmdPuntos Width of 40, Left becomes 180, and both right edges sit at 220.
        Me.cmdPuntos.Left = Me.cmd30Dias.Left + Me.cmd30Dias.Width - Me.cmdPuntos.Width
        Me.cmdBarras.Left = Me.cmdPuntos.Left
        Select Case elboton.Name
            Case StringTable.Get(50523)
                ' In this case both buttons stack above cmd30Dias, with cmdBarras above cmdPuntos.
                Me.cmdPuntos.Top = Me.cmd30Dias.Top - NumberTable.GetInt32(14424) - Me.cmdPuntos.Height
                Me.cmdBarras.Top = Me.cmdPuntos.Top - NumberTable.GetInt32(14428) - Me.cmdBarras.Height
            Case StringTable.Get(50448)
                ' In this case they stack below, with cmdBarras first and cmdPuntos beneath it.
                Me.cmdBarras.Top = Me.cmd30Dias.Top + Me.cmd30Dias.Height + NumberTable.GetInt32(14432)
                Me.cmdPuntos.Top = Me.cmdBarras.Top + Me.cmdBarras.Height + NumberTable.GetInt32(14436)
        End Select
    End Sub
    ''' <summary>
    ''' The same layout as ColocarBotonesSecundarios, anchored to cmd12meses for the month panel.
    ''' </summary>
    Public Sub ColocarBotonesSecundariosMes()
        Me.cmdPuntosMes.Visible = NumberTable.GetInt32(14440) <> 0
        Me.cmdBarrasMes.Visible = NumberTable.GetInt32(14444) <> 0
        Me.cmdPuntosMes.Left = Me.cmd12meses.Left + Me.cmd12meses.Width - Me.cmdPuntosMes.Width
        Me.cmdBarrasMes.Left = Me.cmdPuntosMes.Left
        Select Case elboton.Name
            Case StringTable.Get(50307)
                Me.cmdPuntosMes.Top = Me.cmd12meses.Top - NumberTable.GetInt32(14456) - Me.cmdPuntosMes.Height
                Me.cmdBarrasMes.Top = Me.cmdPuntosMes.Top - NumberTable.GetInt32(14460) - Me.cmdBarrasMes.Height
            Case StringTable.Get(50214)
                Me.cmdBarrasMes.Top = Me.cmd12meses.Top + Me.cmd12meses.Height + NumberTable.GetInt32(14464)
                Me.cmdPuntosMes.Top = Me.cmdBarrasMes.Top + Me.cmdBarrasMes.Height + NumberTable.GetInt32(14468)
        End Select
    End Sub
    Private Sub cmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        ' The result code is a table value cast to DialogResult. No result key is changed here.
        Me.DialogResult = CType(NumberTable.GetInt32(14472), System.Windows.Forms.DialogResult)
        Me.Close()
    End Sub
    Private Sub cmdBarras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmdBarras.Click, cmdBarrasMes.Click
        ' Both the day and the month bar buttons end here, so the key does not say which panel was
        ' used.
        _resultKey = StringTable.Get(89)
        Me.DialogResult = CType(NumberTable.GetInt32(14476), System.Windows.Forms.DialogResult)
        Me.Close()
    End Sub
    Private Sub cmdPuntos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmdPuntos.Click, cmdPuntosMes.Click
        ' The other result key. Like the bar buttons, both panels' buttons share this handler.
        _resultKey = StringTable.Get(102)
        Me.DialogResult = CType(NumberTable.GetInt32(14480), System.Windows.Forms.DialogResult)
        Me.Close()
    End Sub

End Class
