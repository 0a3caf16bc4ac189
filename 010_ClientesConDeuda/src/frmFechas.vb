' Dialog that lets the caller pick a date range and, depending on which constructor is used, a
' complete-invoice flag, a sales type or a terminal. The choices are left in Friend fields for the
' caller to read once the form closes. Every constructor runs lanzarPrincipal first, which builds,
' colours, resizes and translates the form, and only then reveals the optional frames. Accept
' closes with OK and exit closes with Cancel. Picking a terminal button stores that terminal in
' _terminalElegido and closes with Yes. On Load the date fields are synced with each calendar's
' initial selection.
Imports Utilidades
Imports System.Data.OleDb
Imports FacturacionElectronicaPV
Imports PanelTactil
Imports Ticket
Imports Holders

Public Class frmFechas
    Dim Iancho, IAlto As Double
    Dim Escala As Colorear
    ''' <summary>
    ''' Both dates start as the construction time and are replaced on Load by the calendars' current
    ''' selection, so callers get calendar values even if the user never changes them.
    ''' </summary>
    Friend _fechaDesde As Date = DateTime.Now
    Friend _fechaHasta As Date = DateTime.Now
    Friend _completoMarcado As Boolean
    Friend _terminalesFiltro As String = ""
    ''' <summary>
    ''' Empty means both types; optProductos stores "P" and optServicios stores "S".
    ''' </summary>
    Friend _tipoVenta As String = ""
    Dim _conexion As ConexionBD
    Public Sub New(ActivoFacturas As Boolean)
        MyBase.New()

        lanzarPrincipal()

        If ActivoFacturas Then
            ch_Completo.Visible = True
        End If

    End Sub

    Public Sub New(ActivoFacturas As Boolean, MostrarTipoVenta As Boolean)
        MyBase.New()

        lanzarPrincipal()

        If ActivoFacturas Then
            ch_Completo.Visible = True
        End If


        If MostrarTipoVenta Then
            frTipoVenta.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' MostrarTerminales is compared with SI, and any other value leaves the terminal frame hidden.
    ''' totalizado only controls whether chkTotalizado is shown.
    ''' </summary>
    Public Sub New(ActivoFacturas As Boolean, MostrarTerminales As String, Optional totalizado As Boolean = False)
        MyBase.New()

        lanzarPrincipal()

        If ActivoFacturas Then
            ch_Completo.Visible = True
        End If


        'verificamos si hay mas de cuatro terminales
        If MostrarTerminales = SI Then
            Dim ctTerm As New ConexionBD(AppState.Connection)
            Dim drTerminales As DataTableReader = ctTerm.ConsultaBD_DataTableReader(sqlCantidadTerminales)
            If drTerminales.Read Then
                ' The frame appears only when the count query reports more than four terminals (5
                ' shows it, 4 does not) and the sqlterminalesAdmin query then returns at least one
                ' row.
                If drTerminales.Item("cantidad") > 4 Then
                    drTerminales = ctTerm.ConsultaBD_DataTableReader(sqlterminalesAdmin)
                    If drTerminales.Read Then
                        frSelTerminal.Visible = True
                        MontarPanelTerminales()
                    End If
                End If
            End If
        End If

        chkTotalizado.Visible = totalizado

    End Sub


    Public Sub lanzarPrincipal()

        InitializeComponent()

        ' The colouring key joins the executing assembly's name with this form's full type name,
        ' so colours are looked up per form.
        Escala = New Colorear(AppState.Connection, AppState.ConsultaBD, AppState.bd_Config, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + "." + Me.GetType.ToString)
        Escala.ColorearFormulario(Me)

        ' Iancho and IAlto are handed to ObtenerDimensiones and CambiarTamaño, then overwritten
        ' with the form's size after resizing.
        AppState.FormResizer.ObtenerDimensiones(Iancho, IAlto)
        AppState.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, Iancho, IAlto, True)
        Iancho = Me.Width
        IAlto = Me.Height

        TraducirControles()

        'Forzamos a que el color de la letra al escla de grises
        AppState.colorletrafirma = Escala.Obtenercolorletra
        ' The exit button's border colour is written to shared AppState, so each new instance of
        ' this form resets that value.
        AppState.colornormalbotones = cmdSalir.FlatAppearance.BorderColor

    End Sub

    Private Sub TraducirControles()
        'TRADUCCIÓN DEL FORMULARIO
        If AppState.Idioma_Sistema <> "EspañaEs" Then
            AppState.Idiomas = New Utilidades.Idiomas()
            AppState.Idiomas.TraducirFormulario(AppState.Connection, Me)
        End If
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        'salimos
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only SelectionStart is read, so each calendar supplies a single day even when a range is
    ''' highlighted.
    ''' </summary>
    Private Sub mcDesde_DateChanged(sender As Object, e As DateRangeEventArgs) Handles mcDesde.DateChanged
        _fechaDesde = mcDesde.SelectionStart
        lblDesde.Text = _fechaDesde.ToShortDateString

    End Sub

    Private Sub mcHasta_DateChanged(sender As Object, e As DateRangeEventArgs) Handles mcHasta.DateChanged
        _fechaHasta = mcHasta.SelectionStart
        lblHasta.Text = _fechaHasta.ToShortDateString

    End Sub

    Private Sub ch_Completo_CheckedChanged(sender As Object, e As EventArgs) Handles ch_Completo.CheckedChanged
        _completoMarcado = ch_Completo.Checked
    End Sub

    Private Sub optProductos_CheckedChanged(sender As Object, e As EventArgs) Handles optProductos.CheckedChanged
        If optProductos.Checked Then _tipoVenta = "P"
    End Sub

    Private Sub optServicios_CheckedChanged(sender As Object, e As EventArgs) Handles optServicios.CheckedChanged
        If optServicios.Checked Then _tipoVenta = "S"
    End Sub

    Private Sub frmFechasInformes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me._fechaDesde = mcDesde.SelectionStart
        lblDesde.Text = _fechaDesde.ToShortDateString
        Me._fechaHasta = mcHasta.SelectionStart
        lblHasta.Text = _fechaHasta.ToShortDateString

        If frSelTerminal.Visible Then
            MontarPanelTerminales()
        End If

    End Sub

    Private Sub optAmbos_CheckedChanged(sender As Object, e As EventArgs) Handles optAmbos.CheckedChanged
        If optAmbos.Checked Then _tipoVenta = ""
    End Sub

    Private Sub MontarPanelTerminales()
        Dim i As Integer = 1
        Dim datos As New List(Of Object)
        Dim ctTerm As New ConexionBD(AppState.Connection)
        Dim drTerminales As DataTableReader

        objPanel_Terminal = New ObjetoPanel
        With objPanel_Terminal
            .ColorBoton = Escala.ObtenercolorNieto
            .AlineacionTextoLabel = ContentAlignment.MiddleCenter
            .ColorLetraLabel = lblTitulo.ForeColor

            .ModoTamañoImagenPictureBox = PictureBoxSizeMode.StretchImage
            .FuenteTextoBoton = New System.Drawing.Font("Calibri", 10, FontStyle.Regular)
            .TextoBoton = "TODO"
            .VisibleLabel = True
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left
            .Valor = 0

            AddHandler .ClickBoton, AddressOf PanelTerminal_ClickBoton
            datos.Add(objPanel_Terminal)
        End With

        drTerminales = ctTerm.ConsultaBD_DataTableReader(sqlterminales)
        While drTerminales.Read
            objPanel_Terminal = New ObjetoPanel
            With objPanel_Terminal
                .ColorBoton = Escala.ObtenercolorNieto
                .AlineacionTextoLabel = ContentAlignment.MiddleCenter
                .ColorLetraLabel = lblTitulo.ForeColor

                .ModoTamañoImagenPictureBox = PictureBoxSizeMode.StretchImage
                .FuenteTextoBoton = New System.Drawing.Font("Calibri", 10, FontStyle.Regular)
                .TextoBoton = "Terminal: " & drTerminales.Item("terminal")
                .VisibleLabel = True
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left
                .Valor = drTerminales.Item("terminal")

                AddHandler .ClickBoton, AddressOf PanelTerminal_ClickBoton
                datos.Add(objPanel_Terminal)
            End With
            i += 1
        End While
        panelTerminales.MostrarLista(datos)

    End Sub

    Private Sub PanelTerminal_ClickBoton(sender As Object, datos As Object)
        Dim objPanel_btn As New ObjetoPanel
        objPanel_btn = datos
        _terminalElegido = CLng(objPanel_btn.Valor)

        Me.DialogResult = DialogResult.Yes
        Me.Close()

    End Sub

    Friend _terminalElegido As Integer = 0

    Private Sub frmFechas_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

    End Sub

    Private Sub chkTotalizado_CheckedChanged(sender As Object, e As EventArgs) Handles chkTotalizado.CheckedChanged

    End Sub
End Class
