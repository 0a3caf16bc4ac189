' Lets the user design a label layout and store it as a row of
' T_CONFIGURACIONES_ETIQUETAS_DETALLE. On the label they can switch each line on or off (name,
' size, colour, price, barcode), set bold and centring, choose cut mode or a spacing value, pick
' one or two columns and pick an installed printer. A constructor opens the connections, builds,
' colours, resizes and translates the form, and Load then calls CargarDatosIniciales. That method
' either prepares a blank design (list code 0) or loads the stored design for siCodigoLista,
' locked until Modificar is pressed. The shared switch siSiguienteCodigo decides whether saving
' inserts a new row under the next free code or updates the loaded one, and while it is set any
' option change shows the save button again. Test pages draw fixed sample text with the chosen
' options through PrintDocument, and CortarTicket sends raw characters built from a dotted number
' list to a printer.
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing
Public Class frmDiseñoEtiqueta
    ''' <summary>
    ''' Printer name, set by clicking a printer panel or read from the stored row. It is written to
    ''' IMPRESORA on save and is the target printer of ImprimirPrueba.
    ''' </summary>
    Dim nombre_impresora As String
    ''' <summary>
    ''' Read from LF_EXTERIOR of the header row, or 1 when that column is null. It becomes the first
    ''' value of every printer panel's pair, while the click handler reads only the second value.
    ''' </summary>
    Dim modelo As String
    ''' <summary>
    ''' False means saving inserts a new design. cmd_modificar sets it to True, after which saving
    ''' updates the design whose code is in lb_codigoetiqueta, and every option handler reshows
    ''' cmdGuardarDiseño.
    ''' </summary>
    Dim siSiguienteCodigo As Boolean = False
    Private conexion_BD As ConexionBD
    ''' <summary>
    ''' Cleared while InitializeComponent and the translation run, then set back to True once they
    ''' finish.
    ''' </summary>
    Dim siControlCargado As Boolean = True
    Dim siRestriccionModificar As Boolean = True
    ''' <summary>
    ''' F_EXTERIOR of the header row; it stays -1 when the column is null or no header row is found.
    ''' </summary>
    Dim codigoSubfamiliaExterior As Long = -1
    ''' <summary>
    ''' Counts how many times an option has been switched on. Switching an option off never lowers
    ''' it, and the same holds for alto_linea below.
    ''' </summary>
    Dim alto_min As Integer = 0
    Dim alto_t As Integer = 78
    ''' <summary>
    ''' Grows by a text line's height when the name line, or the shared size/colour line, is
    ''' switched on.
    ''' </summary>
    Dim alto_linea As Integer = 78
    Public secuenciaCorte As String = ""
    Public puerto As String = ""
    ''' <summary>
    ''' Either 1 or 2 when set by the column buttons, but a stored ColumnasEtiqueta can bring in
    ''' another value. ImprimirPrueba picks the one-column page only when this equals 1, and the
    ''' value is saved in ColumnasEtiqueta.
    ''' </summary>
    Dim numeroColumnas As Integer = 1
    ''' <summary>
    ''' Reassigned for every installed printer in CargadorImpresoras, so afterwards it holds only
    ''' the last panel. Clicks reach the handler through the AddHandler added to each panel.
    ''' </summary>
    Friend WithEvents objpanel_Imp As ObjetoPanel
    Private conex As OleDbConnection
    Private bd_td_informes As OleDbConnection 'conexion con la base de datos interna
    Dim _ObjDimensionar As Redimensionar 'variable para objeto de dimensionar
    Dim objColorear As Colorear
    ''' <summary>
    ''' Either passed to the first constructor or read from T_CONFIGURACION by the parameterless
    ''' one. Together with procesador it is handed to Colorear and Redimensionar and concatenated
    ''' into NombreBD.
    ''' </summary>
    Dim disco As String
    Dim procesador As String
    ''' <summary>
    ''' Form size recorded right after CambiarTamaño in lanzarPrincipal.
    ''' </summary>
    Dim ancho_Grande As Double
    Dim alto_Grande As Double
    ''' <summary>
    ''' disco followed directly by procesador. CargarDatosIniciales uses it unquoted as the ID value
    ''' in the header query.
    ''' </summary>
    Dim NombreBD As String
    Dim varIdioma As String
    ''' <summary>
    ''' Upper-cased database name from obtenerNombreBD. Its substrings decide whether the size and
    ''' colour options are offered.
    ''' </summary>
    Dim varNombreBD As String
    Private objidioma As Idiomas
    Dim codigoConfiguracion As Long
    ''' <summary>
    ''' 0 opens a blank design; any other value is the CODIGOCONFIGURACION of the stored design to
    ''' load.
    ''' </summary>
    Dim siCodigoLista As Integer
    Dim codigoArticuloExterior As Integer
    Dim cadenaConexionSQL As String
    Dim siSqlServer As Boolean = False
    ''' <summary>
    ''' The form handed out by Instance. Both cmd_Salir_Click and FormClosed clear it, so the next
    ''' Instance call builds a new form.
    ''' </summary>
    Private Shared objCodigoBarras As frmDiseñoEtiqueta

    ''' <summary>
    ''' Uses a connection the caller already holds. obtenerNombreBD reads conex, so conex must be
    ''' set first, and lanzarPrincipal must build the controls before CargarIdioma translates them.
    ''' </summary>
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String, codigolista As Integer)
        conex = conexion
        conexion_BD = New ConexionBD(conex)
        _ObjDimensionar = tamaño
        Me.disco = disco
        Me.procesador = proc
        Me.varIdioma = idiomaTrad
        Me.siCodigoLista = codigolista
        'Declaramos el nombre de la base de datos y lo asignamos
        NombreBD = "" & disco & "" & proc & ""

        AbroConexionInformes()
        varNombreBD = obtenerNombreBD()
        lanzarPrincipal()
        CargarIdioma()

        'Guardo el numero de linea que es, para modificar despues
        codigoConfiguracion = -1
        'comprobamos si es BD sqlserver
        If LCase(conexion_BD._conexion.ConnectionString).Contains("provider=sqlncli10.1") Then
            ' Any connection string whose lowercase form contains "provider=sql" ends up here or
            ' in the ElseIf. For example "Provider=SQLNCLI10.1;..." matches both tests, and both
            ' branches set the same two fields.
            siSqlServer = True
            cadenaConexionSQL = conexion_BD._conexion.ConnectionString
        ElseIf LCase(conexion_BD._conexion.ConnectionString).Contains("provider=sql") Then
            siSqlServer = True
            cadenaConexionSQL = conexion_BD._conexion.ConnectionString
        End If

    End Sub
    ''' <summary>
    ''' Needs no arguments because it gets disco and procesador from the local Informes.mdb, opens
    ''' its own connection through ConexionBD.AbrirConexion and builds its own Redimensionar.
    ''' varIdioma is never set here, so CargarIdioma treats it as a non-Spanish language.
    ''' </summary>
    Public Sub New()
        ' The fields are passed ByRef, so the values read from T_CONFIGURACION land directly in
        ' disco and procesador.
        ObtenerDisco_Procesador(disco, procesador)
        NombreBD = "" & disco & "" & procesador & ""

        AbroConexionInformes()

        conexion_BD = ConexionBD.AbrirConexion()
        conex = conexion_BD._conexion
        conex = conexion_BD._conexion
        conex = conexion_BD._conexion
        conex = conexion_BD._conexion
        varNombreBD = obtenerNombreBD()

        ' Has to exist before lanzarPrincipal, which calls CambiarTamaño on it.
        _ObjDimensionar = New Redimensionar(conex, disco, procesador)
        lanzarPrincipal()
        CargarIdioma()

        If LCase(conexion_BD._conexion.ConnectionString).Contains("provider=sqlncli10.1") Then
            siSqlServer = True
            cadenaConexionSQL = conexion_BD._conexion.ConnectionString
        ElseIf LCase(conexion_BD._conexion.ConnectionString).Contains("provider=sql") Then
            siSqlServer = True
            cadenaConexionSQL = conexion_BD._conexion.ConnectionString
        End If
    End Sub

    ''' <summary>
    ''' Keeps one form at a time. While objCodigoBarras is set, later calls activate that form and
    ''' ignore their arguments. Closing the form clears it, so the next call builds a new form.
    ''' </summary>
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String, codigolista As Integer) As frmDiseñoEtiqueta
        Get
            ' The IsDisposed test also covers a form that was disposed without passing through
            ' Salir or FormClosed, so a dead form is never handed back.
            If objCodigoBarras Is Nothing OrElse objCodigoBarras.IsDisposed Then
                objCodigoBarras = New frmDiseñoEtiqueta(conexion, disco, proc, tamaño, idiomaTrad, codigolista)
            Else
                objCodigoBarras.Activate()
            End If
            Return objCodigoBarras
        End Get
    End Property

    Public Sub lanzarPrincipal()
        ' The order matters: controls are created first, then colour, then size. The size is
        ' fitted to the primary screen's working area, and the restriction is looked up by this
        ' form's Name.
        siControlCargado = False
        InitializeComponent()
        ' Colorear is keyed by the executing assembly's name joined with "." to this form's full
        ' type name.
        objColorear = New Colorear(conex, disco, procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString())
        siControlCargado = True
        objColorear.ColorearFormulario(Me)
        _ObjDimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
        ancho_Grande = Me.Width
        alto_Grande = Me.Height
        siRestriccionModificar = objColorear.ObtenerRestriccionModificar(Me.Name)
    End Sub

    ''' <summary>
    ''' Opens Informes.mdb in the application's start-up folder with the Jet provider and takes
    ''' DISCO and PROCESADOR from the first row of T_CONFIGURACION. When the table is empty both
    ''' come back as "". The Finally closes the connection even if the query throws, but a failure
    ''' to open happens before the Try and is passed straight to the caller.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim cadena As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Informes.mdb"
        Dim conexionLocal As New OleDbConnection(cadena)
        conexionLocal.Open()
        Try
            Dim conexionBDLocal As New ConexionBD(conexionLocal)
            Dim reader As DataTableReader = conexionBDLocal.ConsultaBD_DataTableReader("SELECT DISCO, PROCESADOR FROM T_CONFIGURACION;")
            If reader.Read Then
                disco = reader("DISCO")
                procesador = reader("PROCESADOR")
            End If
        Finally
            conexionLocal.Close()
        End Try
    End Sub

    Private Sub CargarIdioma()
        ' Only the exact text "ESPAÑOL" keeps the controls as built. Any other value goes through
        ' Idiomas.TraducirFormulario, and so does Nothing, because VB compares a Nothing string as
        ' "".
        If varIdioma <> "ESPAÑOL" Then
            siControlCargado = False
            objidioma = New Idiomas
            objidioma.TraducirFormulario(conex, Me)
            siControlCargado = True
        End If
    End Sub

    Public Sub AbroConexionInformes()
        ' Only builds the connection object for Informes.mdb; it is not opened here.
        Dim cadena As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Informes.mdb"
        bd_td_informes = New OleDbConnection(cadena)
    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""
        ' Takes the data source's file name up to its first dot. For example a data source of
        ' "C:\datos\tienda_ges.mdb" gives "tienda_ges", which is returned as "TIENDA_GES".
        nombre = Split(Path.GetFileName(conex.DataSource), ".")(0)
        ' "provider=sql" also matches the SQLNCLI string, so any SQL provider takes the
        ' connection's Database name instead of the file name.
        If LCase(conex.ConnectionString).Contains("provider=sqlncli10.1") Or LCase(conex.ConnectionString).Contains("provider=sql") Then nombre = conex.Database
        Return UCase(nombre)
    End Function

    Public Sub CargarDatosIniciales()
        ' Runs from Load. The header row supplies only codigoSubfamiliaExterior and modelo, and
        ' when no row matches, both keep their previous values.
        Dim reader As DataTableReader = conexion_BD.ConsultaBD_DataTableReader("SELECT * FROM T_CONFIGURACIONES_ETIQUETAS_CABECERA WHERE 1=1 AND ID=" & NombreBD & " ;")
        If reader.Read Then
            codigoSubfamiliaExterior = IIf(IsDBNull(reader("F_EXTERIOR")), -1, reader("F_EXTERIOR"))
            modelo = IIf(IsDBNull(reader("LF_EXTERIOR")), 1, reader("LF_EXTERIOR"))
        End If
        reader.Close()
        ' Blank design: every content option is off, cut mode is on with the spacing hidden and
        ' set to 0, and one column is selected. The printer list is built but stays hidden with
        ' the data and design groups. Typing a name shows the data and design groups, and
        ' switching an option on shows the printers.
        If siCodigoLista = 0 Then
            bt_on_codigobarras.Valor = False
            bt_on_color.Valor = False
            bt_on_nombre.Valor = False
            bt_on_pvp.Valor = False
            bt_on_talla.Valor = False
            bt_on_corte.Valor = True
            If bt_on_corte.Valor = True Then
                txt_e.Visible = False
                lb_distanciaetiquetas.Visible = False
            End If
            numeroColumnas = 1

            cmdUnaColumna.BackColor = Color.LightGreen
            cmdDosColumnas.BackColor = objColorear.ObtenercolorFondoBoton
            txt_e.Text = 0
            CargadorImpresoras()
            Group_datos.Visible = False
            Group_impresora.Visible = False
            panelImpresoras.Visible = False
            Group_diseno.Visible = False
            cmdGuardarDiseño.Visible = False
            txt_nombreetiqueta.BackColor = objColorear.ObtenerColor_Foco
            txt_nombreetiqueta.Focus()
        Else
            Group_impresora.Visible = True
            panelImpresoras.Visible = True
            CargadorImpresoras()
            CargadorListaetiquetas()
            cmd_modificar.Visible = True
            cmdGuardarDiseño.Visible = False
            DeshabilitarControlesGuardar()
        End If

        ' Places the name box flush against its label's right edge as the label stands once
        ' loading has finished.
        txt_nombreetiqueta.Left = lb_nombreetiqueta.Left + lb_nombreetiqueta.Width
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Clearing the shared reference first lets the next Instance call build a new form.
        ' Clearing the name box afterwards runs txt_nombreetiqueta_TextChanged before the form
        ' closes.
        objCodigoBarras = Nothing
        Me.DialogResult = Windows.Forms.DialogResult.OK
        txt_nombreetiqueta.Text = ""
        Me.Close()

    End Sub

    Private Sub frmDiseñoEtiqueta_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Checks identity so that closing any other instance of this form leaves the shared
        ' reference alone.
        If objCodigoBarras Is Me Then objCodigoBarras = Nothing
    End Sub

    Private Sub txt_nombreetiqueta_TextChanged(sender As Object, e As EventArgs) Handles txt_nombreetiqueta.TextChanged
        ' Runs on every change to the name, including the text assigned by CargadorListaetiquetas
        ' and the clearing after a save or exit. Each change hides the save button and then
        ' decides whether the size and colour options are offered.
        cmdGuardarDiseño.Visible = False
        Group_datos.Visible = True
        ' Substring test on the upper-case database name. For example "TIENDA_GES" contains
        ' "_GES", so size and colour are shown, while "TIENDA" hides them and moves the cut button
        ' up into the size button's slot.
        If varNombreBD.Contains("_DEMO") Or varNombreBD.Contains("_GES") Or varNombreBD.Contains("SERVER") Or varNombreBD.Contains("_TEL") Then
            bt_on_talla.Visible = True
            bt_on_color.Visible = True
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
            bt_on_corte.Top = bt_on_talla.Top
        End If

        Group_diseno.Visible = True


        ' In update mode, editing the name keeps the save button available.
        If siSiguienteCodigo = True Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Loads every detail row whose CODIGOCONFIGURACION equals siCodigoLista into the controls;
    ''' when several rows match, the last one read wins. When none match, the controls keep their
    ''' defaults while lb_codigoetiqueta still shows the code.
    ''' </summary>
    Private Sub CargadorListaetiquetas()
        Group_datos.Visible = True
        Group_diseno.Visible = True
        Group_impresora.Visible = True
        panelImpresoras.Visible = True
        Dim sentencia_consulta As String = "SELECT * FROM T_CONFIGURACIONES_ETIQUETAS_DETALLE WHERE CODIGOCONFIGURACION=" & siCodigoLista
        Dim reader As DataTableReader = conexion_BD.ConsultaBD_DataTableReader(sentencia_consulta)

        Dim valorMostrando As String
        Dim valorNegrita As String

        lb_codigoetiqueta.Text = siCodigoLista
        While reader.Read
            ' Assigning the name triggers txt_nombreetiqueta_TextChanged, which hides the save
            ' button and sets size and colour visibility before the flags below are applied.
            txt_nombreetiqueta.Text = reader("NOMBRE")
            '######################
            '    SOLO NOMBRE
            '######################
            valorMostrando = reader("MostrandoNombre")
            ' Flags are stored as the text "1" or "0", and CDbl turns them into numbers for the
            ' test. Any other number counts as off.
            If CDbl(valorMostrando) = 1 Then
                bt_on_nombre.Valor = True
                txtLinea_nombre.Visible = True
            Else
                bt_on_nombre.Valor = False
            End If
            '######################
            '  NEGRITA  NOMBRE
            '######################
            valorNegrita = reader("NegritaNombre")
            If CDbl(valorNegrita) = 1 Then
                check_nombre_neg.Checked = True

            Else
                check_nombre_neg.Checked = False

            End If
            '######################
            '    SOLO TALLA
            '######################
            valorMostrando = reader("MostrandoTalla")
            If CDbl(valorMostrando) = 1 Then
                bt_on_talla.Valor = True
                txtLinea_talla.Visible = True
            Else
                bt_on_talla.Valor = False
            End If
            '######################
            'QUITO  MOSTRANDO CORTE
            '######################
            valorMostrando = reader("MostrandoCorte")
            ' The first of two reads of MostrandoCorte. This one also sets the spacing field's
            ' visibility and, when cut mode is off, fills it from SeparacionCorte.
            If CDbl(valorMostrando) = 1 Then
                bt_on_corte.Valor = True
                lb_distanciaetiquetas.Visible = False
                txt_e.Visible = False
            Else
                bt_on_corte.Valor = False
                lb_distanciaetiquetas.Visible = True
                txt_e.Visible = True
                txt_e.Text = reader("SeparacionCorte")
            End If

            '######################
            '  NEGRITA TALLA 
            '######################
            valorNegrita = reader("NegritaTalla")
            If CDbl(valorNegrita) = 1 Then
                check_talla_neg.Checked = True
            Else
                check_talla_neg.Checked = False
            End If
            '######################
            '    SOLO COLOR
            '######################
            valorMostrando = reader("MostrandoColor")
            If CDbl(valorMostrando) = 1 Then
                bt_on_color.Valor = True
                txtLinea_color.Visible = True
            Else
                bt_on_color.Valor = False
            End If
            '######################
            '  NEGRITA COLOR
            '######################
            valorNegrita = reader("NegritaColor")
            If CDbl(valorNegrita) = 1 Then
                check_color_neg.Checked = True
            Else
                check_color_neg.Checked = False
            End If
            '######################
            '    SOLO PVP
            '######################
            valorMostrando = reader("MostrandoPVP")
            If CDbl(valorMostrando) = 1 Then
                bt_on_pvp.Valor = True
                txtLinea_pvp.Visible = True
            Else
                bt_on_pvp.Valor = False
            End If
            '######################
            '  NEGRITA pvp
            '######################
            valorNegrita = reader("NegritapvP")
            If CDbl(valorNegrita) = 1 Then
                check_pvp_neg.Checked = True
            Else
                check_pvp_neg.Checked = False
            End If
            '######################
            '    SOLO COD BARRAS
            '######################
            valorMostrando = reader("MostrandoCodBar")
            If CDbl(valorMostrando) = 1 Then
                bt_on_codigobarras.Valor = True
                txtCodBarras.Visible = True
            Else
                bt_on_codigobarras.Valor = False
            End If
            '######################
            '  NEGRITA cod barras
            '######################
            valorNegrita = reader("NegritaCodBar")
            If CDbl(valorNegrita) = 1 Then
                check_codigo_neg.Checked = True
            Else
                check_codigo_neg.Checked = False
            End If

            ' The second read sets only the button state, to the same value as above.
            valorMostrando = reader("MostrandoCorte")
            If CDbl(valorMostrando) = 1 Then
                bt_on_corte.Valor = True
            Else
                bt_on_corte.Valor = False
            End If
            ' The label gets a fixed run of x characters before the stored name, whereas a printer
            ' click writes "Impresora " before it.
            lb_impresora.Text = "xxxxxxxxxxxxxxxxxx" & reader("IMPRESORA")
            nombre_impresora = "" & reader("IMPRESORA")
            ' SeparacionCorte is loaded here for every row, so the spacing box holds the stored
            ' value even while cut mode hides it.
            txt_e.Text = reader("SeparacionCorte")
            ' A null value means one column. Any value other than 2 highlights the one-column
            ' button, yet numeroColumnas keeps the stored number. For example a stored 3 leaves
            ' numeroColumnas at 3, and ImprimirPrueba then uses the two-column page because it
            ' only tests for 1.
            If Not IsDBNull(reader("ColumnasEtiqueta")) Then
                numeroColumnas = reader("ColumnasEtiqueta")
                If numeroColumnas = 2 Then
                    cmdDosColumnas.BackColor = Color.LightGreen
                    cmdUnaColumna.BackColor = objColorear.ObtenercolorFondoBoton
                Else
                    cmdUnaColumna.BackColor = Color.LightGreen
                    cmdDosColumnas.BackColor = objColorear.ObtenercolorFondoBoton

                End If
            Else
                numeroColumnas = 1

                cmdUnaColumna.BackColor = Color.LightGreen
                cmdDosColumnas.BackColor = objColorear.ObtenercolorFondoBoton
            End If


        End While

    End Sub
    ''' <summary>
    ''' Locks every option, the spacing field, the column buttons and the printer panel so that a
    ''' loaded design cannot be edited. HabilitarControlesGuardar undoes exactly this set.
    ''' </summary>
    Private Sub DeshabilitarControlesGuardar()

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
        panelImpresoras.Enabled = False

        txt_e.Enabled = False
        bt_on_corte.Enabled = False
        lb_distanciaetiquetas.Enabled = False

        cmdUnaColumna.Enabled = False
        cmdDosColumnas.Enabled = False

    End Sub
    Private Sub HabilitarControlesGuardar()
        ' Called only from cmd_modificar_Click, which at the same time switches saving to update
        ' mode.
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
        panelImpresoras.Enabled = True

        txt_e.Enabled = True
        bt_on_corte.Enabled = True
        lb_distanciaetiquetas.Enabled = True

        cmdUnaColumna.Enabled = True
        cmdDosColumnas.Enabled = True

    End Sub
    '############################
    'NOMBRE ARTICULO
    '############################
    Private Sub SoloNombre() Handles bt_on_nombre.CambiaValor
        ' Runs on CambiaValor. Switching the line on shows it, counts it in alto_min, adds its
        ' height to alto_linea and reveals the printer choice; switching it off only hides the
        ' line.
        If bt_on_nombre.Valor Then
            txtLinea_nombre.Visible = True
            alto_min = alto_min + 1
            alto_linea = alto_linea + txtLinea_nombre.Height
            Group_impresora.Visible = True
            panelImpresoras.Visible = True
        Else
            txtLinea_nombre.Visible = False
        End If
        If siSiguienteCodigo = True Then cmdGuardarDiseño.Visible = True
    End Sub
    Private Sub SoloNegritaNombre(sender As Object, e As EventArgs) Handles check_nombre_neg.CheckedChanged
        ' Builds a new Font from the current one with only the style replaced. Unticking therefore
        ' sets Regular, which also drops any other style the font had.
        If check_nombre_neg.Checked = True Then
            txtLinea_nombre.Font = New Font(txtLinea_nombre.Font, FontStyle.Bold)
        Else
            txtLinea_nombre.Font = New Font(txtLinea_nombre.Font, FontStyle.Regular)
        End If
    End Sub
    Private Sub SoloCentradoNombre(sender As Object, e As EventArgs) Handles check_nombre_cen.CheckedChanged
        ' The ticked state is what GuardarDiseño stores in CentradoNombre.
        If check_nombre_cen.Checked = True Then
            txtLinea_nombre.TextAlign = HorizontalAlignment.Center
        Else
            txtLinea_nombre.TextAlign = HorizontalAlignment.Left
        End If
    End Sub
    '#####################
    'TALLA
    '#####################
    Private Sub SoloTalla() Handles bt_on_talla.CambiaValor
        ' Size and colour share one printed line, so the height is added only if the colour line
        ' is not already visible. For example, with alto_linea at 78 and colour showing it stays
        ' at 78; with colour hidden it becomes 78 plus the line height.
        If bt_on_talla.Valor Then
            txtLinea_talla.Visible = True
            alto_min = alto_min + 1
            If txtLinea_color.Visible Then
            Else
                alto_linea = alto_linea + txtLinea_talla.Height
            End If
            Group_impresora.Visible = True
            panelImpresoras.Visible = True
        Else
            txtLinea_talla.Visible = False
        End If
        If siSiguienteCodigo = True Then cmdGuardarDiseño.Visible = True
    End Sub
    Private Sub SoloNegritaTalla(sender As Object, e As EventArgs) Handles check_talla_neg.CheckedChanged
        If check_talla_neg.Checked = True Then
            txtLinea_talla.Font = New Font(txtLinea_talla.Font, FontStyle.Bold)
        Else
            txtLinea_talla.Font = New Font(txtLinea_talla.Font, FontStyle.Regular)
        End If
    End Sub
    Private Sub SoloCentradoTalla(sender As Object, e As EventArgs) Handles check_talla_cen.CheckedChanged
        If check_talla_cen.Checked = True Then
            txtLinea_talla.TextAlign = HorizontalAlignment.Center
        Else
            txtLinea_talla.TextAlign = HorizontalAlignment.Left
        End If
    End Sub

    '############################
    'COLOR PRODUCTO
    '############################
    Private Sub SoloColor() Handles bt_on_color.CambiaValor
        ' Mirrors SoloTalla. Adding txtLinea_talla's height only when size is hidden keeps the
        ' shared size/colour line counted once.
        If bt_on_color.Valor Then
            txtLinea_color.Visible = True
            alto_min = alto_min + 1
            If txtLinea_talla.Visible Then
            Else
                alto_linea = alto_linea + txtLinea_talla.Height
            End If

            Group_impresora.Visible = True
            panelImpresoras.Visible = True
        Else
            txtLinea_color.Visible = False
        End If
        If siSiguienteCodigo = True Then cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub SoloNegritaColor(sender As Object, e As EventArgs) Handles check_color_neg.CheckedChanged
        If check_color_neg.Checked = True Then
            txtLinea_color.Font = New Font(txtLinea_color.Font, FontStyle.Bold)
        Else
            txtLinea_color.Font = New Font(txtLinea_color.Font, FontStyle.Regular)
        End If
    End Sub
    Private Sub SoloCentradoColor(sender As Object, e As EventArgs) Handles check_color_cen.CheckedChanged
        If check_color_cen.Checked = True Then
            txtLinea_color.TextAlign = HorizontalAlignment.Center
        Else
            txtLinea_color.TextAlign = HorizontalAlignment.Left
        End If
    End Sub

    '############################
    'PRECIO VENTA AL PUBLICO PRODUCTO
    '############################
    Private Sub SoloPVP() Handles bt_on_pvp.CambiaValor
        ' Like the other options, except that the price line does not change alto_linea.
        If bt_on_pvp.Valor Then
            txtLinea_pvp.Visible = True
            alto_min = alto_min + 1

            Group_impresora.Visible = True
            panelImpresoras.Visible = True
        Else
            txtLinea_pvp.Visible = False
        End If
        If siSiguienteCodigo = True Then cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub SoloNegritaPVP(sender As Object, e As EventArgs) Handles check_pvp_neg.CheckedChanged
        If check_pvp_neg.Checked = True Then
            txtLinea_pvp.Font = New Font(txtLinea_pvp.Font, FontStyle.Bold)
        Else
            txtLinea_pvp.Font = New Font(txtLinea_pvp.Font, FontStyle.Regular)
        End If
    End Sub
    Private Sub SoloCentradoPVP(sender As Object, e As EventArgs) Handles check_pvp_cen.CheckedChanged
        If check_pvp_cen.Checked = True Then
            txtLinea_pvp.TextAlign = HorizontalAlignment.Center
        Else
            txtLinea_pvp.TextAlign = HorizontalAlignment.Left
        End If
    End Sub

    '############################
    'COD BARRA PRODUCTO
    '############################
    Private Sub SoloCodBarras() Handles bt_on_codigobarras.CambiaValor
        ' Shows or hides the barcode line; switching it on also counts it and reveals the printer
        ' choice.
        If bt_on_codigobarras.Valor Then
            txtCodBarras.Visible = True
            alto_min = alto_min + 1
            Group_impresora.Visible = True
            panelImpresoras.Visible = True
        Else
            txtCodBarras.Visible = False
        End If
        If siSiguienteCodigo = True Then cmdGuardarDiseño.Visible = True
    End Sub
    Private Sub SoloCorte_Dist() Handles bt_on_corte.CambiaValor
        ' Cut mode and a numeric spacing exclude each other on screen: cut on hides the spacing
        ' field, and cut off shows it.
        If bt_on_corte.Valor Then
            txt_e.Visible = False
            lb_distanciaetiquetas.Visible = False
            alto_min = alto_min + 1
            Group_impresora.Visible = True
            panelImpresoras.Visible = True
        Else
            lb_distanciaetiquetas.Visible = True
            txt_e.Visible = True
        End If
        If siSiguienteCodigo = True Then cmdGuardarDiseño.Visible = True
    End Sub
    Private Sub SoloCodBarras_Negrita(sender As Object, e As EventArgs) Handles check_codigo_neg.CheckedChanged
        ' Same style swap as the other bold boxes; the ticked state is saved as NegritaCodBar.
        If check_codigo_neg.Checked = True Then
            txtCodBarras.Font = New Font(txtCodBarras.Font, FontStyle.Bold)
        Else
            txtCodBarras.Font = New Font(txtCodBarras.Font, FontStyle.Regular)
        End If
    End Sub

    Private Sub cmd_modificar_Click(sender As Object, e As EventArgs) Handles cmd_modificar.Click
        ' Unlocks the options and sets update mode. From then on every option handler and any
        ' spacing edit reshow the save button.
        HabilitarControlesGuardar()
        cmd_modificar.Visible = False
        cmdGuardarDiseño.Visible = True
        siSiguienteCodigo = True
    End Sub

    Private Sub txt_e_TextChanged(sender As Object, e As EventArgs) Handles txt_e.TextChanged
        ' The save button appears on a spacing change only in update mode.
        If siSiguienteCodigo = True Then cmdGuardarDiseño.Visible = True
    End Sub

    Private Sub cmdGuardarDiseño_Click(sender As Object, e As EventArgs) Handles cmdGuardarDiseño.Click
        ' An empty name is refused with a resource message and focus returns to the box. When the
        ' form is shown as a dialog, setting DialogResult ends it once this handler returns.
        If txt_nombreetiqueta.Text.Length = 0 Then
            MsgBox(My.Resources.Resource.TxtPredeterminado)
            txt_nombreetiqueta.Focus()
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            GuardarDiseño()
            cmd_modificar.Visible = True
            ' Clearing the name triggers TextChanged, which hides the save button. A repeated save
            ' with the box still empty is refused by the check above.
            txt_nombreetiqueta.Text = ""
        End If
    End Sub

    Private Sub GuardarDiseño()
        Dim sentencia As String = ""
        Dim siN As String
        Dim siT As String
        Dim siC As String
        Dim siP As String
        Dim siB As String

        Dim siN_n As String
        Dim siT_n As String
        Dim siC_n As String
        Dim siP_n As String
        Dim siB_n As String

        Dim siN_C As Integer
        Dim siT_C As Integer
        Dim siC_C As Integer
        Dim siP_C As Integer
        Dim siB_C As Integer

        Dim siCortar As String
        Dim siNCortar As Integer

        Dim siNBarras As Integer
        Dim siNBarras_n As Integer
        Dim siInsertar As String
        Dim impresoraI As String
        Dim COD_Bar_Cen As Integer
        Dim Talla_cen As Integer
        Dim color_cen As Integer
        Dim pvp_cen As Integer
        ' The next code is the highest stored CODIGOCONFIGURACION plus one. For example, a maximum
        ' of 7 gives 8, and an empty table returns null, which becomes 0 and then 1.
        Dim scodno0 As String = "select max(CODIGOCONFIGURACION) as UltimoCodigo from T_CONFIGURACIONES_ETIQUETAS_DETALLE ;"
        Dim readerC As DataTableReader = conexion_BD.ConsultaBD_DataTableReader(scodno0)
        Dim codigoGuardar As Integer
        If readerC.Read Then
            codigoGuardar = IIf(IsDBNull(readerC("UltimoCodigo")), 0, readerC("UltimoCodigo"))
        Else
            codigoGuardar = 0
        End If
        Dim siNuevoCodigoGuardar As String

        siNuevoCodigoGuardar = codigoGuardar + 1

        '2 posibilidades
        If siSiguienteCodigo = False Then
            '###########################
            '      INSERT INTO NUEVO
            '###########################

            Dim tablaBotones As New DataTable
            ' Insert mode. All existing rows are filled only so that NewRow has the table's
            ' schema. They stay Unchanged, so Update sends just the one added row, through the
            ' insert command built from column names.
            Dim _daBotones As New OleDbDataAdapter("SELECT * FROM T_CONFIGURACIONES_ETIQUETAS_DETALLE", conexion_BD._conexion)
            Dim _cbBotones As New OleDbCommandBuilder(_daBotones)
            _daBotones.InsertCommand = _cbBotones.GetInsertCommand(True)
            _daBotones.Fill(tablaBotones)
            Dim nuevaFila As DataRow = tablaBotones.NewRow
            Dim SiCod As Boolean = False
            Dim Ij As Integer = 0

            nuevaFila("CODIGOCONFIGURACION") = siNuevoCodigoGuardar


            ' The message does not stop the insert; the row is still added, with NOMBRE left
            ' unset.
            If txt_nombreetiqueta.Text = "" Then
                MsgBox(My.Resources.Resource.TxtPredeterminado)
            Else
                nuevaFila("NOMBRE") = IIf(IsDBNull(txt_nombreetiqueta.Text), txt_nombreetiqueta.Text, txt_nombreetiqueta.Text)
            End If
            If bt_on_nombre.Valor = True Then
                nuevaFila("MostrandoNombre") = "1"

            Else
                nuevaFila("MostrandoNombre") = "0"
            End If

            If bt_on_corte.Valor = True Then
                nuevaFila("MostrandoCorte") = "1"

            Else
                nuevaFila("MostrandoCorte") = "0"
            End If
            If check_nombre_neg.Checked = True Then
                nuevaFila("NegritaNombre") = "1"
            Else
                nuevaFila("NegritaNombre") = "0"
            End If
            If check_nombre_cen.Checked = True Then
                nuevaFila("CentradoNombre") = "1"
            Else
                nuevaFila("CentradoNombre") = "0"
            End If

            If bt_on_talla.Valor = True Then
                nuevaFila("MostrandoTalla") = "1"
            Else
                nuevaFila("MostrandoTalla") = "0"
            End If
            If check_talla_neg.Checked = True Then
                nuevaFila("NegritaTalla") = "1"
            Else
                nuevaFila("NegritaTalla") = "0"
            End If
            If check_talla_cen.Checked = True Then
                nuevaFila("CentradoTalla") = "1"
            Else
                nuevaFila("CentradoTalla") = "0"
            End If

            If bt_on_color.Valor = True Then
                nuevaFila("MostrandoColor") = "1"
            Else
                nuevaFila("MostrandoColor") = "0"
            End If
            If check_color_neg.Checked = True Then
                nuevaFila("NegritaColor") = "1"
            Else
                nuevaFila("NegritaColor") = "0"
            End If
            If check_color_cen.Checked = True Then
                nuevaFila("CentradoColor") = "1"
            Else
                nuevaFila("CentradoColor") = "0"
            End If

            If bt_on_pvp.Valor = True Then
                nuevaFila("MostrandoPVP") = "1"
            Else
                nuevaFila("MostrandoPVP") = "0"
            End If
            If check_pvp_neg.Checked = True Then
                nuevaFila("NegritapvP") = "1"
            Else
                nuevaFila("NegritapvP") = "0"
            End If
            If check_pvp_cen.Checked = True Then
                nuevaFila("CentradopvP") = "1"
            Else
                nuevaFila("CentradopvP") = "0"
            End If


            If bt_on_codigobarras.Valor = True Then
                nuevaFila("MostrandoCodBar") = "1"
            Else
                nuevaFila("MostrandoCodBar") = "0"
            End If
            If check_codigo_neg.Checked = True Then
                nuevaFila("NegritaCodBar") = "1"
            Else
                nuevaFila("NegritaCodBar") = "0"
            End If
            If check_codigo_cen.Checked = True Then
                nuevaFila("CentradoCodBar") = "1"
            Else
                nuevaFila("CentradoCodBar") = "0"
            End If

            ' Fixed values for columns this form has no control for.
            nuevaFila("NegritaCosteArticulo") = "0"
            nuevaFila("MostrandoCosteArticulo") = "0"

            nuevaFila("MostrandoCaracterFamilia") = "0"
            nuevaFila("MostrandoCaracterLineaFamilia") = "0"

            ' Val reads the leading number with a dot as decimal separator, so "2.5mm" gives 2.5
            ' and "abc" gives 0. Val never returns DBNull, so the IIf always takes the Val result.
            nuevaFila("SeparacionCorte") = IIf(IsDBNull(Val(txt_e.Text)), "0", Val(txt_e.Text))
            nuevaFila("DiametroSenales") = "0"
            nuevaFila("CortarTira") = "1"
            nuevaFila("ColumnasEtiqueta") = numeroColumnas
            nuevaFila("Tabla") = "34"
            nuevaFila("NombreFormato") = "0"
            nuevaFila("TipoFuenteLineaPrincipal") = "34"
            nuevaFila("CodBarFuenteLineaPrincipal") = "0"
            nuevaFila("IMPRESORA") = IIf(IsDBNull(nombre_impresora), "", nombre_impresora)
            ' The date is stored as text in the current culture's short date format.
            nuevaFila("FechaModificacion") = Today.ToShortDateString
            nuevaFila("ETQ_USUARIO") = "EXTERIOR"
            tablaBotones.Rows.Add(nuevaFila)

            ' Returns the number of rows written. siSiguienteCodigo stays False afterwards, so a
            ' further save inserts yet another row under the next code.
            Dim op As Integer = _daBotones.Update(tablaBotones)

            tablaBotones.Dispose() : _cbBotones.Dispose() : _daBotones.Dispose()

            conexion_BD.GrabacionBD("Codigo Nuevo Registro M0 para próximo uso ;")
            cmdGuardarDiseño.Visible = False

        ElseIf siSiguienteCodigo = True Then
            '###########################
            '      RUTINA DE UPDATE
            '###########################

            If bt_on_nombre.Valor = True Then
                ' Update mode: each option becomes "1" or "0", and the SET list below is built
                ' from these flags.
                siN = "1"
            Else
                siN = "0"
            End If
            If check_nombre_neg.Checked = True Then
                siN_n = "1"
            Else
                siN_n = "0"
            End If
            If bt_on_talla.Valor = True Then
                siT = "1"
            Else
                siT = "0"
            End If
            If check_talla_neg.Checked = True Then
                siT_n = "1"
            Else
                siT_n = "0"
            End If
            If bt_on_color.Valor = True Then
                siC = "1"
            Else
                siC = "0"
            End If
            If check_color_neg.Checked = True Then
                siC_n = "1"
            Else
                siC_n = "0"
            End If
            If bt_on_pvp.Valor = True Then
                siP = "1"
            Else
                siP = "0"
            End If
            If bt_on_corte.Valor = True Then
                siCortar = "1"
            Else
                siCortar = "0"
            End If
            If check_pvp_neg.Checked = True Then
                siP_n = "1"
            Else
                siP_n = "0"
            End If
            If bt_on_codigobarras.Valor = True Then
                siB = "1"
            Else
                siB = "0"
            End If
            If check_codigo_neg.Checked = True Then
                siB_n = "1"
            Else
                siB_n = "0"
            End If


            ' String literals converted to Integer, giving 34, 0, 34 and 0. They are written to
            ' NombreFormato, TipoFuenteLineaPrincipal, CodBarFuenteLineaPrincipal and
            ' TipoFuenteLineaFamilia.
            COD_Bar_Cen = "34"
            Talla_cen = "0"
            color_cen = "34"
            pvp_cen = "0"


            ' Centring flags come straight from the tick boxes as 1 or 0.
            siN_C = If(check_nombre_cen.Checked, 1, 0)
            siT_C = If(check_talla_cen.Checked, 1, 0)
            siC_C = If(check_color_cen.Checked, 1, 0)
            siP_C = If(check_pvp_cen.Checked, 1, 0)
            siB_C = If(check_codigo_cen.Checked, 1, 0)
            ' Tabla becomes "-" on update, while an insert writes "34".
            Dim siTablaOAxo As String = "-"
            ' Single quotes in the name are doubled so that they stay inside the quoted SQL
            ' literal. Each assignment ends with a comma, and the finished list goes to
            ' Update_BD_Local with the loaded code followed by ";" as its key, for example "12;".
            sentencia = "NOMBRE='" & txt_nombreetiqueta.Text.Replace("'", "''") & "',"
            sentencia = sentencia & "MostrandoNombre='" & siN & "',"
            sentencia = sentencia & "NegritaNombre='" & siN_n & "',"
            sentencia = sentencia & "MostrandoTalla='" & siT & "',"
            sentencia = sentencia & "NegritaTalla='" & siT_n & "',"
            sentencia = sentencia & "MostrandoColor='" & siC & "',"
            sentencia = sentencia & "NegritaColor='" & siC_n & "',"
            sentencia = sentencia & "MostrandoPVP='" & siP & "',"
            sentencia = sentencia & "NegritapvP='" & siP_n & "',"
            sentencia = sentencia & "MostrandoCodBar='" & siB & "',"
            sentencia = sentencia & "NegritaCodBar='" & siB_n & "',"
            sentencia = sentencia & "CentradoNombre='" & siN_C & "',"
            sentencia = sentencia & "CentradoTalla='" & siT_C & "',"
            sentencia = sentencia & "CentradoColor='" & siC_C & "',"
            sentencia = sentencia & "CentradopvP='" & siP_C & "',"
            sentencia = sentencia & "CentradoCodBar='" & siB_C & "',"
            ' siNBarras and siNBarras_n are never assigned, so as Integers they write 0.
            sentencia = sentencia & "MostrandoCaracterSubfamilia='" & siNBarras & "',"
            sentencia = sentencia & "MostrandoCaracterLineaSubfamilia='" & siNBarras_n & "',"
            sentencia = sentencia & "ColumnasEtiqueta='" & numeroColumnas & "',"
            sentencia = sentencia & "NombreFormato='" & COD_Bar_Cen & "',"
            sentencia = sentencia & "TipoFuenteLineaPrincipal='" & Talla_cen & "',"
            sentencia = sentencia & "CodBarFuenteLineaPrincipal='" & color_cen & "',"
            sentencia = sentencia & "TipoFuenteLineaFamilia='" & pvp_cen & "',"
            sentencia = sentencia & "Tabla='" & siTablaOAxo & "',"
            ' Formatting with the invariant culture always gives a dot decimal. "2.5" becomes 2.5,
            ' while "2,5" stops at the comma in Val and stores 2.
            sentencia = sentencia & "SeparacionCorte=" & Val(txt_e.Text).ToString(Globalization.CultureInfo.InvariantCulture) & ","
            sentencia = sentencia & "IMPRESORA='" & Replace(nombre_impresora, "'", "''") & "',"
            sentencia = sentencia & "MostrandoCorte='" & siCortar & "',"
            'efectuar la modificacion del registro anterior
            conexion_BD.Update_BD_Local("T_CONFIGURACIONES_ETIQUETAS_DETALLE", sentencia, "", False, "" & Val(lb_codigoetiqueta.Text) & ";", False, "", "", "", -1)

        End If

        ' Both modes end with the save button hidden and Modificar shown. In update mode
        ' siSiguienteCodigo stays True, so later changes offer saving again.
        cmdGuardarDiseño.Visible = False
        cmd_modificar.Visible = True

    End Sub


    ''' <summary>
    ''' Builds one ObjetoPanel per installed printer. Each panel carries the pair (modelo, printer
    ''' name) and its own click handler, and the list is handed to panelImpresoras in the order the
    ''' system enumerates printers.
    ''' </summary>
    Private Sub CargadorImpresoras()

        Dim contador As Integer = 0
        Dim lista As New List(Of Object)
        Dim printer As String
        Dim posiImpresora As Integer

        For Each printer In PrinterSettings.InstalledPrinters
            objpanel_Imp = New ObjetoPanel
            ' Cycles 0 to 3, so the sixth printer (contador 5) gets 1.
            posiImpresora = contador Mod 4

            objpanel_Imp.ColorBoton = EnumerarColoresImagenes(posiImpresora)
            objpanel_Imp.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objpanel_Imp.ColorLetraLabel = lblTitulo.ForeColor
            objpanel_Imp.VisibleLabel = False
            objpanel_Imp.MostrarImagen = False
            objpanel_Imp.TextoBoton = printer.ToString()
            objpanel_Imp.FuenteTextoBoton = New Font("Segoe UI", 9, FontStyle.Bold)
            objpanel_Imp.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

            objpanel_Imp.ColorMarcoBoton = objColorear.ObtenerColor_MarcoBoton
            Dim temp = New CLaseEmparejar(modelo, printer.ToString)
            objpanel_Imp.Valor = temp

            AddHandler objpanel_Imp.ClickBoton, AddressOf pruebapanel_Imp_ClickBoton
            lista.Add(objpanel_Imp)
            contador += 1
        Next
        panelImpresoras.MostrarLista(lista)
    End Sub

    ''' <summary>
    ''' param2 is the clicked panel, and its pair's second value is the printer name that
    ''' GuardarDiseño and ImprimirPrueba use.
    ''' </summary>
    Private Sub pruebapanel_Imp_ClickBoton(sender As Object, param2 As Object)
        Dim objeto As New ObjetoPanel
        objeto = param2
        Dim clase As CLaseEmparejar
        clase = objeto.Valor
        lb_impresora.Text = "Impresora " & clase.Valor1
        nombre_impresora = clase.Valor1
        ' Shown in insert mode as well, so choosing a printer is enough to offer saving a new
        ' design.
        cmdGuardarDiseño.Visible = True
        If siSiguienteCodigo = True Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Each of the values 0 to 3 that CargadorImpresoras can pass returns the focus colour. Any
    ''' other value falls through to the function's default Color value.
    ''' </summary>
    Private Function EnumerarColoresImagenes(ByVal numeroColores As Object) As System.Drawing.Color
        Select Case numeroColores
            Case 0
                Return objColorear.ObtenerColor_Foco
            Case 1
                Return objColorear.ObtenerColor_Foco
            Case 2
                Return objColorear.ObtenerColor_Foco
            Case 3
                Return objColorear.ObtenerColor_Foco
            Case Else
        End Select

    End Function


    ''' <summary>
    ''' Splits secuencia at dots and turns up to five parts into character codes, sent to the
    ''' printer in one raw string. Missing parts give Val("") = 0. For example "1.2" sends
    ''' characters 1, 2, 0, 0, 0, and parts after the fifth are ignored.
    ''' </summary>
    Public Sub CortarTicket(impresora As String, secuencia As String, puerto As String)
        Dim val1 As String = ""
        Dim val2 As String = ""
        Dim val3 As String = ""
        Dim val4 As String = ""
        Dim val5 As String = ""

        ' Split always returns at least one element, so val1 is always taken from the first part.
        If UBound(Split(secuencia, ".")) >= 0 Then
            val1 = Split(secuencia, ".")(0)
        End If

        If UBound(Split(secuencia, ".")) >= 1 Then
            val2 = Split(secuencia, ".")(1)
        End If

        If UBound(Split(secuencia, ".")) >= 2 Then
            val3 = Split(secuencia, ".")(2)
        End If


        If UBound(Split(secuencia, ".")) >= 3 Then
            val4 = Split(secuencia, ".")(3)
        End If


        If UBound(Split(secuencia, ".")) < 4 Then
        Else
            val5 = Split(secuencia, ".")(4)
        End If

        ' The value returned by SendStringToPrinter is kept but not tested.
        Dim tempo As Object = RawPrinterHelper.SendStringToPrinter(impresora, Chr(CInt(Val(val1))) & Chr(CInt(Val(val2))) & Chr(CInt(Val(val3))) & Chr(CInt(Val(val4))) & Chr(CInt(Val(val5))))

    End Sub


    ''' <summary>
    ''' Prints one test page on nombre_impresora, using the two-column layout unless numeroColumnas
    ''' is exactly 1. Any exception, for example an unknown printer name, ends in a message box.
    ''' </summary>
    Private Sub ImprimirPrueba(sender As Object, e As EventArgs)


        Try
            Dim imprimir As New System.Drawing.Printing.PrintDocument()

            imprimir.PrinterSettings.PrinterName = nombre_impresora
            If numeroColumnas = 1 Then
                AddHandler imprimir.PrintPage, AddressOf PrintControlSetupUNO_pagina
            Else
                AddHandler imprimir.PrintPage, AddressOf PrintControlSetupDOS_pagina
            End If
            imprimir.Print()
        Catch ex As Exception
            MsgBox("No se ha podido imprimir.")
        End Try
    End Sub
    ''' <summary>
    ''' Draws the same fixed sample twice, the second copy starting at half the paper width. For
    ''' example a paper width of 400 puts the second column at x = 200. No HasMorePages is set, so
    ''' the document is one page.
    ''' </summary>
    Private Sub PrintControlSetupDOS_pagina(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim fuente As New System.Drawing.Font("Courier New", 9, FontStyle.Regular)
        Dim FuenteB As New System.Drawing.Font("Courier New", 9, FontStyle.Bold)
        Dim fuenteCB As New System.Drawing.Font("Code 39 Barcode", 20, FontStyle.Regular) 'font for print
        Dim fuenteCB_B As New System.Drawing.Font("Code 39 Barcode", 20, FontStyle.Bold) 'font for print
        Dim altolinea As Single = 5
        Dim ancho As Single = 0
        Dim col As Integer = 1
        '#######################################
        'BOTONES
        '#######################################
        Dim codBarras As String = "50048072268"
        Dim nombre As String = "CAMISETA VISITANTE ATH BILBAO 12/13 M"
        Dim pvp As String = "150 €"
        Dim talla As String = "XS"
        Dim color As String = "WHITE & BLACK"
        '#######################################
        While col <= 2
            altolinea = 5
            ' col runs 1 then 2; only the even pass is moved to the right half.
            If col Mod 2 = 0 Then ' ES PAR
                ancho = e.PageSettings.PaperSize.Width / 2
            Else
                ancho = 0 'LA EMPEZAMOS POR EL PRINCIPIO
            End If

            '############################
            'NOMBRE LINEA
            '############################
            If bt_on_nombre.Valor Then
                ' Name, price and barcode stack downward. Each moves altolinea down by its
                ' measured height, starting 5 units from the top.
                e.Graphics.DrawString(nombre, fuente, System.Drawing.Brushes.Black, ancho, altolinea)
                altolinea = altolinea + e.Graphics.MeasureString(nombre, fuente).Height
            End If
            '############################
            'PVP LINEA
            '############################
            If bt_on_pvp.Valor Then
                e.Graphics.DrawString(pvp, fuente, System.Drawing.Brushes.Black, ancho, altolinea)
                altolinea = altolinea + e.Graphics.MeasureString(pvp, fuente).Height
            End If
            '############################
            'COD BARRAS LINEA
            '############################
            If bt_on_codigobarras.Valor Then
                e.Graphics.DrawString(codBarras, fuenteCB, System.Drawing.Brushes.Black, ancho, altolinea)
                altolinea = altolinea + e.Graphics.MeasureString(codBarras, fuenteCB).Height
            End If
            '############################
            'TALLA
            '############################
            If bt_on_talla.Valor Then
                ' Size and colour share the last line, so neither moves altolinea.
                e.Graphics.DrawString(talla, fuente, System.Drawing.Brushes.Black, ancho, altolinea)
            End If
            '############################
            'COLOR
            '############################
            If bt_on_color.Valor Then
                ' Colour begins after the measured width of the size text plus 5, even when the
                ' size line is switched off.
                ancho = ancho + e.Graphics.MeasureString(talla, fuente).Width
                e.Graphics.DrawString(color, fuente, System.Drawing.Brushes.Black, ancho + 5, altolinea)
            End If

            ' Reset here, but the next pass sets ancho again from col.
            ancho = 0
            col = col + 1
        End While
        fuente.Dispose() : FuenteB.Dispose() : fuenteCB.Dispose() : fuenteCB_B.Dispose()
    End Sub

    ''' <summary>
    ''' Single-column test page using larger fonts. It has the same line order and the same
    ''' size/colour sharing as the two-column version, all starting at the left edge.
    ''' </summary>
    Private Sub PrintControlSetupUNO_pagina(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim fuente As New System.Drawing.Font("Courier New", 12, FontStyle.Regular)
        Dim FuenteB As New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
        Dim fuenteCB As New System.Drawing.Font("Code 39 Barcode", 24, FontStyle.Regular) 'font for print
        Dim fuenteCB_B As New System.Drawing.Font("Code 39 Barcode", 24, FontStyle.Bold) 'font for print
        Dim altolinea As Single = 5
        Dim ancho As Single = 0
        Dim col As Integer = 1
        '#######################################
        'BOTONES
        '#######################################
        Dim codBarras As String = "50048072268"
        Dim nombre As String = "CAMISETA VISITANTE ATH BILBAO 12/13 M"
        Dim pvp As String = "150 €"
        Dim talla As String = "XS"
        Dim color As String = "WHITE & BLACK"
        ' Line layout starts 5 units down from the page's top-left.
        altolinea = 5
        ancho = 0
        '############################
        'NOMBRE LINEA
        '############################
        If bt_on_nombre.Valor Then
            e.Graphics.DrawString(nombre, fuente, System.Drawing.Brushes.Black, ancho, altolinea)
            altolinea = altolinea + e.Graphics.MeasureString(nombre, fuente).Height
        End If
        '############################
        'PVP LINEA
        '############################
        If bt_on_pvp.Valor Then
            e.Graphics.DrawString(pvp, fuente, System.Drawing.Brushes.Black, ancho, altolinea)
            altolinea = altolinea + e.Graphics.MeasureString(pvp, fuente).Height
        End If
        '############################
        'COD BARRAS LINEA
        '############################
        If bt_on_codigobarras.Valor Then
            e.Graphics.DrawString(codBarras, fuenteCB, System.Drawing.Brushes.Black, ancho, altolinea)
            altolinea = altolinea + e.Graphics.MeasureString(codBarras, fuenteCB).Height
        End If
        '############################
        'TALLA
        '############################
        If bt_on_talla.Valor Then
            e.Graphics.DrawString(talla, fuente, System.Drawing.Brushes.Black, ancho, altolinea)
        End If
        '############################
        'COLOR
        '############################
        If bt_on_color.Valor Then
            ' As in the two-column page, colour is offset by the width of the size text whether or
            ' not size is printed.
            ancho = ancho + e.Graphics.MeasureString(talla, fuente).Width
            e.Graphics.DrawString(color, fuente, System.Drawing.Brushes.Black, (ancho + 5), altolinea)
        End If

        ancho = 0
        fuente.Dispose() : FuenteB.Dispose() : fuenteCB.Dispose() : fuenteCB_B.Dispose()

    End Sub

    Private Sub frmDiseñoEtiqueta_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Runs after construction, so the controls already exist, are coloured and translated
        ' before data is loaded into them.
        CargarDatosIniciales()
    End Sub

    Private Sub cmdUnaColumna_Click(sender As Object, e As EventArgs) Handles cmdUnaColumna.Click
        ' Only the selection and highlight change here; the value is saved later by GuardarDiseño
        ' and read by ImprimirPrueba.
        numeroColumnas = 1
        cmdDosColumnas.BackColor = objColorear.ObtenercolorFondoBoton
        cmdUnaColumna.BackColor = Color.LightGreen
    End Sub

    Private Sub cmdDosColumnas_Click(sender As Object, e As EventArgs) Handles cmdDosColumnas.Click
        numeroColumnas = 2
        cmdUnaColumna.BackColor = objColorear.ObtenercolorFondoBoton
        cmdDosColumnas.BackColor = Color.LightGreen
    End Sub

    ''' <summary>
    ''' Immutable pair of strings. Printer panels carry (modelo, printer name) in it, and the click
    ''' handler reads Valor1.
    ''' </summary>
    Private Class CLaseEmparejar
        Private _valor0 As String
        Private _valor1 As String

        Public Sub New(primerValor As String, segundoValor As String)
            _valor0 = primerValor
            _valor1 = segundoValor
        End Sub

        Public ReadOnly Property Valor0 As String
            Get
                Return _valor0
            End Get
        End Property

        Public ReadOnly Property Valor1 As String
            Get
                Return _valor1
            End Get
        End Property
    End Class
End Class
