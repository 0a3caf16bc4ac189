' Main menu window of the stock module. It fills the shared AppState with the connection and
' settings, then opens the stock, order, movement, listing and report windows from its buttons.
' Both constructors store AppState values, create the report connection object, derive
' CurrentLocale from the database name and only then call lanzarPrincipal. lanzarPrincipal runs
' InitializeComponent, so no control exists before that call. Most menu handlers run the
' EsVersionCaducada check first and, on a match, show Avisos.frmModCaducado and close this menu
' instead of opening the target.
Imports System.Data.OleDb
Imports Utilidades
Imports Core
Public Class frmPrincipal


#Region "Declaraciones"

    ''' <summary>
    ''' Query wrapper over AppState.MainConnection. It is rebuilt in each constructor and again in
    ''' Load, so it wraps whichever connection AppState holds at that moment.
    ''' </summary>
    Dim conex As ConexionBD
    ''' <summary>
    ''' Ancho and Alto hold the last accepted form size. The resize handlers use them as the old
    ''' size when scaling, then store the new result.
    ''' </summary>
    Dim Ancho As Double
    Dim Alto As Double

    ''' <summary>
    ''' The single open window handed out by Instance. FormClosing clears it so the next call builds
    ''' a new form.
    ''' </summary>
    Private Shared _instance As frmPrincipal

    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String)
        MyBase.New()
        AppState.MainConnection = conexion
        conex = New ConexionBD(AppState.MainConnection)
        AppState.LookupTable = disco
        AppState.LookupKey = proc
        AppState.Resizer = tamaño
        AppState.ConfigPath = idiomaTrad
        AppState.ConnectionString = AppState.LookupTable & AppState.LookupKey
        ' Only creates the report OleDbConnection object; Button1_Click opens it on demand.
        AbroConexionInformes()
        AppState.CurrentLocale = obtenerNombreBD()
        lanzarPrincipal()
    End Sub


    ''' <summary>
    ''' Self-contained start. It reads disco and proc from the local database, opens its own
    ''' connection, builds a Redimensionar from those values and looks up the stored configuration
    ''' path.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Fills LookupTable and LookupKey ByRef. Both stay empty strings when the local query
        ' returns no row.
        ObtenerDisco_Procesador(AppState.LookupTable, AppState.LookupKey)
        ' AbrirConexion returns a ConexionBD whose underlying connection becomes the shared one.
        ' conex is then rebuilt around that same connection object.
        conex = ConexionBD.AbrirConexion
        AppState.MainConnection = conex._conexion
        conex = New ConexionBD(AppState.MainConnection)
        AppState.Resizer = New Utilidades.Redimensionar(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey)
        AppState.ConnectionString = AppState.LookupTable & AppState.LookupKey
        AbroConexionInformes()
        AppState.CurrentLocale = obtenerNombreBD()
        Dim ta As DataTableReader
        ' Default path, kept when the query returns no row or a NULL Valor.
        AppState.ConfigPath = StringPool.GetString(949)

        ' Only the row with key IdiomaTrad and user '0' is wanted; if several rows match, only the
        ' first is read.
        ta = conex.ConsultaBD_DataTableReader("select Valor,Descripcion from Configuracion where clave='IdiomaTrad' and usuario='0'")
        If ta.Read() Then
            ' IIf evaluates both branches, which is harmless here because both are plain reads.
            AppState.ConfigPath = IIf(IsDBNull(ta("valor")), StringPool.GetString(949), ta("valor"))
        End If
        ta.Close()
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' Brings an existing window to the front or creates a new one. When a window already exists,
    ''' all arguments are ignored.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As frmPrincipal
        Get
            If _instance Is Nothing Then
                _instance = New frmPrincipal(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

#End Region

#Region "eventos"


    ''' <summary>
    ''' Backs out one level at a time. It hides the frConsInterno panel if it is showing, otherwise
    ''' frEntradas, and closes the form only when neither panel is visible.
    ''' </summary>
    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        If frConsInterno.Visible Then
            frConsInterno.Visible = EmbeddedResourceReader.ReadInt32(6212) <> 0
        ElseIf frEntradas.Visible = True Then
            frEntradas.Visible = EmbeddedResourceReader.ReadInt32(6216) <> 0
        Else
            Me.Close()
        End If
    End Sub
    Private Sub frmPrincipal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Without this reset, Instance would keep returning the disposed form.
        _instance = Nothing
    End Sub
    Private Sub frmPrincipal_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        conex = New ConexionBD(AppState.MainConnection)
        ' Must run after conex is rebuilt, because CargarListaEmpleados queries through it. It
        ' also needs the PrimaryColor and SecondaryColor set in lanzarPrincipal.
        AppState.PendingItems = CargarListaEmpleados()
        AppState.ApplyPanelVisibility(Me.Frame4)


        ' CurrentLocale comes from obtenerNombreBD. Every name except BELDETEC is matched as a
        ' substring, and BELDETEC only matches exactly.
        If AppState.CurrentLocale.Contains("STOCK") Or AppState.CurrentLocale.Contains("BRARETOR") Or AppState.CurrentLocale.Contains("VALNONOR") Or _
           AppState.CurrentLocale = "BELDETEC" Or AppState.CurrentLocale.Contains("VALDERIX") Or AppState.CurrentLocale.Contains("SELNEVEL") Or AppState.CurrentLocale.Contains("MORENA") Or AppState.CurrentLocale.Contains("MELREVIO") Or AppState.CurrentLocale.Contains("SYRONIX") Then
            ' Only for these database names does cmdCInterno's visibility change. The help audio
            ' type is 9 for them and 10 for every other name.
            cmdCInterno.Visible = EmbeddedResourceReader.ReadInt32(6228) <> 0
            Me.LocucionVoz1.AudiosTipoProgramaAyuda = "9"
        Else
            Me.LocucionVoz1.AudiosTipoProgramaAyuda = "10"
        End If
        AppState.UpdateButtonEnabled(conex, cmdListados)
    End Sub

    Private Sub btnConfiguracionRegional_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bandera.Click

        Dim frmC As ConfRegional.frm_Principal
        ' Passes the same shared connection and settings, so the regional-settings window works on
        ' the same database.
        frmC = ConfRegional.frm_Principal.Instance(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)

        frmC.Show()
    End Sub

    Private Sub cmdInventario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInventario.Click
        ' The boolean becomes 1 or 0 and is compared with a stored integer. On a match the notice
        ' is shown modally and this menu closes after it; otherwise frmStockBase opens modally
        ' with a stored integer and the button caption.
        If If(EsVersionCaducada(), 1, 0) = EmbeddedResourceReader.ReadInt32(6232) Then
            Dim frm As New Avisos.frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim r As System.Windows.Forms.DialogResult = frm.ShowDialog()
            Me.Close()
        Else
            Dim frmI As frmStockBase
            frmI = New frmStockBase(EmbeddedResourceReader.ReadInt32(6236), Me.cmdInventario.Text)
            Dim rI As DialogResult = frmI.ShowDialog()
        End If
    End Sub

    Private Sub cmdRegularizacion_Click(sender As System.Object, e As System.EventArgs) Handles cmdRegularizacion.Click
        If If(EsVersionCaducada(), 1, 0) = EmbeddedResourceReader.ReadInt32(6240) Then
            Dim frm As New Avisos.frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            frm.ShowDialog()
            Me.Close()
        Else
            Dim frmC As frmStockBase
            frmC = New frmStockBase(EmbeddedResourceReader.ReadInt32(6244), Me.cmdRegularizacion.Text)
            Dim rC As DialogResult = frmC.ShowDialog()
        End If
    End Sub

    Private Sub cmdEntrada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEntrada.Click
        ' Places the entries panel over the menu frame so it takes the menu's place on screen.
        frEntradas.Location = fr_menu.Location
        frEntradas.Visible = EmbeddedResourceReader.ReadInt32(6248) <> 0
    End Sub


    Private Sub cmdDevolucion_Click(sender As System.Object, e As System.EventArgs) Handles cmdDevolucion.Click
        If If(EsVersionCaducada(), 1, 0) = EmbeddedResourceReader.ReadInt32(6252) Then
            Dim frm As New Avisos.frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim r As System.Windows.Forms.DialogResult = frm.ShowDialog()
            Me.Close()
        Else
            Dim frmC As frmStockBase
            frmC = New frmStockBase(EmbeddedResourceReader.ReadInt32(6256), Me.cmdDevolucion.Text)
            Dim rC As DialogResult = frmC.ShowDialog()
        End If
    End Sub

    Private Sub cmdCInterno_Click(sender As System.Object, e As System.EventArgs) Handles cmdCInterno.Click
        ' Same check as the other menu buttons. On no match, the internal-consumption panel is
        ' laid over the menu frame instead of opening a new form.
        If If(EsVersionCaducada(), 1, 0) = EmbeddedResourceReader.ReadInt32(6260) Then
            Dim frm As New Avisos.frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim r As System.Windows.Forms.DialogResult = frm.ShowDialog()
            Me.Close()
        Else
            frConsInterno.Location = fr_menu.Location
            frConsInterno.Visible = EmbeddedResourceReader.ReadInt32(6264) <> 0
        End If
    End Sub

    ''' <summary>
    ''' Button6, Button7 and Button8 open frmStockBase directly, without the EsVersionCaducada
    ''' check, each passing its own stored integer and its caption.
    ''' </summary>
    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        Dim frmC As frmStockBase
        frmC = New frmStockBase(EmbeddedResourceReader.ReadInt32(6268), Button8.Text)
        Dim rC As DialogResult = frmC.ShowDialog()
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Dim frmC As frmStockBase
        frmC = New frmStockBase(EmbeddedResourceReader.ReadInt32(6272), Button7.Text)
        Dim rC As DialogResult = frmC.ShowDialog()
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        Dim frmC As frmStockBase
        frmC = New frmStockBase(EmbeddedResourceReader.ReadInt32(6276), Button6.Text)
        Dim rC As DialogResult = frmC.ShowDialog()
    End Sub


#End Region

#Region "Funciones"

    ''' <summary>
    ''' Builds one PanelTactil.ObjetoPanel per row of vct_colores and returns them in row order; the
    ''' list is empty when the view has no rows. The image argument is colorformulario. The label
    ''' text is cdgColor, a pooled separator, a slice of tradscolor and ".jpg". tradscolor must be
    ''' long enough for that slice, or Substring throws.
    ''' </summary>
    Public Function CargarListaEmpleados() As List(Of Object)
        Dim iI As Integer = EmbeddedResourceReader.ReadInt32(6280)
        Dim controlColorForm As Color
        Dim Lista As New List(Of Object)
        Dim strConsulta As String = "select * from vct_colores"
        Dim dt As DataTableReader = conex.ConsultaBD_DataTableReader(strConsulta)

        While dt.Read()

            ' A color string longer than the stored length is used as a number. Shorter values
            ' fall back to a palette color chosen from the row counter.
            If dt("color").ToString.Length > EmbeddedResourceReader.ReadInt32(6284) Then
                ' CInt reads the stored color as a 32-bit ARGB value. Color.FromArgb(alpha, base)
                ' keeps its RGB and replaces the alpha with the stored one.
                controlColorForm = Color.FromArgb(EmbeddedResourceReader.ReadInt32(6288), Color.FromArgb(CInt(dt("color"))))
            Else
                Dim numero As Integer
                ' iI starts at a stored value and grows by a stored step per row, so the modulo
                ' cycles the index through a fixed range.
                numero = iI Mod EmbeddedResourceReader.ReadInt32(6292)
                controlColorForm = ObtenerColorSegunIndice(numero)

            End If
            Dim itemIdomas = New AppState.ProductRecord(dt("descripcion").ToString, dt("cdgColor").ToString, dt("tradscolor").ToString, dt("colorformulario").ToString, _
                                           dt("colorformularioIdioma").ToString, dt("coloresBotoncolor").ToString, dt("tradscoloresboton").ToString, EmbeddedResourceReader.ReadDouble(6296))

            ' IsDBNull maps a NULL colorformulario to "". CrearObjetoPanel then skips the image
            ' lookup if "" is no longer than its stored minimum.
            Dim objPanel As PanelTactil.ObjetoPanel = CrearObjetoPanel(itemIdomas, "", IIf(IsDBNull(dt("colorformulario")), "", dt("colorformulario")), AppState.PrimaryColor, AppState.SecondaryColor, controlColorForm, dt("cdgColor") & StringPool.GetString(10433) & _
                                                                       dt("tradscolor").ToString.Substring(EmbeddedResourceReader.ReadInt32(6304), EmbeddedResourceReader.ReadInt32(6308)) & ".jpg", EmbeddedResourceReader.ReadInt32(6312) <> 0)
            Lista.Add(objPanel)
            iI = iI + EmbeddedResourceReader.ReadInt32(6316)
        End While

        ' The reader is closed only after the last row, so an exception inside the loop leaves it
        ' open.
        dt.Close()
        Return Lista
    End Function
    ''' <summary>
    ''' Each of the four matched values returns the Colorizer's child color. Any other value reaches
    ''' Case Else and returns the default Color, whose IsEmpty is true. CrearObjetoPanel turns that
    ''' empty color into Transparent.
    ''' </summary>
    Private Function ObtenerColorSegunIndice(ByVal opcio As Object) As Color
        Dim c As Color
        Select Case opcio
            Case EmbeddedResourceReader.ReadInt32(6320)
                c = AppState.Colorizer.ObtenercolorHijo
            Case EmbeddedResourceReader.ReadInt32(6328)
                c = AppState.Colorizer.ObtenercolorHijo
            Case EmbeddedResourceReader.ReadInt32(6336)
                c = AppState.Colorizer.ObtenercolorHijo
            Case EmbeddedResourceReader.ReadInt32(6344)
                c = AppState.Colorizer.ObtenercolorHijo
            Case Else

        End Select
        Return c
    End Function
    ''' <summary>
    ''' Fills a panel object and replaces empty colors with defaults: Transparent for the button,
    ''' Black for the text and the frame. Alignment, image size mode, font and anchor come from
    ''' stored values.
    ''' </summary>
    Public Function CrearObjetoPanel(ByVal Valor As Object, ByVal TextoBoton As String, ByVal imagen As String, ByVal ColorMarcoBoton As Color, ByVal ColorLetra As Color, ByVal ColorBoton As Color, Optional ByVal textolabel As String = "", Optional ByVal visibleLabel As Boolean = False) As PanelTactil.ObjetoPanel
        Dim obj As New PanelTactil.ObjetoPanel

        obj.VisibleLabel = visibleLabel
        ' The image loads only when the name is longer than a stored minimum and the file exists
        ' in the Imagenes folder next to the executable. Otherwise ImagenPictureBox is left unset.
        If imagen.Length > EmbeddedResourceReader.ReadInt32(6352) Then
            If System.IO.File.Exists(Application.StartupPath & "\Imagenes\" & imagen) Then
                Dim dirBmp As String
                dirBmp = Application.StartupPath & "\Imagenes\" & imagen
                obj.ImagenPictureBox = Image.FromFile(dirBmp)
            End If
        End If


        If ColorBoton.IsEmpty Then
            obj.ColorBoton = Color.Transparent
        Else
            obj.ColorBoton = ColorBoton
        End If
        obj.AlineacionTextoLabel = CType(EmbeddedResourceReader.ReadInt32(6356), ContentAlignment)

        If ColorLetra.IsEmpty Then
            obj.ColorLetraLabel = Color.Black
        Else
            obj.ColorLetraLabel = ColorLetra
        End If


        ' Button text always uses the label's resolved color, including the Black default.
        obj.ColorLetraBoton = obj.ColorLetraLabel
        obj.ModoTamañoImagenPictureBox = CType(EmbeddedResourceReader.ReadInt32(6360), PictureBoxSizeMode)
        If ColorMarcoBoton.IsEmpty Then
            obj.ColorMarcoBoton = Color.Black
        Else
            obj.ColorMarcoBoton = ColorMarcoBoton
        End If
        obj.TextoLabel = textolabel
        obj.FuenteTextoBoton = New Font(StringPool.GetString(147), EmbeddedResourceReader.ReadSingle(6364), CType(EmbeddedResourceReader.ReadInt32(6368), FontStyle))
        obj.TextoBoton = TextoBoton
        obj.Anchor = CType(EmbeddedResourceReader.ReadInt32(6372), AnchorStyles)
        obj.Valor = Valor

        Return obj

    End Function


#End Region

#Region "Opciones Menu"
    ''' <summary>
    ''' The orders window is a singleton from Pedidos and is shown modally, so this menu waits until
    ''' it closes.
    ''' </summary>
    Private Sub cmdPedidos_Click(sender As System.Object, e As System.EventArgs) Handles cmdPedidos.Click

        If If(EsVersionCaducada(), 1, 0) = EmbeddedResourceReader.ReadInt32(6392) Then
            Dim frm As New Avisos.frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim r As System.Windows.Forms.DialogResult = frm.ShowDialog()
            Me.Close()
        Else

            Dim frmP As Pedidos.frmPrincipal = Pedidos.frmPrincipal.Instance(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim rP As System.Windows.Forms.DialogResult = frmP.ShowDialog()

        End If
    End Sub

    Private Sub cmdMovimientos_Click(sender As System.Object, e As System.EventArgs) Handles cmdMovimientos.Click
        If If(EsVersionCaducada(), 1, 0) = EmbeddedResourceReader.ReadInt32(6376) Then
            Dim frm As New Avisos.frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            frm.ShowDialog()
            Me.Close()
        Else
            Dim frmC As frmMovimientos
            ' frmMovimientos.Instance receives a stored flag and an empty title. It is shown
            ' modeless, unlike the stock forms.
            frmC = frmMovimientos.Instance(EmbeddedResourceReader.ReadInt32(6380) <> 0, "")
            frmC.Show()
        End If


    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        If If(EsVersionCaducada(), 1, 0) = EmbeddedResourceReader.ReadInt32(6384) Then
            Dim frm As New Avisos.frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim r As System.Windows.Forms.DialogResult = frm.ShowDialog()
            Me.Close()
        Else
            Dim frmC As frmMovimientos
            ' Same window as cmdMovimientos, but with its own stored flag and Button5's caption as
            ' the title.
            frmC = frmMovimientos.Instance(EmbeddedResourceReader.ReadInt32(6388) <> 0, Button5.Text)
            frmC.Show()
        End If
    End Sub

    Private Sub cmdEntradaSinPedido_Click(sender As System.Object, e As System.EventArgs) Handles cmdEntradaSinPedido.Click

        If If(EsVersionCaducada(), 1, 0) = EmbeddedResourceReader.ReadInt32(6396) Then
            Dim frm As New Avisos.frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim r As System.Windows.Forms.DialogResult = frm.ShowDialog()
            Me.Close()
        Else
            Dim frmC As frmStockBase
            ' Passes cmdEntrada's caption as the title, not this button's own.
            frmC = New frmStockBase(EmbeddedResourceReader.ReadInt32(6400), Me.cmdEntrada.Text)
            Dim rC As DialogResult = frmC.ShowDialog()
        End If
    End Sub

    Private Sub cmdPedidoPrevio_Click(sender As System.Object, e As System.EventArgs) Handles cmdPedidoPrevio.Click
        If If(EsVersionCaducada(), 1, 0) = EmbeddedResourceReader.ReadInt32(6404) Then

            Dim frm As New Avisos.frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim r As System.Windows.Forms.DialogResult = frm.ShowDialog()
            Me.Close()

        Else
            ' Singleton entry-order window from Pedidos, shown modally with the shared connection
            ' and settings.
            Dim frmC As Pedidos.frmEntradaPedido = Pedidos.frmEntradaPedido.Instance(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, _
                                                              AppState.Resizer, AppState.ConfigPath)

            Dim r As DialogResult = frmC.ShowDialog()
        End If
    End Sub
#End Region

#Region "Metodos generales"

    ''' <summary>
    ''' Starts from a stored default. One licence type sets a fixed stored result, another delegates
    ''' to ComprobarFechas, and any other type keeps the default. lic is a String compared with
    ''' Doubles, so VB converts it to a number, and a non-numeric value raises InvalidCastException.
    ''' </summary>
    Private Function EsVersionCaducada() As Boolean


        Dim servLic As New Utilidades1(conex, AppState.LookupTable, AppState.LookupKey, AppState.CurrentLocale, Application.StartupPath)
        Dim lic As String = servLic.ObtenerTipoLic
        EsVersionCaducada = EmbeddedResourceReader.ReadInt32(6408) <> 0
        If lic = EmbeddedResourceReader.ReadDouble(6412) Then
            EsVersionCaducada = EmbeddedResourceReader.ReadInt32(6420) <> 0
        ElseIf If(lic = EmbeddedResourceReader.ReadDouble(6424), 1, 0) = EmbeddedResourceReader.ReadInt32(6432) Then
            EsVersionCaducada = servLic.ComprobarFechas(lic)
        End If
    End Function

#End Region

#Region "menu"
    Private Sub cmdListados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListados.Click

        Dim frmL As Listados_Principal.frmListadosStock
        ' Listings window from Listados_Principal, obtained as a singleton and shown modeless.
        frmL = Listados_Principal.frmListadosStock.Instance(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
        frmL.Show()

    End Sub


#End Region

    Private Sub frConsInterno_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles frConsInterno.Paint

    End Sub

#Region "Listados generales"

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frmOrden As New Listados_Principal.frmOrdenListado(StringPool.GetString(27628), conex._conexion, AppState.LookupTable, AppState.LookupKey, AppState.Resizer)
        If AppState.BackupConnection.State = EmbeddedResourceReader.ReadInt32(6436) Then
            AppState.BackupConnection.Open()
        End If
        Dim conexInforme As New ConexionBD(AppState.BackupConnection)


        If frmOrden.ShowDialog = EmbeddedResourceReader.ReadInt32(6440) Then

            ' Generales receives both connections, the main one and the report one, plus the
            ' user's chosen order from frmOrden.
            Dim listado As New Listados_Principal.Generales(conex, conexInforme, AppState.Colorizer, AppState.Resizer, AppState.ConfigPath, AppState.CurrentLocale, EmbeddedResourceReader.ReadInt32(6444) <> 0)
            listado.CrearListadoProductos_DesdeStock("", StringPool.GetString(27647), StringPool.GetString(27712), EmbeddedResourceReader.ReadInt32(6448), "",
                    EmbeddedResourceReader.ReadInt32(6452) <> 0, frmOrden.orden)

        End If
        AppState.BackupConnection.Close()
    End Sub

#End Region

    Private Sub btnZoomMas_Click(sender As System.Object, e As System.EventArgs)

    End Sub

#Region "Informes"
    Private Sub cmdAsistenteIA_Click(sender As System.Object, e As System.EventArgs) Handles cmdAsistenteIA.Click
        Dim rutaInforme As String
        ' Runs Coin_Report.exe from the startup folder; nothing happens if the file is missing.
        rutaInforme = Application.StartupPath & "\Coin_Report.exe"
        If System.IO.File.Exists(rutaInforme) Then

            Dim psuName As String = "Coin_Report"
            ' Running Coin_Report processes are killed and waited for one by one. Any exception,
            ' such as a process that has already exited, is swallowed so the loop continues.
            For Each p As Process In Process.GetProcessesByName(psuName)
                Try
                    p.Kill()
                    p.WaitForExit()
                Catch winException As Exception
                End Try
            Next


            ' Pauses for a stored number of milliseconds before starting the new process with
            ' empty arguments.
            Threading.Thread.Sleep(EmbeddedResourceReader.ReadInt32(6464))
            Dim valor As String = ""

            Dim item As New Process()
            item.StartInfo.FileName = rutaInforme
            item.StartInfo.Arguments = valor
            Dim item_ok As Boolean
            item_ok = item.Start()
        End If



    End Sub

#End Region

    Private Sub ImagenTitulo_Click(sender As System.Object, e As System.EventArgs) Handles ImagenTitulo.Click
        ' Shows the executing assembly's name in lblDll when the title image is clicked.
        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
        lblDll.Visible = EmbeddedResourceReader.ReadInt32(6468) <> 0
    End Sub

    ''' <summary>
    ''' Shared final step of both constructors, and it needs AppState already filled. It creates the
    ''' controls and builds the Colorizer keyed by assembly name, a separator and the form's type
    ''' name. It colors the form, scales it from its design size to the dimensions from
    ''' ObtenerDimensiones, records the result in Ancho and Alto, then translates the screen.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()
        AppState.Colorizer = New Colorear(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & StringPool.GetString(946) & Me.GetType().ToString())
        AppState.Colorizer.ColorearFormulario(Me)
        AppState.Resizer.ObtenerDimensiones(Ancho, Alto)
        AppState.Resizer.CambiarTamaño(Me, Me.Width, Me.Height, Ancho, Alto, EmbeddedResourceReader.ReadInt32(6472) <> 0)
        Ancho = Me.Width
        Alto = Me.Height
        TraducirPantalla()
        AppState.SecondaryColor = AppState.Colorizer.Obtenercolorletra
        ' Read only after ColorearFormulario has run. CargarListaEmpleados passes PrimaryColor and
        ' SecondaryColor to every panel as frame and text colors.
        AppState.PrimaryColor = cmd_Salir.FlatAppearance.BorderColor
    End Sub

    Private Sub TraducirPantalla()
        ' Translation is skipped when ConfigPath still equals the default string set in the
        ' parameterless constructor.
        If AppState.ConfigPath <> StringPool.GetString(949) Then
            AppState.Language = New Idiomas()
            AppState.Language.TraducirFormulario(AppState.MainConnection, Me)
        End If
    End Sub

    Public Sub AbroConexionInformes()
        ' Connection string built from a pooled prefix, the startup folder and a pooled suffix.
        ' ObtenerDisco_Procesador uses the same pattern for its own local connection.
        Dim cadena As String = StringPool.GetString(16478) & Application.StartupPath & StringPool.GetString(16571)
        AppState.BackupConnection = New OleDbConnection(cadena)
    End Sub

    ''' <summary>
    ''' Takes the file name of the main connection's DataSource, splits it with a pooled delimiter
    ''' and a stored limit and compare mode, and keeps one piece. If the lower-cased connection
    ''' string contains either of two pooled markers, the Database property is used instead. The
    ''' upper-case result suits the case-sensitive name checks in Load.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""
        nombre = Split(System.IO.Path.GetFileName(AppState.MainConnection.DataSource), StringPool.GetString(27610), EmbeddedResourceReader.ReadInt32(6484), CType(EmbeddedResourceReader.ReadInt32(6488), CompareMethod))(EmbeddedResourceReader.ReadInt32(6492))
        If LCase(AppState.MainConnection.ConnectionString).Contains(StringPool.GetString(27120)) Or LCase(AppState.MainConnection.ConnectionString).Contains(StringPool.GetString(27129)) Then
            nombre = AppState.MainConnection.Database
        End If
        Return UCase(nombre)
    End Function

    Private Sub frmPrincipal_ResizeBegin(sender As Object, e As System.EventArgs) Handles Me.ResizeBegin
        ' Records the size before a drag, so ResizeEnd can scale from it.
        Ancho = Me.Width
        Alto = Me.Height
    End Sub

    Private Sub frmPrincipal_ResizeEnd(sender As Object, e As System.EventArgs) Handles Me.ResizeEnd
        Dim anchoNuevo As Double = Me.Width
        Dim altoNuevo As Double = Me.Height
        ' Puts the form back to its old size and lets CambiarTamaño scale both form and controls
        ' from there to the dragged size. Ancho and Alto then hold the result.
        Me.Width = CInt(Ancho)
        Me.Height = CInt(Alto)
        AppState.Resizer.CambiarTamaño(Me, Ancho, Alto, anchoNuevo, altoNuevo, EmbeddedResourceReader.ReadInt32(6712) <> 0)
        Ancho = Me.Width
        Alto = Me.Height
    End Sub

    Private Sub frmPrincipal_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Acts only when WindowState equals a stored state, using the same restore-then-scale
        ' steps as ResizeEnd.
        If Me.WindowState = EmbeddedResourceReader.ReadInt32(6716) Then
            Dim anchoNuevo As Double = Me.Width
            Dim altoNuevo As Double = Me.Height
            Me.Width = CInt(Ancho)
            Me.Height = CInt(Alto)
            AppState.Resizer.CambiarTamaño(Me, Ancho, Alto, anchoNuevo, altoNuevo, EmbeddedResourceReader.ReadInt32(6720) <> 0)
            Ancho = Me.Width
            Alto = Me.Height
        End If
    End Sub

    Private Sub fr_Zoom1_Click(sender As Object, e As System.EventArgs) Handles fr_Zoom1.Click
        AppState.Resizer.ReducirResolucion(Me)
    End Sub

    Private Sub fr_Zoom1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom1.MouseMove
        ' Each zoom and flag control shows its info label on mouse move and hides it on leave,
        ' with visibility taken from stored flags.
        LblInfo_Zoom1.Visible = EmbeddedResourceReader.ReadInt32(6724) <> 0
    End Sub

    Private Sub fr_Zoom1_MouseLeave(sender As Object, e As System.EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = EmbeddedResourceReader.ReadInt32(6728) <> 0
    End Sub

    Private Sub fr_Zoom2_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = EmbeddedResourceReader.ReadInt32(6732) <> 0
    End Sub

    Private Sub fr_Zoom2_MouseLeave(sender As Object, e As System.EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = EmbeddedResourceReader.ReadInt32(6736) <> 0
    End Sub

    Private Sub fr_Zoom3_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = EmbeddedResourceReader.ReadInt32(6740) <> 0
    End Sub

    Private Sub fr_Zoom3_MouseLeave(sender As Object, e As System.EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = EmbeddedResourceReader.ReadInt32(6744) <> 0
    End Sub

    Private Sub fr_Zoom4_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = EmbeddedResourceReader.ReadInt32(6748) <> 0
    End Sub

    Private Sub fr_Zoom4_MouseLeave(sender As Object, e As System.EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = EmbeddedResourceReader.ReadInt32(6752) <> 0
    End Sub

    Private Sub fr_Zoom4_Click(sender As Object, e As System.EventArgs) Handles fr_Zoom4.Click
    End Sub

    Private Sub Bandera_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = EmbeddedResourceReader.ReadInt32(6756) <> 0
    End Sub

    Private Sub Bandera_MouseLeave(sender As Object, e As System.EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = EmbeddedResourceReader.ReadInt32(6760) <> 0
    End Sub

    Private Sub fr_Zoom2_Click(sender As Object, e As System.EventArgs) Handles fr_Zoom2.Click
        ' Advances the Colorizer's color index and recolors this form in place.
        AppState.Colorizer.AumentarIndicecol()
        AppState.Colorizer.ColorearFormulario(Me)
    End Sub

    Private Sub fr_Zoom3_Click(sender As Object, e As System.EventArgs) Handles fr_Zoom3.Click
    End Sub

    Private Sub tmrIdiomas_Tick(sender As Object, e As System.EventArgs) Handles tmrIdiomas.Tick
        tmrIdiomas.Enabled = EmbeddedResourceReader.ReadInt32(6764) <> 0
        ' Sets Frame4's height so its bottom ends a stored distance above lbIdiomas.
        Frame4.Height = lbIdiomas.Top - EmbeddedResourceReader.ReadInt32(6768)
    End Sub

    ''' <summary>
    ''' Opens its own connection to the local database and reads two columns of the first row of a
    ''' pooled query into the ByRef arguments. Both stay empty when there is no row. Finally closes
    ''' the connection even if the query throws.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim cadena As String = StringPool.GetString(16478) & Application.StartupPath & StringPool.GetString(16571)
        Dim cn As New OleDbConnection(cadena)
        cn.Open()
        Try
            Dim conexLocal As New ConexionBD(cn)
            Dim lector As DataTableReader = conexLocal.ConsultaBD_DataTableReader(StringPool.GetString(28664))
            If lector.Read() Then
                disco = CStr(lector(StringPool.GetString(28725)))
                procesador = CStr(lector(StringPool.GetString(28736)))
            End If
            lector.Close()
        Finally
            cn.Close()
        End Try
    End Sub

End Class
