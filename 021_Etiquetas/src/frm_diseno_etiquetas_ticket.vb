' Runs a ticket-label design screen. The user turns printed elements on or off (name, size,
' colour, price, barcode, cut), picks bold or centred text for each, chooses a printer, saves the
' design in Diseño_Etiqueta and can print a sample page. A constructor builds the controls through
' lanzarPrincipal and translates them. Load then calls CargarDatosIniciales, which either prepares
' a blank design (CodigoEtiqueta = 0) or loads the stored one read-only until cmd_modificar is
' pressed. Modo_Creacion_de_Etiquetas makes CargarTabla insert a new row ("PC_KERNEL") or update
' the existing one ("Modo_Bobina"). The shared newMdiChild field keeps a single form for the
' Instance property.
Imports System.Drawing.Printing
Imports StringPool
Public Class frm_diseno_etiquetas_ticket
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Main database connection. It is either passed in or taken from ConexionBD.AbrirConexion, and
    ''' every query goes through LabelDatabase, which wraps it.
    ''' </summary>
    Private cn As OleDb.OleDbConnection
    ''' <summary>
    ''' Points at pordefecto.mdb in the startup folder. AbroConexionInformes builds it without
    ''' opening it.
    ''' </summary>
    Private cn1 As OleDb.OleDbConnection
    Private objRedimensionar As Utilidades.Redimensionar
    Private objColorear As Utilidades.Colorear
    Private obVariablesIniciales As Utilidades.VariablesIniciales = New Utilidades.VariablesIniciales()
    Private DiscoEquipo As String
    Private ProcesadorEquipo As String
    ''' <summary>
    ''' Ancho and Alto first go to Redimensionar as the stored screen size. lanzarPrincipal then
    ''' overwrites them with the form's resized width and height.
    ''' </summary>
    Private Ancho As Double
    Private Alto As Double
    Private IdiomaTraduccion As String
    ''' <summary>
    ''' Holds DiscoEquipo &amp; ProcesadorEquipo. It is appended to the query that reads this
    ''' station's default width and printer.
    ''' </summary>
    Private Directorio As String
    ''' <summary>
    ''' Upper-cased database name from obtenerNombreBD. txt_nombreetiqueta_TextChanged checks it to
    ''' decide whether the size and colour controls appear.
    ''' </summary>
    Private Nombre_Bd As String
    Private objIdiomas As Utilidades.Idiomas
    ''' <summary>
    ''' Set to -1 only by the constructor that takes parameters.
    ''' </summary>
    Private CodArticuloLista As Long
    ''' <summary>
    ''' 0 means a new design. Any other value is the ID of the stored design that
    ''' Cargar_Opciones_Diseño reads.
    ''' </summary>
    Private CodigoEtiqueta As Integer
    ''' <summary>
    ''' Private and not assigned anywhere in this class, so it keeps its default of 0.
    ''' </summary>
    Private Ancho_Columna1 As Integer
    ''' <summary>
    ''' Default message. Both constructors replace it when the connection string points to Azure.
    ''' </summary>
    Private MensajeSistemaCorte As String = EncodedStrings.ReadEncodedString(1306)
    ''' <summary>
    ''' Set True by the constructors when the lower-cased connection string contains "azure" or
    ''' "database.windows.net".
    ''' </summary>
    Private proveedoresazure As Boolean = False
    ''' <summary>
    ''' Cached form returned by Instance. Both cmd_Salir_Click and FormClosed reset it to Nothing,
    ''' so the next Instance call builds a new form.
    ''' </summary>
    Private Shared newMdiChild As frm_diseno_etiquetas_ticket
    Private objUtilidades As Utilidades.Utilidades1
    Private cargadodriver As Boolean = False
    ''' <summary>
    ''' permisoEliminar and permisosAzure are read from the first query in CargarDatosIniciales; a
    ''' stored 0 gives False and anything else gives True.
    ''' </summary>
    Private permisoEliminar As Boolean = False
    Private permisosAzure As Boolean = False
    Private LabelDatabase As Utilidades.ConexionBD
    Private objTablaTemporal As DataSet = New DataSet
    ''' <summary>
    ''' cBobinaVendida and DatoMigracion are filled only by CargarDatosMigracion.
    ''' </summary>
    Private cBobinaVendida As Boolean = False
    Private DatoMigracion As String = ""
    ''' <summary>
    ''' Stays -1 until the station row is found in CargarDatosIniciales.
    ''' </summary>
    Private AnchoPredeterminado As Long = -1
    Private permisosAzure_Devueltos As String = ""
    ''' <summary>
    ''' Overwritten in lanzarPrincipal by Colorear's restriction for this form's name.
    ''' </summary>
    Private permisoModificar As Boolean = True
    ''' <summary>
    ''' False while InitializeComponent or the translation runs, True otherwise.
    ''' </summary>
    Private formularioCargado As Boolean = True
    Private idEmpresa As Long
    Private empresa As String
    Private Permisos_Modificar_Devueltos As String = ""
    Private codigoEmpleado As String

    ''' <summary>
    ''' Order matters. cn must be set before obtenerNombreBD, and objRedimensionar and DiscoEquipo
    ''' before lanzarPrincipal. lanzarPrincipal must run before RellenarTraduccion, because
    ''' InitializeComponent creates the controls that get translated.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String, ByVal codigolista As Integer)
        cn = conexion
        LabelDatabase = New Utilidades.ConexionBD(cn)
        DiscoEquipo = disco
        ProcesadorEquipo = proc
        objRedimensionar = tamaño
        IdiomaTraduccion = idiomaTrad
        CodigoEtiqueta = codigolista

        ' Example: disco "C" and proc "P4" give the key "CP4".
        Directorio = DiscoEquipo & ProcesadorEquipo
        AbroConexionInformes()
        ' Needs cn, assigned above, to read DataSource or Database.
        Nombre_Bd = obtenerNombreBD()
        lanzarPrincipal()
        RellenarTraduccion()

        CodArticuloLista = -1
        ' LCase makes both tests case-insensitive. Or evaluates both sides, and either match marks
        ' the connection as Azure.
        If LCase(LabelDatabase._conexion.ConnectionString).Contains("azure") Or LCase(LabelDatabase._conexion.ConnectionString).Contains("database.windows.net") Then
            proveedoresazure = True
            MensajeSistemaCorte = EncodedStrings.ReadEncodedString(1327)
        End If
    End Sub

    ''' <summary>
    ''' Parameterless path. It reads disk and processor from pordefecto.mdb, opens the connection
    ''' through ConexionBD and builds its own Redimensionar. IdiomaTraduccion stays Nothing, which
    ''' VB compares as an empty string, so RellenarTraduccion does translate. CodigoEtiqueta stays
    ''' 0, so a blank design is prepared.
    ''' </summary>
    Public Sub New()

        ' Both arguments are ByRef, so this fills DiscoEquipo and ProcesadorEquipo directly.
        ObtenerDisco_Procesador(DiscoEquipo, ProcesadorEquipo)
        Directorio = DiscoEquipo & ProcesadorEquipo
        AbroConexionInformes()
        ' cn is taken from the helper's _conexion. The following assignments all store that same
        ' reference.
        LabelDatabase = Utilidades.ConexionBD.AbrirConexion()
        cn = LabelDatabase._conexion
        cn = LabelDatabase._conexion
        cn = LabelDatabase._conexion
        cn = LabelDatabase._conexion

        Nombre_Bd = obtenerNombreBD()
        ' Must be created before lanzarPrincipal, which calls ObtenerDimensiones and CambiarTamaño
        ' on it.
        objRedimensionar = New Utilidades.Redimensionar(cn, DiscoEquipo, ProcesadorEquipo)

        lanzarPrincipal()
        RellenarTraduccion()


        ' Same Azure test as in the other constructor, applied to the connection that
        ' AbrirConexion returned.
        If LCase(LabelDatabase._conexion.ConnectionString).Contains("azure") Or LCase(LabelDatabase._conexion.ConnectionString).Contains("database.windows.net") Then
            proveedoresazure = True
            MensajeSistemaCorte = EncodedStrings.ReadEncodedString(1327)
        End If
    End Sub

    ''' <summary>
    ''' Single instance. While a form exists, a later call ignores its arguments and just activates
    ''' that form. Closing the form clears the cached instance.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String, ByVal codigolista As Integer) As frm_diseno_etiquetas_ticket
        Get
            ' A form closed after Show is disposed, so a new one is built. The FormClosed handler
            ' also clears the cache for the ShowDialog case.
            If (newMdiChild Is Nothing) OrElse newMdiChild.IsDisposed Then
                newMdiChild = New frm_diseno_etiquetas_ticket(conexion, disco, proc, tamaño, idiomaTrad, codigolista)
            Else
                newMdiChild.Activate()
            End If
            Return newMdiChild
        End Get
    End Property
    ''' <summary>
    ''' Builds the controls, colours them and scales the form. formularioCargado is False only while
    ''' InitializeComponent runs.
    ''' </summary>
    Public Sub lanzarPrincipal()
        formularioCargado = False
        InitializeComponent()
        ' The colour-scheme key joins the executing assembly's name, ".Frm_" and the form's full
        ' type name, namespace included.
        objColorear = New Utilidades.Colorear(cn, DiscoEquipo, ProcesadorEquipo, System.Reflection.Assembly.GetExecutingAssembly().GetName.Name & ".Frm_" & Me.GetType.ToString)
        formularioCargado = True
        objColorear.ColorearFormulario(Me)

        ' Ancho and Alto go to ObtenerDimensiones and then, with the designed size, to
        ' CambiarTamaño. After scaling they are replaced by the form's actual size.
        objRedimensionar.ObtenerDimensiones(Ancho, Alto)
        objRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Ancho, Alto, False)
        Ancho = Me.Width
        Alto = Me.Height
        permisoModificar = objColorear.ObtenerRestriccionModificar(Me.Name)

    End Sub

    ''' <summary>
    ''' Reads the first TDISCOS row from pordefecto.mdb. If the table is empty, both outputs stay
    ''' "". The Finally block closes the connection even when the query throws.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        Dim conexion As String
        disco = ""
        procesador = ""

        conexion = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath() & "\pordefecto.mdb"
        Dim cn As New OleDb.OleDbConnection(conexion)
        cn.Open()
        Try
            Dim objconexion As New Utilidades.ConexionBD(cn)

            Dim rs As OleDb.OleDbDataReader = objconexion.ConsultaBD("select * from TDISCOS")

            ' Only the first row is used; any later rows are ignored.
            If rs.Read() = True Then
                disco = rs("DISCO")
                procesador = rs("PROCESADOR")
            End If

        Finally
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Spanish ("ESP") is the design language, so translation is skipped only for that code.
    ''' </summary>
    Private Sub RellenarTraduccion()
        If IdiomaTraduccion <> "ESP" Then
            formularioCargado = False
            objIdiomas = New Utilidades.Idiomas
            objIdiomas.TraducirFormulario(cn, Me)
            formularioCargado = True
        End If
    End Sub

    ''' <summary>
    ''' Only builds the connection object; it is not opened here.
    ''' </summary>
    Public Sub AbroConexionInformes()
        Dim Cadena1 As String
        Cadena1 = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath() & "\pordefecto.mdb"
        cn1 = New OleDb.OleDbConnection(Cadena1)

    End Sub
    ''' <summary>
    ''' Example: DataSource "C:\datos\Tienda.mdb" gives GetFileName "Tienda.mdb", Split on "." gives
    ''' "Tienda", and the result is "TIENDA". A name with no dot is kept whole. For Azure the
    ''' server's Database name is used instead of the file name.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombrebd As String = ""

        nombrebd = Split(System.IO.Path.GetFileName(cn.DataSource), ".")(0)
        If LCase(cn.ConnectionString).Contains("azure") Or LCase(cn.ConnectionString).Contains("database.windows.net") Then
            nombrebd = cn.Database
        End If
        ' Upper-casing lets callers test names with upper-case Contains checks.
        obtenerNombreBD = UCase(nombrebd)
    End Function


    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel

    ''' <summary>
    ''' numArticulo is reset to 0 for a new design and goes up by one each time a switch turns on;
    ''' nothing here lowers it. numArticulo_Columna grows by the height of each line made visible.
    ''' </summary>
    Dim numArticulo As Integer = 0
    Dim numArticulo_Altura As Integer = 78
    Dim numArticulo_Columna As Integer = 78
    Dim Columna_Negrita As String = ""
    Dim Columna_Centrar As String = ""
    Dim total_lineas As Integer = 38
    Dim Linea_final As Long

    ''' <summary>
    ''' Reassigned for every printer in CargarComboImpresoras, so it ends up referring to the last
    ''' button built.
    ''' </summary>
    Friend WithEvents objpanel_Imp As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' This station's default printer, read with the station width. It becomes the Code of every
    ''' PrinterItem.
    ''' </summary>
    Dim imp_actual As String
    ''' <summary>
    ''' Printer name used by the test print and stored in NomImpresora. It is set by a printer
    ''' click, by loading a stored design, or from the label text in a Modo_Bobina save.
    ''' </summary>
    Dim ImpresoraGuardada As String
    ''' <summary>
    ''' "PC_KERNEL" makes CargarTabla insert a new row. cmd_modificar switches it to "Modo_Bobina",
    ''' which updates the existing row and makes every edit show the save button again.
    ''' </summary>
    Dim Modo_Creacion_de_Etiquetas As String = "PC_KERNEL"

    ''' <summary>
    ''' LabelDatabase is rebuilt on cn before CargarDatosIniciales runs its queries. objUtilidades
    ''' is built with the same helper.
    ''' </summary>
    Private Sub frm_diseno_etiquetas_ticket_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LabelDatabase = New Utilidades.ConexionBD(cn)

        objUtilidades = New Utilidades.Utilidades1(LabelDatabase, DiscoEquipo, ProcesadorEquipo, Nombre_Bd, System.Windows.Forms.Application.StartupPath())

        Me.fr_horizontal.BackColor = objColorear.ObtenerColor_Barras
        CargarDatosIniciales()

    End Sub

    ''' <summary>
    ''' Same steps as CargarDatosIniciales with two differences. The blank-design branch is also
    ''' taken when Ancho_Columna1 is 0, and that branch also hides cmd_modificar.
    ''' </summary>
    Public Sub CargarDatosIniciales1()
        Dim rsAzure As OleDb.OleDbDataReader = LabelDatabase.ConsultaBD(EncodedStrings.ReadEncodedString(11466))

        If rsAzure.Read Then
            ' IIf evaluates both branches; any non-zero stored value grants the permission.
            permisosAzure = IIf(rsAzure("PREMISOS_DIAS_NO_VENTA_FANTASMA") = 0, False, True)
            permisoEliminar = IIf(rsAzure("PERMISO_ELIMINAR") = 0, False, True)
        End If
        rsAzure.Close()

        ' Directorio is followed by a closing single quote, so the station key ends the query's
        ' last quoted value.
        rsAzure = LabelDatabase.ConsultaBD(EncodedStrings.ReadEncodedString(11640) & Directorio & "'")
        If rsAzure.Read Then
            ' If no row matches, AnchoPredeterminado stays -1 and imp_actual keeps its previous
            ' value.
            AnchoPredeterminado = rsAzure("ancho")
            imp_actual = rsAzure("impresora")
        End If
        rsAzure.Close()
        'Si la etiqueta noga sido creada entonces desactivamos todos los botones
        If Ancho_Columna1 = 0 Or CodigoEtiqueta = 0 Then
            bt_on_codigobarras.Valor = False
            bt_on_color.Valor = False
            bt_on_nombre.Valor = False
            bt_on_pvp.Valor = False
            bt_on_talla.Valor = False
            ' A new design starts with cut on, which hides the distance-between-labels field.
            bt_on_corte.Valor = True
            lb_corte.Visible = True

            If bt_on_corte.Valor = True Then
                txt_e.Visible = False
                lb_distanciaetiquetas.Visible = False
            End If

            numArticulo = 0
            txt_e.Text = 0
            CargarComboImpresoras()
            Group_datos.Visible = False
            Group_impresora.Visible = False
            panel_impresoras.Visible = False
            bt_probar.Visible = False
            Group_diseno.Visible = False
            cmdGuardarDiseño.Visible = False
            ' Typing the name raises TextChanged, which brings back the data and design groups
            ' hidden above.
            txt_nombreetiqueta.BackColor = objColorear.ObtenerColor_Foco
            txt_nombreetiqueta.Focus()
            cmd_modificar.Visible = False
        Else 'Si existe lanzamos el diseño para la etiqueta guardada
            ' An existing design is loaded read-only: Desactiva locks the controls until
            ' cmd_modificar is pressed.
            Group_impresora.Visible = True
            panel_impresoras.Visible = True
            CargarComboImpresoras()
            Cargar_Opciones_Diseño()
            cmd_modificar.Visible = True
            cmdGuardarDiseño.Visible = False
            Desactiva()
            bt_probar.Visible = True
        End If
        ' Places the name box right after its caption, whatever width the caption got from
        ' translation.
        txt_nombreetiqueta.Left = lb_nombreetiqueta.Left + lb_nombreetiqueta.Width
    End Sub

    ''' <summary>
    ''' Reads only the first row. A null or empty DATO_MIGRACION leaves the defaults. "CB Prod Padre
    ''' Vendido" or "CB Vendida" sets cBobinaVendida and copies NUMARTICULO_PADRE into
    ''' DatoMigracion. Any other value leaves the False and "" set at the start.
    ''' </summary>
    Public Sub CargarDatosMigracion()
        DatoMigracion = ""
        cBobinaVendida = False
        Dim rsAzure As OleDb.OleDbDataReader = LabelDatabase.ConsultaBD(EncodedStrings.ReadEncodedString(11820))
        If rsAzure.Read Then
            If IsDBNull(rsAzure("DATO_MIGRACION")) = True Then
                cBobinaVendida = False
                DatoMigracion = ""
            Else
                ' The three tests are separate Ifs; at most one can match a given value.
                If rsAzure("DATO_MIGRACION") = "" Then
                    cBobinaVendida = False
                    DatoMigracion = ""
                End If
                If rsAzure("DATO_MIGRACION") = "CB Prod Padre Vendido" Then
                    cBobinaVendida = True
                    DatoMigracion = rsAzure("NUMARTICULO_PADRE")
                End If
                If rsAzure("DATO_MIGRACION") = "CB Vendida" Then
                    cBobinaVendida = True
                    DatoMigracion = rsAzure("NUMARTICULO_PADRE")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The cache is cleared before Close, so Instance builds a fresh form next time.
    ''' </summary>
    Private Sub cmd_Salir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd_Salir.Click
        newMdiChild = Nothing
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' Clearing the name raises TextChanged, which hides the save and test buttons before the
        ' form closes.
        txt_nombreetiqueta.Text = ""
        Me.Close()
    End Sub
    Private Sub frm_diseno_etiquetas_ticket_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Shown with ShowDialog, a closed form is hidden, not disposed, so the cache is cleared here.
        newMdiChild = Nothing
    End Sub
    ''' <summary>
    ''' Called from Load. The design is treated as new only when CodigoEtiqueta is 0.
    ''' </summary>
    Public Sub CargarDatosIniciales()
        Dim rsAzure As OleDb.OleDbDataReader = LabelDatabase.ConsultaBD(EncodedStrings.ReadEncodedString(11466))

        If rsAzure.Read Then
            permisosAzure = IIf(rsAzure("PREMISOS_DIAS_NO_VENTA_FANTASMA") = 0, False, True)
            permisoEliminar = IIf(rsAzure("PERMISO_ELIMINAR") = 0, False, True)
        End If
        rsAzure.Close()

        ' Same station query as in CargarDatosIniciales1. Directorio comes before the closing
        ' quote.
        rsAzure = LabelDatabase.ConsultaBD(EncodedStrings.ReadEncodedString(11640) & Directorio & "'")
        If rsAzure.Read Then
            AnchoPredeterminado = rsAzure("ancho")
            imp_actual = rsAzure("impresora")
        End If
        rsAzure.Close()
        'Si la etiqueta no ha sido creada entonces desactivamos todos los botones
        If CodigoEtiqueta = 0 Then
            bt_on_codigobarras.Valor = False
            bt_on_color.Valor = False
            bt_on_nombre.Valor = False
            bt_on_pvp.Valor = False
            bt_on_talla.Valor = False
            bt_on_corte.Valor = True
            lb_corte.Visible = True

            If bt_on_corte.Valor = True Then
                txt_e.Visible = False
                lb_distanciaetiquetas.Visible = False
            End If

            numArticulo = 0
            txt_e.Text = 0
            CargarComboImpresoras()
            Group_datos.Visible = False
            Group_impresora.Visible = False
            panel_impresoras.Visible = False
            bt_probar.Visible = False
            Group_diseno.Visible = False
            cmdGuardarDiseño.Visible = False
            txt_nombreetiqueta.BackColor = objColorear.ObtenerColor_Foco
            txt_nombreetiqueta.Focus()
        Else 'Si existe lanzamos el diseño para la etiqueta guardada
            Group_impresora.Visible = True
            panel_impresoras.Visible = True
            CargarComboImpresoras()
            Cargar_Opciones_Diseño()
            cmd_modificar.Visible = True
            cmdGuardarDiseño.Visible = False
            Desactiva()
            bt_probar.Visible = True
        End If
        txt_nombreetiqueta.Left = lb_nombreetiqueta.Left + lb_nombreetiqueta.Width
    End Sub
    ''' <summary>
    ''' Builds one touch button per installed printer. Each button holds a PrinterItem pairing
    ''' imp_actual with that printer's name and gets the ClickBoton handler. Each call creates a new
    ''' set of buttons and hands the whole list to panel_impresoras.
    ''' </summary>
    Private Sub CargarComboImpresoras()
        Dim i As Integer = 0
        Dim columnas As New List(Of Object)
        Dim printer As String
        For Each printer In PrinterSettings.InstalledPrinters
            objpanel_Imp = New PanelTactil.ObjetoPanel

            ' i Mod 4 keeps the argument between 0 and 3. Example: the sixth printer has i = 5,
            ' which gives case 1.
            objpanel_Imp.ColorBoton = ObtenerColor_Panel(i Mod 4)
            objpanel_Imp.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objpanel_Imp.ColorLetraLabel = lblTitulo.ForeColor
            objpanel_Imp.VisibleLabel = False
            objpanel_Imp.MostrarImagen = False

            objpanel_Imp.TextoBoton = printer.ToString
            objpanel_Imp.FuenteTextoBoton = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
            objpanel_Imp.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

            objpanel_Imp.ColorMarcoBoton = objColorear.ObtenerColor_MarcoBoton

            ' Code is the station default printer and is the same on every button. PrinterName is
            ' this button's own printer.
            Dim psi As New PrinterItem(imp_actual, printer.ToString)

            objpanel_Imp.Valor = psi
            AddHandler objpanel_Imp.ClickBoton, AddressOf ClickBoton


            columnas.Add(objpanel_Imp)
            i = i + 1
        Next printer
        panel_impresoras.MostrarLista(columnas)
    End Sub
    ''' <summary>
    ''' Choosing a printer stores its name in ImpresoraGuardada and shows the caption with that
    ''' name. It also makes the save and test buttons available.
    ''' </summary>
    Private Sub ClickBoton(ByVal sender As System.Object, ByVal ObjetoSelecc As System.Object)
        Dim Objeto As PanelTactil.ObjetoPanel = New PanelTactil.ObjetoPanel
        Objeto = CType(ObjetoSelecc, PanelTactil.ObjetoPanel)
        Dim psi As PrinterItem = CType(Objeto.Valor, PrinterItem)
        ' In Modo_Bobina, CargarTabla copies this whole caption, prefix included, into
        ' ImpresoraGuardada.
        lb_impresora.Text = "IMPRESORA ACTUAL :" & psi.PrinterName
        ImpresoraGuardada = psi.PrinterName

        cmdGuardarDiseño.Visible = True
        bt_probar.Visible = True
        If Modo_Creacion_de_Etiquetas = "Modo_Bobina" Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Any edit to the name hides save and test until a printer is chosen again. The database name
    ''' decides whether the size and colour rows appear.
    ''' </summary>
    Private Sub txt_nombreetiqueta_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt_nombreetiqueta.TextChanged
        cmdGuardarDiseño.Visible = False
        bt_probar.Visible = False
        Group_datos.Visible = True

        ' The last two tests are already covered by the first two, because those longer names
        ' contain "JALVOLOR" or "PC_KERNEL".
        If Nombre_Bd.Contains("JALVOLOR") Or Nombre_Bd.Contains("PC_KERNEL") Or Nombre_Bd.Contains("JALVOLOR_AZUR") Or Nombre_Bd.Contains("PC_KERNELAZURESUP") Then
            bt_on_talla.Visible = True
            bt_on_color.Visible = True
            txtLinea_talla.Visible = True
            txtLinea_color.Visible = True
            Label5.Visible = True
            Label11.Visible = True
            check_color_neg.Visible = True
            check_talla_neg.Visible = True
        Else
            bt_on_talla.Visible = False
            bt_on_color.Visible = False
            txtLinea_talla.Visible = False
            txtLinea_color.Visible = False
            Label5.Visible = False
            Label11.Visible = False
            check_color_neg.Visible = False
            check_talla_neg.Visible = False
            ' With size and colour hidden, the cut row moves up into the size row's position.
            ' Repeated keystrokes reassign the same positions.
            lb_corte.Top = Label5.Top
            bt_on_corte.Top = bt_on_talla.Top

        End If
        Group_diseno.Visible = True
        ' In Modo_Bobina the save button reappears immediately, so the edited name can be saved
        ' without choosing a printer.
        If Modo_Creacion_de_Etiquetas = "Modo_Bobina" Then
            cmdGuardarDiseño.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Copies one stored design into the controls. The query appends CodigoEtiqueta as a number. If
    ''' several rows come back the last one wins. If none do, only the groups and the ID caption
    ''' change.
    ''' </summary>
    Private Sub Cargar_Opciones_Diseño()
        Dim Neg_nombre As String
        Dim Neg_pvp As String
        Dim Neg_barras As String
        Dim Neg_color As String
        Dim Neg_talla As String
        Dim corte As String
        Group_datos.Visible = True
        Group_diseno.Visible = True

        Group_impresora.Visible = True

        panel_impresoras.Visible = True
        Dim rsAzure As OleDb.OleDbDataReader

        rsAzure = LabelDatabase.ConsultaBD(EncodedStrings.ReadEncodedString(12118) & CodigoEtiqueta)
        lb_codigoetiqueta.Text = CodigoEtiqueta
        While rsAzure.Read
            ' Setting the name raises TextChanged, which hides the save and test buttons.
            txt_nombreetiqueta.Text = CStr(rsAzure("Nom_Diseno"))

            ' Flags are held in String variables. Comparing with 0 converts them back to numbers,
            ' so a stored -1 arrives as "-1" and tests as not 0.
            Neg_nombre = rsAzure("Neg_Nombre")
            ' Stored flags are treated as set when they are not 0.
            If Neg_nombre <> 0 Then
                bt_on_nombre.Valor = True
                txtLinea_nombre.Visible = True
            Else
                bt_on_nombre.Valor = False
            End If

            Neg_nombre = rsAzure("Neg_Nombre_Valor")
            If Neg_nombre <> 0 Then
                check_nombre_neg.Checked = True
            Else
                check_nombre_neg.Checked = False
            End If

            Neg_talla = rsAzure("Neg_Talla")
            If Neg_talla <> 0 Then
                bt_on_talla.Valor = True
                txtLinea_talla.Visible = True
            Else
                bt_on_talla.Valor = False
            End If

            ' Corte is read twice. This first read also decides whether the distance field is
            ' shown and filled.
            corte = rsAzure("Corte")
            If corte <> 0 Then
                bt_on_corte.Valor = True
                lb_distanciaetiquetas.Visible = False
                txt_e.Visible = False
            Else
                bt_on_corte.Valor = False
                lb_distanciaetiquetas.Visible = True
                txt_e.Visible = True
                txt_e.Text = CStr(rsAzure("distancia_etiquetas"))
            End If


            Neg_talla = rsAzure("Neg_Talla_Valor")
            If Neg_talla <> 0 Then
                check_talla_neg.Checked = True
            Else
                check_talla_neg.Checked = False
            End If


            Neg_color = rsAzure("Neg_Color")
            If Neg_color <> 0 Then
                bt_on_color.Valor = True
                txtLinea_color.Visible = True
            Else
                bt_on_color.Valor = False
            End If


            Neg_color = rsAzure("Neg_Color_Valor")
            If Neg_color <> 0 Then
                check_color_neg.Checked = True
            Else
                check_color_neg.Checked = False
            End If

            Neg_pvp = rsAzure("Neg_Pvp")
            If Neg_pvp <> 0 Then
                bt_on_pvp.Valor = True
                txtLinea_pvp.Visible = True
            Else
                bt_on_pvp.Valor = False
            End If

            Neg_pvp = rsAzure("Neg_Pvp_Valor")
            If Neg_pvp <> 0 Then
                check_pvp_neg.Checked = True
            Else
                check_pvp_neg.Checked = False
            End If

            Neg_barras = rsAzure("Neg_Barras")
            If Neg_barras <> 0 Then
                bt_on_codigobarras.Valor = True
                txtCodBarras.Visible = True
            Else
                bt_on_codigobarras.Valor = False
            End If

            Neg_barras = rsAzure("Neg_Barras_Valor")
            If Neg_barras <> 0 Then
                check_codigo_neg.Checked = True
            Else
                check_codigo_neg.Checked = False
            End If
            ' Second read of Corte; it sets only the switch, not the distance field.
            corte = rsAzure("Corte")
            If corte <> 0 Then
                bt_on_corte.Valor = True
            Else
                bt_on_corte.Valor = False
            End If
            ' Both the label and ImpresoraGuardada take the stored printer.
            lb_impresora.Text = "IMPRESORA ACTUAL :" & rsAzure("NomImpresora")
            ImpresoraGuardada = rsAzure("NomImpresora").ToString()
            ' The stored distance is written whether or not cut is on. The resulting TextChanged
            ' only has an effect in Modo_Bobina.
            txt_e.Text = CStr(rsAzure("distancia_etiquetas"))
        End While
        rsAzure.Close()

    End Sub
    ''' <summary>
    ''' Locks the element switches, the bold check boxes, the printer panel and the distance field
    ''' for read-only viewing. Activa unlocks the same set, and neither touches the centre check
    ''' boxes.
    ''' </summary>
    Private Sub Desactiva()

        bt_on_nombre.Enabled = False
        bt_on_talla.Enabled = False
        bt_on_color.Enabled = False
        bt_on_pvp.Enabled = False
        bt_on_codigobarras.Enabled = False
        bt_on_corte.Enabled = False
        check_nombre_neg.Enabled = False
        check_talla_neg.Enabled = False
        check_color_neg.Enabled = False
        check_pvp_neg.Enabled = False
        check_codigo_neg.Enabled = False
        panel_impresoras.Enabled = False
        txt_e.Enabled = False
        lb_corte.Enabled = False
        bt_on_corte.Enabled = False
        lb_distanciaetiquetas.Enabled = False
    End Sub
    Private Sub Activa()
        bt_on_nombre.Enabled = True
        bt_on_talla.Enabled = True
        bt_on_color.Enabled = True
        bt_on_pvp.Enabled = True
        bt_on_corte.Enabled = True
        bt_on_codigobarras.Enabled = True
        check_nombre_neg.Enabled = True
        check_talla_neg.Enabled = True
        check_color_neg.Enabled = True
        check_pvp_neg.Enabled = True
        check_codigo_neg.Enabled = True
        panel_impresoras.Enabled = True
        txt_e.Enabled = True
        lb_corte.Enabled = True
        bt_on_corte.Enabled = True
        lb_distanciaetiquetas.Enabled = True
    End Sub
    ''' <summary>
    ''' All four cases return the same child colour from Colorear. Only 0 to 3 are passed, from i
    ''' Mod 4.
    ''' </summary>
    Private Function ObtenerColor_Panel(ByVal Fila As Object) As System.Drawing.Color
        Select Case Fila
            Case 0
                Return objColorear.ObtenercolorHijo
            Case 1
                Return objColorear.ObtenercolorHijo
            Case 2
                Return objColorear.ObtenercolorHijo
            Case 3
                Return objColorear.ObtenercolorHijo
            Case Else

        End Select
    End Function

    ''' <summary>
    ''' Unlocks the controls and switches to Modo_Bobina, so the next save updates this design
    ''' instead of inserting a new one.
    ''' </summary>
    Private Sub cmd_modificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_modificar.Click
        Activa()
        cmd_modificar.Visible = False
        cmdGuardarDiseño.Visible = True
        Modo_Creacion_de_Etiquetas = "Modo_Bobina"

    End Sub

    ''' <summary>
    ''' Bold only changes the preview font here. CargarTabla reads the check box when saving.
    ''' </summary>
    Private Sub check_nombre_neg_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles check_nombre_neg.CheckedChanged
        If check_nombre_neg.Checked = True Then
            txtLinea_nombre.Font = New System.Drawing.Font(txtLinea_nombre.Font, FontStyle.Bold)
        Else
            txtLinea_nombre.Font = New System.Drawing.Font(txtLinea_nombre.Font, FontStyle.Regular)
        End If
    End Sub
    ''' <summary>
    ''' Centring only changes the preview alignment. CargarTabla saves it as Cen_Nombre_Valor.
    ''' </summary>
    Private Sub check_nombre_cen_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles check_nombre_cen.CheckedChanged
        If check_nombre_cen.Checked = True Then
            txtLinea_nombre.TextAlign = HorizontalAlignment.Center
        Else
            txtLinea_nombre.TextAlign = HorizontalAlignment.Left
        End If
    End Sub

    Private Sub check_talla_neg_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles check_talla_neg.CheckedChanged
        If check_talla_neg.Checked = True Then
            txtLinea_talla.Font = New System.Drawing.Font(txtLinea_talla.Font, FontStyle.Bold)
        Else
            txtLinea_talla.Font = New System.Drawing.Font(txtLinea_talla.Font, FontStyle.Regular)
        End If
    End Sub

    Private Sub check_color_neg_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles check_color_neg.CheckedChanged
        If check_color_neg.Checked = True Then
            txtLinea_color.Font = New System.Drawing.Font(txtLinea_color.Font, FontStyle.Bold)
        Else
            txtLinea_color.Font = New System.Drawing.Font(txtLinea_color.Font, FontStyle.Regular)
        End If
    End Sub

    Private Sub check_pvp_neg_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles check_pvp_neg.CheckedChanged
        If check_pvp_neg.Checked = True Then
            txtLinea_pvp.Font = New System.Drawing.Font(txtLinea_pvp.Font, FontStyle.Bold)
        Else
            txtLinea_pvp.Font = New System.Drawing.Font(txtLinea_pvp.Font, FontStyle.Regular)
        End If
    End Sub

    Private Sub check_codigo_neg_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles check_codigo_neg.CheckedChanged
        If check_codigo_neg.Checked = True Then
            txtCodBarras.Font = New System.Drawing.Font(txtCodBarras.Font, FontStyle.Bold)
        Else
            txtCodBarras.Font = New System.Drawing.Font(txtCodBarras.Font, FontStyle.Regular)
        End If
    End Sub

    Private Sub check_talla_cen_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles check_talla_cen.CheckedChanged
        If check_talla_cen.Checked = True Then
            txtLinea_talla.TextAlign = HorizontalAlignment.Center
        Else
            txtLinea_talla.TextAlign = HorizontalAlignment.Left
        End If
    End Sub

    Private Sub check_color_cen_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles check_color_cen.CheckedChanged
        If check_color_cen.Checked = True Then
            txtLinea_color.TextAlign = HorizontalAlignment.Center
        Else
            txtLinea_color.TextAlign = HorizontalAlignment.Left
        End If
    End Sub

    Private Sub check_pvp_cen_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles check_pvp_cen.CheckedChanged
        If check_pvp_cen.Checked = True Then
            txtLinea_pvp.TextAlign = HorizontalAlignment.Center
        Else
            txtLinea_pvp.TextAlign = HorizontalAlignment.Left
        End If
    End Sub

    ''' <summary>
    ''' With cut on there is no distance between labels, so the distance field hides. Turning cut on
    ''' also counts as an element and reveals the printer choice.
    ''' </summary>
    Private Sub bt_on_corte_CambiaValor() Handles bt_on_corte.CambiaValor
        If bt_on_corte.Valor = True Then
            txt_e.Visible = False
            lb_distanciaetiquetas.Visible = False
            numArticulo = numArticulo + 1
            Group_impresora.Visible = True
            panel_impresoras.Visible = True
        Else
            lb_distanciaetiquetas.Visible = True
            txt_e.Visible = True
        End If
        If Modo_Creacion_de_Etiquetas = "Modo_Bobina" Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' If the form was shown with ShowDialog, setting DialogResult closes it once this handler
    ''' returns; the save below still runs first. Clearing the name afterwards raises TextChanged.
    ''' </summary>
    Private Sub cmdGuardarDiseño_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGuardarDiseño.Click
        DialogResult = Windows.Forms.DialogResult.OK
        CargarTabla()
        cmd_modificar.Visible = True
        txt_nombreetiqueta.Text = ""
    End Sub
    ''' <summary>
    ''' Saves the current design. The next ID is max(ID) + 1: a maximum of 14 gives 15, and an empty
    ''' table gives DBNull, so 0 and then 1. "PC_KERNEL" inserts a row through a data adapter;
    ''' "Modo_Bobina" sends an update built from text fragments.
    ''' </summary>
    Private Sub CargarTabla()
        Dim Sql As String = ""
        Dim Id As String
        Dim w1, w7, w2, w8, w3, w9, w4, w6, w10, w5, w11 As String
        Dim Cor, dis, Al1, Al2, Anc1, Anc2, Tam1, Tam2, AltoEtiq1, AnchoEtiq1, AltoEtiq2, AnchoEtiq2 As Integer
        Dim rsAzure As OleDb.OleDbDataReader = LabelDatabase.ConsultaBD("select max(ID) AS ID from Diseño_Etiqueta")
        Dim IdMaximo As Integer
        If rsAzure.Read Then
            IdMaximo = IIf(IsDBNull(rsAzure("ID")), 0, rsAzure("ID"))
        Else
            IdMaximo = 0
        End If
        rsAzure.Close()


        ' Assigning to a String stores the number as text, e.g. "15".
        Id = IdMaximo + 1

        ' The adapter fills the whole table so the new row gets its schema. Update then sends an
        ' INSERT only for the added row.
        If Modo_Creacion_de_Etiquetas = "PC_KERNEL" Then
            Dim objTabla As New DataTable
            Dim Mycommand As OleDb.OleDbDataAdapter     'Me permite volcar los datos de una tabla (utilizando la propiedad update o fill del comando) a una tabla de memoria)
            Mycommand = New OleDb.OleDbDataAdapter("SELECT * FROM Diseño_Etiqueta", LabelDatabase._conexion)
            Dim MyCommandBuilder As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(Mycommand)

            ' GetInsertCommand(True) names the command's parameters after the columns.
            Mycommand.InsertCommand = MyCommandBuilder.GetInsertCommand(True)
            Dim cuantasFilas As Integer
            cuantasFilas = Mycommand.Fill(objTabla)

            Dim fila As DataRow = objTabla.NewRow

            fila.Item("ID") = Id

            ' An empty name shows a message and nothing is saved.
            If txt_nombreetiqueta.Text = "" Then
                Dim lanzarMSG As MsgBoxResult = MsgBox("INDIQUE EL NOMBRE DE LA ETIQUETA", , Nothing)
                Exit Sub

            Else
                fila.Item("Nom_Diseno") = IIf(IsDBNull(txt_nombreetiqueta.Text), txt_nombreetiqueta.Text, txt_nombreetiqueta.Text)

            End If


            ' Comparing Valor with the string "True" converts it to a Boolean, so this works like
            ' the = True tests below. Every flag is stored as "-1" for on and "0" for off.
            If bt_on_nombre.Valor = "True" Then
                fila.Item("Neg_Nombre") = "-1"
            Else
                fila.Item("Neg_Nombre") = "0"
            End If

            If bt_on_corte.Valor = "True" Then
                fila.Item("Corte") = "-1"
            Else
                fila.Item("Corte") = "0"
            End If

            If check_nombre_neg.Checked = True Then 'Negrita
                fila.Item("Neg_Nombre_Valor") = "-1"
            Else
                fila.Item("Neg_Nombre_Valor") = "0"
            End If
            If check_nombre_cen.Checked = True Then 'Centrar
                fila.Item("Cen_Nombre_Valor") = "-1"
            Else
                fila.Item("Cen_Nombre_Valor") = "0"
            End If
            If bt_on_talla.Valor = True Then
                fila.Item("Neg_Talla") = "-1"
            Else
                fila.Item("Neg_Talla") = "0"
            End If
            If check_talla_neg.Checked = True Then
                fila.Item("Neg_Talla_Valor") = "-1"
            Else
                fila.Item("Neg_Talla_Valor") = "0"
            End If

            If check_talla_cen.Checked = True Then 'Centrar
                fila.Item("Cen_Talla_Valor") = "-1"
            Else
                fila.Item("Cen_Talla_Valor") = "0"
            End If

            If bt_on_color.Valor = True Then
                fila.Item("Neg_Color") = "-1"
            Else
                fila.Item("Neg_Color") = "0"
            End If
            If check_color_neg.Checked = True Then
                fila.Item("Neg_Color_Valor") = "-1"
            Else
                fila.Item("Neg_Color_Valor") = "0"
            End If
            If check_color_cen.Checked = True Then 'Centrar
                fila.Item("Cen_Color_Valor") = "-1"
            Else
                fila.Item("Cen_Color_Valor") = "0"
            End If

            If bt_on_pvp.Valor = True Then
                fila.Item("Neg_Pvp") = "-1"
            Else
                fila.Item("Neg_Pvp") = "0"
            End If
            If check_pvp_neg.Checked = True Then 'Negrita
                fila.Item("Neg_Pvp_Valor") = "-1"
            Else
                fila.Item("Neg_Pvp_Valor") = "0"
            End If
            If check_pvp_cen.Checked = True Then 'Centrar
                fila.Item("Cen_Pvp_Valor") = "-1"
            Else
                fila.Item("Cen_Pvp_Valor") = "0"
            End If
            If bt_on_codigobarras.Valor = True Then
                fila.Item("Neg_Barras") = "-1"
            Else
                fila.Item("Neg_Barras") = "0"
            End If
            If check_codigo_neg.Checked = True Then 'Negrita
                fila.Item("Neg_Barras_Valor") = "-1"
            Else
                fila.Item("Neg_Barras_Valor") = "0"
            End If
            If check_codigo_cen.Checked = True Then 'Centrar
                fila.Item("Cen_Barras_Valor") = "-1"
            Else
                fila.Item("Cen_Barras_Valor") = "0"
            End If
            ' Columns this screen does not edit are written as fixed values.
            fila.Item("Cen_Distanciaprod") = "0"
            fila.Item("Cen_Parte3") = "0"
            fila.Item("Cen_Parte4") = "0"
            fila.Item("Cen_Parte5") = "0"
            ' The stored distance is Val(txt_e.Text). Val reads the leading number with "." as the
            ' decimal point: "3.5" gives 3.5, "3,5" gives 3, and "abc" gives 0.
            fila.Item("distancia_etiquetas") = IIf(IsDBNull(Val(txt_e.Text)), "0", Val(txt_e.Text))
            fila.Item("Cen_Parte8") = "0"
            fila.Item("Carac_Especial") = "-1"
            ' The size values come from the encoded string table. Modo_Bobina reads the same two
            ' entries and converts them with CInt.
            fila.Item("Tamano_Etiqueta") = EncodedStrings.ReadEncodedString(12888)
            fila.Item("Alto_etiqueta1") = EncodedStrings.ReadEncodedString(6718)
            fila.Item("Ancho_etiqueta1") = EncodedStrings.ReadEncodedString(12947)
            fila.Item("Alto_etiqueta2") = EncodedStrings.ReadEncodedString(6718)
            fila.Item("Ancho_etiqueta2") = EncodedStrings.ReadEncodedString(12947)

            fila.Item("NomImpresora") = IIf(IsDBNull(ImpresoraGuardada), "", ImpresoraGuardada)

            ' Today's date as a short date string in the current culture.
            fila.Item("Fecha_Etiq_Personal") = Today.ToShortDateString
            fila.Item("cBobinaVendida") = "CB Vendida"
            objTabla.Rows.Add(fila)
            Dim cuantasactualizo As Integer
            ' Sends the single pending insert.
            cuantasactualizo = Mycommand.Update(objTabla)
            ' Shows the new ID. A later Modo_Bobina save uses it through Val.
            lb_codigoetiqueta.Text = Id

            objTabla.Dispose()
            MyCommandBuilder.Dispose()
            Mycommand.Dispose()

            ' Has no WHERE clause, so DISENO_TICKET is set to -1 on every row of
            ' IMPRESORA_SEL_DISCO.
            Dim bRet As Integer = LabelDatabase.GrabacionBD("UPDATE IMPRESORA_SEL_DISCO SET DISENO_TICKET=-1")
            cmdGuardarDiseño.Visible = False
            bt_probar.Visible = False

        ElseIf Modo_Creacion_de_Etiquetas = "Modo_Bobina" Then
            If bt_on_nombre.Valor = "True" Then
                w1 = "-1"
            Else
                w1 = "0"
            End If
            If check_nombre_neg.Checked = True Then
                w7 = "-1"
            Else
                w7 = "0"
            End If
            If bt_on_talla.Valor = True Then
                w2 = "-1"
            Else
                w2 = "0"
            End If
            If check_talla_neg.Checked = True Then
                w8 = "-1"
            Else
                w8 = "0"
            End If
            If bt_on_color.Valor = True Then
                w3 = "-1"
            Else
                w3 = "0"
            End If
            If check_color_neg.Checked = True Then
                w9 = "-1"
            Else
                w9 = "0"
            End If
            If bt_on_pvp.Valor = True Then
                w4 = "-1"
            Else
                w4 = "0"
            End If
            If bt_on_corte.Valor = True Then
                w6 = "-1"
            Else
                w6 = "0"
            End If
            If check_pvp_neg.Checked = True Then
                w10 = "-1"
            Else
                w10 = "0"
            End If
            If bt_on_codigobarras.Valor = True Then
                w5 = "-1"
            Else
                w5 = "0"
            End If
            If check_codigo_neg.Checked = True Then
                w11 = "-1"
            Else
                w11 = "0"
            End If

            AltoEtiq1 = CInt(EncodedStrings.ReadEncodedString(6718))
            AnchoEtiq1 = CInt(EncodedStrings.ReadEncodedString(12947))
            AltoEtiq2 = CInt(EncodedStrings.ReadEncodedString(6718))
            AnchoEtiq2 = CInt(EncodedStrings.ReadEncodedString(12947))
            ImpresoraGuardada = lb_impresora.Text
            Dim bobinaVendida As String = "CB Vendida"

            ' Single quotes are doubled so the name fits inside a SQL string literal: "O'Neil"
            ' becomes "O''Neil".
            Sql = EncodedStrings.ReadEncodedString(13073) & txt_nombreetiqueta.Text.Replace("'", "''") & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13104) & w1 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13119) & w7 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13150) & w2 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13163) & w8 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13192) & w3 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13205) & w9 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13234) & w4 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13243) & w10 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13268) & w5 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13295) & w11 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13338) & Cor & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13343) & dis & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13348) & Al1 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13353) & Al2 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13358) & Anc1 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13363) & Anc2 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13368) & Tam1 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13381) & Tam2 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13398) & AltoEtiq1 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13425) & AnchoEtiq1 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13454) & AltoEtiq2 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13475) & AnchoEtiq2 & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13498) & bobinaVendida & EncodedStrings.ReadEncodedString(6440)
            Sql = Sql & EncodedStrings.ReadEncodedString(13527) & w6 & EncodedStrings.ReadEncodedString(6440)
            ' The row is chosen from Val of the ID caption: "15" becomes "15", and an empty
            ' caption gives "0".
            LabelDatabase.Update_BD_Local(EncodedStrings.ReadEncodedString(1078), Sql, "", False, EncodedStrings.ReadEncodedString(13540) & CStr(Val(lb_codigoetiqueta.Text)) & EncodedStrings.ReadEncodedString(13559), False, "", "", "", -1)

        End If
        ' After either save the screen returns to the modify button. Modo_Creacion_de_Etiquetas
        ' keeps its current value.
        cmdGuardarDiseño.Visible = False
        cmd_modificar.Visible = True

    End Sub

    ''' <summary>
    ''' Any exception from the print call is caught below and its message shown.
    ''' </summary>
    Private Sub bt_probar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_probar.Click
        Try
            Dim doctoprt As New System.Drawing.Printing.PrintDocument()  'Declaramos la impresora
            ' ImpresoraGuardada is set by clicking a printer button or by loading a stored design. After a Modo_Bobina save
            ' it holds the label text instead.
            doctoprt.PrinterSettings.PrinterName = ImpresoraGuardada          'Elejimos la impresora a utilizar

            ' A new PrintDocument is built on each click, so only one PrintPage handler is ever
            ' attached to it.
            AddHandler doctoprt.PrintPage, AddressOf Imprimirticket
            doctoprt.Print()

        Catch ex As Exception
            ' Any failure while printing, including an unknown printer name, shows the error's
            ' own message.
            Dim lanzarMSG As MsgBoxResult = MsgBox(ex.Message, , Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Draws a sample ticket with fixed texts. ylinea is the horizontal position passed to
    ''' DrawString and calfuente the vertical one. Each block moves calfuente down, and each column
    ''' moves ylinea right by m + 10 + y1.
    ''' </summary>
    Private Sub Imprimirticket(ByVal sender As Object, ByVal g As System.Drawing.Printing.PrintPageEventArgs)

        Dim iFilaD As Integer = 0
        Dim a As Integer = 0
        Dim iFila As Integer = 0
        Dim iLineaD As Integer = 0
        Dim iLinea As Integer = 0

        Dim numMigraciones As Integer = 1

        Dim ylinea As Single = 0
        Dim xlinea As Boolean = bt_on_color.Valor
        Dim centrar As Boolean = bt_on_talla.Valor

        Dim calfuente As Single

        Dim x1 As Single = 10
        Dim x2 As Single = 25

        'Distancia entre etiquetas
        Dim x As Integer = 0
        Dim y As Integer = 0
        Dim y1 As Integer = 0
        Dim y2 As Integer = 0
        ' The distance field scaled by 3.78 and rounded by CInt: "5" gives 18.9, which becomes 19.
        Dim y3 As Integer = CInt(Val(txt_e.Text) * 3.78)
        Dim y4 As Integer = 302
        Dim CORTE As Integer = 1

        ' With the fixed values here, m = (302 - 0 - 0 - 0) / 1 = 302. The first branch sets 6.95
        ' and 11.5, then m > 300 overrides them with 7.25 and 12.
        Dim m As Double = (y4 - x - y - (CORTE - 1) * y1) / CORTE
        If m >= 150 Then
            calfuente = calfuente + y2
            ' The sizes are numeric literals, so they do not depend on the current culture.
            x1 = 6.95F
            x2 = 11.5F
        ElseIf m < 150 Then
            calfuente = calfuente + y2
            x1 = 6.75F
            x2 = 10
        End If
        If m > 300 Then
            calfuente = calfuente + y2
            x1 = 7.25F
            x2 = 12
        End If
        Dim monomargen As New System.Drawing.Font("arial", x1, FontStyle.Regular)
        Dim NegritaMargen As New System.Drawing.Font("arial", x1, FontStyle.Bold)
        Dim monolinea As New System.Drawing.Font("arial", x2, FontStyle.Regular)
        Dim NegritaLinea As New System.Drawing.Font("arial", x2, FontStyle.Bold)
        ' Replaces any earlier value: the first line starts one margin-font line height from the
        ' top.
        calfuente = monomargen.GetHeight(g.Graphics)

        ' numMigraciones and CORTE are both 1, so each inner loop draws at most one column. The
        ' price block has no switch test and increments a, which ends the outer loop after one
        ' pass.
        While a < numMigraciones

            ylinea = 0 + x
            For iFilaD = 1 To CORTE
                If iLineaD < numMigraciones Then
                    If bt_on_nombre.Valor = True Then
                        If check_nombre_neg.Checked = True Then
                            g.Graphics.DrawString("EMPRESA EJEMPLO SL CALLE MAYOR 1", NegritaMargen, Brushes.Black, ylinea, calfuente)
                        Else
                            g.Graphics.DrawString("EMPRESA EJEMPLO SL CALLE MAYOR 1", monomargen, Brushes.Black, ylinea, calfuente)
                        End If
                        ' The next column would start 302 + 10 + 0 = 312 units to the right.
                        ylinea = ylinea + m + 10 + y1
                        iLineaD = iLineaD + 1
                    End If
                End If
            Next
            calfuente = calfuente + 20
            ylinea = 0 + x
            If bt_on_codigobarras.Valor = True Then
                For iFilaD = 1 To CORTE
                    If iFila < numMigraciones Then
                        If check_codigo_neg.Checked = True Then
                            g.Graphics.DrawString("9999", NegritaLinea, Brushes.Black, ylinea, calfuente)
                        Else
                            g.Graphics.DrawString("9999", monolinea, Brushes.Black, ylinea, calfuente)
                        End If
                        ylinea = ylinea + m + 10 + y1
                        iFila = iFila + 1
                    End If
                Next
            End If
            ' With x2 = 12 from the sizes above, the Else branch adds 50.
            If x2 = 15 Then

                calfuente = calfuente + 35
                ylinea = 0 + x
            Else
                calfuente = calfuente + 50
                ylinea = 0 + x
            End If
            For iFilaD = 1 To CORTE
                If a < numMigraciones Then
                    If check_pvp_neg.Checked = True Then
                        g.Graphics.DrawString("7,95 Euros", NegritaMargen, Brushes.Black, ylinea, calfuente)
                    Else
                        g.Graphics.DrawString("7,95 Euros", monomargen, Brushes.Black, ylinea, calfuente)
                    End If
                    ylinea = ylinea + m + 10 + y1

                    a = a + 1
                End If
            Next
            calfuente = calfuente + 20
            ylinea = 0 + x
            ' Size and colour share one printed line. xlinea follows the colour switch and centrar
            ' the size switch, and each adds its own sample text to that same string.
            If xlinea Or centrar Then
                Dim Neg_talla_color As String
                If xlinea Then
                    Neg_talla_color = "AMARILLO INT.    "
                Else
                    Neg_talla_color = ""
                End If
                If centrar Then
                    Neg_talla_color = Neg_talla_color + "TALLA : 42"
                Else
                    Neg_talla_color = Neg_talla_color
                End If
                For iFilaD = 1 To CORTE
                    If iLinea < numMigraciones Then
                        ' The shared size-and-colour line is bold if either bold box is checked.
                        If check_talla_neg.Checked = True Or check_color_neg.Checked = True Then
                            g.Graphics.DrawString(Neg_talla_color, NegritaMargen, Brushes.Black, ylinea, calfuente)
                        Else
                            g.Graphics.DrawString(Neg_talla_color, monomargen, Brushes.Black, ylinea, calfuente)
                        End If
                        ylinea = ylinea + m + 10 + y1
                        iLinea = iLinea + 1
                    End If
                Next
                ' Adds the scaled label distance y3 below the last line.
                calfuente = calfuente + 20 + y3
            End If
            iFilaD = 1
        End While

        monomargen.Dispose()
        NegritaMargen.Dispose()
        monolinea.Dispose()
        NegritaLinea.Dispose()
        ' The sample fits on one page.
        g.HasMorePages = False

    End Sub
    ''' <summary>
    ''' Only in Modo_Bobina does changing the distance offer a save.
    ''' </summary>
    Private Sub txt_e_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt_e.TextChanged
        If Modo_Creacion_de_Etiquetas = "Modo_Bobina" Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Showing the name line adds its height to numArticulo_Columna and reveals the printer choice.
    ''' </summary>
    Private Sub bt_on_nombre_CambiaValor() Handles bt_on_nombre.CambiaValor
        If bt_on_nombre.Valor = True Then
            txtLinea_nombre.Visible = True
            numArticulo = numArticulo + 1
            numArticulo_Columna = numArticulo_Columna + txtLinea_nombre.Height
            Group_impresora.Visible = True
            panel_impresoras.Visible = True
        Else
            txtLinea_nombre.Visible = False
        End If
        If Modo_Creacion_de_Etiquetas = "Modo_Bobina" Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Size and colour share one line, so the height is added only if the colour line is not
    ''' already visible.
    ''' </summary>
    Private Sub bt_on_talla_CambiaValor() Handles bt_on_talla.CambiaValor
        If bt_on_talla.Valor = True Then
            txtLinea_talla.Visible = True
            numArticulo = numArticulo + 1
            If txtLinea_color.Visible = True Then

            Else
                numArticulo_Columna = numArticulo_Columna + txtLinea_talla.Height
            End If
            Group_impresora.Visible = True
            panel_impresoras.Visible = True
        Else
            txtLinea_talla.Visible = False
        End If
        If Modo_Creacion_de_Etiquetas = "Modo_Bobina" Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same shared-line rule as the size switch, adding the size line's height.
    ''' </summary>
    Private Sub bt_on_color_CambiaValor() Handles bt_on_color.CambiaValor
        If bt_on_color.Valor = True Then
            txtLinea_color.Visible = True
            numArticulo = numArticulo + 1
            If txtLinea_talla.Visible = True Then

            Else
                numArticulo_Columna = numArticulo_Columna + txtLinea_talla.Height
            End If
            Group_impresora.Visible = True
            panel_impresoras.Visible = True
        Else
            txtLinea_color.Visible = False

        End If
        If Modo_Creacion_de_Etiquetas = "Modo_Bobina" Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Turning the barcode on shows its preview box and counts it as an element.
    ''' </summary>
    Private Sub bt_on_codigobarras_CambiaValor() Handles bt_on_codigobarras.CambiaValor
        If bt_on_codigobarras.Valor = True Then
            txtCodBarras.Visible = True
            numArticulo = numArticulo + 1
            Group_impresora.Visible = True
            panel_impresoras.Visible = True
        Else
            txtCodBarras.Visible = False
        End If
        If Modo_Creacion_de_Etiquetas = "Modo_Bobina" Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Turning the price on shows its preview line and reveals the printer choice.
    ''' </summary>
    Private Sub bt_on_pvp_CambiaValor() Handles bt_on_pvp.CambiaValor
        If bt_on_pvp.Valor = True Then
            txtLinea_pvp.Visible = True
            numArticulo = numArticulo + 1
            Group_impresora.Visible = True
            panel_impresoras.Visible = True
        Else
            txtLinea_pvp.Visible = False
        End If
        If Modo_Creacion_de_Etiquetas = "Modo_Bobina" Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Read-only pair stored in each printer button's Valor. ClickBoton reads only PrinterName.
    ''' </summary>
    Private Class PrinterItem
        Private _codigo As String
        Private _nombreImpresora As String
        Public Sub New(ByVal codigo As String, ByVal nombreImpresora As String)
            _codigo = codigo
            _nombreImpresora = nombreImpresora
        End Sub
        Public ReadOnly Property Code As String
            Get
                Return _codigo
            End Get
        End Property
        Public ReadOnly Property PrinterName As String
            Get
                Return _nombreImpresora
            End Get
        End Property
    End Class

End Class
