' A paging control that lays a list of objects out in grids of rows by columns and steps through
' them one page at a time, either instantly or with a sliding animation. Three TableLayoutPanels
' inside panelMovimiento act as a rotating carousel. NavegacionActual names the grid on screen,
' and the other two hold the next and previous pages, hidden or outside the visible area.
' MostrarLista must run first: it stores the list, works out how many pages there are and fills
' the first grids. Each arrow press moves to a neighbouring grid, through a timer when
' MovimientoActivado is on. Only after NavegacionActual has changed do MovimientoIzquierda or
' MovimientoDerecha update the first and last item indices of the shown page and refill the grid
' now waiting on the far side, wrapping around the ends of the list.
Option Explicit

Public Class PanelTactil
    ''' <summary>
    ''' True makes page changes slide through the timers; False swaps grids at once. Starts True.
    ''' </summary>
    Dim SeleccionandoMovimiento As Boolean = True
    Dim SeleccionandoColor As Boolean = False
    ''' <summary>
    ''' Which grid is on screen: 1, 2 or 3. NumeroElementosPanel, both loaders, both Iniciar
    ''' routines and both timer ticks branch on it. ActualizarPosicionPanel resets it to 2.
    ''' </summary>
    Dim NavegacionActual As Integer
    ''' <summary>
    ''' Slots per grid, equal to rows times columns once either the row or column setter has run;
    ''' until then it stays 4.
    ''' </summary>
    Dim TotalItemsPanel As Integer = 4
    ''' <summary>
    ''' Item count divided by TotalItemsPanel as a Double, which picks the mode. At 1 or less there
    ''' is one grid and no navigation. Above 1 up to 2, only Panel_2 and Panel_3 swap. Above 2, all
    ''' three rotate. With 4 slots, 8 items give 2.0 (two grids) and 9 items give 2.25 (three
    ''' grids).
    ''' </summary>
    Dim RelacionItemsConPanel As Double
    ''' <summary>
    ''' Nothing until MostrarLista runs. Its elements are added to the grids as controls and cast to
    ''' ObjetoPanel when the color setting changes.
    ''' </summary>
    Dim ListaObjetosTactiles As List(Of Object)
    ''' <summary>
    ''' List index of the first item on the grid now on screen.
    ''' </summary>
    Dim PosicionInicialCarga As Long
    ''' <summary>
    ''' List index of the last item on the grid now on screen, or -1 after an empty list.
    ''' </summary>
    Dim cantidadObjetosMostradosEnPanel As Long

    ''' <summary>
    ''' Raised only from the label click, not when ColorActivado is set from code. The sender passed
    ''' on is the label, not this control.
    ''' </summary>
    Public Event ColorActivadoChanged(sender As Object, e As EventArgs)

    Public Sub New()
        InitializeComponent()
        ' InitializeComponent has to run first, because ActualizarPosicionPanel sizes and places
        ' the grids from panelMovimiento's designer size.
        Me.ActualizarPosicionPanel()
    End Sub

    '-----------------------------------------------------------------------------------------------------
    'PROPIEDADES UTILIZADAS EN EL DISEÑO
    Public Property ColorFondoPanel As Color
        Get
            Return Me.BackColor
        End Get
        Set(value As Color)
            ' The control, the container and all three grids get the same color, so the background
            ' stays uniform whichever grid is on screen or sliding.
            Me.BackColor = value
            panelMovimiento.BackColor = value
            Panel_1.BackColor = value
            Panel_2.BackColor = value
            Panel_3.BackColor = value
        End Set
    End Property
    Public Property MovimientoActivado As Boolean
        Get
            Return SeleccionandoMovimiento
        End Get
        Set(value As Boolean)
            SeleccionandoMovimiento = value
            ' The label text mirrors the flag, and the click handler decides the toggle from this
            ' text rather than from the field.
            If value Then
                lbl_SelMovimiento.Text = "MOVIM."
            Else
                lbl_SelMovimiento.Text = "SIN MOVIM."
            End If
        End Set
    End Property
    Public Property ColorActivado As Boolean
        Get
            Return SeleccionandoColor
        End Get
        Set(value As Boolean)
            SeleccionandoColor = value
            If value Then
                lbl_SelColor.Text = "COLOR"
                ' The literals 1 and 0 convert implicitly to True and False for the Boolean
                ' parameter. Setting the property this way does not raise ColorActivadoChanged.
                Me.ColorFondoObjetoActivado(1)
            Else
                lbl_SelColor.Text = "NO COLOR"
                Me.ColorFondoObjetoActivado(0)
            End If
        End Set
    End Property
    Public Property MovimientoVisible As Boolean
        Get
            Return lbl_SelMovimiento.Visible
        End Get
        Set(value As Boolean)
            lbl_SelMovimiento.Visible = value
        End Set
    End Property
    Public Property ColorVisible As Boolean
        Get
            Return lbl_SelColor.Visible
        End Get
        Set(value As Boolean)
            lbl_SelColor.Visible = value
        End Set
    End Property
    Public Property FlechaIzqVisible As Boolean
        Get
            Return cmd_Izq.Visible
        End Get
        Set(value As Boolean)
            cmd_Izq.Visible = value
        End Set
    End Property
    Public Property FlechaDerVisible As Boolean
        Get
            Return cmd_Der.Visible
        End Get
        Set(value As Boolean)
            cmd_Der.Visible = value
        End Set
    End Property
    Public Property NumFilasPanelInterno As Integer
        Get
            Return Panel_1.RowCount
        End Get
        Set(value As Integer)
            Panel_1.RowCount = value
            Panel_2.RowCount = value
            Panel_3.RowCount = value
            ' Each row gets an equal percent share, for example 33.33 for 3 rows. Grids already
            ' filled are not repaged; the new TotalItemsPanel takes effect on the next
            ' MostrarLista.
            Dim AlturaNuevaTabla As Single = 100 / value
            SetNumeroFilasColumnasPanelBoton(Panel_1, AlturaNuevaTabla)
            SetNumeroFilasColumnasPanelBoton(Panel_2, AlturaNuevaTabla)
            SetNumeroFilasColumnasPanelBoton(Panel_3, AlturaNuevaTabla)
            ' Uses Panel_1's column count, so 3 rows with 3 columns gives 9 slots.
            TotalItemsPanel = value * NumColumnasPanelInterno
        End Set
    End Property
    Private Sub SetNumeroFilasColumnasPanelBoton(tbl As TableLayoutPanel, tamanyo As Single)
        While tbl.RowStyles.Count > 0
            tbl.RowStyles.RemoveAt(0)
        End While
        ' The loop bound reads Panel_1.RowCount, so RowCount must be set before this runs. All
        ' existing styles are removed and one percent style per row is added.
        For i As Integer = 0 To NumFilasPanelInterno - 1 Step 1
            tbl.RowStyles.Add(New RowStyle(SizeType.Percent, tamanyo))
        Next
    End Sub
    Public Property NumColumnasPanelInterno As Integer
        Get
            Return Panel_1.ColumnCount
        End Get
        Set(value As Integer)
            Panel_1.ColumnCount = value
            Panel_2.ColumnCount = value
            Panel_3.ColumnCount = value
            ' Each column gets an equal percent share, for example 25 for 4 columns. As with rows,
            ' paging only changes on the next MostrarLista.
            Dim AnchoNuevoBoton As Single = 100 / value
            SetNumeroColumnasPanelBoton(Panel_1, AnchoNuevoBoton)
            SetNumeroColumnasPanelBoton(Panel_2, AnchoNuevoBoton)
            SetNumeroColumnasPanelBoton(Panel_3, AnchoNuevoBoton)
            TotalItemsPanel = value * NumFilasPanelInterno
        End Set
    End Property
    Private Sub SetNumeroColumnasPanelBoton(tbl As TableLayoutPanel, tamanyo As Single)
        'Ajuste de5 tamaño de cada columna
        While tbl.ColumnStyles.Count > 0
            tbl.ColumnStyles.RemoveAt(0)
        End While
        ' Panel_1's column count bounds the loop for all three grids. This matches because the
        ' setter assigns the same count to all three before calling here.
        For i As Integer = 0 To NumColumnasPanelInterno - 1 Step 1
            tbl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, tamanyo))
        Next
    End Sub

    '---------------------------------------------------------------------------------------------------------------------
    'PROCEDIMIENTOS PARA CONTROL DE SELECCIONES DE COLOR O MOVIMIENTO
    Private Sub lbl_SelMovimiento_Click(sender As Object, e As EventArgs) Handles lbl_SelMovimiento.Click
        ' The toggle is chosen by the current label text. The property setter then stores the flag
        ' and writes the same text again.
        If lbl_SelMovimiento.Text = "MOVIM." Then
            lbl_SelMovimiento.Text = "SIN MOVIM."
            Me.MovimientoActivado = False
        Else
            lbl_SelMovimiento.Text = "MOVIM."
            Me.MovimientoActivado = True
        End If
    End Sub
    Private Sub lbl_SelColor_Click(sender As Object, e As EventArgs) Handles lbl_SelColor.Click
        ' Same text-based toggle as the movement label. The event below is raised only after the
        ' new state is stored.
        If lbl_SelColor.Text = "COLOR" Then
            lbl_SelColor.Text = "NO COLOR"
            Me.ColorActivado = False
        Else
            lbl_SelColor.Text = "COLOR"
            Me.ColorActivado = True
        End If
        RaiseEvent ColorActivadoChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Updates the three grids first, then every element of the list, so items not currently placed
    ''' in a grid carry the setting when they are loaded later. The list check covers calls before
    ''' MostrarLista.
    ''' </summary>
    Private Sub ColorFondoObjetoActivado(ResaltarColor As Boolean)
        ColorFondoObjeto(Panel_1, ResaltarColor)
        ColorFondoObjeto(Panel_2, ResaltarColor)
        ColorFondoObjeto(Panel_3, ResaltarColor)
        If ListaObjetosTactiles IsNot Nothing Then
            For Each obj As Object In ListaObjetosTactiles
                CType(obj, ObjetoPanel).MostrarBoton = ResaltarColor
            Next
        End If
    End Sub
    Private Sub ColorFondoObjeto(tbl As TableLayoutPanel, ResaltarColor As Boolean)
        ' Each control in the grid is cast to ObjetoPanel, and CType throws InvalidCastException
        ' for any other type, so the grids may hold only ObjetoPanel items.
        For Each ctrl As Control In tbl.Controls
            CType(ctrl, ObjetoPanel).MostrarBoton = ResaltarColor
        Next
    End Sub
    'PROCEDIMIENTO PARA INSERTAR ELEMENTOS EN PANELES Y ELIMINAR LOS QUE SE ENCUENTRAN
    Private Sub InsertarElementoEnPanel(tbl As TableLayoutPanel, elemento As Object)
        ' A WinForms control has one parent, so adding an item that already sits in another grid
        ' takes it out of that grid.
        tbl.Controls.Add(elemento)
    End Sub
    ''' <summary>
    ''' Empties the grid, then loads up to TotalItemsPanel consecutive items starting at posNaveg.
    ''' It stops at the end of the list without wrapping, so a last page can be partial: with 9
    ''' items, 4 slots and a start of 8, only item 8 is added.
    ''' </summary>
    Private Sub VaciarInsertarPanel(tbl As TableLayoutPanel, posNaveg As Integer)
        Dim indice As Integer = 0
        Dim indiceNave As Integer = posNaveg
        'Eliminar todos los objetos contenidos en el panel tacitl para poder insertar los nuevos
        While tbl.Controls.Count > 0
            tbl.Controls.RemoveAt(0)
        End While

        While indice < TotalItemsPanel And indiceNave < ListaObjetosTactiles.Count
            Me.InsertarElementoEnPanel(tbl, ListaObjetosTactiles(indiceNave))
            indiceNave += 1
            indice += 1
        End While

    End Sub
    'PROCEDIMIENTO PARA CARGAR LA LISTA EN EL PANEL TACTIL
    Public Sub MostrarLista(lista As List(Of Object))
        ' The timers are stopped first so that a running slide cannot move grids after the reset.
        ' ActualizarPosicionPanel then puts Panel_2 on screen with NavegacionActual 2.
        tmrMovDerecha.Enabled = False
        tmrMovIzquierda.Enabled = False
        Me.ActualizarPosicionPanel()
        Panel_1.Controls.Clear()
        Panel_2.Controls.Clear()
        Panel_3.Controls.Clear()
        Dim cantTotalObjetos As Long = lista.Count
        Dim valorInicial As Long = 0

        ' Double division: 9 items over 4 slots gives 2.25, 6 gives 1.5 and 4 gives 1. An empty
        ' list gives 0 and leaves Panel_2 shown and empty.
        Me.RelacionItemsConPanel = cantTotalObjetos / TotalItemsPanel
        Me.ListaObjetosTactiles = lista

        ' Panel_2 is the grid on screen and gets the first page, starting at item 0.
        Me.VaciarInsertarPanel(Panel_2, valorInicial)

        'PUEDEN SER VISIBLES TODOS LOS PANELES O SOLO UNO DE ELLOS
        If RelacionItemsConPanel > 1 Then
            ' Panel_3 waits on the right with the second page, which starts at item 4 with 4
            ' slots.
            valorInicial = TotalItemsPanel
            Me.VaciarInsertarPanel(Panel_3, valorInicial)
            If RelacionItemsConPanel > 2 Then
                ' This is the start of the last page, for Panel_1. With 4 per page, 12 items start
                ' it at 8 and 9 items leave 1 and start at 8. With 9 per page, 25 items leave 7
                ' and start at 18, and 20 items leave 2 and start at 18.
                Dim resto As Long = cantTotalObjetos Mod TotalItemsPanel
                If resto > 0 Then
                    valorInicial = cantTotalObjetos - resto
                Else
                    valorInicial = cantTotalObjetos - TotalItemsPanel
                End If

                Me.VaciarInsertarPanel(Panel_1, valorInicial)
            End If
            ' The arrows are forced visible here, overriding any earlier FlechaIzqVisible or
            ' FlechaDerVisible setting.
            cmd_Izq.Visible = True
            cmd_Der.Visible = True
        Else
            ' With a single page the arrows are forced hidden and Panel_2 is left alone on screen
            ' at the origin.
            cmd_Izq.Visible = False 'Se bloquea navegación
            cmd_Der.Visible = False
            Panel_1.Visible = False
            Panel_3.Visible = False
            Panel_2.Visible = True
            Panel_2.Left = 0
            Me.NavegacionActual = 2
        End If
        'ES NECESARIO AVERIGUAR QUÉ PANEL SE ESTÁ MOSTRANDO EN CADA MOMENTO, SOLO HAY TRES PANELES DE CONTROL, PERO PUEDEN CONTENER MUCHISIMOS ELEMENTOS
        PosicionInicialCarga = 0
        ' Panel_2 starts at item 0, so its last index is its count minus 1. That is 3 with four
        ' slots filled, 1 for a 2-item list and -1 for an empty list.
        Me.cantidadObjetosMostradosEnPanel = Panel_2.Controls.Count - 1
    End Sub


    '------------------------------------------------------------------------------------------------------
    'EVENTOS RELACIONADOS CON LA ACTUALIZACIÓN DE LOS PANELES CONTINUOS

    'Botón de desplazamiento hacia la izquierda
    Private Sub cmd_Der_Click(sender As Object, e As EventArgs) Handles cmd_Der.Click
        ' cmd_Der steps forward to the next page. The bookkeeping runs through MovimientoIzquierda
        ' once the move ends.
        Me.IniciarMovimientoDerecha()
    End Sub
    Private Sub MovimientoIzquierda()
        ' Runs after NavegacionActual already names the new grid, so NumeroElementosPanel counts
        ' the page just brought on screen. Trace with 9 items and 4 slots, moving from Panel_2
        ' (items 0 to 3) to Panel_3: start becomes 4 and last becomes 3 + 4 = 7.
        ' CargarPanelSiguiente then fills Panel_1 from item 8.
        If (Me.RelacionItemsConPanel > 1) = False Then            'No realiza movimiento. No hay más de un panel para mostrar
        Else
            Me.PosicionInicialCarga = Me.cantidadObjetosMostradosEnPanel + 1    'El nuevo valor que el bucle insertará ahora será cantidadObjetosMostradosEnPanel + 1, esto es, el siguiente
            Me.cantidadObjetosMostradosEnPanel += NumeroElementosPanel()
            ' Wrap example: moving from Panel_1 (item 8) to Panel_2 gives a start of 9, past the
            ' last index 8. Start resets to 0 and last becomes Panel_2's count minus 1, which is
            ' 3.
            If Me.PosicionInicialCarga > Me.ListaObjetosTactiles.Count - 1 Then
                'Esto quiere decir que el mismo panel contiene los últimos elementos en los que se debe realizar el proceso cíclico
                Me.PosicionInicialCarga = 0
                Me.cantidadObjetosMostradosEnPanel = NumeroElementosPanel() - 1
            End If
        End If
        If Me.RelacionItemsConPanel > 1 Then
            Me.CargarPanelSiguiente()
        End If
    End Sub
    Private Function NumeroElementosPanel() As Integer
        ' Uses the real count of the grid on screen rather than TotalItemsPanel, because the last
        ' page can be short. Any NavegacionActual outside 1 to 3 gives 0.
        Select Case Me.NavegacionActual
            Case 1
                Return Panel_1.Controls.Count
            Case 2
                Return Panel_2.Controls.Count
            Case 3
                Return Panel_3.Controls.Count
            Case Else
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' Fills the grid after NavegacionActual (1→2, 2→3, 3→1, or 3→2 with two pages) from the item after the last one
    ''' shown, and wraps to item 0 past the end of the list.
    ''' </summary>
    Private Sub CargarPanelSiguiente()
        ' With 9 items and the last shown index at 8, the next start of 9 is past the end and
        ' becomes 0.
        Dim posicion As Integer = Me.cantidadObjetosMostradosEnPanel + 1
        If posicion > Me.ListaObjetosTactiles.Count - 1 Then
            posicion = 0
        End If
        'Seleccionar cual de los 3 paneles se va a vacíar e insertar nuevos elementos
        Select Case Me.NavegacionActual
            Case 1
                VaciarInsertarPanel(Panel_2, posicion)
            Case 2
                VaciarInsertarPanel(Panel_3, posicion)
            Case 3
                ' In two-page mode Panel_1 is unused, so the grid after Panel_3 is Panel_2.
                If Me.RelacionItemsConPanel > 2 Then
                    VaciarInsertarPanel(Panel_1, posicion)
                Else
                    VaciarInsertarPanel(Panel_2, posicion)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Fills the grid before NavegacionActual (1→3, 2→1, 3→2, or 2→3 with two pages) with the page that ends just before
    ''' PosicionInicialCarga. When that page would start below 0, it takes the last page by the same
    ''' remainder rule as MostrarLista.
    ''' </summary>
    Private Sub CargarPanelAnterior()
        ' Traces with 9 items and 4 slots: a start of 8 gives 4, and a start of 4 gives 0. A start
        ' of 0 gives -4, so 9 Mod 4 = 1 and the page starts at 8. With 8 items the remainder is 0
        ' and the page starts at 4.
        Dim resto As Integer = Me.PosicionInicialCarga - Me.TotalItemsPanel
        If resto < 0 Then
            Dim resto2 As Long = Me.ListaObjetosTactiles.Count
            Dim otroResto As Integer = resto2 Mod Me.TotalItemsPanel
            If otroResto > 0 Then
                resto = resto2 - otroResto
            Else
                resto = resto2 - Me.TotalItemsPanel
            End If
        End If

        Select Case Me.NavegacionActual
            Case 1
                VaciarInsertarPanel(Panel_3, resto)
            Case 2
                If Me.RelacionItemsConPanel > 2 Then
                    VaciarInsertarPanel(Panel_1, resto)
                Else
                    VaciarInsertarPanel(Panel_3, resto)
                End If
            Case 3
                VaciarInsertarPanel(Panel_2, resto)
        End Select
    End Sub

    ''' <summary>
    ''' Places Panel_1 one width left of the view, Panel_2 in view and Panel_3 one width right, all
    ''' sized to panelMovimiento and visible. Grid contents are not touched. It is called from the
    ''' constructor and from MostrarLista.
    ''' </summary>
    Private Sub ActualizarPosicionPanel()
        Panel_1.Top = 0
        Panel_2.Top = 0
        Panel_3.Top = 0
        Panel_1.Left = -Panel_1.Width
        Panel_2.Left = 0
        Panel_3.Left = panelMovimiento.Width
        Panel_1.Height = panelMovimiento.Height
        Panel_2.Height = panelMovimiento.Height
        Panel_3.Height = panelMovimiento.Height
        Panel_1.Width = panelMovimiento.Width
        Panel_2.Width = panelMovimiento.Width
        Panel_3.Width = panelMovimiento.Width

        Panel_1.Visible = True
        Panel_2.Visible = True
        Panel_3.Visible = True

        'CONTROL DE POSICIÓN DE PANELES
        Me.NavegacionActual = 2

    End Sub

    'Botón de desplazamiento hacia la derecha
    Private Sub cmd_Izq_Click(sender As Object, e As EventArgs) Handles cmd_Izq.Click
        ' cmd_Izq steps back to the previous page. The bookkeeping runs through MovimientoDerecha
        ' once the move ends.
        Me.IniciarMovimientoIzquierda()
    End Sub
    Private Sub MovimientoDerecha()
        If (Me.RelacionItemsConPanel > 1) = False Then            'No realiza movimiento. No hay más de un panel para mostrar
        Else
            ' A start of 0 means the move went back from the first page to the last. The last
            ' index becomes count minus 1, and the start backs off by the shown grid's real count:
            ' with 9 items and Panel_1 holding 1 item, last is 8 and start is 8. Otherwise the new
            ' page ends just before the old start: from a start of 8 with a 4-item grid, last is 7
            ' and start is 4.
            If Me.PosicionInicialCarga = 0 Then
                Me.cantidadObjetosMostradosEnPanel = Me.ListaObjetosTactiles.Count - 1
                Me.PosicionInicialCarga = Me.cantidadObjetosMostradosEnPanel - NumeroElementosPanel() + 1
            Else
                Me.cantidadObjetosMostradosEnPanel = Me.PosicionInicialCarga - 1
                Me.PosicionInicialCarga = Me.cantidadObjetosMostradosEnPanel - NumeroElementosPanel() + 1
            End If
        End If
        If Me.RelacionItemsConPanel > 1 Then
            Me.CargarPanelAnterior()
        End If
    End Sub

    'MOVIMIENTO DE DESPLAZAMIENTO DERECHA MANUAL
    Private Sub IniciarMovimientoDerecha()
        ' Presses are ignored while the opposite slide runs, so the two timers never move grids at
        ' the same time.
        If tmrMovIzquierda.Enabled Then Exit Sub
        ' Three-grid forward rotation: 1 to 2, 2 to 3, 3 to 1.
        If Me.RelacionItemsConPanel > 2 Then
            Select Case Me.NavegacionActual
                Case 1
                    ' Animated case: the third grid is hidden so it does not cross the view. The
                    ' incoming grid is placed one width to the right, and tmrMovDerecha slides it
                    ' in and updates NavegacionActual.
                    If MovimientoActivado Then
                        Panel_3.Visible = False
                        Panel_2.Left = panelMovimiento.Width
                        Panel_2.Visible = True
                        tmrMovDerecha.Enabled = True
                    Else
                        ' Instant case: the incoming grid is put at the origin, the old one is
                        ' hidden and NavegacionActual changes at once.
                        Panel_2.Left = 0
                        Panel_2.Visible = True
                        Panel_1.Visible = False
                        Me.NavegacionActual = 2
                    End If
                Case 2
                    If MovimientoActivado Then
                        Panel_1.Visible = False
                        Panel_3.Left = panelMovimiento.Width
                        Panel_3.Visible = True
                        tmrMovDerecha.Enabled = True
                    Else
                        Panel_3.Left = 0
                        Panel_3.Visible = True
                        Panel_2.Visible = False
                        Me.NavegacionActual = 3
                    End If
                Case 3
                    If MovimientoActivado Then
                        Panel_2.Visible = False
                        Panel_1.Left = panelMovimiento.Width
                        Panel_1.Visible = True
                        tmrMovDerecha.Enabled = True
                    Else
                        Panel_1.Left = 0
                        Panel_1.Visible = True
                        Panel_3.Visible = False
                        Me.NavegacionActual = 1
                    End If
            End Select
        ElseIf Me.RelacionItemsConPanel > 1 Then
            ' In two-page mode Panel_1 is hidden, and both directions just swap Panel_2 and
            ' Panel_3.
            Panel_1.Visible = False
            Select Case Me.NavegacionActual
                Case 2
                    If MovimientoActivado Then
                        Panel_3.Left = panelMovimiento.Width
                        Panel_3.Visible = True
                        tmrMovDerecha.Enabled = True
                    Else
                        Panel_3.Left = 0
                        Panel_3.Visible = True
                        Panel_2.Visible = False
                        Me.NavegacionActual = 3
                    End If
                Case 3
                    If MovimientoActivado Then
                        Panel_2.Left = panelMovimiento.Width
                        Panel_2.Visible = True
                        tmrMovDerecha.Enabled = True
                    Else
                        Panel_2.Left = 0
                        Panel_2.Visible = True
                        Panel_3.Visible = False
                        Me.NavegacionActual = 2
                    End If
            End Select
        End If

        ' In instant mode the page bookkeeping runs here. In animated mode the timer tick runs it
        ' after the slide, so either way it sees the final NavegacionActual.
        If MovimientoActivado = False Then
            Me.MovimientoIzquierda()
        End If
    End Sub

    'MOVIMIENTO DE DESPLAZAMIENTO IZQUIERDA MANUAL
    Private Sub IniciarMovimientoIzquierda()
        If tmrMovDerecha.Enabled Then Exit Sub
        ' Three-grid backward rotation: 1 to 3, 2 to 1, 3 to 2. In animated mode the incoming grid
        ' starts one width to the left.
        If Me.RelacionItemsConPanel > 2 Then
            Select Case Me.NavegacionActual
                Case 1
                    If MovimientoActivado Then
                        Panel_2.Visible = False
                        Panel_3.Left = -Panel_3.Width
                        Panel_3.Visible = True
                        tmrMovIzquierda.Enabled = True
                    Else
                        Panel_3.Left = 0
                        Panel_3.Visible = True
                        Panel_1.Visible = False
                        Me.NavegacionActual = 3
                    End If
                Case 2
                    If MovimientoActivado Then
                        Panel_3.Visible = False
                        Panel_1.Left = -Panel_1.Width
                        Panel_1.Visible = True
                        tmrMovIzquierda.Enabled = True
                    Else
                        Panel_1.Left = 0
                        Panel_1.Visible = True
                        Panel_2.Visible = False
                        Me.NavegacionActual = 1
                    End If
                Case 3
                    If MovimientoActivado Then
                        Panel_1.Visible = False
                        Panel_2.Left = -Panel_2.Width
                        Panel_2.Visible = True
                        tmrMovIzquierda.Enabled = True
                    Else
                        Panel_2.Left = 0
                        Panel_2.Visible = True
                        Panel_3.Visible = False
                        Me.NavegacionActual = 2
                    End If
            End Select
        ElseIf Me.RelacionItemsConPanel > 1 Then
            Panel_1.Visible = False
            Select Case Me.NavegacionActual
                Case 2
                    If MovimientoActivado Then
                        ' All three grids take panelMovimiento's width, so Panel_1.Width is the
                        ' same offset as Panel_3.Width here.
                        Panel_3.Left = -Panel_1.Width
                        Panel_3.Visible = True
                        tmrMovIzquierda.Enabled = True
                    Else
                        Panel_3.Left = 0
                        Panel_3.Visible = True
                        Panel_2.Visible = False
                        Me.NavegacionActual = 3
                    End If
                Case 3
                    If MovimientoActivado Then
                        Panel_2.Left = -Panel_2.Width
                        Panel_2.Visible = True
                        tmrMovIzquierda.Enabled = True
                    Else
                        Panel_2.Left = 0
                        Panel_2.Visible = True
                        Panel_3.Visible = False
                        Me.NavegacionActual = 2
                    End If
            End Select
        End If

        ' The mirror of the forward case: the backward bookkeeping runs here only when no slide is
        ' pending.
        If MovimientoActivado = False Then
            Me.MovimientoDerecha()
        End If
    End Sub

    'CODIGO PARA MOVIMIENTO CONTINUO

    'EVENTOS DE TEMPORIZADOR
    Private Sub tmrMovDerecha_Tick(sender As Object, e As EventArgs) Handles tmrMovDerecha.Tick
        ' Each tick moves the outgoing and incoming grids 10 px left. When the incoming grid's
        ' Left reaches 0 or less, it snaps to 0, the timer stops and NavegacionActual is updated.
        ' A width of 200 takes 20 ticks; a width of 205 takes 21, with the last step of -5 snapped
        ' to 0. The outgoing grid is not clamped and ends off screen to the left.
        Dim MovimientoFinalizado As Boolean = False
        If Me.RelacionItemsConPanel > 2 Then
            Select Case Me.NavegacionActual
                Case 1
                    Panel_1.Left -= 10
                    Panel_2.Left -= 10
                    If (Panel_2.Left > 0) = False Then
                        Panel_2.Left = 0
                        tmrMovDerecha.Enabled = False
                        Me.NavegacionActual = 2
                        MovimientoFinalizado = True
                    End If
                Case 2
                    Panel_2.Left -= 10
                    Panel_3.Left -= 10
                    If (Panel_3.Left > 0) = False Then
                        Panel_3.Left = 0
                        tmrMovDerecha.Enabled = False
                        Me.NavegacionActual = 3
                        MovimientoFinalizado = True
                    End If
                Case 3
                    Panel_3.Left -= 10
                    Panel_1.Left -= 10
                    If (Panel_1.Left > 0) = False Then
                        Panel_1.Left = 0
                        tmrMovDerecha.Enabled = False
                        Me.NavegacionActual = 1
                        MovimientoFinalizado = True
                    End If
            End Select
        ElseIf Me.RelacionItemsConPanel > 1 Then
            ' In two-page mode both grids move on every tick. The NavegacionActual case only
            ' decides which one is checked as the incoming grid.
            Panel_2.Left -= 10
            Panel_3.Left -= 10
            Select Case Me.NavegacionActual
                Case 2
                    If (Panel_3.Left > 0) = False Then
                        Panel_3.Left = 0
                        tmrMovDerecha.Enabled = False
                        Me.NavegacionActual = 3
                        MovimientoFinalizado = True
                    End If
                Case 3
                    If (Panel_2.Left > 0) = False Then
                        Panel_2.Left = 0
                        tmrMovDerecha.Enabled = False
                        Me.NavegacionActual = 2
                        MovimientoFinalizado = True
                    End If
            End Select
        End If

        If MovimientoFinalizado Then
            ' Forward bookkeeping and preloading run once, after the slide has settled.
            Me.MovimientoIzquierda()
        End If
    End Sub
    ''' <summary>
    ''' The mirror of the forward tick: the grids move 10 px right per tick until the incoming
    ''' grid's Left reaches 0 or more, then it snaps to 0.
    ''' </summary>
    Private Sub tmrMovIzquierda_Tick(sender As Object, e As EventArgs) Handles tmrMovIzquierda.Tick
        Dim MovimientoFinalizado As Boolean = False
        If Me.RelacionItemsConPanel > 2 Then
            Select Case Me.NavegacionActual
                Case 1
                    Panel_1.Left += 10
                    Panel_3.Left += 10
                    If (Panel_3.Left < 0) = False Then
                        Panel_3.Left = 0
                        tmrMovIzquierda.Enabled = False
                        Me.NavegacionActual = 3
                        MovimientoFinalizado = True
                    End If
                Case 2
                    Panel_2.Left += 10
                    Panel_1.Left += 10
                    If (Panel_1.Left < 0) = False Then
                        Panel_1.Left = 0
                        tmrMovIzquierda.Enabled = False
                        Me.NavegacionActual = 1
                        MovimientoFinalizado = True
                    End If
                Case 3
                    Panel_3.Left += 10
                    Panel_2.Left += 10
                    If (Panel_2.Left < 0) = False Then
                        Panel_2.Left = 0
                        tmrMovIzquierda.Enabled = False
                        Me.NavegacionActual = 2
                        MovimientoFinalizado = True
                    End If
            End Select
        ElseIf Me.RelacionItemsConPanel > 1 Then
            Panel_3.Left += 10
            Panel_2.Left += 10
            Select Case Me.NavegacionActual
                Case 2
                    If (Panel_3.Left < 0) = False Then
                        Panel_3.Left = 0
                        tmrMovIzquierda.Enabled = False
                        Me.NavegacionActual = 3
                        MovimientoFinalizado = True
                    End If
                Case 3
                    If (Panel_2.Left < 0) = False Then
                        Panel_2.Left = 0
                        tmrMovIzquierda.Enabled = False
                        Me.NavegacionActual = 2
                        MovimientoFinalizado = True
                    End If
            End Select
        End If

        If MovimientoFinalizado Then
            ' Backward bookkeeping and preloading run once, after the slide has settled.
            Me.MovimientoDerecha()
        End If
    End Sub

    Private Sub PanelTactil_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Keeps the three grids the same size as panelMovimiento. Left offsets are not changed
        ' here; only ActualizarPosicionPanel and the move routines set them.
        Panel_1.Height = panelMovimiento.Height
        Panel_2.Height = panelMovimiento.Height
        Panel_3.Height = panelMovimiento.Height
        Panel_1.Width = panelMovimiento.Width
        Panel_2.Width = panelMovimiento.Width
        Panel_3.Width = panelMovimiento.Width
    End Sub
End Class
