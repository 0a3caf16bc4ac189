' Main window of the charts module: it opens selection dialogs and hands the user's choices to
' chart helper objects that build each report. Both constructors fill the shared SettingText
' fields, PrimaryConnection and DataAccess. They then open the reports connection, derive the
' database name into SettingText5 and end with lanzarPrincipal, which builds, colours, scales and
' translates the form. Load reads initial settings, shows the extra panels that depend on the
' database name, and creates the six chart helpers that every button handler uses after
' permisoUsuario allows it. A single instance lives in Instance4 until the form closes. The resize
' handlers keep anchoBase and altoBase as the size the contents were last scaled for.
Imports Utilidades
Imports System.Data.OleDb
Imports Reporting


Public Class frmPrincipal
    ''' <summary>
    ''' Reference width and height for Resizer.CambiarTamaño. lanzarPrincipal first loads them with
    ''' the designer resolution, and every scaling step overwrites them with the size the form ends
    ''' up at.
    ''' </summary>
    Dim anchoBase As Double
    Dim altoBase As Double
    ''' <summary>
    ''' Last window state other than Minimized, so frmPrincipal_Resize can tell a restore from
    ''' maximized even after passing through minimized.
    ''' </summary>
    Dim EstadoAnterior As FormWindowState = FormWindowState.Normal
    ''' <summary>
    ''' Shared instance handed out by Instance and cleared in FormClosing.
    ''' </summary>
    Private Shared Instance4 As frmPrincipal

    Dim DataAccess As ConexionBD
    ''' <summary>
    ''' Wraps SecondaryConnection, which AbroConexionInformes opens on the local database under the
    ''' application folder.
    ''' </summary>
    Dim conexBBDD2 As ConexionBD
    ''' <summary>
    ''' Read from the first settings row in CargarDatosIniciales and passed to every date selection
    ''' dialog. It stays False when that query returns no row.
    ''' </summary>
    Dim chFechaFin As Boolean = False
    Dim puntoBotones As Point
    Dim tamBotones As Size
    ''' <summary>
    ''' The chart helpers are created in frmPrincipal_Load, so no click handler can use them before
    ''' the form has loaded.
    ''' </summary>
    Dim cmGrafCaja As GraficosCaja
    Dim cmGrafVentasEmp As GraficosVentasEmpleados
    Dim cmGrafVentasSecciones As GraficosVentasSecciones
    Dim cmGrafVentasXTipo As GraficosVentasXTipo
    Dim cmGrafVentasXFormaPago As GraficosVentasXFormaPago
    Dim cmGrafAgenda As GraficosAgenda


    ''' <summary>
    ''' The arguments are used only when no instance exists. A later call ignores them, brings the
    ''' existing form forward and returns it. After the form closes, FormClosing sets Instance4 to
    ''' Nothing, so the next call builds a new form with fresh arguments.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As frmPrincipal
        Get
            'Comprobamos si estan rellenas las variables globales, si se rellenaron puede que no este abierto el formulario
            If Instance4 Is Nothing Then

                ' The constructor ends in lanzarPrincipal, so the returned form already has its
                ' controls, colours, size and translation.
                Instance4 = New frmPrincipal(conexion, disco, proc, tamaño, idiomaTrad)

            Else

                Instance4.Activate()

            End If

            Return Instance4
        End Get
    End Property


    ''' <summary>
    ''' InitializeComponent runs here and not at the start of a constructor. Colorear and the
    ''' translation need PrimaryConnection and the SettingText fields, which the constructors set
    ''' before calling this. The form is first scaled from the designer resolution to its actual
    ''' size. That actual size then becomes the base for later resizes.
    ''' </summary>
    Public Sub lanzarPrincipal()

        InitializeComponent()

        ' Colorear is keyed by the assembly name joined to this form's type name through a
        ' translated piece, so each form keeps its own colour setting.
        Coloring = New Colorear(PrimaryConnection, SettingText1, SettingText2, System.Reflection.Assembly.GetExecutingAssembly.GetName().Name & traducir(35204) & Me.GetType.ToString)
        Coloring.ColorearFormulario(Me)
        ' ObtenerDimensiones fills anchoBase and altoBase by reference before CambiarTamaño reads
        ' them.
        Resizer.ObtenerDimensiones(anchoBase, altoBase) 'resolucion formulario diseñador
        Resizer.CambiarTamaño(Me, Width, Height, anchoBase, altoBase, True)
        anchoBase = Me.Width
        altoBase = Me.Height

        traduccion()

        SecondaryColor = Coloring.Obtenercolorletra
        ' Read after ColorearFormulario, so PrimaryColor takes whatever border colour the exit
        ' button has once colouring is applied.
        PrimaryColor = cmd_Salir.FlatAppearance.BorderColor

    End Sub

    Private Sub traduccion()


        ' Translation is skipped when the language equals traducir(35207), the same value the
        ' parameterless constructor uses as its default language.
        If SettingText3 <> traducir(35207) Then
            Language = New Idiomas
            Language.TraducirFormulario(PrimaryConnection, Me)
        End If

    End Sub

    ''' <summary>
    ''' Order matters here. DataAccess and PrimaryConnection must exist before obtenerNombreBD reads
    ''' them, and lanzarPrincipal must come last because it uses every field set above.
    ''' </summary>
    Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String)

        'Igualamos la resolucion
        PrimaryConnection = conexion
        DataAccess = New ConexionBD(PrimaryConnection)
        SettingText1 = disco
        SettingText2 = proc
        Resizer = tamaño
        SettingText3 = idiomaTrad

        'Establecemos la conexion a BBDD para las datagridview
        SettingText4 = SettingText1 & SettingText2

        ' The reports connection opens at once, so an error while opening it is raised from this
        ' constructor and no form is built.
        AbroConexionInformes()

        SettingText5 = obtenerNombreBD()

        lanzarPrincipal()

    End Sub

    ''' <summary>
    ''' Builds every setting itself. Disk and processor come from the local database, the main
    ''' connection comes from ConexionBD.AbrirConexion, and the language comes from the employee
    ''' query. The main connection is created after the disk and processor are read and before
    ''' Resizer, because Redimensionar takes all three.
    ''' </summary>
    Sub New()

        'Nos conectamos a la BBDD
        ObtenerDisco_Procesador(SettingText1, SettingText2)

        '20170223 Creamos la conexion en base a extraer la clave cifrada del registro mediante nuestra libreria
        DataAccess = ConexionBD.AbrirConexion
        PrimaryConnection = DataAccess._conexion

        'Establecemos la resolucion en base al tamaño de pantalla
        Resizer = New Redimensionar(PrimaryConnection, SettingText1, SettingText2)

        'Establecemos la conexion a BBDD para las datagridview
        SettingText4 = SettingText1 & SettingText2

        'Establecemos la conexion a los informes
        AbroConexionInformes()

        'Obtenemos el nombre de la BBDD que se esta utilizando
        SettingText5 = obtenerNombreBD()

        'Obtenemos el idioma
        SettingText3 = traducir(35207) 'por defecto
        ' Only the first row is read. With no row, the default language set just above is kept.
        Dim dt As DataTableReader = DataAccess.ConsultaBD_DataTableReader(traducir(39899))
        If dt.Read Then 'si el empleado que se conecta al programa esta dado de alta en la tabla empleados leemos el idioma que tiene señalado
            ' A null language column falls back to the same default, so SettingText3 is never left
            ' as DBNull.
            SettingText3 = IIf(IsDBNull(dt.Item((traducir(39954)))), traducir(35207), dt.Item((traducir(39954))))
        End If

        lanzarPrincipal()

    End Sub


    ''' <summary>
    ''' Uses the same connection string as ObtenerDisco_Procesador, but this connection is left open
    ''' for the reports for as long as the form lives.
    ''' </summary>
    Public Sub AbroConexionInformes()
        Dim DataSource = traducir(607) & Application.StartupPath & traducir(35228)
        SecondaryConnection = New OleDbConnection(DataSource)
        SecondaryConnection.Open()

        conexBBDD2 = New ConexionBD(SecondaryConnection)
    End Sub

    ''' <summary>
    ''' Lets the user pick a database file and repoints PrimaryConnection at it. Nothing else is
    ''' rebuilt, so DataAccess and SettingText5 keep pointing at the previous database.
    ''' </summary>
    Private Sub cambiarConex()

        Dim openfile As New OpenFileDialog

        openfile.Title = traducir(35259)
        openfile.InitialDirectory = traducir(35336) 'system.Windows.Forms.Application.StartupPath
        openfile.Filter = traducir(35421)
        ' FilterIndex is 1-based, so 2 preselects the second entry of the translated filter
        ' string.
        openfile.FilterIndex = 2
        openfile.RestoreDirectory = True
        ' restaurar al diretorio original
        '
        ' comprobacion a la salida del estandar
        '
        If openfile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                '
                Dim nomFichero As String = openfile.FileName
                ' Names of five characters or fewer are ignored, which leaves PrimaryConnection
                ' unchanged.
                If nomFichero.Length > 5 Then
                    'Creo que es *.mdb
                    Dim DataSource = traducir(607) & nomFichero
                    PrimaryConnection = New OleDbConnection(DataSource)

                    Try
                        PrimaryConnection.Open()
                    Catch ex As Exception

                    End Try

                End If

                '
            Catch ex As Exception
                ' Errors raised while building the new connection are reported in a message box
                ' instead of reaching the caller.
                MessageBox.Show(traducir(35482) & ex.Message)
            End Try
        Else ' cancelar
            '
        End If

    End Sub



    ''' <summary>
    ''' Returns the database name in upper case. PantallaInicial and cmd_Ayuda_Click compare the
    ''' result against fixed translated names.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim cadena As String = ""

        ' Keeps the second piece of the file name split on the separator. If the name has no
        ' separator, the whole file name is kept.
        Dim partes() As String = Split(IO.Path.GetFileName(PrimaryConnection.DataSource), traducir(35589))
        ' GetFileName keeps the extension. A file named A, then the separator, then B.mdb gives
        ' B.mdb, and the Return turns it into B.MDB.
        cadena = If(partes.Length > 1, partes(1), partes(0))

        ' When the connection string of DataAccess contains either marker, the file-derived name
        ' is replaced by the connection's Database property. The connection string is lower-cased
        ' before both checks.
        If LCase(Me.DataAccess._conexion.ConnectionString).Contains(traducir(35592)) Or LCase(Me.DataAccess._conexion.ConnectionString).Contains(traducir(35601)) Then
            cadena = PrimaryConnection.Database
        End If

        Return UCase(cadena)
    End Function


    'Permite el control del salto al procesador y disco al que se ha de conectar
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)

        disco = ""
        procesador = ""

        'Formamos la cadena de conexion y nos conectamos a la BBDD
        Dim connectionstring As String

        connectionstring = traducir(607) & Application.StartupPath & traducir(35228)
        Dim conexion As New OleDbConnection(connectionstring)
        ' Open sits before the Try, so if it fails there is nothing to close and the exception
        ' reaches the caller.
        conexion.Open()
        Try

            Dim conexBBDD As New ConexionBD(conexion)

            Dim dt As DataTableReader = conexBBDD.ConsultaBD_DataTableReader(traducir(35616))

            If dt.Read Then
                disco = dt.Item(traducir(35677))
                procesador = dt.Item(traducir(35688))
            End If

        Finally
            ' Closes the local connection even when the query or the reads throw.
            conexion.Close()
        End Try
    End Sub


    Private Sub frmPrincipal_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
        ' Stores the size at the start of a drag as the base for the scaling in ResizeEnd.
        anchoBase = Me.Width
        altoBase = Me.Height
    End Sub

    ''' <summary>
    ''' Traced for a drag from 800x600 to 1000x750. anchoAnt becomes 1000 and altoAnt 750, the form
    ''' is set back to 800x600, and CambiarTamaño receives 800, 600, 1000 and 750. The base is then
    ''' read back from the size CambiarTamaño leaves.
    ''' </summary>
    Private Sub frmPrincipal_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Dim anchoAnt As Double = Me.Width
        Dim altoAnt As Double = Me.Height
        ' Putting the form back at the base size means the scaling starts from the size its
        ' contents were last scaled for.
        Me.Width = CInt(anchoBase)
        Me.Height = CInt(altoBase)
        Resizer.CambiarTamaño(Me, anchoBase, altoBase, anchoAnt, altoAnt, True)
        anchoBase = Me.Width
        altoBase = Me.Height
    End Sub

    ''' <summary>
    ''' Maximize, and restore from maximized, do not raise ResizeBegin or ResizeEnd, so they are
    ''' handled here with the same steps. Other size changes are left to the drag handlers.
    ''' </summary>
    Private Sub frmPrincipal_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Traced for Maximized, then Minimized, then Normal. The minimize does not update
        ' EstadoAnterior, so on the return to Normal it is still Maximized and Restaurada is True.
        Dim Restaurada As Boolean = Me.WindowState = FormWindowState.Normal AndAlso EstadoAnterior = FormWindowState.Maximized
        If Me.WindowState <> FormWindowState.Minimized Then EstadoAnterior = Me.WindowState
        ' Only maximizing and restoring from maximized scale here, with the same steps as
        ' frmPrincipal_ResizeEnd. Minimizing and drag steps pass through untouched.
        If Me.WindowState = FormWindowState.Maximized OrElse Restaurada Then
            Dim anchoAnt As Double = Me.Width
            Dim altoAnt As Double = Me.Height
            Me.Width = CInt(anchoBase)
            Me.Height = CInt(altoBase)
            Resizer.CambiarTamaño(Me, anchoBase, altoBase, anchoAnt, altoAnt, True)
            anchoBase = Me.Width
            altoBase = Me.Height
        End If
    End Sub

    Private Sub fr_Zoom1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom1.Click
        ' From maximized, frmPrincipal_Resize scales the contents back on the restore; ReducirResolucion would scale them twice.
        If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal Else Resizer.ReducirResolucion(Me)
    End Sub

    Private Sub fr_Zoom1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom1.MouseMove
        ' Each hover label is shown while the pointer moves over its frame and hidden on leave.
        ' MouseMove fires repeatedly, so Visible is set again on every movement.
        LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub fr_Zoom1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub fr_Zoom2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub fr_Zoom2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub fr_Zoom3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub fr_Zoom3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub fr_Zoom4_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub fr_Zoom4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub fr_Zoom4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom4.Click

    End Sub

    Private Sub Bandera_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub Bandera_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    Private Sub fr_Zoom2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom2.Click
        ' Moves to the next colour index and repaints the whole form with it.
        Coloring.AumentarIndicecol()
        Coloring.ColorearFormulario(Me)
    End Sub

    Private Sub fr_Zoom3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom3.Click

    End Sub

    Private Sub tmrIdiomas_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrIdiomas.Tick
        ' The timer turns itself off first, so each time it is enabled the height change happens
        ' once.
        tmrIdiomas.Enabled = False
        ' Leaves a 5 pixel gap between the bottom of Frame4 and the top of lbIdiomas.
        Frame4.Height = lbIdiomas.Top - 5
    End Sub


    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub frmPrincipal_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing the shared instance lets Instance build a new form next time, instead of
        ' activating one that is closed.
        Instance4 = Nothing
    End Sub

    Private Sub frmPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Creates a fresh ConexionBD on PrimaryConnection, so CargarDatosIniciales reads through
        ' the connection the form currently holds.
        DataAccess = New ConexionBD(PrimaryConnection)

        ' PantallaInicial runs before the helpers are created. It loads chFechaFin and the values
        ' below, which the helpers and dialogs later rely on.
        PantallaInicial()
        Dim p As New Point

        ' The point is the form's Left and Top plus the frame offsets, moved by 20 and 40. With
        ' Left 100, fr_botones.Left 10, Top 50, fr_cabecera.Top 0 and fr_botones.Top 60, the point
        ' is (130, 150). It is taken once at load, so later moves of the form do not change it.
        p = New Point(Me.Left + fr_botones.Left + 20, Me.Top + fr_cabecera.Top + fr_botones.Top + 40)
        Dim tam As Size = fr_botones.Size

        p = New Point(Me.Left + fr_botones.Left + 20, Me.Top + fr_cabecera.Top + fr_botones.Top + 40)
        tam = fr_botones.Size
        ' Every helper gets the same position, the button frame size, the language in SettingText3
        ' and FlagEnabled.
        cmGrafCaja = New GraficosCaja(p, tam, SettingText3, FlagEnabled)
        cmGrafVentasEmp = New GraficosVentasEmpleados(p, tam, SettingText3, FlagEnabled)

        cmGrafVentasSecciones = New GraficosVentasSecciones(p, tam, SettingText3, FlagEnabled)
        cmGrafVentasXTipo = New GraficosVentasXTipo(p, tam, SettingText3, FlagEnabled)
        cmGrafVentasXFormaPago = New GraficosVentasXFormaPago(p, tam, SettingText3, FlagEnabled)
        cmGrafAgenda = New GraficosAgenda(p, tam, SettingText3, FlagEnabled)

    End Sub

    ''' <summary>
    ''' The extra chart frame and the two sales-by-type buttons appear only for the listed database
    ''' names. Panel5 appears only for one other name. The names are compared against the
    ''' upper-cased SettingText5.
    ''' </summary>
    Public Sub PantallaInicial()

        CargarDatosIniciales()

        If SettingText5.Contains(traducir(37411)) Or SettingText5 = traducir(37331) Or SettingText5 = traducir(37352) Or SettingText5 = traducir(47621) Or SettingText5 = traducir(37392) Or SettingText5 = traducir(37371) Or SettingText5 = traducir(37306) Then
            '20131209 Nuevo grafico con el que localizar los dias de mas venta y rendimiento en la demo

            Frame4.Visible = True
            cmdVentasXTipoTarta.Visible = True
            cmdVentasXTipoComparado.Visible = True
        End If

        '20150519 Con demo a partir del 19 de mayo creamos un informe con la semana que mas se ha utilizado la aplicacion
        If SettingText5 = traducir(47640) Then
            Panel5.Visible = True
        End If


    End Sub

    Public Sub CargarDatosIniciales()

        ' Only the first settings row is used. With no row, the shared values keep what they held
        ' and chFechaFin stays False.
        Dim dt As DataTableReader = DataAccess.ConsultaBD_DataTableReader(traducir(47667))

        If dt.Read Then
            ' Null text columns fall back to traducir(11628), and a null StoredNumber column falls
            ' back to 2.
            PendingText = IIf(IsDBNull(dt.Item(traducir(11909))), traducir(11628), dt.Item(traducir(11909)))
            BufferText = IIf(IsDBNull(dt.Item(traducir(11922))), traducir(11628), dt.Item(traducir(11922)))

            ' This column is assigned without a null check, unlike the three values around it.
            chFechaFin = dt.Item(traducir(47801))
            StoredNumber = IIf(IsDBNull(dt.Item(traducir(47830))), 2, dt.Item(traducir(47830)))
        End If
    End Sub


    ''' <summary>
    ''' Serves both help buttons. The help file name is the lower-cased form title, with every
    ''' traducir(11624) piece replaced by traducir(11628), placed between fixed path pieces under
    ''' the application folder.
    ''' </summary>
    Private Sub cmd_Ayuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Ayuda.Click, cmdAyudaHtml.Click
        Dim carpeta As String = ""

        ' The folder name is set only for one database name. For any other database an empty
        ' folder is passed to AbrirAyuda.
        If SettingText5 = traducir(47855) Then
            carpeta = "Presupuesto"
        End If
        Resizer.AbrirAyuda(carpeta, Application.StartupPath & traducir(41424) & LCase(Replace(lblTitulo.Text, traducir(11624), traducir(11628))) & traducir(41441))

    End Sub



#Region "   Tratamiento del progreso"
    Private Sub tmrProgreso_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrProgreso.Tick

        ' Steps of 50 from 0 reach 1000 after 20 ticks, and the 21st tick puts the bar back to 0,
        ' so the bar cycles while the timer runs.
        If pbProgreso.Value = 1000 Then
            pbProgreso.Value = 0
        Else
            pbProgreso.Value = pbProgreso.Value + 50
        End If

    End Sub

#End Region

    Private Sub cmdCitasXEmpleadoComparado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCitasXEmpleadoComparado.Click

    End Sub

    ''' <summary>
    ''' Each report handler follows the same path: permisoUsuario, a modal selection dialog, then a
    ''' call on one of the helpers created in Load. Cancelling the dialog ends the handler without a
    ''' report.
    ''' </summary>
    Private Sub cmdCitasXDias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCitasXDias.Click


        If permisoUsuario() Then
            Dim s As Button = CType(sender, Button)

            Dim f As New FrmSeleccion(s.Text, chFechaFin, False, True)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' Parts the chosen view does not fill stay 0. A day view sends day and month, a
                ' month view sends month with day 0, and any other view sends only the year.
                Dim dia As Integer = 0
                Dim mes As Integer = 0
                Dim anyo As Integer = f.YearFrom

                Select Case f.SelectedView

                    Case traducir(47965)
                        dia = f.DayFrom
                        mes = f.MonthFrom

                    Case traducir(47972)
                        mes = f.MonthFrom

                End Select

                cmGrafAgenda.MostrarReportAgenda(s.Text, anyo, mes, dia, f.ch_Completo.Checked, "", f.ExtraOption)

            End If
        End If
    End Sub

    Private Sub cmdVentasXDias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVentasXDias.Click
        If permisoUsuario() Then


            ' True asks the dialog for days. The months and average-ticket buttons pass False.
            Dim f As New FrmSelVentasXDias(chFechaFin, True, cmdVentasXDias.Text)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                cmGrafCaja.MostrarReportXDias(cmdVentasXDias.Text, f._startDate, f._endDate, True, "", f._resultKey, False)

            End If

        End If
    End Sub

    Private Sub cmdVentasXMeses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVentasXMeses.Click

        If permisoUsuario() Then
            Dim f As New FrmSelVentasXDias(chFechaFin, False, cmdVentasXMeses.Text)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                cmGrafCaja.MostrarReportXMeses(cmdVentasXMeses.Text, f._startDate, f._endDate, True, "", f._resultKey, False)

            End If
        End If

    End Sub


    ''' <summary>
    ''' The licence type comes back as a String and is compared with the numeric cases after
    ''' conversion. Any value other than 0 or 1 leaves the result True. A False result shows the
    ''' expiry notice modally and closes this form. FormClosing then clears the shared instance, and
    ''' the caller gets False and skips its report.
    ''' </summary>
    Private Function permisoUsuario() As Boolean
        Dim resultado As Boolean = True

        Dim u As New Utilidades.Utilidades1(Me.DataAccess, SettingText1, SettingText2, SettingText5, Application.StartupPath)
        Dim tipoLic As String = u.ObtenerTipoLic

        Select Case tipoLic

            Case 0 'sin licenciar
                resultado = True

            Case 1 'bloqueo estudio
                resultado = u.ComprobarFechas(tipoLic) 'Nos indica el bloque de fechas

        End Select

        'Sacamos la ventana emergente en la que se le informa que se ha caducado o que una opcion no esta permitida
        If Not resultado Then
            Dim f As New Avisos.frmModCaducado(PrimaryConnection, SettingText1, SettingText2, Resizer, SettingText3)
            f.ShowDialog()
            Me.Close()
        End If

        Return resultado
    End Function

    Private Sub cmdComparacion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComparacion.Click
        If permisoUsuario() Then
            Dim f As New FrmSelComparacion(chFechaFin, cmdComparacion.Text)

            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' A mode equal to traducir(47979) compares whole years. Any other mode compares
                ' the chosen month range.
                If f._selectionMode = traducir(47979) Then

                    cmGrafCaja.MostrarComparacionAnyos(cmdComparacion.Text, f._selectedFromYear, f._selectedToYear, f.ch_Completo.Checked, "", f._resultCode)
                Else
                    cmGrafCaja.MostrarComparacionMeses(cmdComparacion.Text, f._selectedFromYear, f._selectedToYear, f._selectedFromMonth, f._selectedToMonth, f.ch_Completo.Checked, "", f._resultCode)
                End If

            End If
        End If
    End Sub


    Private Sub cmdVentasXAños_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVentasXAños.Click

        If permisoUsuario() Then

            cmGrafCaja.MostrarVentasXAnyos(cmdVentasXAños.Text, "")

        End If
    End Sub


    ''' <summary>
    ''' One handler serves four buttons and dispatches on the button's Name against translated
    ''' names. A designer name that matches none of the cases does nothing.
    ''' </summary>
    Private Sub cmdVentasXEmpleados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            cmdVentasXEmpleados.Click, cmdComparacionVentasXEmpleados.Click, cmdVentasUnEmpleado.Click, cmdComparacionVentasUnEmpleado.Click

        If permisoUsuario() Then
            Dim b As Button = CType(sender, Button)
            Select Case b.Name
                Case traducir(46361)
                    'Consultamos el tipo de comparativa

                    Dim f As New FrmSeleccion(chFechaFin)
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim mes As Integer = 0

                        Select Case f.SelectedView

                            Case traducir(47972)
                                mes = f.MonthFrom

                        End Select

                        ' Nothing is passed as the employee here. The single-employee branches
                        ' pass the employee chosen in frmSeleccionEmpleados instead.
                        cmGrafVentasEmp.MostrarVentasXEmpleados(cmdVentasXEmpleados.Text, Nothing, f.YearFrom, mes, f.ch_Completo.Checked, "", f.ChoiceResult)
                    End If

                Case traducir(46300) 'Comparacion
                    Dim f As New FrmSelComparacion(chFechaFin, cmdComparacionVentasXEmpleados.Text)
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim mes As Integer = 0

                        ' The comparison dialog reports a month choice as traducir(47988), while
                        ' FrmSeleccion reports it through SelectedView as traducir(47972).
                        Select Case f._selectionMode

                            Case traducir(47988)
                                mes = f._selectedFromMonth

                        End Select


                        cmGrafVentasEmp.MostrarVentasXEmpleadosComparacion(cmdComparacionVentasXEmpleados.Text, Nothing, f._selectedFromYear, f._selectedToYear, mes, f.ch_Completo.Checked, "", f._resultCode)

                    End If
                Case traducir(46261) 'Ventas de un solo empleado
                    Dim f As New frmSeleccionEmpleados
                    ' The employee is chosen before the period. Cancelling either of the two
                    ' dialogs stops without a report.
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim f2 As New FrmSeleccion(chFechaFin)
                        If f2.ShowDialog = Windows.Forms.DialogResult.OK Then
                            Dim mes As Integer = 0

                            Select Case f2.SelectedView

                                Case traducir(47972)
                                    mes = f2.MonthFrom

                            End Select

                            cmGrafVentasEmp.MostrarVentasXEmpleados(cmdVentasUnEmpleado.Text, f.SelectedEmployee, f2.YearFrom, mes, f2.ch_Completo.Checked, "", f2.ChoiceResult)
                        End If
                    End If

                Case traducir(46200) 'Comparacion de un empleado
                    Dim f As New frmSeleccionEmpleados
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                        'Preguntamos si es por meses o años 
                        Dim f2 As New FrmSelComparacion(chFechaFin, cmdComparacionVentasUnEmpleado.Text)
                        If f2.ShowDialog = Windows.Forms.DialogResult.OK Then
                            Dim mes As Integer = 0

                            Select Case f2._selectionMode

                                Case traducir(47988)
                                    mes = f2._selectedFromMonth

                            End Select

                            cmGrafVentasEmp.MostrarVentasXEmpleadosComparacion(cmdComparacionVentasUnEmpleado.Text, f.SelectedEmployee, f2._selectedFromYear, f2._selectedToYear, mes, f2.ch_Completo.Checked, "", f2._resultCode)

                        End If
                    End If

            End Select

        End If
    End Sub


    Private Sub cmdVentasXSecciones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            cmdVentasXSecciones.Click, cmdVentasXSeccionesComparado.Click

        If permisoUsuario() Then
            Dim Tserie As Integer = 0
            ' mes is declared outside the Select so both branches start from 0 and set it only for
            ' a month view.
            Dim mes As Integer = 0

            Dim b As Button = CType(sender, Button)
            Select Case b.Name

                Case traducir(46929)

                    Dim f As New FrmSeleccion(chFechaFin)
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then

                        Select Case f.SelectedView

                            Case traducir(47972)
                                mes = f.MonthFrom

                        End Select


                        ' A single-year report passes 0 as the second year. The comparison branch
                        ' passes the real end year.
                        cmGrafVentasSecciones.MostrarReportXSecciones(b.Text, f.YearFrom, 0, mes, f.ch_Completo.Checked, "", f.ChoiceResult)

                    End If

                Case traducir(46733)
                    Dim f As New FrmSelComparacion(chFechaFin, b.Text)
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then

                        Select Case f._selectionMode

                            Case traducir(47988)
                                mes = f._selectedFromMonth

                        End Select


                        cmGrafVentasSecciones.MostrarReportXSecciones(b.Text, f._selectedFromYear, f._selectedToYear, mes, f.ch_Completo.Checked, "", f._resultCode)

                    End If

            End Select


        End If
    End Sub

    'Grafica que permite obtener la venta por tipo en un año o un mes
    Private Sub cmdVentasXTipoTarta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVentasXTipoComparado.Click, cmdVentasXTipoTarta.Click

        If permisoUsuario() Then
            Dim b As Button = CType(sender, Button)
            Dim mes As Integer = 0

            Select Case b.Name
                Case traducir(46890)

                    ' The extra True argument changes how the selection dialog is built for this
                    ' chart. Neither branch of this report passes a result code.
                    Dim f As New FrmSeleccion(chFechaFin, True)
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then

                        Select Case f.SelectedView

                            Case traducir(47972)
                                mes = f.MonthFrom

                        End Select


                        cmGrafVentasXTipo.MostrarReportXTipoVenta(b.Text, f.YearFrom, 0, mes, f.ch_Completo.Checked, "")

                    End If

                Case traducir(46968) 'comparacion

                    Dim f As New FrmSelComparacion(chFechaFin, b.Text, True)
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then

                        Select Case f._selectionMode

                            Case traducir(47988)
                                mes = f._selectedFromMonth

                        End Select



                        cmGrafVentasXTipo.MostrarReportXTipoVenta(b.Text, f._selectedFromYear, f._selectedToYear, mes, f.ch_Completo.Checked, "")

                    End If

            End Select

        End If
    End Sub

    'Grafica que permite conocer la venta por formas de pago en cada mes para el año actual
    Private Sub cmdVentasXFormasPago_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    cmdVentasXFormasPago.Click, cmdVentasXFormasPagoComparado.Click

        If permisoUsuario() Then
            Dim b As Button = CType(sender, Button)
            Dim mes As Integer = 0

            Select Case b.Name
                Case traducir(46849)

                    ' Built the same way as the sales-by-type chart, with the same flagged dialogs
                    ' and no result code.
                    Dim f As New FrmSeleccion(chFechaFin, True)
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then

                        Select Case f.SelectedView

                            Case traducir(47972)
                                mes = f.MonthFrom

                        End Select


                        cmGrafVentasXFormaPago.MostrarReportXFormasDePago(b.Text, f.YearFrom, 0, mes, f.ch_Completo.Checked, "")

                    End If

                Case traducir(46790)

                    Dim f As New FrmSelComparacion(chFechaFin, b.Text, True)
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then

                        Select Case f._selectionMode

                            Case traducir(47988)
                                mes = f._selectedFromMonth

                        End Select


                        cmGrafVentasXFormaPago.MostrarReportXFormasDePago(b.Text, f._selectedFromYear, f._selectedToYear, mes, f.ch_Completo.Checked, "")

                    End If
            End Select

        End If
    End Sub

    Private Sub cmdVentasXprod_Click(sender As Object, e As EventArgs) Handles cmdVentasXprod.Click
        Dim form As frmEstadXProducto
        ' Goes through frmEstadXProducto.Instance with the same shared connection and settings
        ' this form was built with, so that form is reused if it is already open.
        form = frmEstadXProducto.Instance(PrimaryConnection, SettingText1, SettingText2, Resizer, SettingText3)
        form.Show()
    End Sub

    Private Sub ImagenTitulo_Click(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
        ' Clicking the title image shows the running assembly's name in lblDll.
        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName().Name
        lblDll.Visible = True
    End Sub

    Private Sub cmdTicketMedio_Click(sender As Object, e As EventArgs) Handles cmdTicketMedio.Click
        If permisoUsuario() Then

            ' False gives the month-based dialog, as in cmdVentasXMeses_Click. The chosen dates
            ' and result key go to the average-ticket listing.
            Dim f As New FrmSelVentasXDias(chFechaFin, False, cmdTicketMedio.Text)
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then

                cmGrafCaja.CrearListadoTicketMedioXMeses(cmdTicketMedio.Text, f._startDate, f._endDate, True, "", f._resultKey, False)

            End If

        End If
    End Sub


End Class
