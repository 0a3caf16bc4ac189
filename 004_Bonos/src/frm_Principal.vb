' Main menu form that sets up the database connection, install location, layout helper and
' translation language, then opens the program's other windows from its buttons. Both constructors
' fill the same settings and end in lanzarPrincipal, which builds the controls, paints them and
' scales them; the parameterless one reads those settings itself, while the other takes them from
' its caller. Tam_IniX and Tam_IniY hold a size baseline that the three resize handlers read
' before scaling and rewrite afterwards, so each rescale starts from the last scaled size.
' Instance keeps a single open copy, which FormClosing releases.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
Imports App
Imports Utilidades

Partial Public Class frm_Principal
    ''' <summary>
    ''' Width of the form as last scaled; the resize handlers put the form back to this size before
    ''' asking FormLayout to scale from it, then store the new width.
    ''' </summary>
    Dim Tam_IniX As Double
    Dim Tam_IniY As Double
    ''' <summary>
    ''' Last window state other than Minimized, so Resize can tell a restore from maximized apart
    ''' from other Normal resizes.
    ''' </summary>
    Dim EstadoAnterior As FormWindowState = FormWindowState.Normal

    ''' <summary>
    ''' Built with the assembly name joined to this type's name; the second zoom button advances its
    ''' colour scheme and repaints through it.
    ''' </summary>
    Dim tColorear As Colorear
    ''' <summary>
    ''' Single copy handed out by Instance; cleared in FormClosing so the next call builds a fresh
    ''' form.
    ''' </summary>
    Private Shared instancia As frm_Principal
    Private conBD As ConexionBD

    ''' <summary>
    ''' Takes the connection, disk, folder, layout helper and language from the caller instead of
    ''' reading them; conBD must be set before obtenerNombreBD, and lanzarPrincipal comes last
    ''' because it uses tColorear and FormLayout.
    ''' </summary>
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String)

        ConexionActiva = conexion
        conBD = New ConexionBD(ConexionActiva)
        DiscoInstalacion = disco
        ProcesadorInstalacion = proc

        tColorear = New Colorear(ConexionActiva, DiscoInstalacion, ProcesadorInstalacion, Reflection.Assembly.GetExecutingAssembly.GetName.Name & StringTable.GetString(273) & Me.GetType.ToString)
        FormLayout = tamaño
        IdiomaTraduccion = idiomaTrad
        ' The disk and folder strings are joined with no separator, so any separator must already
        ' be part of one of them.
        RutaInstalacion = DiscoInstalacion & ProcesadorInstalacion
        NombreBaseDatos = obtenerNombreBD()
        lanzarPrincipal()
    End Sub
    ''' <summary>
    ''' Standalone start: reads disk and folder from the local database beside the executable, opens
    ''' its own connection, then reads the language from a settings query.
    ''' </summary>
    Public Sub New()

        ' Sino hay conexion abierta la abrimos
        ' recogemos el disco duro donde esta instalada el Peldetia, por si acaso hay mas de un disco duro en el PC
        ObtenerDisco_Procesador(DiscoInstalacion, ProcesadorInstalacion)

        ' ObtenerDisco_Procesador has to run first, because Redimensionar and Colorear below are
        ' built with the disk and folder it fills.
        Me.conBD = ConexionBD.AbrirConexion()
        ConexionActiva = conBD._conexion
        FormLayout = New Redimensionar(ConexionActiva, DiscoInstalacion, ProcesadorInstalacion)
        tColorear = New Colorear(ConexionActiva, DiscoInstalacion, ProcesadorInstalacion, Reflection.Assembly.GetExecutingAssembly.GetName.Name & StringTable.GetString(273) & Me.GetType.ToString)
        NombreBaseDatos = obtenerNombreBD()
        ' Default language, kept when the settings query returns no row or a null in the language
        ' column.
        IdiomaTraduccion = StringTable.GetString(134)
        RutaInstalacion = DiscoInstalacion & ProcesadorInstalacion

        Dim rs1 As DataTableReader
        rs1 = Me.conBD.ConsultaBD_DataTableReader(StringTable.GetString(33810))
        If rs1.Read Then
            IdiomaTraduccion = IIf(IsDBNull(rs1.Item(StringTable.GetString(33865))), StringTable.GetString(134), rs1.Item(StringTable.GetString(33865)))
        End If
        lanzarPrincipal()

    End Sub

    ''' <summary>
    ''' Creates the form only on the first call; later calls just bring the existing form forward
    ''' and ignore every argument, so a different connection or language has no effect until the
    ''' form has been closed.
    ''' </summary>
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String) As frm_Principal
        Get
            If instancia Is Nothing Then
                instancia = New frm_Principal(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                instancia.Activate()
            End If

            Return instancia
        End Get
    End Property


    ''' <summary>
    ''' InitializeComponent has to run first, since colouring and scaling walk the controls it
    ''' creates.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()

        ' *****************************
        ' colorear el formulario
        ' *****************************
        tColorear.ColorearFormulario(Me)
        ' *****************************
        ' Redimensionar el formulario
        ' *****************************


        FormLayout.ObtenerDimensiones(Tam_IniX, Tam_IniY)
        ' Scales from the designer size toward the stored layout dimensions; the last argument is
        ' true when the integer read from the resource blob is nonzero. The resulting size then
        ' becomes the baseline for the resize handlers.
        FormLayout.CambiarTamaño(Me, Me.Width, Me.Height, Tam_IniX, Tam_IniY, ResourceBlob.ReadInt32(11404) <> 0)
        Tam_IniX = Me.Width
        Tam_IniY = Me.Height
        ' ********************************************
        ' formatear label Zoom
        ' *********************************************
        FormatearZoom(Me)
    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombreBD As String
        nombreBD = ""
        ' The name is the data source's file name cut at the first occurrence of a string-table
        ' separator.
        nombreBD = Split(Path.GetFileName(ConexionActiva.DataSource), StringTable.GetString(3388))(0)

        ' When the connection string contains either of two marker strings, the connection's
        ' Database replaces the file-based name; this reads conBD, so both constructors set conBD
        ' before calling here.
        If LCase(conBD._conexion.ConnectionString).Contains(StringTable.GetString(22855)) Or LCase(conBD._conexion.ConnectionString).Contains(StringTable.GetString(22864)) Then
            nombreBD = ConexionActiva.Database
        End If
        nombreBD = UCase(nombreBD)
        Return nombreBD
    End Function


    ''' <summary>
    ''' Stores the size at the start of a drag so ResizeEnd can scale relative to it.
    ''' </summary>
    Private Sub Form1_ResizeBegin(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ResizeBegin
        Tam_IniX = Me.Width
        Tam_IniY = Me.Height
    End Sub

    Private Sub Form1_ResizeEnd(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ResizeEnd
        Dim WidthInicial As Double = Me.Width
        Dim HeightInicial As Double = Me.Height

        ' ES NECESARIO CONSERVAR LAS DIMENSIONES INICIALES PARA QUE EL AUTOAJUSTE SE REALILE SOBRE EL TAMAÑO INCIAL y no sabre el
        ' tamaño irreal que genera el desarrollador por estipulaciones de zoom de pantalla,etc
        ' SOLUCION ESTABLECER ESTAS LINEAS EN EL EVENTO RESIZEBEGIN y guardar el dimensionado inicial en una variable publica

        Me.Width = Tam_IniX
        Me.Height = Tam_IniY
        ' Example: a drag from 800x600 to 1000x750 sets the form back to 800x600, then asks
        ' FormLayout to scale toward 1000x750; the scaled size becomes the new baseline.
        FormLayout.CambiarTamaño(Me, Tam_IniX, Tam_IniY, WidthInicial, HeightInicial, ResourceBlob.ReadInt32(11568) <> 0)
        Tam_IniX = Me.Width
        Tam_IniY = Me.Height
    End Sub

    ''' <summary>
    ''' Only maximizing and restoring from maximized are rescaled here. Normal drags are handled by ResizeEnd.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' True only when this Resize leaves Maximized for Normal; it must be worked out before
        ' EstadoAnterior is overwritten on the next line.
        Dim Restaurada As Boolean = Me.WindowState = FormWindowState.Normal AndAlso EstadoAnterior = FormWindowState.Maximized
        ' Minimized is not recorded, so the state from before a minimize is still known when the
        ' window comes back.
        If Me.WindowState <> FormWindowState.Minimized Then EstadoAnterior = Me.WindowState
        ' Same reset-and-scale steps as ResizeEnd, run when the window is maximized or restored
        ' from maximized.
        If Me.WindowState = FormWindowState.Maximized OrElse Restaurada Then
            Dim WidthInicial As Double = Me.Width
            Dim HeightInicial As Double = Me.Height
            Me.Width = Tam_IniX
            Me.Height = Tam_IniY
            FormLayout.CambiarTamaño(Me, Tam_IniX, Tam_IniY, WidthInicial, HeightInicial, ResourceBlob.ReadInt32(11576) <> 0)
            Tam_IniX = Me.Width
            Tam_IniY = Me.Height
        End If
    End Sub


    Private Sub fr_Zoom1_Click(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        ' permite redimensionar el tamaño de la resolucion del monitor para hacer mas legible los elementos del formulario
        ' procede a realizar un zoom 
        ' ReducirResolucion rescales the restore itself, so Resize must not rescale it again.
        EstadoAnterior = FormWindowState.Normal
        ' With EstadoAnterior set to Normal, Restaurada stays false in Resize while this call
        ' runs, so only a Maximized state would still trigger a rescale there.
        FormLayout.ReducirResolucion(Me)
    End Sub

    Private Sub fr_Zoom1_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom1.MouseMove
        ' Each hover label is shown while the pointer moves over its button and hidden again on
        ' MouseLeave.
        LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub fr_Zoom1_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub
    Private Sub fr_Zoom2_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub fr_Zoom2_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub fr_Zoom3_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub fr_Zoom3_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub fr_Zoom4_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub fr_Zoom4_MouseLeave(sender As Object, e As EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub fr_Zoom4_Click(sender As Object, e As EventArgs) Handles fr_Zoom4.Click
        ' forzar cerrar app
        Dim proceso As Process = Process.Start(Application.StartupPath & StringTable.GetString(39121))

        proceso.WaitForExit()
        proceso.Close()
    End Sub

    Private Sub Bandera_MouseMove(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub Bandera_MouseLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    ''' <summary>
    ''' Moves the form on to the next colour scheme and repaints it.
    ''' </summary>
    Private Sub fr_Zoom2_Click(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        ' The scheme index is advanced before repainting so the new colours show at once.
        tColorear.AumentarIndicecol()
        tColorear.ColorearFormulario(Me)
    End Sub

    Private Sub fr_Zoom3_Click(sender As Object, e As EventArgs) Handles fr_Zoom3.Click
        ' Opens the language frame down to the bottom of the list; when the resource flag is
        ' nonzero, the timer collapses it again on its first tick.
        tmrIdiomas.Enabled = ResourceBlob.ReadInt32(11620) <> 0
        Frame4.Height = lbIdiomas.Top + lbIdiomas.Height
    End Sub

    Private Sub lbIdiomas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbIdiomas.SelectedIndexChanged
        Dim cadena As String
        cadena = StringTable.GetString(39148) & lbIdiomas.SelectedItem & StringTable.GetString(39199) & StringTable.GetString(39230) & StringTable.GetString(39235)
        ' No is the default button; only Yes writes the chosen language to the local database.
        Select Case MsgBox(cadena, vbInformation + vbYesNo + vbDefaultButton2, StringTable.GetString(39393))
            Case Is = vbYes
                Me.conBD.Update_BD_Local(StringTable.GetString(39422), StringTable.GetString(39439) & lbIdiomas.SelectedItem & StringTable.GetString(6037), "", ResourceBlob.ReadInt32(11632) <> 0, "", ResourceBlob.ReadInt32(11636) <> 0, "", "", "", CLng(ResourceBlob.ReadInt32(11640)))
            Case Else
        End Select
        ' The frame is collapsed to 22 above the list top whether or not the change was confirmed.
        Frame4.Height = lbIdiomas.Top - 22
    End Sub

    Private Sub tmrIdiomas_Tick(sender As Object, e As EventArgs) Handles tmrIdiomas.Tick
        ' The timer runs once: it disables itself and collapses the frame further than the
        ' selection handler does, 50 against 22 above the list top.
        tmrIdiomas.Enabled = False
        Frame4.Height = lbIdiomas.Top - 50
    End Sub

    ''' <summary>
    ''' Reads disk and folder from the first row of a query on a database file in the application
    ''' folder; both stay empty when no row comes back, and Finally closes the connection even if
    ''' the query throws.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Para obtener el disco usado por Peldetia
        '**************************************************
        disco = ""
        procesador = ""
        Dim cadena As String
        cadena = StringTable.GetString(21642) & Application.StartupPath & StringTable.GetString(21735)
        Dim newconBD As New OleDbConnection(cadena)
        newconBD.Open()
        Try
            ' en el MDB obtenemos el ultimo acceso
            Dim rs As DataTableReader
            Dim conBD As New ConexionBD(newconBD)
            rs = conBD.ConsultaBD_DataTableReader(StringTable.GetString(32719))
            If rs.Read Then
                disco = rs.Item(StringTable.GetString(32780))
                procesador = rs.Item(StringTable.GetString(32791))
            End If

        Finally
            newconBD.Close()
        End Try
    End Sub

    Private Sub frm_Principal_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Clearing instancia lets Instance build a new form after this one closes.
        instancia = Nothing
    End Sub

    Private Sub frm_Principal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Relies on NombreBaseDatos, which both constructors set before the form loads.
        mostrarMenu()
        ' *********************************************************
        ' Colorear
        ' *********************************************************
        ColorearFormulario(Frame4)
        ConfigurarBotonListados(conBD, cmdListados)
    End Sub

    '*****************************************************
    ' c: si estamos en una bd de solo un resto y que no sea propios la ocultamos
    ' pack empresa solo propios
    ' pack de cliente en todos, aunque sera un pack del cliente con laboratorio propio
    '****************************************************
    Private Sub mostrarMenu()
        ' Ocultamos opcion a pack
        Dim c As String
        c = UCase(NombreBaseDatos)

        ' cmdPack is made visible only when the upper-cased name equals one of the three names in
        ' the Case list; this name and any other value exit first and leave it as designed.
        If c = StringTable.GetString(39454) Then Exit Sub

        Select Case c
            Case StringTable.GetString(39475), StringTable.GetString(39492), StringTable.GetString(39499)

            Case Else
                Exit Sub
        End Select
        cmdPack.Visible = True
    End Sub

    Private Sub Bandera_Click_1(sender As Object, e As EventArgs) Handles Bandera.Click
        ' A new regional settings form is opened on each click, given this form's connection,
        ' location, layout helper and language.
        Dim frm As New ConfRegional.frm_Principal(ConexionActiva, DiscoInstalacion, ProcesadorInstalacion, FormLayout, IdiomaTraduccion)
        frm.Show()
    End Sub


    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub cmdServicios_Click(sender As Object, e As EventArgs) Handles cmdServicios.Click
        ' This button and cmdPack both get the form through frm_AltaBono.Instance and differ only
        ' in the title string passed.
        Dim cServicios As frm_AltaBono = frm_AltaBono.Instance("ALTA BONOS")
        cServicios.Show()

    End Sub

    Private Sub cmdPack_Click(sender As Object, e As EventArgs) Handles cmdPack.Click
        Dim cPack As frm_AltaBono = frm_AltaBono.Instance("ALTA BONOS PACK")
        cPack.Show()
    End Sub

    Private Sub frm_Principal_FormClosed(sender As Object, e As FormClosedEventArgs)
    End Sub

    Private Sub cmdListados_Click(sender As Object, e As EventArgs) Handles cmdListados.Click
        ' Receives the same connection, location and language, but not the layout helper.
        Dim listados As Listados_Principal.frmOpciones = Listados_Principal.frmOpciones.Instance(ConexionActiva, DiscoInstalacion, ProcesadorInstalacion, IdiomaTraduccion)
        listados.Show()
    End Sub

    Private Sub ImagenTitulo_Click_3(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
        ' Clicking the title image reveals the name of the running assembly.
        lblDll.Text = Reflection.Assembly.GetExecutingAssembly.GetName.Name
        lblDll.Visible = True
    End Sub
End Class
