' Shows a dialog where the user picks a year range, optionally a single month, and one of two
' chart styles, and hands the choice back through DialogResult and the Friend fields. Construction
' builds the controls, then colours, scales and translates the form through shared ReportQueries
' state. Load fills the combos and preselects last year, this year and the current month. Clicking
' cmdAnyos or cmdMeses sets _selectionMode, repositions PanelSecundario and starts a timer that
' slides cmdAnyos until the panel can be shown. The resize handlers rescale the controls from the
' size stored in ws and Hs.
Imports Reporting
Imports Utilidades

Public Class FrmSelComparacion
    ''' <summary>
    ''' ws and Hs hold the size the last scaling produced. Each resize path scales from them to the
    ''' new size and then stores the result as the next baseline.
    ''' </summary>
    Private ws As Double
    Private Hs As Double
    ''' <summary>
    ''' Holds the last non-minimized state, so Resize can tell a restore from maximized apart from
    ''' an ordinary resize.
    ''' </summary>
    Private EstadoAnterior As FormWindowState = FormWindowState.Normal
    Private botonActivo As System.Windows.Forms.Button
    ''' <summary>
    ''' Read by the caller once the dialog closes. The month fields are set only by the cbmesDesde
    ''' handler, which always gives both the same value.
    ''' </summary>
    Friend _selectedFromYear, _selectedToYear, _selectedFromMonth, _selectedToMonth As Integer
    ''' <summary>
    ''' _resultCode starts with the code cmdBarras sets. _selectionMode stays empty until cmdAnyos
    ''' or cmdMeses is clicked.
    ''' </summary>
    Friend _resultCode, _selectionMode As String

    Public Sub New(ByVal ActivoFacturas As Boolean, ByVal titulo As String)

        _selectionMode = ""

        _resultCode = StringTable.DevuelveconD(89)

        ' Must run before any control is touched, because it calls InitializeComponent.
        lanzarPrincipal()

        If ActivoFacturas Then
            ch_Completo.Visible = True
        End If

        lblTitulo.Text = titulo

    End Sub

    ''' <summary>
    ''' With sinFormato both style buttons are hidden and cmdAceptar takes cmdBarras's place, so
    ''' _resultCode keeps its default.
    ''' </summary>
    Public Sub New(ByVal ActivoFacturas As Boolean, ByVal titulo As String, ByVal sinFormato As Boolean)

        _selectionMode = ""

        _resultCode = StringTable.DevuelveconD(89)
        lanzarPrincipal()

        If ActivoFacturas Then
            ch_Completo.Visible = True
        End If

        If sinFormato Then
            cmdPuntos.Visible = False
            cmdBarras.Visible = False
            cmdAceptar.Location = cmdBarras.Location
            cmdAceptar.Visible = True

        End If

        lblTitulo.Text = titulo

    End Sub
    Public Sub lanzarPrincipal()

        InitializeComponent()

        ' The Colorear stored in the shared ReportQueries.Coloring is keyed by a name built from
        ' the assembly name, string 35204 and this form's full type name.
        Dim miConexion As System.Data.OleDb.OleDbConnection = ReportQueries.PrimaryConnection
        Dim nombreFicheroIconos As String = ReportQueries.SettingText1
        Dim miProveedor As String = ReportQueries.SettingText2
        Dim ens As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim nombre As System.Reflection.AssemblyName = ens.GetName()
        Dim appname As String = nombre.Name
        Dim classnombre As String = StringTable.DevuelveconD(35204)
        Dim tipoform As Type = Me.GetType
        Dim classfullName As String = tipoform.ToString
        Dim NombreFichero As String = appname + classnombre + classfullName
        ReportQueries.Coloring = New Colorear(miConexion, nombreFicheroIconos, miProveedor, NombreFichero)

        ReportQueries.Coloring.ColorearFormulario(Me)

        ' ws and Hs are handed to ObtenerDimensiones and used as the source size for the first
        ' scaling. The scaled size then becomes the baseline.
        ReportQueries.Resizer.ObtenerDimensiones(ws, Hs)
        ReportQueries.Resizer.CambiarTamaño(Me, Me.Width, Me.Height, ws, Hs, True)
        ws = Me.Width
        Hs = Me.Height

        cambiarIdioma()
        Dim c As Color
        c = ReportQueries.Coloring.Obtenercolorletra

        ' Publishes the text colour and cmdSalir's border colour into shared ReportQueries fields.
        ReportQueries.SecondaryColor = c
        Dim co As Color
        co = cmdSalir.FlatAppearance.BorderColor


        ReportQueries.PrimaryColor = co

    End Sub

    Private Sub cambiarIdioma()
        ' A new Idiomas replaces the shared ReportQueries.Language and translates the form only
        ' when setting 3 differs from string 35207.
        If ReportQueries.SettingText3 = StringTable.DevuelveconD(35207) Then
            'los valores por defecto en el idioma definido en el Colorear están bien.
        Else
            ReportQueries.Language = New Idiomas
            ReportQueries.Language.TraducirFormulario(ReportQueries.PrimaryConnection, Me)

        End If
    End Sub
    Private Sub FrmSelComparacion_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeBegin
        ws = Me.Width
        Hs = Me.Height
    End Sub
    ''' <summary>
    ''' The form is put back to the baseline before CambiarTamaño, so the helper scales from the old
    ''' size to the dragged one, for example from 400x300 to 800x600.
    ''' </summary>
    Private Sub FrmSelComparacion_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        Dim wsa, hsa As Double
        wsa = Me.Width
        hsa = Me.Height

        Me.Width = ws
        Me.Height = Hs

        ReportQueries.Resizer.CambiarTamaño(Me, ws, Hs, wsa, hsa, True)
        ws = Me.Width
        Hs = Me.Height

    End Sub

    ''' <summary>
    ''' Maximizing, and restoring from maximized, do not raise ResizeBegin or ResizeEnd, so they are
    ''' scaled here instead.
    ''' </summary>
    Private Sub FrmSelComparacion_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim wsa, hsa As Double
        ' Restaurada is true only for a change from Maximized to Normal. Minimizing leaves
        ' EstadoAnterior untouched.
        Dim Restaurada As Boolean = Me.WindowState = FormWindowState.Normal AndAlso EstadoAnterior = FormWindowState.Maximized
        If Me.WindowState <> FormWindowState.Minimized Then EstadoAnterior = Me.WindowState
        ' Normal-state drags skip this branch and are scaled once, in ResizeEnd.
        If Me.WindowState = FormWindowState.Maximized OrElse Restaurada Then
            wsa = Me.Width
            hsa = Me.Height

            Me.Width = ws
            Me.Height = Hs

            ReportQueries.Resizer.CambiarTamaño(Me, ws, Hs, wsa, hsa, True)
            ws = Me.Width
            Hs = Me.Height
        End If
    End Sub

    Private Sub PanelMarco1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelSecundario.Paint
    End Sub

    Private Sub tmrMovBoton_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMovBoton.Tick
        ' Each tick checks the position first and then moves cmdAnyos 50 px. For example, with the
        ' panel top at 200, a height of 30 and a top of 250, the bottom goes from 280 to 230 to
        ' 180. Once 180 is below 198, cmdAnyos snaps to 169 and the panel appears.
        Select Case botonActivo.Name
            Case "cmdAnyos"
                If cmdAnyos.Top + cmdAnyos.Height < PanelSecundario.Top - 2 Then
                    tmrMovBoton.Enabled = False
                    cmdAnyos.Top = PanelSecundario.Top - 1 - cmdAnyos.Height
                    PanelSecundario.Visible = True
                Else
                    cmdAnyos.Top = cmdAnyos.Top - 50
                End If
            Case "cmdMeses"

                If cmdAnyos.Top + cmdAnyos.Height > cmdMeses.Top - 2 Then
                    tmrMovBoton.Enabled = False
                    cmdAnyos.Top = cmdMeses.Top - 1 - cmdAnyos.Height
                    PanelSecundario.Visible = True
                Else

                    cmdAnyos.Top = cmdAnyos.Top + 50
                End If
        End Select
    End Sub

    ''' <summary>
    ''' botonActivo must be set before ColocarBotonesSecundarios and the timer run, because both
    ''' select on its Name and fail while it is Nothing.
    ''' </summary>
    Private Sub BotonesOrganizacion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnyos.Click, cmdMeses.Click
        botonActivo = sender
        ColocarBotonesSecundarios()
        tmrMovBoton.Enabled = True

        Select Case botonActivo.Name
            Case "cmdAnyos"
                _selectionMode = "None"
            Case "cmdMeses"
                _selectionMode = "All"
        End Select


    End Sub
    ''' <summary>
    ''' Keeps the panel hidden until the timer finishes. For years it sits just above cmdMeses with
    ''' the month controls hidden; for months it sits below cmdMeses with them shown.
    ''' </summary>
    Public Sub ColocarBotonesSecundarios()
        PanelSecundario.Visible = False

        Select Case botonActivo.Name
            Case "cmdAnyos"
                PanelSecundario.Top = cmdMeses.Top - 1 - PanelSecundario.Height

                cbmesDesde.Visible = False
                lblMesDesde.Visible = False
                txtMesHasta.Visible = False
                lblMesHasta.Visible = False


            Case "cmdMeses"

                PanelSecundario.Top = cmdMeses.Top + cmdMeses.Height + 5
                cbmesDesde.Visible = True
                lblMesDesde.Visible = True
                txtMesHasta.Visible = True
                lblMesHasta.Visible = True
        End Select
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        ' The Friend fields keep whatever the combos last set, so the caller must check
        ' DialogResult.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FrmSelComparacion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cargoAnyos()
        cargoMeses()
        cbanyoDesde.SelectedItem = Date.Now.Year - 1
        cbanyoHasta.SelectedItem = Date.Now.Year
        ' Matches an item only because cargoMeses formats month names with the same culture and
        ' pattern.
        cbmesDesde.SelectedItem = Format(Date.Now, "MMMM")


    End Sub

    Private Sub cargoAnyos()
        Dim i, yeanow As Integer
        yeanow = Date.Now.Year
        ' Lists years from the current one down to 2012 inclusive, newest first, in both combos.
        For i = yeanow To 2012 Step -1
            cbanyoDesde.Items.Add(i)
            cbanyoHasta.Items.Add(i)
        Next
    End Sub


    Private Sub cargoMeses()
        Dim i As Integer

        For i = 1 To 12
            Dim f As Date
            ' The fixed year only supplies a date to format, so index 0 is January.
            f = New Date(2012, i, 1)
            cbmesDesde.Items.Add(Format(f, "MMMM"))
        Next
    End Sub


    Private Sub cbmesDesde_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbmesDesde.SelectedIndexChanged
        ' Both IIf branches yield SelectedIndex, so the month is SelectedIndex + 1. Index 0 gives
        ' 1 and index 11 gives 12; no selection (-1) gives 0.
        _selectedFromMonth = IIf(cbmesDesde.SelectedIndex = 0, 0, cbmesDesde.SelectedIndex) + 1
        _selectedToMonth = IIf(cbmesDesde.SelectedIndex = 0, 0, cbmesDesde.SelectedIndex) + 1
        txtMesHasta.Text = cbmesDesde.SelectedItem
    End Sub


    ''' <summary>
    ''' cmdBarras returns Yes with code 89 and cmdPuntos returns Ignore with code 102, so the caller
    ''' can tell the style apart by either value.
    ''' </summary>
    Private Sub cmdBarras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBarras.Click
        _resultCode = StringTable.DevuelveconD(89)
        DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub cmdPuntos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPuntos.Click
        _resultCode = StringTable.DevuelveconD(102)
        DialogResult = Windows.Forms.DialogResult.Ignore
        Me.Close()
    End Sub

    Private Sub cbanyoDesde_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbanyoDesde.SelectedIndexChanged
        _selectedFromYear = cbanyoDesde.SelectedItem
    End Sub

    Private Sub cbanyoHasta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbanyoHasta.SelectedIndexChanged
        _selectedToYear = cbanyoHasta.SelectedItem
    End Sub

    ''' <summary>
    ''' OK leaves _resultCode unchanged, so it keeps the code from construction.
    ''' </summary>
    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
