' Lets a till user pick products, set how many labels each one needs and print them, either
' straight to a printer or through a report. Products are found by code, by name or by loading the
' whole product table into grid_productos. Clicking a product opens a quantity box, and Enter
' copies the product with that quantity into grid_seleccion. Button1 prints one ticket-printer job
' per label through unaetiqueta, while Button2, Button5 and Button3 store rows in the local report
' database through añadirEtiqueta and open frmGrafico on an embedded report. The constructors must
' open the report connection and build the controls before Load reads the printer names and cut
' sequence that the printing methods use, and one shared instance is handed out by Instance and
' released on closing.
Option Explicit On
Imports System.Data.OleDb
Imports Utilidades
Imports StringPool
Public Class frmSeleccionEtiquetasTpv
    ''' <summary>
    ''' Main product database connection; the product, price, font and printer queries go through
    ''' LabelDatabase, which wraps it.
    ''' </summary>
    Dim conn As OleDbConnection
    ''' <summary>
    ''' Second connection, to a database found from the executable's folder and opened by
    ''' AbroConexionInformes; añadirEtiqueta writes report rows through it and it stays open for the
    ''' life of the form.
    ''' </summary>
    Dim conn_informes As OleDbConnection
    Dim BD_actual As String
    Dim FORM As Idiomas
    Dim REDIMENSIONAR As Utilidades.Redimensionar
    Dim COLOR As Colorear
    Dim variablesIniciales As Utilidades.VariablesIniciales = New Utilidades.VariablesIniciales
    Dim discoActual As String
    Dim procesadorActual As String
    Dim AnchoForm As Double
    Dim AltoForm As Double
    ''' <summary>
    ''' discoActual followed by procesadorActual, placed directly before [Tiposdepago] in the three
    ''' printer and cut-sequence queries.
    ''' </summary>
    Dim rutaFicheroConexionComun As String
    Dim idioma As String
    Dim codigo_delegacion As Long
    Public codigolista As Integer
    Public codigolista1 As Integer
    ''' <summary>
    ''' Starts with one encoded text and is switched to another by the constructors when the
    ''' connection string names a server database.
    ''' </summary>
    Dim traduccionTIJE As String = EncodedStrings.ReadEncodedString(1306)
    ''' <summary>
    ''' Set to True by both constructors when the main connection string contains "database" or
    ''' "initial catalog".
    ''' </summary>
    Dim bCajeraMaster As Boolean = False
    ''' <summary>
    ''' Single form handed out by Instance; it is reset to Nothing in FormClosing so the next
    ''' request builds a new form.
    ''' </summary>
    Shared _Instance As frmSeleccionEtiquetasTpv

    Dim Conn_informes_BD As ConexionBD
    Dim LabelDatabase As Utilidades.ConexionBD
    ''' <summary>
    ''' Grid row last clicked in grid_productos. PasarProducto copies from it, so it stays -1 until
    ''' a product row has been clicked.
    ''' </summary>
    Dim fila_seleccionada As Integer = -1
    ''' <summary>
    ''' Filled once in Load. Button1 and ImprimirTextoPD treat an empty name as no printer
    ''' configured and skip any name containing "ninguna".
    ''' </summary>
    Dim impresoratickets As String
    ''' <summary>
    ''' Filled once in Load and used by ImprimirTextoPD_Dis33 and ImprimirTextoPD_Dis68, with the
    ''' same empty and "ninguna" rules as the ticket printer.
    ''' </summary>
    Dim impresoraetiquetas As String
    ''' <summary>
    ''' Product fields of the label being printed. The print loops set them just before each print
    ''' call, because the PrintPage handlers take only the event arguments and read these fields
    ''' instead.
    ''' </summary>
    Dim precioproducto As String
    ''' <summary>
    ''' Read by both grid drawing handlers as the number of labels to lay out on the page.
    ''' </summary>
    Dim num_registros As Integer
    Dim nombreproducto As String
    Dim codigoproducto As String
    ''' <summary>
    ''' Cut command fields for the ticket printer, read in Load. When empty, unaetiqueta draws no
    ''' filler lines and sends no cut.
    ''' </summary>
    Dim secuencia_corte As String = ""
    ''' <summary>
    ''' Layout settings that both grid drawing handlers read for margins, column count and which
    ''' fields to print.
    ''' </summary>
    Dim etiquetaActual As Etiqueta

    ''' <summary>
    ''' When above zero, añadirEtiqueta replaces the product price with the tariff price from
    ''' obtenerPrecioSegunTarifaXCod whenever one is found.
    ''' </summary>
    Public codTarifa As Long

    ''' <summary>
    ''' Shares the DataTable bound to grid_productos, so Filtrar_DataGridView can filter it without
    ''' a new query.
    ''' </summary>
    Dim dtView_Productos As BindingSource = New BindingSource

    ''' <summary>
    ''' Builds the form on a connection and sizer supplied by the caller. rutaFicheroConexionComun
    ''' comes from the disk and processor passed in rather than from the common database.
    ''' lanzarPrincipal must run before TRADUCCION_IDIOMAS, because the translation walks the
    ''' controls that InitializeComponent creates.
    ''' </summary>
    Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)

        conn = conexion
        LabelDatabase = New Utilidades.ConexionBD(conn)

        discoActual = disco
        procesadorActual = proc

        REDIMENSIONAR = tamaño
        idioma = idiomaTrad

        ' Must be built before Load, because the printer queries put it in front of the table
        ' name.
        rutaFicheroConexionComun = discoActual & procesadorActual
        AbroConexionInformes()
        BD_actual = obtenerNombreBD()
        lanzarPrincipal()
        TRADUCCION_IDIOMAS()
        codigo_delegacion = -1
        ' A connection string naming a database or initial catalog marks a server database. The
        ' flag is raised and traduccionTIJE takes its alternative text. LCase makes the test
        ' ignore case.
        If LCase(LabelDatabase._conexion.ConnectionString).Contains("database") = True Or LCase(LabelDatabase._conexion.ConnectionString).Contains("initial catalog") = True Then
            bCajeraMaster = True
            traduccionTIJE = EncodedStrings.ReadEncodedString(1327)
        End If

    End Sub
    ''' <summary>
    ''' Builds the form with its own resources. Disk and processor are read from the common database
    ''' first, because rutaFicheroConexionComun is built from them. The main connection is then
    ''' opened and the sizer is created on it.
    ''' </summary>
    Sub New()

        ObtenerDisco_Procesador(discoActual, procesadorActual)

        rutaFicheroConexionComun = discoActual & procesadorActual

        AbroConexionInformes()

        ' conn is taken from the new ConexionBD, so obtenerNombreBD, the sizer and the Colorear
        ' built in lanzarPrincipal all share one connection.
        LabelDatabase = Utilidades.ConexionBD.AbrirConexion()
        conn = LabelDatabase._conexion
        BD_actual = obtenerNombreBD()
        REDIMENSIONAR = New Utilidades.Redimensionar(conn, discoActual, procesadorActual)
        lanzarPrincipal()

        TRADUCCION_IDIOMAS()

        ' Same server-database test as in the other constructor. Here codigo_delegacion is left at
        ' its default.
        If LCase(LabelDatabase._conexion.ConnectionString).Contains("database") = True Or LCase(LabelDatabase._conexion.ConnectionString).Contains("initial catalog") = True Then
            bCajeraMaster = True
            traduccionTIJE = EncodedStrings.ReadEncodedString(1327)
        End If

    End Sub


    ''' <summary>
    ''' Returns the one open form and creates it with these arguments on first use. While a form
    ''' exists the arguments are ignored and the form is only brought to the front, so a different
    ''' connection or language passed later has no effect until the form is closed.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String) As frmSeleccionEtiquetasTpv

        Get
            If _Instance Is Nothing Then
                _Instance = New frmSeleccionEtiquetasTpv(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _Instance.Activate()
            End If
            Return _Instance
        End Get

    End Property

    ''' <summary>
    ''' Creates the controls, colours them with a Colorear keyed by the assembly name plus this
    ''' type's full name, then resizes the form. AnchoForm and AltoForm are passed to
    ''' ObtenerDimensiones and CambiarTamaño, then overwritten with the size the form ends up with.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()
        COLOR = New Colorear(conn, discoActual, procesadorActual, System.Reflection.Assembly.GetExecutingAssembly.GetName().Name & "." & Me.GetType().ToString)

        COLOR.ColorearFormulario(Me)

        REDIMENSIONAR.ObtenerDimensiones(AnchoForm, AltoForm)

        REDIMENSIONAR.CambiarTamaño(Me, Me.Width, Me.Height, AnchoForm, AltoForm, True)
        AnchoForm = Me.Width
        AltoForm = Me.Height

    End Sub

    ''' <summary>
    ''' Translates the form only when the language differs from one fixed encoded value; that
    ''' language keeps the designer texts.
    ''' </summary>
    Private Sub TRADUCCION_IDIOMAS()
        If Not idioma = EncodedStrings.ReadEncodedString(475) Then
            FORM = New Utilidades.Idiomas
            FORM.TraducirFormulario(conn, Me)
        End If
    End Sub


    ''' <summary>
    ''' Opens the connection to a database whose path is built from the executable's folder and
    ''' wraps it in Conn_informes_BD. The report buttons and añadirEtiqueta rely on it being open.
    ''' </summary>
    Sub AbroConexionInformes()
        Dim CONEXION As String
        CONEXION = EncodedStrings.ReadEncodedString(496) & Application.StartupPath & EncodedStrings.ReadEncodedString(589)
        conn_informes = New OleDbConnection(CONEXION)
        conn_informes.Open()
        Conn_informes_BD = New ConexionBD(conn_informes)

    End Sub

    ''' <summary>
    ''' Returns the upper-cased database name. For file sources this is the file name cut at the
    ''' first occurrence of a fixed separator, and the whole file name when the separator is absent.
    ''' For server-style connection strings the Database property is used instead.
    ''' </summary>
    Function obtenerNombreBD() As String
        Dim ruta As String = ""
        ruta = Split(System.IO.Path.GetFileName(conn.DataSource), EncodedStrings.ReadEncodedString(620))(0)
        If LCase(conn.ConnectionString).Contains("database") = True Or LCase(conn.ConnectionString).Contains("initial catalog") = True Then
            ruta = conn.Database
        End If
        Return UCase(ruta)

    End Function

    ''' <summary>
    ''' Reads disk and processor from the first row of a fixed query on the common database beside
    ''' the executable. Both are set to empty first, so they stay empty when the query returns no
    ''' row. The Finally closes the temporary connection even if the query throws.
    ''' </summary>
    Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)

        disco = ""
        procesador = ""
        Dim rutaConexionComun As String = EncodedStrings.ReadEncodedString(496) & Application.StartupPath & EncodedStrings.ReadEncodedString(589)
        Dim conectComun As New OleDbConnection(rutaConexionComun)
        conectComun.Open()
        Try
            Dim librecon_BD_Comun As New ConexionBD(conectComun)
            Dim reader As OleDbDataReader
            reader = librecon_BD_Comun.ConsultaBD(EncodedStrings.ReadEncodedString(647))
            If reader.Read = True Then
                disco = reader(EncodedStrings.ReadEncodedString(708))
                procesador = reader(EncodedStrings.ReadEncodedString(719))
            End If
        Finally
            conectComun.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Printer names and the cut sequence are read once here, so changes to the payment type
    ''' settings are only seen after the form is reopened.
    ''' </summary>
    Private Sub frmSeleccionEtiquetas_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '***********COLORES******************
        Me.GroupBox1.ForeColor = COLOR.Obtenercolorletra
        Me.GroupBox2.ForeColor = COLOR.Obtenercolorletra
        Me.GroupBox3.ForeColor = COLOR.Obtenercolorletra

        grid_productos.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        grid_seleccion.DefaultCellStyle.ForeColor = System.Drawing.Color.Black

        impresoraetiquetas = ObtenerImpresoraFolio()
        impresoratickets = ObtenerImpresora()
        secuencia_corte = ObtenerSecuenciaCorte()

    End Sub
    ''' <summary>
    ''' Returns the printer stored on the 'Efectivo' row of [Tiposdepago], or an empty string when
    ''' the value is null or no such row exists.
    ''' </summary>
    Public Function ObtenerImpresora() As String

        Dim ImpresoraTk As String = ""
        Dim SelectCommand As String
        Dim consulta As OleDbDataReader

        ' The table name is prefixed with rutaFicheroConexionComun, so the query reaches the table
        ' through that disk and processor path.
        SelectCommand = "select impresora from " & rutaFicheroConexionComun & "[Tiposdepago] where Cod_Tipo='Efectivo'"

        consulta = LabelDatabase.ConsultaBD(SelectCommand)
        If consulta.Read = True Then
            ImpresoraTk = IIf(IsDBNull(consulta("impresora")), "", consulta("impresora"))
        End If

        consulta.Close()
        Return ImpresoraTk


    End Function
    ''' <summary>
    ''' Queries the same 'Efectivo' row of [Tiposdepago]. The value returned is stored as
    ''' impresoraetiquetas, and a null value or a missing row gives an empty string.
    ''' </summary>
    Public Function ObtenerImpresoraFolio() As String

        Dim ImpresoraTk As String = ""
        Dim SelectCommand As String
        Dim consulta As OleDbDataReader

        SelectCommand = "select ImpresoraFolio from " & rutaFicheroConexionComun & "[Tiposdepago] where Cod_Tipo='Efectivo'"

        consulta = LabelDatabase.ConsultaBD(SelectCommand)
        If consulta.Read = True Then
            ImpresoraTk = IIf(IsDBNull(consulta("impresora")), "", consulta("impresora"))
        End If

        consulta.Close()
        Return ImpresoraTk


    End Function
    ''' <summary>
    ''' Returns the cut sequence text of the 'Efectivo' row, or empty when it is null or missing.
    ''' CortarTicket later splits it into byte values.
    ''' </summary>
    Public Function ObtenerSecuenciaCorte() As String

        Dim secuenciaLeida As String = ""
        Dim SelectCommand As String
        Dim consulta As OleDbDataReader

        SelectCommand = "select SecuenciaTicketCorte from " & rutaFicheroConexionComun & "[Tiposdepago] where Cod_Tipo='Efectivo'"

        consulta = LabelDatabase.ConsultaBD(SelectCommand)
        If consulta.Read = True Then
            secuenciaLeida = IIf(IsDBNull(consulta("SecuenciaTicketCorte")), "", consulta("SecuenciaTicketCorte"))
        End If

        consulta.Close()
        Return secuenciaLeida


    End Function
    ''' <summary>
    ''' Binds the whole product table to grid_productos and points dtView_Productos at the same
    ''' DataTable. Filtrar_DataGridView needs this before it can filter.
    ''' </summary>
    Public Sub cargartodosproductos()

        Dim SelectCommand As String
        SelectCommand = "select Codigo,CodigoCliente," & _
                                    "Nombre_Producto,pvp" _
                                    & " from " & "[PRO_Productos]"

        grid_productos.DataSource = LabelDatabase.ConsultaBD_DataTable(SelectCommand)

        dtView_Productos.DataSource = grid_productos.DataSource

    End Sub
    ''' <summary>
    ''' Header clicks arrive with RowIndex -1 and are ignored. A product click remembers the row and
    ''' opens the quantity box with focus in it, so the user can type a number and press Enter to
    ''' move the product.
    ''' </summary>
    Private Sub grid_productos_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grid_productos.CellClick
        If e.RowIndex > -1 Then
            'abro la cantidad
            fr_Cantidad.Visible = True

            fila_seleccionada = e.RowIndex
            Dim bo As Boolean = txt_cantidadetiquetas.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Each typed character is passed through textoSoloNumeros, and the character it returns
    ''' replaces the one typed.
    ''' </summary>
    Private Sub txt_cantidadetiquetas_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_cantidadetiquetas.KeyPress
        Dim comprobar As Comprobaciones = New Comprobaciones
        e.KeyChar = comprobar.textoSoloNumeros(e.KeyChar)

    End Sub
    ''' <summary>
    ''' Enter with a non-empty quantity copies the remembered product and hides the quantity box. An
    ''' empty box stays open.
    ''' </summary>
    Private Sub txt_cantidadetiquetas_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txt_cantidadetiquetas.KeyDown
        If e.KeyCode = Keys.Return Then

            If (txt_cantidadetiquetas.Text.Length > 0) Then
                PasarProducto()
                fr_Cantidad.Visible = False
            End If

        End If
    End Sub

    Private Sub cmdPasar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPasar.Click

    End Sub
    ''' <summary>
    ''' Appends a row to grid_seleccion with code, name, price and client code copied from the
    ''' grid_productos row in fila_seleccionada, plus the typed quantity as text. Adding the same
    ''' product twice gives two separate rows.
    ''' </summary>
    Public Sub PasarProducto()
        Dim fila As Integer = grid_seleccion.Rows.Add
        'luego pasar a la grid de la derecha
        grid_seleccion.Rows(fila).Cells("codigo_sel").Value = grid_productos.Rows(fila_seleccionada).Cells("Codigo").Value
        grid_seleccion.Rows(fila).Cells("nombre_sel").Value = grid_productos.Rows(fila_seleccionada).Cells("Nombre_Producto").Value
        grid_seleccion.Rows(fila).Cells("pvp_sel").Value = grid_productos.Rows(fila_seleccionada).Cells("PVP").Value
        grid_seleccion.Rows(fila).Cells("CodigoCliente_Sel").Value = grid_productos.Rows(fila_seleccionada).Cells("CodigoCliente").Value
        grid_seleccion.Rows(fila).Cells("cantidad_sel").Value = txt_cantidadetiquetas.Text

    End Sub

    ''' <summary>
    ''' Requires a non-empty code, empties grid_productos row by row and refills it from
    ''' Buscarproductoporcodigo.
    ''' </summary>
    Private Sub bt_buscarcodigo_Click(sender As Object, e As EventArgs) Handles bt_buscarcodigo.Click

        If Not txt_codigoproducto.Text = "" Then
            If (txt_codigoproducto.Text.Length > 0) Then
                While grid_productos.Rows.Count > 0
                    grid_productos.Rows.RemoveAt(0)
                End While

                Buscarproductoporcodigo()
            End If
        Else
            MsgBox("introduzca un código")
        End If

    End Sub

    ''' <summary>
    ''' Clicking any cell of a selected row removes that whole row.
    ''' </summary>
    Private Sub grid_seleccion_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_seleccion.CellClick
        If (e.RowIndex > -1) Then

            grid_seleccion.Rows.Remove(grid_seleccion.Rows(e.RowIndex))

        End If
    End Sub

    ''' <summary>
    ''' Prints every selected row on the ticket printer as one print job per label, so a row with
    ''' quantity 3 calls ImprimirTextoPD three times. A quantity of 0 prints nothing for that row.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If impresoratickets.Length > 0 Then

            Dim rc As Integer, z As Integer

            For rc = 0 To grid_seleccion.Rows.Count - 1

                ' The cell holds the quantity text from the box, which is converted implicitly to
                ' Integer here.
                Dim cantidad_unidades As Integer = grid_seleccion.Rows(rc).Cells("cantidad_sel").Value
                'que imprima tantas etiquetas como haya indicado

                For z = 1 To cantidad_unidades
                    ' The label fields must be set before each ImprimirTextoPD call, because
                    ' unaetiqueta reads them while drawing.
                    precioproducto = grid_seleccion.Rows(rc).Cells("pvp_sel").Value
                    nombreproducto = grid_seleccion.Rows(rc).Cells("nombre_sel").Value
                    codigoproducto = grid_seleccion.Rows(rc).Cells("codigo_sel").Value

                    ImprimirTextoPD()

                Next

            Next

        Else
            Dim dr As MsgBoxResult = MsgBox("debe instaladar una impresora y definir un nombre")
        End If


    End Sub

    ''' <summary>
    ''' Sends one label page to the ticket printer. A printer whose name contains "ninguna", in any
    ''' case, is skipped without a message; only an empty name shows one.
    ''' </summary>
    Public Sub ImprimirTextoPD()

        If impresoratickets.Length > 0 Then

            If Not (LCase(impresoratickets).Contains("ninguna")) Then

                Dim pd As Printing.PrintDocument = New Printing.PrintDocument()
                pd.PrinterSettings.PrinterName = impresoratickets
                ' StandardPrintController prints without the progress dialog that the default
                ' controller shows, so a run of many labels does not open a window for each one.
                pd.PrintController = New System.Drawing.Printing.StandardPrintController()
                ' The page uses a paper source with RawKind 276 and a fixed source name; both grid
                ' printing routines set the same source.
                Dim bandeja As Printing.PaperSource = New Printing.PaperSource()
                bandeja.SourceName = EncodedStrings.ReadEncodedString(6218)
                bandeja.RawKind = 276
                pd.DefaultPageSettings.PaperSource = bandeja
                ' Each call makes a new PrintDocument, so each document carries one handler. Print
                ' raises PrintPage and unaetiqueta draws the page.
                AddHandler pd.PrintPage, AddressOf unaetiqueta
                pd.Print()

            End If

        Else
            Dim dr As MsgBoxResult = MsgBox("debe definir una impresora para imprimir las etiquetas", vbInformation)
        End If

    End Sub

    ''' <summary>
    ''' Draws one label centred on half the printable width: a price line, the barcode, the name,
    ''' and then optional filler lines and a cut. lngTop starts at 0, so the price line is at 20,
    ''' the barcode at 30 and the name at 80. With a cut sequence, the eight filler lines fall at 90
    ''' to 160.
    ''' </summary>
    Private Sub unaetiqueta(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        Dim lngleft As Single, lngTop As Single
        Dim nompapel As String = EncodedStrings.ReadEncodedString(6344)
        Dim tam As Single = 9.2
        Dim tamNom As Single = 7.2
        Dim format As StringFormat = New StringFormat
        Dim texto = ""

        format.Alignment = StringAlignment.Center
        ' The font name is replaced by the one stored in the database, and the default is kept
        ' when none is stored.
        nompapel = TipoLetraFichaTecnica()

        Dim fuente As New Font(nompapel, tam)
        Dim fontnombre As New Font(nompapel, tamNom, FontStyle.Bold)
        lngleft = ev.PageSettings.PrintableArea.Width / 2
        lngTop = lngTop + 20
        ' The price line is the fixed text "300", a tab, and the product price.
        ev.Graphics.DrawString("300" & vbTab & precioproducto, fontnombre, Brushes.Black, lngleft, lngTop, format)

        ' The barcode font is loaded from a file under the executable's folder, and its first
        ' family is used at size 35. The page cannot be drawn unless that file loads as a font.
        Dim pfc As New System.Drawing.Text.PrivateFontCollection()
        pfc.AddFontFile(Application.StartupPath & EncodedStrings.ReadEncodedString(6386))
        Dim ingFont As FontFamily = pfc.Families(0)
        Dim FuenteCodBarras As New Font(ingFont, 35)

        Dim CODIGOCODBARRAS As String

        lngleft = ev.PageSettings.PrintableArea.Width / 2
        lngTop = lngTop + 10
        ' Short codes are padded first (see AñadirCerosAcodBarras). The result is wrapped in "$"
        ' on both sides and drawn with the barcode font.
        CODIGOCODBARRAS = AñadirCerosAcodBarras(codigoproducto)
        ev.Graphics.DrawString("$" & CODIGOCODBARRAS & "$", FuenteCodBarras, Brushes.Black, lngleft, lngTop, format)

        lngTop = lngTop + 50
        ev.Graphics.DrawString(nombreproducto, fontnombre, Brushes.Black, lngleft, lngTop, format)


        Dim pasos As Integer

        ' With no cut sequence, the label ends after the name.
        If Not secuencia_corte.Length > 0 Then
            Exit Sub
        Else
            ' Seven lines of one fixed text and an eighth of another are drawn 10 apart before the
            ' cut command is sent.
            For pasos = 1 To 8

                If pasos = 8 Then
                    texto = EncodedStrings.ReadEncodedString(6424)
                Else
                    texto = EncodedStrings.ReadEncodedString(6433)
                End If
                lngTop = lngTop + 10
                ev.Graphics.DrawString(texto, fontnombre, Brushes.Black, lngleft, lngTop)
            Next
            ' The cut bytes go straight to the printer through RawPrinterHelper, outside this
            ' print document, with an empty port.
            CortarTicket(impresoratickets, secuencia_corte, "")

        End If

    End Sub
    ''' <summary>
    ''' Splits the sequence on one fixed separator into up to five fields and sends them as raw
    ''' characters to the named printer.
    ''' </summary>
    Public Sub CortarTicket(ByVal impresora As String, ByVal secuencia As String, ByVal puerto As String)

        Dim S1 As String = ""
        Dim S2 As String = ""
        Dim S3 As String = ""
        Dim S4 As String = ""
        Dim S5 As String = ""

        ' Field i is taken when the split has at least i parts. With three fields, S1 to S3 are set
        ' and S4 and S5 stay empty. A sequence with no separator sets S1.
        If UBound(Split(secuencia, EncodedStrings.ReadEncodedString(6440))) >= 0 Then
            S1 = Split(secuencia, EncodedStrings.ReadEncodedString(6440))(0) 'tamaño del corte
        End If
        If UBound(Split(secuencia, EncodedStrings.ReadEncodedString(6440))) >= 1 Then
            S2 = Split(secuencia, EncodedStrings.ReadEncodedString(6440))(1) 'secuencia de caracteres 1
        End If
        If UBound(Split(secuencia, EncodedStrings.ReadEncodedString(6440))) >= 2 Then
            S3 = Split(secuencia, EncodedStrings.ReadEncodedString(6440))(2) 'secuencia de caracteres 2
        End If
        If UBound(Split(secuencia, EncodedStrings.ReadEncodedString(6440))) >= 3 Then
            S4 = Split(secuencia, EncodedStrings.ReadEncodedString(6440))(3) 'secuencia de caracteres 3
        End If
        If UBound(Split(secuencia, EncodedStrings.ReadEncodedString(6440))) < 4 Then
        Else
            S5 = Split(secuencia, EncodedStrings.ReadEncodedString(6440))(4)
        End If
        ' Each field becomes one character by its numeric value, and an empty or non-numeric field
        ' gives Val 0 and so Chr(0). Exactly five characters are always sent. For example, fields
        ' 10, 20 and 30 send Chr(10), Chr(20), Chr(30) and two Chr(0).
        Dim result = RawPrinterHelper.SendStringToPrinter(impresora, Chr(Val(S1)) + Chr(Val(S2)) + Chr(Val(S3)) + Chr(Val(S4)) + Chr(Val(S5)))

    End Sub

    ''' <summary>
    ''' Returns the label font name from the first row of a fixed query. A default name is kept when
    ''' there is no row or the value is null.
    ''' </summary>
    Private Function TipoLetraFichaTecnica() As String
        Dim Letra As String = EncodedStrings.ReadEncodedString(6344)
        'COGER EL TIPO DE LETRA DE LAS ETIQUETAS
        Dim SelectCommand As String
        SelectCommand = EncodedStrings.ReadEncodedString(6443)
        Dim consulta As OleDbDataReader
        consulta = LabelDatabase.ConsultaBD(SelectCommand)

        If (consulta.Read()) Then
            If Not IsDBNull(consulta(EncodedStrings.ReadEncodedString(6562))) Then
                Letra = consulta(EncodedStrings.ReadEncodedString(6562))
            End If
        End If
        consulta.Close()
        Return Letra

    End Function

    ''' <summary>
    ''' Prepends one fixed prefix for each step of a loop that runs from the code's length up to 2.
    ''' An empty code gets three prefixes, a 1-character code two, a 2-character code one, and codes
    ''' of 3 or more characters come back unchanged.
    ''' </summary>
    Public Function AñadirCerosAcodBarras(ByVal codigoBarras As String) As String
        Dim cadena As String = codigoBarras
        Dim cont As Integer
        For cont = Len(codigoBarras) To 2
            cadena = EncodedStrings.ReadEncodedString(6573) & cadena
        Next
        Return cadena
    End Function

    ''' <summary>
    ''' Builds report rows for the selected labels and opens a report. A fixed command runs on the
    ''' report database first. añadirEtiqueta is then called once per label unit, so rows with
    ''' quantities 2 and 1 add three report rows.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click, Button5.Click

        If grid_seleccion.Rows.Count > 0 Then

            Dim num_pagina As Integer = 1
            ' Runs before any row is added, so each report reflects only the current selection.
            Conn_informes_BD.GrabacionBD(EncodedStrings.ReadEncodedString(6576))

            Dim rc As Integer, z As Integer
            For rc = 0 To grid_seleccion.Rows.Count - 1

                Dim cantidad_unidades As Integer = grid_seleccion.Rows(rc).Cells("cantidad_sel").Value
                'que imprima tantas etiquetas como haya indicado

                For z = 1 To cantidad_unidades
                    'dibujo una página con la versión que me ha indicado

                    If num_pagina > 3 Then
                        ' num_pagina cycles 1, 2, 3, 1 across all units; with quantities 2 and 3
                        ' the calls receive 1, 2, 3, 1, 2.
                        num_pagina = 1
                    End If

                    precioproducto = grid_seleccion.Rows(rc).Cells("pvp_sel").Value
                    nombreproducto = grid_seleccion.Rows(rc).Cells("nombre_sel").Value
                    codigoproducto = grid_seleccion.Rows(rc).Cells("codigo_sel").Value

                    ' The raw code is passed in; añadirEtiqueta pads it itself before looking up
                    ' the price.
                    añadirEtiqueta(grid_seleccion.Rows(rc).Cells("codigo_sel").Value, nombreproducto, grid_seleccion.Rows(rc).Cells("CodigoCliente_Sel").Value, num_pagina)

                    num_pagina = num_pagina + 1

                Next

            Next

            ' Shown only after every row is stored, and only when grid_seleccion has rows.
            ImprimirInforme(EncodedStrings.ReadEncodedString(6652))

        End If
    End Sub
    ''' <summary>
    ''' Prints the grid layout of dibujarEtiquetasDis33 on the label printer. An empty printer name
    ''' shows a message, and a name containing "ninguna" prints nothing.
    ''' </summary>
    Public Sub ImprimirTextoPD_Dis33()

        If impresoraetiquetas.Length > 0 Then

            If Not (LCase(impresoraetiquetas).Contains("ninguna")) Then

                Dim pd As Printing.PrintDocument = New Printing.PrintDocument()
                pd.PrinterSettings.PrinterName = impresoraetiquetas
                pd.PrintController = New System.Drawing.Printing.StandardPrintController()
                Dim bandeja As Printing.PaperSource = New Printing.PaperSource()
                bandeja.SourceName = EncodedStrings.ReadEncodedString(6218)
                bandeja.RawKind = 276
                pd.DefaultPageSettings.PaperSource = bandeja
                AddHandler pd.PrintPage, AddressOf dibujarEtiquetasDis33
                pd.Print()

            End If

        Else
            MsgBox(EncodedStrings.ReadEncodedString(6251), vbInformation)
        End If

    End Sub

    ''' <summary>
    ''' Draws all labels on one page as a grid with etiquetaActual.Columnas columns. Each grid row
    ''' is drawn in four passes over the columns: name, barcode, price, then size and colour. Each
    ''' pass restarts etq_Actual from est, and the row ends by moving y down and moving etq_Actual
    ''' on by one column count. The loop stops once etiqueta_PVP reaches limiteActual.
    ''' </summary>
    Private Sub dibujarEtiquetasDis33(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        Dim inc_a, inc_D, inc_C, inc_B, inc_E, inc_F, anchopapel As Integer
        Dim columnasActual As Integer = 0
        Dim etiqueta_PVP As Integer = 0
        Dim etiqueta_CODBARRAS As Integer = 0
        Dim etiqueta_NOMBRE As Integer = 0
        Dim etiqueta_COLTA As Integer = 0
        Dim texto_ColTa As String
        Dim limiteActual As Integer = 0
        Dim colActual As Single = 0
        Dim continua As Boolean = True
        Dim continua_codbarras As Boolean = True
        Dim yactual As Single
        Dim tam_letra_nombre As Single = 10
        Dim tam_codbarras As Single = 25
        Dim filas_pagina As Integer = 1
        filas_pagina = 1

        'valores convertidos a píxeles
        inc_D = etiquetaActual.RightMargin * 3.78
        ' Millimetre settings become pixels at 3.78, which is 96 dots per inch over 25.4 mm. The
        ' Integer targets round, so a 5 mm margin becomes 19 pixels and a 3 mm gap becomes 11.
        inc_a = etiquetaActual.LeftMargin * 3.78
        inc_C = etiquetaActual.TopMargin * 3.78
        inc_F = etiquetaActual.BottomMargin * 3.78
        inc_B = etiquetaActual.ColumnGap * 3.78
        inc_E = etiquetaActual.LineSpacing * 3.78
        anchopapel = etiquetaActual.Anchopapel * 3.78

        Dim columnas_pagina As Integer = etiquetaActual.Columnas
        ' anchoetiqueta is a character count for cutting the name, worked out in millimetres. With
        ' 100 mm paper, a 5 mm left margin, a 3 mm gap and 2 columns, (100 - 5 - 3) / 2 / 2 gives
        ' 23, and names are then cut to 18 characters.
        Dim anchoetiqueta As Integer = (etiquetaActual.Anchopapel - etiquetaActual.LeftMargin - (columnas_pagina - 1) * etiquetaActual.ColumnGap) / columnas_pagina / 2
        ' anchocolumna is the pixel width of one column. In the same example with a 5 mm right
        ' margin, (378 - 19 - 19 - 11) / 2 gives 164.5.
        Dim anchocolumna As Double = (anchopapel - inc_a - inc_D - (columnas_pagina - 1) * inc_B) / columnas_pagina

        ' Font sizes depend on the column width. Widths under 150 pixels and widths from 150
        ' upward each get a pair of sizes. Above 300, a third pair overrides them and the name is
        ' cut 10 characters shorter. The example's 164.5 takes the 150-and-up pair.
        If anchocolumna >= 150 Then
            yactual += inc_C
            tam_letra_nombre = CSng(EncodedStrings.ReadEncodedString(6695))
            tam_codbarras = CSng(EncodedStrings.ReadEncodedString(6700))
        ElseIf anchocolumna < 150 Then
            yactual += inc_C
            tam_letra_nombre = CSng(EncodedStrings.ReadEncodedString(6705))
            tam_codbarras = CSng(EncodedStrings.ReadEncodedString(6708))
        End If
        If anchocolumna > 300 Then
            yactual += inc_C
            tam_letra_nombre = CSng(EncodedStrings.ReadEncodedString(6713))
            tam_codbarras = CSng(EncodedStrings.ReadEncodedString(6718))
            anchoetiqueta = anchoetiqueta - 10
        End If

        ' Name and price use Impact at the chosen size, size and colour text use it two points
        ' smaller, and the barcode uses the Scandify family; all are looked up by family name.
        Dim fuenteletra As Font = New Font("Impact", tam_letra_nombre, FontStyle.Regular)
        Dim fuenteletraTexto As Font = New Font("Impact", tam_letra_nombre - 2, FontStyle.Regular)
        Dim fuenteletraTextoNegrita As Font = New Font("Impact", tam_letra_nombre - 2, FontStyle.Bold)
        Dim fuenteletraNegrita As Font = New Font("Impact", tam_letra_nombre, FontStyle.Bold)
        Dim fuenteletracodbarras As Font = New Font("Scandify", tam_codbarras, FontStyle.Regular)
        Dim fuenteletraNegritacodbarras As Font = New Font("Scandify", tam_codbarras, FontStyle.Bold)

        yactual = fuenteletra.GetHeight(ev.Graphics)

        Dim cadena_NombreProducto As String = ""
        Dim cadena_codigobarras As String = ""
        Dim cadena_pvp As String = ""
        Dim cadena_ColTa As String = ""
        Dim cadena_Negrita As String = ""
        Dim iActual As Integer = 0

        ' With filas_pagina at 1, limiteActual equals num_registros and iActual equals etq_Actual.
        Dim j As Integer = num_registros

        limiteActual = (j + filas_pagina - 1)

        'contadores para las fuentes de los etiquetas para que no se queden atascados
        etiqueta_PVP = 0
        etiqueta_CODBARRAS = 0
        etiqueta_NOMBRE = 0
        etiqueta_COLTA = 0

        Dim etq_Actual As Integer = 0

        ' Each row draws at most columnas_pagina labels, and positions at or beyond limiteActual
        ' are skipped. With 5 labels and 2 columns, the rows hold 2, 2 and 1. When Pvp is off,
        ' etiqueta_PVP grows by one per row instead, so the loop runs num_registros rows.
        While etiqueta_PVP < limiteActual
            Dim est As Integer
            Dim format As StringFormat = New StringFormat
            format.LineAlignment = StringAlignment.Center

            colActual = 0 + inc_a
            est = etq_Actual

            For columnasActual = 1 To columnas_pagina
                If etq_Actual < limiteActual Then
                    iActual = etq_Actual - filas_pagina + 1

                    If iActual < 0 Then
                        cadena_NombreProducto = ""
                    Else
                        cadena_NombreProducto = nombreproducto
                    End If

                    'la escribo
                    If etiqueta_NOMBRE < limiteActual Then
                        If etiquetaActual.Nombre Then '*****************PERMITO QUE IMPRIMA EL NOMBRE O NO
                            ' The name is cut to anchoetiqueta - 5 characters. colActual only
                            ' advances when a name is actually drawn.
                            Dim nomretorno As String = Strings.Left(cadena_NombreProducto, anchoetiqueta - 5)

                            If etiquetaActual.Nombre_negrita Then '*****************PERMITO SI LO IMPRIMA EN NEGRITA O NO
                                ev.Graphics.DrawString(nomretorno, fuenteletraNegrita, Brushes.Black, colActual, yactual)
                            Else
                                ev.Graphics.DrawString(nomretorno, fuenteletra, Brushes.Black, colActual, yactual)
                            End If

                            colActual = colActual + anchocolumna + 10 + inc_B
                            etiqueta_NOMBRE = etiqueta_NOMBRE + 1
                        End If
                    End If
                End If
                etq_Actual = etq_Actual + 1
            Next

            ' est restores the first label index of this grid row for the next pass.
            etq_Actual = est

            ' The barcode line sits 20 pixels below the names and starts 10 pixels further right
            ' than the other lines.
            yactual = yactual + 20
            colActual = 10 + inc_a

            If etiquetaActual.Codigobarras Then
                For columnasActual = 1 To columnas_pagina
                    If etq_Actual < limiteActual Then
                        iActual = etq_Actual - filas_pagina + 1

                        If iActual < 0 Then
                            cadena_codigobarras = ""
                        Else
                            cadena_codigobarras = codigoproducto
                        End If

                        If etiqueta_CODBARRAS < limiteActual Then
                            If etiquetaActual.Codigobarras_negrita Then
                                ev.Graphics.DrawString(cadena_codigobarras, fuenteletraNegritacodbarras, Brushes.Black, colActual, yactual)
                            Else
                                ev.Graphics.DrawString(cadena_codigobarras, fuenteletracodbarras, Brushes.Black, colActual, yactual)
                            End If

                            colActual = colActual + anchocolumna + 10 + inc_B
                            etiqueta_CODBARRAS = etiqueta_CODBARRAS + 1
                        End If
                    End If
                    etq_Actual = etq_Actual + 1
                Next
            End If

            etq_Actual = est

            ' A barcode size of 15 leaves 35 pixels before the price line; any other size leaves
            ' 50.
            If tam_codbarras = 15 Then
                yactual = yactual + 35
                colActual = 0 + inc_a
            Else
                yactual = yactual + 50
                colActual = 0 + inc_a
            End If

            ' The price is drawn as "$" followed by precioproducto. When Pvp_negrita is off,
            ' labels with iActual of zero or more use the regular face.
            If etiquetaActual.Pvp Then
                For columnasActual = 1 To columnas_pagina
                    If etq_Actual < limiteActual Then
                        iActual = etq_Actual - filas_pagina + 1

                        If iActual < 0 Then
                            cadena_pvp = ""
                        Else
                            cadena_pvp = precioproducto
                        End If

                        If etiqueta_PVP < limiteActual Then
                            If etiquetaActual.Pvp_negrita Then
                                If iActual < 0 Then
                                    ev.Graphics.DrawString("$" & cadena_pvp, fuenteletraNegrita, Brushes.Black, colActual, yactual)
                                Else
                                    ev.Graphics.DrawString("$" & cadena_pvp, fuenteletraNegrita, Brushes.Black, colActual, yactual)
                                End If
                            Else
                                If iActual < 0 Then
                                    ev.Graphics.DrawString("$" & cadena_pvp, fuenteletraNegrita, Brushes.Black, colActual, yactual)
                                Else
                                    ev.Graphics.DrawString("$" & cadena_pvp, fuenteletra, Brushes.Black, colActual, yactual)
                                End If
                            End If
                            colActual = colActual + anchocolumna + 10 + inc_B
                            etiqueta_PVP = etiqueta_PVP + 1
                        End If
                    End If
                    etq_Actual = etq_Actual + 1
                Next
            Else
                'SI NO SE IMPRIME EL PVP CONTINUO DE TODAS FORMAS CUENTO EL NUMERO DE PRODUCTOS
                etiqueta_PVP = etiqueta_PVP + 1
            End If

            etq_Actual = est

            yactual = yactual + 20
            colActual = 0 + inc_a

            ' The size and colour text is built from empty values, so it prints "Ta:" for size, "
            ' Co:" for colour, or "Ta: Co:" when both are on.
            If etiquetaActual.Talla Or etiquetaActual.Color Then
                For columnasActual = 1 To columnas_pagina
                    If etq_Actual < limiteActual Then
                        iActual = etq_Actual - filas_pagina + 1

                        If iActual < 0 Then
                            cadena_ColTa = ""
                            cadena_Negrita = ""
                        Else
                            cadena_ColTa = ""
                            cadena_Negrita = ""
                        End If

                        'PREPARO LA CADENA
                        If etiquetaActual.Talla Then
                            If iActual < 0 Then
                                texto_ColTa = ""
                            Else
                                texto_ColTa = "Ta:" & cadena_ColTa
                            End If
                        Else
                            texto_ColTa = ""
                        End If

                        If etiquetaActual.Color Then
                            If iActual < 0 Then
                                texto_ColTa = ""
                            Else
                                texto_ColTa = texto_ColTa & " Co:" & cadena_Negrita
                            End If
                        Else
                            texto_ColTa = texto_ColTa
                        End If

                        If etiqueta_COLTA < limiteActual Then
                            ' Either bold flag makes the whole size and colour line bold.
                            If etiquetaActual.Talla_negrita Or etiquetaActual.Color_negrita Then
                                ev.Graphics.DrawString(texto_ColTa, fuenteletraTextoNegrita, Brushes.Black, colActual, yactual)
                            Else
                                ev.Graphics.DrawString(texto_ColTa, fuenteletraTexto, Brushes.Black, colActual, yactual)
                            End If

                            colActual = colActual + anchocolumna + 10 + inc_B
                            etiqueta_COLTA = etiqueta_COLTA + 1
                        End If
                    End If
                    etq_Actual = etq_Actual + 1
                Next
            End If

            ' The next grid row starts 20 pixels plus the top margin plus the line spacing below
            ' the size line, and etq_Actual moves a full row of columns forward.
            yactual = yactual + 20 + inc_C + inc_E
            etq_Actual = est + columnas_pagina

            columnasActual = 1
        End While
        ' Everything is drawn on one page; labels that fall past the bottom are not carried over
        ' to another page.
        ev.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Stores one report row for a label in the report database. The code is first left-padded by
    ''' its length: lengths 1 to 12 each take their own fixed prefix, and any other length stays as
    ''' it is. The padded code is then used for the price lookup.
    ''' </summary>
    Sub añadirEtiqueta(ByVal aux As String, ByVal nombreProductoEtiqueta As String, ByVal codigoEtiqueta As String, ByVal col As Integer)

        Select Case Len(aux)
            Case 1
                aux = EncodedStrings.ReadEncodedString(6812) & aux
            Case 2
                aux = EncodedStrings.ReadEncodedString(6837) & aux
            Case 3
                aux = EncodedStrings.ReadEncodedString(6860) & aux
            Case 4
                aux = EncodedStrings.ReadEncodedString(6881) & aux
            Case 5
                aux = EncodedStrings.ReadEncodedString(6900) & aux
            Case 6
                aux = EncodedStrings.ReadEncodedString(6917) & aux
            Case 7
                aux = EncodedStrings.ReadEncodedString(6932) & aux
            Case 8
                aux = EncodedStrings.ReadEncodedString(6945) & aux
            Case 9
                aux = EncodedStrings.ReadEncodedString(6956) & aux
            Case 10
                aux = EncodedStrings.ReadEncodedString(6965) & aux
            Case 11
                aux = EncodedStrings.ReadEncodedString(6972) & aux
            Case 12
                aux = EncodedStrings.ReadEncodedString(6573) & aux
        End Select

        Dim SelectCommand As String = ""
        Dim consulta As OleDbDataReader

        'creo un datatable
        Dim dt As DataTable = New DataTable
        ' The adapter's select command also lets the command builder form the insert;
        ' GetInsertCommand(True) names the parameters after the columns. Fill loads the table so
        ' dt has the schema that NewRow needs.
        Dim adapter As OleDbDataAdapter = New OleDbDataAdapter(EncodedStrings.ReadEncodedString(6977), conn_informes)
        Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(adapter)

        adapter.InsertCommand = builder.GetInsertCommand(True)

        Dim filas = adapter.Fill(dt)

        SelectCommand = EncodedStrings.ReadEncodedString(7022)

        Dim drow As DataRow
        drow = dt.NewRow

        ' The client code is stored between two copies of one fixed text.
        drow.Item(EncodedStrings.ReadEncodedString(7067)) = EncodedStrings.ReadEncodedString(6421) & codigoEtiqueta & EncodedStrings.ReadEncodedString(6421)
        drow.Item(EncodedStrings.ReadEncodedString(7080)) = nombreProductoEtiqueta

        ' The padded code is appended directly to the query text.
        SelectCommand = EncodedStrings.ReadEncodedString(7093) & aux

        consulta = LabelDatabase.ConsultaBD(SelectCommand)
        If consulta.Read = True Then

            ' The price comes from the product query, formatted with two decimals. If no product
            ' matches, the price and the tariff check are both skipped.
            drow.Item(EncodedStrings.ReadEncodedString(7202)) = FormatNumber(CDbl(consulta(EncodedStrings.ReadEncodedString(7221))), 2)

            'comprobacion de tarifas
            If codTarifa > 0 Then
                'significa que saca el precio en función de la tarifa
                Dim devuelta As Double = obtenerPrecioSegunTarifaXCod(aux)
                ' devuelta is -1 when the tariff has no row, which keeps the product price. A null
                ' tariff price returns 0 and does replace it.
                If Not devuelta = -1 Then
                    drow.Item(EncodedStrings.ReadEncodedString(7202)) = FormatNumber(devuelta, 2)
                End If
            End If
        End If
        consulta.Close()

        ' A second fixed query fills two more fields from its first row, and leaves them unset
        ' when it returns nothing.
        consulta = LabelDatabase.ConsultaBD(EncodedStrings.ReadEncodedString(7234))

        If consulta.Read = True Then

            drow.Item(EncodedStrings.ReadEncodedString(7279)) = consulta(EncodedStrings.ReadEncodedString(7294))
            drow.Item(EncodedStrings.ReadEncodedString(7307)) = consulta(EncodedStrings.ReadEncodedString(7322))
        End If
        consulta.Close()

        ' Only the new row is in the Added state, so Update runs a single insert for it.
        dt.Rows.Add(drow)
        Dim filasact = adapter.Update(dt)

    End Sub

    ''' <summary>
    ''' Looks up the price of a product in tariff codTarifa. It returns -1 when no row matches and 0
    ''' when the stored price is null. Both values are concatenated straight into the query text.
    ''' </summary>
    Public Function obtenerPrecioSegunTarifaXCod(ByVal cod As Long) As Double
        'con el codTarifa y el código del producto saco el pvp si lo hay
        Dim devuelto As Double = -1
        Dim consulta As OleDbDataReader

        consulta = LabelDatabase.ConsultaBD(EncodedStrings.ReadEncodedString(7337) & codTarifa & EncodedStrings.ReadEncodedString(7450) & cod)
        If consulta.Read = True Then
            devuelto = IIf(IsDBNull(consulta(EncodedStrings.ReadEncodedString(7221))), 0, consulta(EncodedStrings.ReadEncodedString(7221)))
        End If
        consulta.Close()
        Return devuelto

    End Function

    ''' <summary>
    ''' Opens a non-modal frmGrafico on the named embedded report with external images allowed. Each
    ''' call opens another window.
    ''' </summary>
    Private Sub ImprimirInforme(ByVal rutainforme As String)
        Dim imprimir As frmGrafico = New frmGrafico
        imprimir.ReportViewer1.LocalReport.ReportEmbeddedResource = rutainforme
        imprimir.ReportViewer1.LocalReport.EnableExternalImages = True
        imprimir.nomArchivo = ""
        imprimir.Show()

    End Sub

    Private Sub bt_salir_imprimir_Click(sender As Object, e As EventArgs) Handles bt_salir_imprimir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clearing _Instance lets Instance build a fresh form the next time it is asked.
    ''' </summary>
    Private Sub frmSeleccionEtiquetasTpv_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        _Instance = Nothing
    End Sub

    Private Sub txt_codigoproducto_TextChanged(sender As Object, e As EventArgs) Handles txt_codigoproducto.TextChanged

    End Sub

    ''' <summary>
    ''' Filters the loaded product table without a new query and returns the number of rows left
    ''' visible. With no table loaded it returns 0. An empty valor, or a field key that matches
    ''' neither case, sets an empty filter that shows every row. Any error from the filter also
    ''' returns 0.
    ''' </summary>
    Public Function Filtrar_DataGridView(ByVal campo As String, ByVal valor As String) As Integer

        If dtView_Productos.DataSource Is Nothing Then

            Return 0
        Else

            Try

                Dim String_filter As String = String.Empty
                Select Case UCase(campo)

                    Case EncodedStrings.ReadEncodedString(7483)

                        If (valor <> "") Then
                            ' Matches the name anywhere, so a valor of "MAN" keeps every name that
                            ' contains it.
                            String_filter = "Nombre_Producto" & " Like '*" & valor & "*'"
                        End If

                    Case EncodedStrings.ReadEncodedString(7496)

                        If (valor <> "") Then
                            ' The client code must match exactly; the closing part of the
                            ' expression comes from a fixed text.
                            String_filter = "CodigoCliente" & "='" & valor & EncodedStrings.ReadEncodedString(4449)
                        End If

                End Select

                dtView_Productos.Filter = String_filter
                grid_productos.DataSource = dtView_Productos.DataSource

                ' Count is taken from the binding source after filtering, so it reflects only the
                ' visible rows.
                Return dtView_Productos.Count

            Catch ex As Exception
                Return 0

            End Try

        End If

    End Function

    ''' <summary>
    ''' Restores the normal background when either the quantity box or the code box loses focus.
    ''' </summary>
    Private Sub txt_codigoproducto_LostFocus(sender As Object, e As EventArgs) Handles txt_cantidadetiquetas.LostFocus, txt_codigoproducto.LostFocus
        sender.BackColor = COLOR.ObtenercolorTextBox
    End Sub

    ''' <summary>
    ''' On entry the box is highlighted and its text selected, so a new value typed in replaces the
    ''' old one.
    ''' </summary>
    Private Sub txt_codigoproducto_GotFocus(sender As Object, e As EventArgs) Handles txt_cantidadetiquetas.GotFocus, txt_codigoproducto.GotFocus
        sender.BackColor = COLOR.ObtenerColor_Foco
        sender.SelectAll()
    End Sub

    ''' <summary>
    ''' Fills grid_productos with every product matching the typed code. Rows are added unbound, one
    ''' per result, with the fourth cell blanked.
    ''' </summary>
    Public Sub Buscarproductoporcodigo()

        Dim productoCodigo As String = ""
        Dim productoNombre As String = ""
        Dim productoCodigoCliente As String = ""

        ' Single quotes are doubled so the typed text stays inside the SQL literal, and the same
        ' value goes into three places in the query.
        Dim codigoBuscado As String = Replace(txt_codigoproducto.Text, "'", "''")
        Dim SelectCommand As String = EncodedStrings.ReadEncodedString(7622) & codigoBuscado & EncodedStrings.ReadEncodedString(8304) & codigoBuscado & EncodedStrings.ReadEncodedString(8371) & codigoBuscado & EncodedStrings.ReadEncodedString(8460)
        Dim consulta As OleDbDataReader
        consulta = LabelDatabase.ConsultaBD(SelectCommand)

        While consulta.Read

            productoNombre = consulta(EncodedStrings.ReadEncodedString(8465))
            productoCodigo = consulta(EncodedStrings.ReadEncodedString(8494))
            productoCodigoCliente = consulta(EncodedStrings.ReadEncodedString(7221))
            ' RowCount before Add is the index that the new row will take.
            Dim rw As Integer = grid_productos.RowCount
            grid_productos.Rows.Add()

            grid_productos.Rows(rw).Cells(EncodedStrings.ReadEncodedString(8494)).Value = productoCodigo

            grid_productos.Rows(rw).Cells(EncodedStrings.ReadEncodedString(8521)).Value = productoNombre
            grid_productos.Rows(rw).Cells(EncodedStrings.ReadEncodedString(5878)).Value = consulta(EncodedStrings.ReadEncodedString(5878))
            grid_productos.Rows(rw).Cells(3).Value = ""
            grid_productos.Rows(rw).Cells(EncodedStrings.ReadEncodedString(8552)).Value = productoCodigoCliente
        End While

        consulta.Close()


    End Sub

    ''' <summary>
    ''' Same as Buscarproductoporcodigo, but matches the typed name, which appears once in the query
    ''' after its quotes are doubled.
    ''' </summary>
    Public Sub Buscarproductopornombre()
        Dim productoCodigo As String = ""
        Dim productoNombre As String = ""
        Dim productoCodigoCliente As String = ""

        Dim SelectCommand As String = EncodedStrings.ReadEncodedString(8559) + Replace(txt_nombreproducto.Text, "'", "''") + EncodedStrings.ReadEncodedString(9063)
        Dim consulta As OleDbDataReader
        consulta = LabelDatabase.ConsultaBD(SelectCommand)

        While consulta.Read

            productoNombre = consulta(EncodedStrings.ReadEncodedString(8465))
            productoCodigo = consulta(EncodedStrings.ReadEncodedString(8494))
            productoCodigoCliente = consulta(EncodedStrings.ReadEncodedString(7221))
            Dim rw As Integer = grid_productos.RowCount
            Dim ro = grid_productos.Rows.Add()

            grid_productos.Rows(rw).Cells(EncodedStrings.ReadEncodedString(8494)).Value = productoCodigo

            grid_productos.Rows(rw).Cells(EncodedStrings.ReadEncodedString(8521)).Value = productoNombre
            grid_productos.Rows(rw).Cells(EncodedStrings.ReadEncodedString(5878)).Value = consulta(EncodedStrings.ReadEncodedString(5878))
            grid_productos.Rows(rw).Cells(3).Value = ""
            grid_productos.Rows(rw).Cells(EncodedStrings.ReadEncodedString(8552)).Value = productoCodigoCliente
        End While

        consulta.Close()

    End Sub

    ''' <summary>
    ''' An empty name shows a message and leaves the grid untouched.
    ''' </summary>
    Private Sub bt_buscarnombre_Click(sender As Object, e As EventArgs) Handles bt_buscarnombre.Click
        If (txt_nombreproducto.Text.Length > 0) Then
            While grid_productos.Rows.Count > 0
                grid_productos.Rows.RemoveAt(0)
            End While

            Buscarproductopornombre()
        Else

            MsgBox("introduzca un nombre de producto")

        End If
    End Sub

    ''' <summary>
    ''' Shows the grid and its title, empties it row by row, and reloads the full product table.
    ''' </summary>
    Private Sub bt_ver_todos_Click(sender As Object, e As EventArgs) Handles bt_ver_todos.Click
        grid_productos.Visible = True
        lb_titulogrid.Visible = True
        While grid_productos.Rows.Count > 0
            grid_productos.Rows.RemoveAt(0)
        End While
        cargartodosproductos()
    End Sub

    ''' <summary>
    ''' Same as Button2_Click, except that num_pagina cycles 1 to 4 and a different embedded report
    ''' is opened.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        If grid_seleccion.Rows.Count > 0 Then

            Dim num_pagina As Integer = 1
            Conn_informes_BD.GrabacionBD(EncodedStrings.ReadEncodedString(6576))

            Dim rc As Integer, z As Integer
            For rc = 0 To grid_seleccion.Rows.Count - 1

                Dim cantidad_unidades As Integer = grid_seleccion.Rows(rc).Cells("cantidad_sel").Value
                'que imprima tantas etiquetas como haya indicado

                For z = 1 To cantidad_unidades
                    'dibujo una página con la versión que me ha indicado

                    If num_pagina > 4 Then
                        num_pagina = 1
                    End If

                    precioproducto = grid_seleccion.Rows(rc).Cells("pvp_sel").Value
                    nombreproducto = grid_seleccion.Rows(rc).Cells("nombre_sel").Value
                    codigoproducto = grid_seleccion.Rows(rc).Cells("codigo_sel").Value

                    añadirEtiqueta(grid_seleccion.Rows(rc).Cells("codigo_sel").Value, nombreproducto, grid_seleccion.Rows(rc).Cells("CodigoCliente_Sel").Value, num_pagina)

                    num_pagina = num_pagina + 1

                Next

            Next

            ImprimirInforme(EncodedStrings.ReadEncodedString(321))

        End If
    End Sub


    ''' <summary>
    ''' Same printer setup and skip rules as ImprimirTextoPD_Dis33, but the page is drawn by
    ''' dibujarEtiquetasDis68.
    ''' </summary>
    Public Sub ImprimirTextoPD_Dis68()

        If impresoraetiquetas.Length > 0 Then

            If Not (LCase(impresoraetiquetas).Contains("ninguna")) Then

                Dim pd As Printing.PrintDocument = New Printing.PrintDocument()
                pd.PrinterSettings.PrinterName = impresoraetiquetas
                pd.PrintController = New System.Drawing.Printing.StandardPrintController()
                Dim bandeja As Printing.PaperSource = New Printing.PaperSource()
                bandeja.SourceName = EncodedStrings.ReadEncodedString(6218)
                bandeja.RawKind = 276
                pd.DefaultPageSettings.PaperSource = bandeja
                AddHandler pd.PrintPage, AddressOf dibujarEtiquetasDis68
                pd.Print()

            End If

        Else
            MsgBox(EncodedStrings.ReadEncodedString(6251), vbInformation)

        End If

    End Sub

    ''' <summary>
    ''' Same grid layout as dibujarEtiquetasDis33 but with fixed fonts: 8-point names, 6-point size
    ''' and colour text, and a 15-point barcode. Because the barcode size is 15, the price line
    ''' always sits 35 pixels below it.
    ''' </summary>
    Private Sub dibujarEtiquetasDis68(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        Dim inc_a, inc_D, inc_C, inc_B, inc_E, inc_F, anchopapel As Integer
        Dim columnasActual As Integer = 0
        Dim etiqueta_PVP As Integer = 0
        Dim etiqueta_CODBARRAS As Integer = 0
        Dim etiqueta_NOMBRE As Integer = 0
        Dim etiqueta_COLTA As Integer = 0
        Dim texto_ColTa As String
        Dim limiteActual As Integer = 0
        Dim colActual As Single = 0
        Dim continua As Boolean = True
        Dim continua_codbarras As Boolean = True
        Dim yactual As Single
        Dim tam_letra_nombre As Single = 8
        Dim tam_codbarras As Single = 15
        Dim filas_pagina As Integer = 1
        filas_pagina = 1

        'valores convertidos a píxeles
        inc_D = etiquetaActual.RightMargin * 3.78
        inc_a = etiquetaActual.LeftMargin * 3.78
        inc_C = etiquetaActual.TopMargin * 3.78
        inc_F = etiquetaActual.BottomMargin * 3.78
        inc_B = etiquetaActual.ColumnGap * 3.78
        inc_E = etiquetaActual.LineSpacing * 3.78
        anchopapel = etiquetaActual.Anchopapel * 3.78

        Dim columnas_pagina As Integer = etiquetaActual.Columnas
        Dim anchoetiqueta As Integer = (etiquetaActual.Anchopapel - etiquetaActual.LeftMargin - (columnas_pagina - 1) * etiquetaActual.ColumnGap) / columnas_pagina / 2
        Dim anchocolumna As Double = (anchopapel - inc_a - inc_D - (columnas_pagina - 1) * inc_B) / columnas_pagina

        ' Here the column-width tests only move y: both branches add the top margin once, and
        ' widths above 300 add it again and cut the name 10 characters shorter.
        If anchocolumna >= 150 Then
            yactual += inc_C
        ElseIf anchocolumna < 150 Then
            yactual += inc_C
        End If
        If anchocolumna > 300 Then
            yactual += inc_C
            anchoetiqueta = anchoetiqueta - 10
        End If

        Dim fuenteletra As Font = New Font("Impact", tam_letra_nombre, FontStyle.Regular)
        Dim fuenteletraTexto As Font = New Font("Impact", tam_letra_nombre - 2, FontStyle.Regular)
        Dim fuenteletraTextoNegrita As Font = New Font("Impact", tam_letra_nombre - 2, FontStyle.Bold)
        Dim fuenteletraNegrita As Font = New Font("Impact", tam_letra_nombre, FontStyle.Bold)
        Dim fuenteletracodbarras As Font = New Font("Scandify", tam_codbarras, FontStyle.Regular)
        Dim fuenteletraNegritacodbarras As Font = New Font("Scandify", tam_codbarras, FontStyle.Bold)

        yactual = fuenteletra.GetHeight(ev.Graphics)

        Dim cadena_NombreProducto As String = ""
        Dim cadena_codigobarras As String = ""
        Dim cadena_pvp As String = ""
        Dim cadena_ColTa As String = ""
        Dim cadena_Negrita As String = ""
        Dim iActual As Integer = 0

        Dim j As Integer = num_registros

        limiteActual = (j + filas_pagina - 1)

        'contadores para las fuentes de los etiquetas para que no se queden atascados
        etiqueta_PVP = 0
        etiqueta_CODBARRAS = 0
        etiqueta_NOMBRE = 0
        etiqueta_COLTA = 0

        Dim etq_Actual As Integer = 0

        ' The loop ends on the same counter as in the Dis33 routine, so the Pvp flag changes how
        ' many rows run.
        While etiqueta_PVP < limiteActual
            Dim est As Integer
            Dim format As StringFormat = New StringFormat
            format.LineAlignment = StringAlignment.Center

            colActual = 0 + inc_a
            est = etq_Actual

            For columnasActual = 1 To columnas_pagina
                If etq_Actual < limiteActual Then
                    iActual = etq_Actual - filas_pagina + 1

                    If iActual < 0 Then
                        cadena_NombreProducto = ""
                    Else
                        cadena_NombreProducto = nombreproducto
                    End If

                    'la escribo
                    If etiqueta_NOMBRE < limiteActual Then
                        If etiquetaActual.Nombre Then '*****************PERMITO QUE IMPRIMA EL NOMBRE O NO
                            Dim nomretorno As String = Strings.Left(cadena_NombreProducto, anchoetiqueta - 5)

                            If etiquetaActual.Nombre_negrita Then '*****************PERMITO SI LO IMPRIMA EN NEGRITA O NO
                                ev.Graphics.DrawString(nomretorno, fuenteletraNegrita, Brushes.Black, colActual, yactual)
                            Else
                                ev.Graphics.DrawString(nomretorno, fuenteletra, Brushes.Black, colActual, yactual)
                            End If

                            colActual = colActual + anchocolumna + 10 + inc_B
                            etiqueta_NOMBRE = etiqueta_NOMBRE + 1
                        End If
                    End If
                End If
                etq_Actual = etq_Actual + 1
            Next

            etq_Actual = est

            yactual = yactual + 20
            colActual = 10 + inc_a

            If etiquetaActual.Codigobarras Then
                For columnasActual = 1 To columnas_pagina
                    If etq_Actual < limiteActual Then
                        iActual = etq_Actual - filas_pagina + 1

                        If iActual < 0 Then
                            cadena_codigobarras = ""
                        Else
                            cadena_codigobarras = codigoproducto
                        End If

                        If etiqueta_CODBARRAS < limiteActual Then
                            If etiquetaActual.Codigobarras_negrita Then
                                ev.Graphics.DrawString(cadena_codigobarras, fuenteletraNegritacodbarras, Brushes.Black, colActual, yactual)
                            Else
                                ev.Graphics.DrawString(cadena_codigobarras, fuenteletracodbarras, Brushes.Black, colActual, yactual)
                            End If

                            colActual = colActual + anchocolumna + 10 + inc_B
                            etiqueta_CODBARRAS = etiqueta_CODBARRAS + 1
                        End If
                    End If
                    etq_Actual = etq_Actual + 1
                Next
            End If

            etq_Actual = est

            If tam_codbarras = 15 Then
                yactual = yactual + 35
                colActual = 0 + inc_a
            Else
                yactual = yactual + 50
                colActual = 0 + inc_a
            End If

            If etiquetaActual.Pvp Then
                For columnasActual = 1 To columnas_pagina
                    If etq_Actual < limiteActual Then
                        iActual = etq_Actual - filas_pagina + 1

                        If iActual < 0 Then
                            cadena_pvp = ""
                        Else
                            cadena_pvp = precioproducto
                        End If

                        If etiqueta_PVP < limiteActual Then
                            If etiquetaActual.Pvp_negrita Then
                                If iActual < 0 Then
                                    ev.Graphics.DrawString("$" & cadena_pvp, fuenteletraNegrita, Brushes.Black, colActual, yactual)
                                Else
                                    ev.Graphics.DrawString("$" & cadena_pvp, fuenteletraNegrita, Brushes.Black, colActual, yactual)
                                End If
                            Else
                                If iActual < 0 Then
                                    ev.Graphics.DrawString("$" & cadena_pvp, fuenteletraNegrita, Brushes.Black, colActual, yactual)
                                Else
                                    ev.Graphics.DrawString("$" & cadena_pvp, fuenteletra, Brushes.Black, colActual, yactual)
                                End If
                            End If
                            colActual = colActual + anchocolumna + 10 + inc_B
                            etiqueta_PVP = etiqueta_PVP + 1
                        End If
                    End If
                    etq_Actual = etq_Actual + 1
                Next
            Else
                'SI NO SE IMPRIME EL PVP CONTINUO DE TODAS FORMAS CUENTO EL NUMERO DE PRODUCTOS
                etiqueta_PVP = etiqueta_PVP + 1
            End If

            etq_Actual = est

            yactual = yactual + 20
            colActual = 0 + inc_a

            If etiquetaActual.Talla Or etiquetaActual.Color Then
                For columnasActual = 1 To columnas_pagina
                    If etq_Actual < limiteActual Then
                        iActual = etq_Actual - filas_pagina + 1

                        If iActual < 0 Then
                            cadena_ColTa = ""
                            cadena_Negrita = ""
                        Else
                            cadena_ColTa = ""
                            cadena_Negrita = ""
                        End If

                        'PREPARO LA CADENA
                        If etiquetaActual.Talla Then
                            If iActual < 0 Then
                                texto_ColTa = ""
                            Else
                                texto_ColTa = "Ta:" & cadena_ColTa
                            End If
                        Else
                            texto_ColTa = ""
                        End If

                        If etiquetaActual.Color Then
                            If iActual < 0 Then
                                texto_ColTa = ""
                            Else
                                texto_ColTa = texto_ColTa & " Co:" & cadena_Negrita
                            End If
                        Else
                            texto_ColTa = texto_ColTa
                        End If

                        If etiqueta_COLTA < limiteActual Then
                            If etiquetaActual.Talla_negrita Or etiquetaActual.Color_negrita Then
                                ev.Graphics.DrawString(texto_ColTa, fuenteletraTextoNegrita, Brushes.Black, colActual, yactual)
                            Else
                                ev.Graphics.DrawString(texto_ColTa, fuenteletraTexto, Brushes.Black, colActual, yactual)
                            End If

                            colActual = colActual + anchocolumna + 10 + inc_B
                            etiqueta_COLTA = etiqueta_COLTA + 1
                        End If
                    End If
                    etq_Actual = etq_Actual + 1
                Next
            End If

            yactual = yactual + 20 + inc_C + inc_E
            etq_Actual = est + columnas_pagina

            columnasActual = 1
        End While
        ev.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Enter in the code box runs the code search as if its button had been clicked; the handler
    ''' does not use the Nothing event arguments.
    ''' </summary>
    Private Sub txt_codigoproducto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_codigoproducto.KeyPress
        If e.KeyChar = Convert.ToChar(13) Then

            bt_buscarcodigo_Click(bt_buscarcodigo, Nothing)

        End If
    End Sub

    ''' <summary>
    ''' Enter in the name box runs the name search the same way.
    ''' </summary>
    Private Sub txt_nombreproducto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_nombreproducto.KeyPress
        If e.KeyChar = Convert.ToChar(13) Then

            bt_buscarnombre_Click(bt_buscarnombre, Nothing)

        End If
    End Sub

    ''' <summary>
    ''' Plain holder for one label layout. A single constructor takes every setting in field order,
    ''' and each property reads or writes its field. The grid drawing handlers multiply LeftMargin,
    ''' RightMargin, TopMargin, BottomMargin, ColumnGap, LineSpacing and Anchopapel by 3.78 to get
    ''' pixels, and they read Columnas and each field's show and bold flags.
    ''' </summary>
    Public Class Etiqueta
        Private _codigo As String
        Private _nombreetiqueta As String
        Private _nombre As Boolean
        Private _nombre_negrita As Boolean
        Private _nombre_centrado As Boolean
        Private _talla As Boolean
        Private _talla_negrita As Boolean
        Private _talla_centrado As Boolean
        Private _color As Boolean
        Private _color_negrita As Boolean
        Private _color_centrado As Boolean
        Private _pvp As Boolean
        Private _pvp_negrita As Boolean
        Private _pvp_centrado As Boolean
        Private _codigobarras As Boolean
        Private _codigobarras_negrita As Boolean
        Private _codigobarras_centrado As Boolean
        Private _leftMargin As Integer
        Private _columnGap As Integer
        Private _topMargin As Integer
        Private _rightMargin As Integer
        Private _lineSpacing As Integer
        Private _bottomMargin As Integer
        Private _filas As Integer
        Private _columnas As Integer
        Private _altoetiqueta As Integer
        Private _anchoetiqueta As Integer
        Private _altopapel As Integer
        Private _anchopapel As Integer
        Private _impresora As String
        Private _fecha As Date

        ''' <summary>
        ''' Arguments are positional, and most fields repeat the pattern of shown, bold and centred
        ''' Booleans, so two swapped flags still compile.
        ''' </summary>
        Public Sub New(ByVal valorCodigo As String, ByVal valorNombreetiqueta As String, ByVal valorNombre As Boolean, ByVal valorNombreNegrita As Boolean, ByVal valorNombreCentrado As Boolean, ByVal valorTalla As Boolean, ByVal valorTallaNegrita As Boolean, ByVal valorTallaCentrado As Boolean, ByVal valorColor As Boolean, ByVal valorColorNegrita As Boolean, ByVal valorColorCentrado As Boolean, ByVal valorPvp As Boolean, ByVal valorPvpNegrita As Boolean, ByVal valorPvpCentrado As Boolean, ByVal valorCodigobarras As Boolean, ByVal valorCodigobarrasNegrita As Boolean, ByVal valorCodigobarrasCentrado As Boolean, ByVal margenIzquierdo As Integer, ByVal separacionColumnas As Integer, ByVal margenSuperior As Integer, ByVal margenDerecho As Integer, ByVal espacioLineas As Integer, ByVal margenInferior As Integer, ByVal valorFilas As Integer, ByVal valorColumnas As Integer, ByVal valorAltoetiqueta As Integer, ByVal valorAnchoetiqueta As Integer, ByVal valorAltopapel As Integer, ByVal valorAnchopapel As Integer, ByVal valorImpresora As String, ByVal valorFecha As Date)
            _codigo = valorCodigo
            _nombreetiqueta = valorNombreetiqueta
            _nombre = valorNombre
            _nombre_negrita = valorNombreNegrita
            _nombre_centrado = valorNombreCentrado
            _talla = valorTalla
            _talla_negrita = valorTallaNegrita
            _talla_centrado = valorTallaCentrado
            _color = valorColor
            _color_negrita = valorColorNegrita
            _color_centrado = valorColorCentrado
            _pvp = valorPvp
            _pvp_negrita = valorPvpNegrita
            _pvp_centrado = valorPvpCentrado
            _codigobarras = valorCodigobarras
            _codigobarras_negrita = valorCodigobarrasNegrita
            _codigobarras_centrado = valorCodigobarrasCentrado
            _leftMargin = margenIzquierdo
            _columnGap = separacionColumnas
            _topMargin = margenSuperior
            _rightMargin = margenDerecho
            _lineSpacing = espacioLineas
            _bottomMargin = margenInferior
            _filas = valorFilas
            _columnas = valorColumnas
            _altoetiqueta = valorAltoetiqueta
            _anchoetiqueta = valorAnchoetiqueta
            _altopapel = valorAltopapel
            _anchopapel = valorAnchopapel
            _impresora = valorImpresora
            _fecha = valorFecha
        End Sub

        Property Codigo() As String
            Get
                Return (_codigo)
            End Get
            Set(ByVal Value As String)
                _codigo = Value
            End Set
        End Property
        Property Nombreetiqueta() As String
            Get
                Return (_nombreetiqueta)
            End Get
            Set(ByVal Value As String)
                _nombreetiqueta = Value
            End Set
        End Property
        Property Nombre() As Boolean
            Get
                Return (_nombre)
            End Get
            Set(ByVal Value As Boolean)
                _nombre = Value
            End Set
        End Property
        Property Nombre_negrita() As Boolean
            Get
                Return (_nombre_negrita)
            End Get
            Set(ByVal Value As Boolean)
                _nombre_negrita = Value
            End Set
        End Property
        Property Nombre_centrado() As Boolean
            Get
                Return (_nombre_centrado)
            End Get
            Set(ByVal Value As Boolean)
                _nombre_centrado = Value
            End Set
        End Property
        Property Talla() As Boolean
            Get
                Return (_talla)
            End Get
            Set(ByVal Value As Boolean)
                _talla = Value
            End Set
        End Property
        Property Talla_negrita() As Boolean
            Get
                Return (_talla_negrita)
            End Get
            Set(ByVal Value As Boolean)
                _talla_negrita = Value
            End Set
        End Property
        Property Talla_centrado() As Boolean
            Get
                Return (_talla_centrado)
            End Get
            Set(ByVal Value As Boolean)
                _talla_centrado = Value
            End Set
        End Property
        Property Color() As Boolean
            Get
                Return (_color)
            End Get
            Set(ByVal Value As Boolean)
                _color = Value
            End Set
        End Property
        Property Color_negrita() As Boolean
            Get
                Return (_color_negrita)
            End Get
            Set(ByVal Value As Boolean)
                _color_negrita = Value
            End Set
        End Property
        Property Color_centrado() As Boolean
            Get
                Return (_color_centrado)
            End Get
            Set(ByVal Value As Boolean)
                _color_centrado = Value
            End Set
        End Property
        Property Pvp() As Boolean
            Get
                Return (_pvp)
            End Get
            Set(ByVal Value As Boolean)
                _pvp = Value
            End Set
        End Property
        Property Pvp_negrita() As Boolean
            Get
                Return (_pvp_negrita)
            End Get
            Set(ByVal Value As Boolean)
                _pvp_negrita = Value
            End Set
        End Property
        Property Pvp_centrado() As Boolean
            Get
                Return (_pvp_centrado)
            End Get
            Set(ByVal Value As Boolean)
                _pvp_centrado = Value
            End Set
        End Property
        Property Codigobarras() As Boolean
            Get
                Return (_codigobarras)
            End Get
            Set(ByVal Value As Boolean)
                _codigobarras = Value
            End Set
        End Property
        Property Codigobarras_negrita() As Boolean
            Get
                Return (_codigobarras_negrita)
            End Get
            Set(ByVal Value As Boolean)
                _codigobarras_negrita = Value
            End Set
        End Property
        Property Codigobarras_centrado() As Boolean
            Get
                Return (_codigobarras_centrado)
            End Get
            Set(ByVal Value As Boolean)
                _codigobarras_centrado = Value
            End Set
        End Property
        Property LeftMargin() As Integer
            Get
                Return (_leftMargin)
            End Get
            Set(ByVal Value As Integer)
                _leftMargin = Value
            End Set
        End Property
        Property ColumnGap() As Integer
            Get
                Return (_columnGap)
            End Get
            Set(ByVal Value As Integer)
                _columnGap = Value
            End Set
        End Property
        Property TopMargin() As Integer
            Get
                Return (_topMargin)
            End Get
            Set(ByVal Value As Integer)
                _topMargin = Value
            End Set
        End Property
        Property RightMargin() As Integer
            Get
                Return (_rightMargin)
            End Get
            Set(ByVal Value As Integer)
                _rightMargin = Value
            End Set
        End Property
        Property LineSpacing() As Integer
            Get
                Return (_lineSpacing)
            End Get
            Set(ByVal Value As Integer)
                _lineSpacing = Value
            End Set
        End Property
        Property BottomMargin() As Integer
            Get
                Return (_bottomMargin)
            End Get
            Set(ByVal Value As Integer)
                _bottomMargin = Value
            End Set
        End Property
        Property Filas() As Integer
            Get
                Return (_filas)
            End Get
            Set(ByVal Value As Integer)
                _filas = Value
            End Set
        End Property
        Property Columnas() As Integer
            Get
                Return (_columnas)
            End Get
            Set(ByVal Value As Integer)
                _columnas = Value
            End Set
        End Property
        Property Altoetiqueta() As Integer
            Get
                Return (_altoetiqueta)
            End Get
            Set(ByVal Value As Integer)
                _altoetiqueta = Value
            End Set
        End Property
        Property Anchoetiqueta() As Integer
            Get
                Return (_anchoetiqueta)
            End Get
            Set(ByVal Value As Integer)
                _anchoetiqueta = Value
            End Set
        End Property
        Property Altopapel() As Integer
            Get
                Return (_altopapel)
            End Get
            Set(ByVal Value As Integer)
                _altopapel = Value
            End Set
        End Property
        Property Anchopapel() As Integer
            Get
                Return (_anchopapel)
            End Get
            Set(ByVal Value As Integer)
                _anchopapel = Value
            End Set
        End Property
        Property Impresora() As String
            Get
                Return (_impresora)
            End Get
            Set(ByVal Value As String)
                _impresora = Value
            End Set
        End Property
        Property Fecha() As Date
            Get
                Return (_fecha)
            End Get
            Set(ByVal Value As Date)
                _fecha = Value
            End Set
        End Property
    End Class
End Class
