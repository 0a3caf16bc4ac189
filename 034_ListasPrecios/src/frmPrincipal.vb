' Lists price lists and discounts grouped from the Descuentos table in gridPromosDescuentos, and
' lets the user add or edit them in frmAltaTarifa or delete them. One constructor takes the
' connection and settings from a caller, and the other builds them itself from a local config
' database and Usuarios_tbl. Both constructors store their values in shared fields first and then
' call lanzarPrincipal, which builds the controls and applies colour, scaling and translation. A
' grid click stores the row index in fila, which cmdModificar and cmdEliminar then read. The
' resize handlers keep the last applied size, so that miTamaño always rescales the contents from
' the old dimensions to the new ones.
Imports System.Data.OleDb
Imports Utilidades
Imports ConfRegional

Public Class frmPrincipal 

    ''' <summary>
    ''' Row index taken from the latest grid click, and -1 after a click on the header row; the
    ''' modify and delete handlers pick their row with it.
    ''' </summary>
    Private fila As Integer = 555
    Private conexionInformes As OleDbConnection
    ''' <summary>
    ''' Size of the form after the last rescale; each resize path passes it to CambiarTamaño as the
    ''' starting size and then overwrites it with the result.
    ''' </summary>
    Dim TamañoOriginal_anchura As Double
    Dim TamañoOriginal_Altura As Double
    ''' <summary>
    ''' Last window state other than Minimized, so that frmPrincipal_Resize can tell a restore from
    ''' maximized.
    ''' </summary>
    Dim EstadoAnterior As FormWindowState = FormWindowState.Normal

    ''' <summary>
    ''' The shared fields must be filled before lanzarPrincipal, because it and AplicarIdioma read
    ''' them; obtenerNombreBD needs connBD, which is set here.
    ''' </summary>
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idiomaTrad As String)

        conBD = conexion
        connBD = New ConexionBD(conBD)
        miDisco = disco
        miProcesador = proc
        miTamaño = tamaño
        miIdiomaPorDefecto = idiomaTrad
        miNombreFormulario = miDisco & miProcesador

        AbroConexionInformes()

        nombreBD = obtenerNombreBD()

        lanzarPrincipal()

    End Sub

    ''' <summary>
    ''' Disk and processor are read first, because Redimensionar and miNombreFormulario are built
    ''' from them.
    ''' </summary>
    Public Sub New()

        'abro la conexion al abrir el form
        ObtenerDisco_Procesador(miDisco, miProcesador)

        ' AbroConexion sets conBD, which ConexionBD and Redimensionar receive on the next lines.
        AbroConexion()
        connBD = New ConexionBD(conBD)
        miTamaño = New Redimensionar(conBD, miDisco, miProcesador)
        miNombreFormulario = miDisco & miProcesador
        AbroConexionInformes()
        nombreBD = obtenerNombreBD()

        'rescato idioma por defecto de la bbdd para que pase al general
        miIdiomaPorDefecto = "ES"
        Dim Reader As DataTableReader
        ' Only the first user row is read; with no rows, or a null idioma, the language stays
        ' "ES".
        Reader = connBD.ConsultaBD_DataTableReader("select top 1 idioma from Usuarios_tbl")
        If Reader.Read Then
            miIdiomaPorDefecto = IIf(IsDBNull(Reader("idioma")), "ES", Reader("idioma"))
        End If

        lanzarPrincipal()

    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click

        ' Cleared so that the next Instance call builds a new form instead of activating this one.
        m_FormDefInstance = Nothing
        Me.Close()

    End Sub
    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The form builds a fresh ConexionBD over conBD on each load before the list is filled.
        connBD = New ConexionBD(conBD)
        PantallaInicial()

    End Sub

    Sub PantallaInicial()
        cargaListado()
        ColorearControl(Frame4)
    End Sub

    Private Sub ImagenTitulo_Click(sender As Object, e As EventArgs)

        ' No Handles clause is attached here, since lblDll_Click handles ImagenTitulo.Click.
        ' Replace is case-sensitive and the leading space is kept, so the title "listas de precios
        ' norte" gives logos\ norte.jpg. The file is opened only if it exists.
        If System.IO.File.Exists(Application.StartupPath & "\logos\" & LCase(Replace(lblTitulo.Text, "listas de precios", "")) & ".jpg") Then
            Process.Start(Application.StartupPath & "\logos\" & LCase(Replace(lblTitulo.Text, "listas de precios", "")) & ".jpg")
        End If

    End Sub

    Private Sub Bandera_Click(sender As Object, e As EventArgs) Handles Bandera.Click

        ' The regional settings window opens modeless and shares this form's connection, disk,
        ' processor, size and language.
        Dim frmConf As New ConfRegional.frm_Principal(conBD, miDisco, miProcesador, miTamaño, miIdiomaPorDefecto)
        frmConf.Show()

    End Sub

    Private Sub cmdNueva_Click(sender As Object, e As EventArgs) Handles cmdNueva.Click

        ' The id 0 is passed here, where cmdModificar passes the row's identificador. The list
        ' reloads only when the dialog returns OK.
        Dim frm As New frmAltaTarifa(0)
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cargaListado()
        End If

    End Sub

    Private Sub cargaListado()

        Dim consulta As String = ""

        ' Groups Descuentos into one row per id, name and date range, and nProd counts the
        ' non-null IdRef values in each group. Dates come back as text, with 5 March 2024 shown as
        ' 05/03/2024. The modify and delete handlers read the identificador column by that alias.
        consulta = "select idDescuento as identificador, nombre as 'nombre promo', FORMAT(FechaDesde,'dd/MM/yyyy') as Desde, FORMAT(FechaHasta,'dd/MM/yyyy') as Hasta, count(IdRef) as nProd from Descuentos" &
                " group by idDescuento, nombre, FechaDesde, FechaHasta"

        Dim da As OleDbDataAdapter
        Dim ds As New DataSet()
        da = New OleDbDataAdapter(consulta, conBD)
        ds.Reset()
        Dim row As Integer = da.Fill(ds, "Descuentos")
        gridPromosDescuentos.DataSource = ds.Tables("Descuentos")

    End Sub

    Private Sub gridPromosDescuentos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridPromosDescuentos.CellClick

        cmdModificar.Visible = True
        cmdEliminar.Visible = True
        ' A click on the header row has RowIndex -1, so fila is -1 then.
        fila = -1

        If e.RowIndex > -1 Then
            fila = e.RowIndex
            cmdModificar.Visible = True
            cmdEliminar.Visible = True
        End If

    End Sub

    Private Sub cmdEliminar_Click(sender As Object, e As EventArgs) Handles cmdEliminar.Click

        ' The prompt shows cell 0, which is identificador because it is the first column of the
        ' query.
        If MsgBox("¿Desea eliminar la tarifa/descuento: " & gridPromosDescuentos.Rows(fila).Cells(0).Value & "?", vbYesNo, "Eliminar tarifa") = vbYes Then
            ' The same idDescuento is removed from Descuentos, Publicacion_Ventas and Condiciones.
            ' Each id is read from the grid before cargaListado rebinds it.
            connBD.Delete_BD_Local("Descuentos", DiscoLocal, ProcesadorLocal, "idDescuento = " & gridPromosDescuentos.Rows(fila).Cells("identificador").Value)
            connBD.Delete_BD_Local("Publicacion_Ventas", DiscoLocal, ProcesadorLocal, "idDescuento = " & gridPromosDescuentos.Rows(fila).Cells("identificador").Value)
            connBD.Delete_BD_Local("Condiciones", DiscoLocal, ProcesadorLocal, "idDescuento = " & gridPromosDescuentos.Rows(fila).Cells("identificador").Value)
            cargaListado()
        End If

    End Sub

    Private Sub cmdModificar_Click(sender As Object, e As EventArgs) Handles cmdModificar.Click

        ' The dialog opens on the selected row's identificador.
        Dim frm As New frmAltaTarifa(gridPromosDescuentos.Rows(fila).Cells("identificador").Value)
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cargaListado()
        End If

    End Sub

    Private Sub Frame4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frHijo.Paint

    End Sub

    Private Sub ListBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label12.Paint, Label1.Paint
        ' sender is an Object used late-bound, and its background is reset to transparent on every
        ' paint of Label12 and Label1.
        sender.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Handles ImagenTitulo.Click and shows the name of the running assembly.
    ''' </summary>
    Private Sub lblDll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImagenTitulo.Click

        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
        lblDll.Visible = True

    End Sub

    Private Shared m_FormDefInstance As frmPrincipal

    ''' <summary>
    ''' Holds a single shared form. A new one is built only when none exists or the old one is
    ''' disposed; otherwise the existing form is activated and the arguments are ignored.
    ''' </summary>
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idiomaTrad As String) As frmPrincipal

        Get

            If m_FormDefInstance Is Nothing OrElse m_FormDefInstance.IsDisposed Then
                m_FormDefInstance = New frmPrincipal(conexion, disco, proc, tamaño, idiomaTrad)

            Else
                m_FormDefInstance.Activate()

            End If

            Return m_FormDefInstance

        End Get

    End Property

    ''' <summary>
    ''' InitializeComponent runs here rather than in the constructors, so both constructors build
    ''' the controls the same way.
    ''' </summary>
    Sub lanzarPrincipal()

        InitializeComponent()

        ' The colour settings key is the assembly name, then LibreriaRef, then the full type name.
        miColorear = New Colorear(conBD, miDisco, miProcesador, Reflection.Assembly.GetExecutingAssembly().GetName().Name & LibreriaRef & Me.GetType.ToString)
        miColorear.ColorearFormulario(Me)
        miTamaño.ObtenerDimensiones(TamañoOriginal_anchura, TamañoOriginal_Altura)
        ' CambiarTamaño takes the form, the from size, the to size and the minimum zoom. Here it
        ' scales from the designed size to the values ObtenerDimensiones left in the fields.
        miTamaño.CambiarTamaño(Me, Me.Width, Me.Height, TamañoOriginal_anchura, TamañoOriginal_Altura, miMinZoom)
        TamañoOriginal_anchura = Me.Width
        TamañoOriginal_Altura = Me.Height

        AplicarIdioma()
        ' frmAltaTarifa works with this same connection, size and language.
        FrmAppWeb.Recibir(conBD, miDisco, miProcesador, miTamaño, miIdiomaPorDefecto)

    End Sub

    Private Sub AplicarIdioma()

        ' Text is translated only for languages other than "ES"; otherwise the designer text
        ' stays.
        If miIdiomaPorDefecto <> "ES" Then
            miIdioma = New Idiomas
            miIdioma.TraducirFormulario(conBD, Me)
        End If

    End Sub

    Sub AbroConexionInformes()
        ' The connection to reportes.accdb, next to the executable, is created here but not
        ' opened.
        Dim strCnx As String = "Provider =Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\reportes.accdb"
        conexionInformes = New OleDbConnection(strCnx)
    End Sub

    Private Sub AbroConexion()

        Dim miConexion As ConexionBD
        miConexion = ConexionBD.AbrirConexion
        conBD = miConexion._conexion

    End Sub

    Function obtenerNombreBD() As String

        Dim nombreAux As String = ""

        ' For a DataSource of C:\datos\tienda.accdb this gives TIENDA.ACCDB. When the connection
        ' string contains vlcenter or vlsatelite, in any case, conBD.Database is used instead.
        nombreAux = Split(System.IO.Path.GetFileName(conBD.DataSource), "\")(0)
        If LCase(connBD._conexion.ConnectionString).Contains("vlcenter") Or LCase(connBD._conexion.ConnectionString).Contains("vlsatelite") Then
            nombreAux = conBD.Database
        End If

        obtenerNombreBD = UCase(nombreAux)

    End Function

    Private Sub frmPrincipal_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        ' Size at the start of a drag, used by ResizeEnd as the from size.
        TamañoOriginal_anchura = Me.Width
        TamañoOriginal_Altura = Me.Height
    End Sub

    Private Sub frmPrincipal_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

        ' The form goes back to the starting size before scaling, so that a drag from 800x600 to
        ' 1000x750 scales from 800x600 to 1000x750. The result is then stored for the next resize.
        Dim ancho = Me.Width
        Dim alto = Me.Height

        Me.Width = TamañoOriginal_anchura
        Me.Height = TamañoOriginal_Altura

        miTamaño.CambiarTamaño(Me, TamañoOriginal_anchura, TamañoOriginal_Altura, ancho, alto, miMinZoom)

        TamañoOriginal_anchura = Me.Width
        TamañoOriginal_Altura = Me.Height

    End Sub

    Private Sub frmPrincipal_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Maximizing, and restoring from maximized, raise no ResizeBegin/ResizeEnd pair, so the same
        ' rescale runs here.
        Dim Restaurada As Boolean = Me.WindowState = FormWindowState.Normal AndAlso EstadoAnterior = FormWindowState.Maximized
        ' Minimized is never stored, so a restore after minimizing is compared with the state
        ' before it.
        If Me.WindowState <> FormWindowState.Minimized Then EstadoAnterior = Me.WindowState
        If Me.WindowState = FormWindowState.Maximized OrElse Restaurada Then

            Dim ancho = Me.Width
            Dim alto = Me.Height
            Me.Width = TamañoOriginal_anchura
            Me.Height = TamañoOriginal_Altura

            miTamaño.CambiarTamaño(Me, TamañoOriginal_anchura, TamañoOriginal_Altura, ancho, alto, miMinZoom)

            TamañoOriginal_anchura = Me.Width
            TamañoOriginal_Altura = Me.Height

        End If
    End Sub

    Private Sub fr_Zoom1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom1.Click
        ' From maximized, frmPrincipal_Resize scales the contents back on the restore; ReducirResolucion would scale them twice.
        If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal Else miTamaño.ReducirResolucion(Me)
    End Sub

    ''' <summary>
    ''' Each hover label shows while the pointer moves over its button and hides when the pointer
    ''' leaves.
    ''' </summary>
    Private Sub fr_Zoom1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub fr_Zoom1_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub fr_Zoom2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom2.Click

        ' Moves to the next colour index and recolours the whole form.
        miColorear.AumentarIndicecol()
        miColorear.ColorearFormulario(Me)

    End Sub

    Private Sub fr_Zoom2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub fr_Zoom2_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub fr_Zoom3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom3.Click
    End Sub

    Private Sub fr_Zoom3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub fr_Zoom3_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub fr_Zoom4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub fr_Zoom4_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub Bandera_MouseLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    Private Sub Bandera_MouseMove(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub tmrIdiomas_Tick(sender As Object, e As EventArgs) Handles tmrIdiomas.Tick

        ' Runs once, because the first tick turns the timer off; Frame4 then ends 5 pixels above
        ' lbIdiomas.
        tmrIdiomas.Enabled = False
        Frame4.Height = (lbIdiomas.Top - 5)

    End Sub

    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)

        ' Both values stay empty if LP_Disco_Procesador_tbl has no rows, and only the first row is
        ' read.
        disco = ""
        procesador = ""

        Dim conexionTemp As String = "Provider =Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Cfg\Config_Herramientas.ACCDB"
        Dim miConexionTemp As New OleDbConnection(conexionTemp)
        ' The connection opens before Try, so a failure to open leaves nothing for Finally to
        ' close; after that, Finally closes it even if the query throws.
        miConexionTemp.Open()
        Try
            Dim connBDTemp As New ConexionBD(miConexionTemp)
            Dim Reader As DataTableReader
            Reader = connBDTemp.ConsultaBD_DataTableReader("select * from LP_Disco_Procesador_tbl")
            If Reader.Read() Then
                disco = Reader("disco")
                procesador = Reader("procesador")
            End If

        Finally
            miConexionTemp.Close()
        End Try

    End Sub

End Class
