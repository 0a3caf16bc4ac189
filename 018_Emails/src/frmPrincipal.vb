' Main screen of a client-listing module. It either receives an open connection and settings from
' the host or finds the disk and processor values in the reports database and opens its own
' connection. Both constructors end in lanzarPrincipal, which builds the controls, colours and
' scales them, and translates them. After loading it reads the decimal settings, and when first
' shown it checks the licence and may close itself. The accept button turns the chosen filter
' option into a SQL fragment plus a readable filter text and passes both to frmListadoClientes.
' The resize handlers keep WidthForm and HeightForm as the baseline for proportional scaling.
Imports Utilidades
Imports Utilidades.Comprobaciones
Imports System.Object
Imports System.IO
Imports System.Data.OleDb
Imports System.Reflection

Public Class frmPrincipal
    Dim conex As ConexionBD
    ''' <summary>
    ''' Window state seen at the previous Resize event, so that Resize can tell when the form leaves
    ''' the maximized state.
    ''' </summary>
    Dim EstadoAnterior As FormWindowState = FormWindowState.Normal
    ''' <summary>
    ''' Shared form returned by Instance; it is cleared before each close so that the next Instance
    ''' call builds a new form.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmPrincipal

    ''' <summary>
    ''' Order matters here: cnn must be set before ConexionBD, Colorear and obtenerNombreBD use it,
    ''' and lanzarPrincipal runs last because it needs c and tamañoForm.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTraduccion As String)
        MyBase.New()
        cnn = conexion
        conex = New ConexionBD(cnn)

        carpBase = disco
        Procesador = proc

        c = New Colorear(cnn, carpBase, Procesador, Assembly.GetExecutingAssembly.GetName.Name & NOMBRECONFCOLOR & Me.GetType.ToString)

        tamañoForm = tamaño
        IdiomaTrad = idiomaTraduccion


        numConexion = carpBase & Procesador
        ' Only creates conexInforme; it is not opened here.
        AbroConexionInformes()

        NombreBD = obtenerNombreBD()
        lanzarPrincipal()

    End Sub


    ''' <summary>
    ''' Standalone constructor. ObtenerDisco_Procesador fills carpBase and Procesador by reference
    ''' before the main connection is opened. IdiomaTrad is set to CAP_MENU_IDIOMA, and
    ''' TraducirIdioma treats that value as needing no translation.
    ''' </summary>
    Public Sub New()
        MyBase.New()


        ObtenerDisco_Procesador(carpBase, Procesador)
        conex = ConexionBD.AbrirConexion
        cnn = conex._conexion
        tamañoForm = New Utilidades.Redimensionar(cnn, carpBase, Procesador)
        c = New Colorear(cnn, carpBase, Procesador, Assembly.GetExecutingAssembly.GetName.Name & NOMBRECONFCOLOR & Me.Name)
        numConexion = carpBase & Procesador
        NombreBD = obtenerNombreBD()

        IdiomaTrad = CAP_MENU_IDIOMA

        lanzarPrincipal()

    End Sub


    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        ' Clearing the shared instance makes Instance build a new form next time instead of
        ' activating this closing one.
        m_vb6FormDefInstance = Nothing
        Me.Close()
    End Sub

    Private Sub frmPrincipal_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        conex = New ConexionBD(cnn)


        PantallaInicial()
        CargarDatosIniciales()
    End Sub
    Public Sub PantallaInicial()
        ColorearPanel(Frame4)
    End Sub

    Private Sub cmd_Ayuda_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd_Ayuda.Click, cmdAyudaHtml.Click
        Dim versionBD As String = ""
        ' Databases other than INFORMESPACK pass VERSION_AYUDA. The help file name is the title in
        ' lower case with spaces removed, so the title "Envio Clientes" gives "envioclientes"
        ' followed by EXT_AYUDA.
        If NombreBD <> "INFORMESPACK" Then
            versionBD = VERSION_AYUDA
        End If
        tamañoForm.AbrirAyuda(versionBD, Application.StartupPath & RUTA_AYUDA & LCase(Replace(lblTitulo.Text, " ", "")) & EXT_AYUDA)

    End Sub

    Private Sub Bandera_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Bandera.Click
        Dim ListadoParam As New ConfRegional.frm_Principal(cnn, carpBase, Procesador, tamañoForm, IdiomaTrad)
        ListadoParam.Show()
    End Sub

    Private Sub Bandera_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub Bandera_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    ''' <summary>
    ''' Every checked option that passes validation overwrites filtro and codListado, and the
    ''' listing opens only if some branch sets seguir. A value that fails validation shows an error
    ''' and returns focus to its textbox.
    ''' </summary>
    Private Sub cmdAceptarSeccion_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAceptarSeccion.Click
        Dim seguir As Boolean = False
        Dim filtro As String = CONSUMIDORES_SINBAJA
        Dim consumo As Boolean = False
        Dim visitas As Boolean = False
        ' The postcode option appends to this base query. The consumption and visits options
        ' replace it with their own base query.
        Dim codListado As String = STR_LISTADO_CLIENTES
        If optTodos.Checked Then
            seguir = True
        End If

        If optCP.Checked Then
            ' A postcode needs more than three characters. Single quotes are doubled so the value
            ' stays inside the SQL literal.
            If txtCP.Text.Length > 3 Then
                filtro = FILTRO_CP & txtCP.Text
                codListado = codListado & " AND PROPIETARIOS.CODPOSTAL='" & Replace(txtCP.Text, "'", "''") & "' "
                seguir = True
            Else
                Dim resMsgB As MsgBoxResult = MsgBox(NOMBRECLIENTECPLONGITUDMENOR, MsgBoxStyle.Critical, CAP_MENSAJE_ERROR)
                Dim resFocus As Boolean = txtCP.Focus()

            End If
        End If

        If optConsumo.Checked Then
            If txtConsumo.Text.Length > 0 AndAlso EsValorNumerico(txtConsumo.Text, True) Then
                consumo = True
                codListado = STR_LISTADO_CLIENTES_CONSUMO
                If optConsumoMayor.Checked Then
                    filtro = FILTRO_CONSUMO_MAYOR & txtConsumo.Text
                    ' A decimal comma becomes a point for SQL, so "12,5" is written as 12.5.
                    codListado = codListado & " AND CONSUMOS.CONSUMO >=" & Replace(txtConsumo.Text, ",", ".")
                Else
                    filtro = FILTRO_CONSUMO_MENOR & txtConsumo.Text
                    codListado = codListado & " AND CONSUMOS.CONSUMO <=" & Replace(txtConsumo.Text, ",", ".")
                End If
                codListado = codListado & STR_LISTADO_CONSUMO_FIN

                seguir = True
            Else
                Dim resMsgB As MsgBoxResult = MsgBox(FALTA_VALOR, MsgBoxStyle.Critical, CAP_MENSAJE_ERROR)
                Dim resFocus As Boolean = txtConsumo.Focus()

            End If
        End If

        If optCumple.Checked Then
            filtro = FILTRO_CUMPLE_DESDE & dtpDesde.Value.ToShortDateString & FILTRO_CUMPLE_HASTA & dtpHasta.Value.ToShortDateString

            'Miramos el rango de meses para sacar solo los meses que hay entre esas fechas
            Dim desde As Date = If(dtpHasta.Value < dtpDesde.Value, dtpHasta.Value, dtpDesde.Value)
            Dim hasta As Date = If(dtpHasta.Value < dtpDesde.Value, dtpDesde.Value, dtpHasta.Value)
            ' Counts the month boundaries crossed, and the loop runs from 0 to this value
            ' inclusive. For 15 January to 10 March, DateDiff gives 2, so the months are 1, 2 and
            ' 3.
            Dim meses As Integer = DateDiff(DateInterval.Month, desde, hasta)
            Dim m As Integer
            Dim mes As Integer
            Dim listaMeses As String = ""
            For m = 0 To meses
                mes = Month(desde) + m

                If mes > 12 Then
                    mes = Month(desde) + (m - 12)
                End If

                listaMeses = listaMeses & ", " & mes
            Next
            ' Drops the leading ", " added before the first item.
            listaMeses = Mid(listaMeses, 3)


            'Miramos el rango de dias para sacar solo las fechas que hay entre esas fechas
            Dim dias As Integer = DateDiff(DateInterval.Day, desde, hasta)
            Dim d As Integer
            Dim dia As Integer
            Dim listadias As String = ""
            For d = 0 To dias
                ' Month and day go together as month * 100 + day, so each month's length is respected
                ' and a range over a month's end takes only its own days. Starting on 30 April with
                ' d = 3 gives 503.
                dia = desde.AddDays(d).Month * 100 + desde.AddDays(d).Day

                listadias = listadias & ", " & dia
            Next
            listadias = Mid(listadias, 3)

            codListado = codListado & STR_LISTADO_CUMPLE & listaMeses & STR_LISTADO_CUMPLE_DIAS & listadias & STR_CIERRE
            seguir = True
        End If

        If optVisitas.Checked Then
            ' Visits must be digits only, because decimals are not admitted.
            If txtVisitas.Text.Length > 0 AndAlso EsValorNumerico(txtVisitas.Text, False) Then
                visitas = True

                codListado = STR_LISTADO_CLIENTES_VISITAS
                If optVistasMayor.Checked Then
                    filtro = FILTRO_VISITAS_MAYOR & txtVisitas.Text & STR_LISTADO_VISITAS_DIA
                    codListado = codListado & STR_LISTADO_VISITAS_MAYOR & txtVisitas.Text
                Else
                    filtro = FILTRO_VISITAS_MENOR & txtVisitas.Text & STR_LISTADO_VISITAS_DIA
                    codListado = codListado & STR_LISTADO_VISITAS_MENOR & txtVisitas.Text
                End If

                codListado = codListado & STR_LISTADO_VISITAS_MESES
                seguir = True
            Else
                Dim resMsgB As MsgBoxResult = MsgBox(FALTA_VALOR_VISITAS, MsgBoxStyle.Critical, CAP_MENSAJE_ERROR)
                Dim resFocus As Boolean = txtVisitas.Focus()
            End If
        End If

        If seguir Then
            ' The form stays hidden while the listing dialog is modal and is shown again whatever
            ' result the dialog returns.
            Me.Hide()
            Dim ListadoV As New frmListadoClientes(codListado, consumo, visitas, filtro)
            Dim resListado As DialogResult = ListadoV.ShowDialog
            Me.Show()

        End If

    End Sub

    ''' <summary>
    ''' Returns True when every character is a digit, or also '.' or ',' when admiteDecimales is
    ''' set. An empty string returns True, which is why the callers check Length first.
    ''' </summary>
    Private Shared Function EsValorNumerico(ByVal texto As String, ByVal admiteDecimales As Boolean) As Boolean
        For Each car As Char In texto
            If Not Char.IsDigit(car) AndAlso Not (admiteDecimales AndAlso (car = "."c OrElse car = ","c)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' sender is used late-bound, so this handler relies on each sender being one of the listed
    ''' textboxes.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCP.GotFocus, txtConsumo.GotFocus, txtVisitas.GotFocus
        sender.ForeColor = c.ObtenerColor_Foco
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtCP.KeyPress, txtVisitas.KeyPress
        Dim objFunObj As Comprobaciones = New Comprobaciones

        ' The key is replaced by whatever Comprobaciones returns; the consumption box uses
        ' textoNumerico with numDecImporte instead.
        e.KeyChar = objFunObj.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub txtDecimales_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtConsumo.KeyPress
        Dim objFunObj As Comprobaciones = New Comprobaciones

        e.KeyChar = objFunObj.textoNumerico(e.KeyChar, sender, numDecImporte)
    End Sub

    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCP.LostFocus, txtConsumo.LostFocus, txtVisitas.LostFocus
        sender.ForeColor = c.ObtenercolorTextBox
    End Sub

    ''' <summary>
    ''' Reads only the first row. A null column falls back to "" for campoDecimalesImporte and 2 for
    ''' numDecImporte, and with no row both keep their earlier values. numDecImporte is read from
    ''' the CAMPONUMDECIMALESPRECIO column.
    ''' </summary>
    Public Sub CargarDatosIniciales()

        Dim rsConsulta As DataTableReader

        Dim consulta As String

        consulta = SELECTNumDecimalesImporte
        rsConsulta = conex.ConsultaBD_DataTableReader(consulta)

        If rsConsulta.Read Then
            campoDecimalesImporte = IIf(IsDBNull(rsConsulta.Item(CAMPONUMDECIMALESIMPORTE)), "", rsConsulta.Item(CAMPONUMDECIMALESIMPORTE))
            numDecImporte = IIf(IsDBNull(rsConsulta.Item(CAMPONUMDECIMALESPRECIO)), 2, rsConsulta.Item(CAMPONUMDECIMALESPRECIO))
        End If
    End Sub


    Private Sub frmPrincipal_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Dim comprobarFechas As Utilidades1 = New Utilidades1(conex, carpBase, Procesador, NombreBD, Application.StartupPath)

        Dim tipoLic As Integer = comprobarFechas.ObtenerTipoLic

        ' The form stays open for a rental licence, or when the date check passes and the licence
        ' is not expired. Or does not short-circuit, so ComprobarFechas runs even for a rental
        ' licence.
        If tipoLic = LICENCIA_ALQUILER Or (comprobarFechas.ComprobarFechas(tipoLic) And Not (tipoLic = LICENCIA_CADUCADA)) Then

        Else
            'Sacamos el formulario para que advierta de que la fecha está caducada
            Dim avisoFechaCaducada As New Avisos.frmModCaducado(cnn, carpBase, Procesador, tamañoForm, IdiomaTrad)
            Dim avisoF As DialogResult = avisoFechaCaducada.ShowDialog
            ' After the expiry notice closes, the shared instance is cleared and the form closes.
            m_vb6FormDefInstance = Nothing
            Me.Close()
        End If


    End Sub


    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim configEmail As New frmConfigEmail(cnn, carpBase, Procesador, tamañoForm, IdiomaTrad, True)
        configEmail.Show()
    End Sub


#Region "Métodos"

    ''' <summary>
    ''' If a live form exists it is activated and returned, and the arguments are ignored. A new
    ''' form is built only when none exists or the last one was disposed.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String) As frmPrincipal
        Get
            If frmPrincipal.m_vb6FormDefInstance Is Nothing OrElse frmPrincipal.m_vb6FormDefInstance.IsDisposed Then
                frmPrincipal.m_vb6FormDefInstance = New frmPrincipal(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                frmPrincipal.m_vb6FormDefInstance.Activate()
            End If

            Return frmPrincipal.m_vb6FormDefInstance
        End Get
    End Property

    ''' <summary>
    ''' Both constructors call this in place of the designer's InitializeComponent call, so controls
    ''' exist before colouring, scaling and translation. Once scaled, the actual size becomes the
    ''' baseline for the resize handlers.
    ''' </summary>
    Public Sub lanzarPrincipal()


        'Tamaños del formulario en el que estoy trabajando
        InitializeComponent()
        c.ColorearFormulario(Me)

        tamañoForm.ObtenerDimensiones(WidthForm, HeightForm)
        tamañoForm.CambiarTamaño(Me, Me.Width, Me.Height, WidthForm, HeightForm, False)
        WidthForm = Me.Width
        HeightForm = Me.Height


        TraducirIdioma()
        colorletra = c.Obtenercolorletra
        ' Stores the exit button's border colour in coloidioma.
        coloidioma = cmd_Salir.FlatAppearance.BorderColor()
    End Sub

    Private Sub TraducirIdioma()
        ' Translation runs only when the language differs from CAP_MENU_IDIOMA.
        If IdiomaTrad <> CAP_MENU_IDIOMA Then
            objIdiomas = New Utilidades.Idiomas
            objIdiomas.TraducirFormulario(cnn, Me)
        End If
    End Sub

#End Region


    Public Sub AbroConexionInformes()
        'Abrir conexión de informes

        Dim conne As String = NOMBREDDRIVER & Application.StartupPath & RUTACONEXIONINFORMES
        conexInforme = New OleDbConnection(conne)

    End Sub

    Private Sub ConexionFicherosTemporales()
        Dim conne As String = NOMBREDDRIVER & Application.StartupPath & RUTACONEXIONINFORMES
        cnn = New OleDbConnection(conne)
        Try
            cnn.Open()
        Catch ex As Exception

        End Try

    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""

        ' Takes the data source file name up to its first dot and later upper-cases it, so
        ' "C:\datos\Informespack.mdb" gives "INFORMESPACK". When the connection string contains
        ' DRIVERLLAVE or DRIVERSERVIDOR, the catalogue name from cnn.Database is used instead.
        nombre = Split(Path.GetFileName(cnn.DataSource), ".")(0)

        If LCase(conex._conexion.ConnectionString).Contains(DRIVERLLAVE) Or LCase(conex._conexion.ConnectionString).Contains(DRIVERSERVIDOR) Then

            nombre = cnn.Database
        End If

        Return UCase(nombre)
    End Function

    Private Sub frmPrincipal_ResizeBegin(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.ResizeBegin
        ' Records the size before a drag, so ResizeEnd can scale from it.
        WidthForm = Me.Width
        HeightForm = Me.Height
    End Sub

    ''' <summary>
    ''' The old size is restored first, then CambiarTamaño scales the controls from the old
    ''' dimensions to the dragged ones. The result becomes the new baseline.
    ''' </summary>
    Private Sub frmPrincipal_ResizeEnd(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.ResizeEnd
        Dim anchoNuevo As Double = Me.Width
        Dim altoNuevo As Double = Me.Height
        Me.Width = CInt(WidthForm)
        Me.Height = CInt(HeightForm)
        tamañoForm.CambiarTamaño(Me, WidthForm, HeightForm, anchoNuevo, altoNuevo, False)
        WidthForm = Me.Width
        HeightForm = Me.Height
    End Sub

    ''' <summary>
    ''' ResizeBegin and ResizeEnd are raised for user drags, not for maximize or restore. This
    ''' handler therefore scales only on maximizing or on restoring from maximized. EstadoAnterior
    ''' is updated on every event so the next one compares against it.
    ''' </summary>
    Private Sub frmPrincipal_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        Dim estadoPrevio As FormWindowState = EstadoAnterior
        EstadoAnterior = WindowState
        If WindowState = FormWindowState.Maximized OrElse (WindowState = FormWindowState.Normal AndAlso estadoPrevio = FormWindowState.Maximized) Then
            Dim anchoNuevo As Double = Me.Width
            Dim altoNuevo As Double = Me.Height
            Me.Width = CInt(WidthForm)
            Me.Height = CInt(HeightForm)
            tamañoForm.CambiarTamaño(Me, WidthForm, HeightForm, anchoNuevo, altoNuevo, False)
            WidthForm = Me.Width
            HeightForm = Me.Height
        End If
    End Sub

    Private Sub tmrIdiomas_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrIdiomas.Tick
        ' One-shot timer: it disables itself, then fits Frame4 to end just above lbIdiomas.
        tmrIdiomas.Enabled = False
        Frame4.Height = lbIdiomas.Top - 1
    End Sub

    ''' <summary>
    ''' The local cnn hides the shared one, so this opens and closes its own connection to the
    ''' reports database. Both outputs are reset first, so when no row is found they stay empty.
    ''' Open is outside Try, so if it fails the exception propagates without Close. The Finally
    ''' block closes the connection even when the query throws.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef proc As String)
        Dim cnn As OleDbConnection

        Dim numConex As String

        disco = ""
        proc = ""

        numConex = NOMBREDDRIVER & Application.StartupPath & RUTACONEXIONINFORMES
        'Abrir conexión de informes
        cnn = New OleDbConnection(numConex)

        cnn.Open()
        Try

            Dim con As ConexionBD = New ConexionBD(cnn)

            Dim rs As DataTableReader
            rs = con.ConsultaBD_DataTableReader(consulta:=SELECTPROCESAIDCAMPOSPARTICULARES)

            If rs.Read Then
                disco = rs.Item(CAMPODISCO)
                proc = rs.Item(CAMPOPROCESADOR)

            End If

        Finally
            cnn.Close()
        End Try

    End Sub

End Class
