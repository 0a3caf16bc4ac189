' Edits one gondola label design, a row of MG4_DISEGONDOLA keyed by IDORDEN. When the form is
' built with code 0 it starts a blank design; otherwise it loads that row and locks the controls
' until Modificar is pressed, which sets _disenoGondola_NoVacio to "0". On/off switches and check
' boxes show, hide and bold the preview lines, and a panel of buttons built from the installed
' printers records the chosen printer in _impresoraSel. Saving inserts a new row numbered
' MAX(IDORDEN)+1 while _disenoGondola_NoVacio is empty, or rewrites the loaded row through
' Update_BD_Local once it is "0". The print routines draw sample text on a PrintDocument page, and
' CortarTicket sends raw control characters to a printer.
Imports LocucionVoz
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal

Public Class frmDiseñoGondola
#Region "propiedades"

    ''' <summary>
    ''' Central database connection; every query and save goes through conbd_cen, which wraps this
    ''' same connection.
    ''' </summary>
    Dim conexBD_Central As OleDbConnection
    ''' <summary>
    ''' Points at Datos.mdb in the startup folder. AbroConexionInformes creates it but does not open
    ''' it.
    ''' </summary>
    Dim conexBD_informe As OleDbConnection
    Private _redimensionar As Redimensionar
    Dim _colorear As Colorear
    ''' <summary>
    ''' _disco and _procesador are joined into _botonAyuda, which prefixes the MG4_FILTROS table
    ''' name in CargarDatosIniciales.
    ''' </summary>
    Dim _disco As String
    Dim _procesador As String
    Dim anchoForm As Double
    Dim altoForm As Double
    Dim _formIdioma As String
    Dim _botonAyuda As String
    Private nombreBD As String
    Private _idioma As Idiomas
    Private _newcodigo As Long
    ''' <summary>
    ''' Zero means a new design. Any other value is the IDORDEN that CargarDatosExistentes loads and
    ''' that the update later targets through lb_codigoetiqueta.
    ''' </summary>
    Dim _codigolista As Integer

    Dim figura As String = ""
    ''' <summary>
    ''' Set to True, with figura cleared, when the central connection string contains "_pral".
    ''' </summary>
    Dim _llamada As Boolean = False
    ''' <summary>
    ''' Comes from the _gondola_40 argument and chooses which of two fixed printer model strings is
    ''' saved, in PROCESADOR on insert and as the last-but-one field on update.
    ''' </summary>
    Dim bt_acepych_limite_linea As Boolean = False

    ''' <summary>
    ''' Single form handed out by Instance. cmd_Salir_Click clears it so the next Instance call
    ''' builds a new form.
    ''' </summary>
    Private Shared original As frmDiseñoGondola

    ''' <summary>
    ''' ESTADO of the MG4_FILTROS row, or 1 when that column is null. It is copied into every
    ''' ValorImpresora.
    ''' </summary>
    Private _estadoFiltro As String
    ''' <summary>
    ''' Set by a printer button click and written to IMPRESORA on insert. In update mode
    ''' GuardarCambios replaces it with the text of lb_impresora. cmdImprimir_Click uses it as the
    ''' printer name.
    ''' </summary>
    Private _impresoraSel As String
    ''' <summary>
    ''' Empty means a save inserts a new row; "0" means a save updates, and in that mode any switch
    ''' or spacing change shows the save button. Only cmd_modificar_Click sets it to "0".
    ''' </summary>
    Dim _disenoGondola_NoVacio As String = ""
    Private conbd_cen As ConexionBD

    ''' <summary>
    ''' Set to False around InitializeComponent and translation and back to True afterwards; the
    ''' shown code only writes it.
    ''' </summary>
    Private consulta_ComprobarTabla As Boolean = True
    Dim _restriccionmodificar As Boolean = True

    ''' <summary>
    ''' IDFILTRO of the MG4_FILTROS row, or -1 when it is null or no row exists.
    ''' </summary>
    Private disp_newcod As Long = -1

    ''' <summary>
    ''' Incremented each time a switch is turned on and never lowered in the shown code, so it
    ''' counts activations, not lines currently visible.
    ''' </summary>
    Private cont_linea_imp As Integer = 0
    Private fila_codbarras As Integer = 78
    ''' <summary>
    ''' Starts at 78 and grows by txtLinea_nombre.Height each time the name switch turns on.
    ''' </summary>
    Private fila_nombre As Integer = 78

    Public secuenciaCorte As String = ""
    Public puerto As String = ""

    ''' <summary>
    ''' Stays 1 in the shown code. It is written to N_IMPRESORA on insert and into the update
    ''' string.
    ''' </summary>
    Private numImpresora As Integer = 1

    ''' <summary>
    ''' Reassigned for every installed printer in RellenarComboImpresoras, so after the loop it
    ''' refers to the last button. Clicks reach objpanel_MouseClick through AddHandler.
    ''' </summary>
    Friend WithEvents objpanel_Imp As ObjetoPanel

#End Region

#Region "Constructores"

    ''' <summary>
    ''' Order matters here. conexBD_Central must be set before obtenerNombreBD reads its DataSource.
    ''' _redimensionar must be set before lanzarPrincipal resizes the form. traducirFormulario must
    ''' come after lanzarPrincipal has created the controls through InitializeComponent.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String, ByVal codigolista As Integer, _
                   Optional ByVal _gondola_40 As Boolean = False)
        conexBD_Central = conexion
        conbd_cen = New ConexionBD(conexBD_Central)
        _disco = disco
        _procesador = proc
        _redimensionar = tamaño
        _formIdioma = idiomaTrad
        bt_acepych_limite_linea = _gondola_40
        _codigolista = codigolista

        ' The table prefix is the disk and processor strings joined, e.g. "A" and "B" give "AB",
        ' so the filter query reads ABMG4_FILTROS.
        _botonAyuda = _disco & _procesador
        AbroConexionInformes()
        nombreBD = obtenerNombreBD()

        lanzarPrincipal()
        traducirFormulario()
        _newcodigo = -1

        If LCase(conbd_cen._conexion.ConnectionString).Contains("_pral") = True Or LCase(conbd_cen._conexion.ConnectionString).Contains("_pral") = True Then
            _llamada = True
            figura = ""
        End If
    End Sub


    ''' <summary>
    ''' Reads disk and processor from Datos.mdb, opens the central connection itself and builds its
    ''' own Redimensionar. _codigolista stays 0, so loading starts a new design. _formIdioma stays
    ''' Nothing, which VB compares as "" and so differs from "Español", so the form is translated.
    ''' </summary>
    Public Sub New()

        Call ObtenerDisco_Procesador(_disco, _procesador)
        _botonAyuda = _disco & _procesador
        AbroConexionInformes()
        'abro tb conexión con bd central
        conbd_cen = ConexionBD.AbrirConexion
        conexBD_Central = conbd_cen._conexion
        conexBD_Central = conbd_cen._conexion
        conexBD_Central = conbd_cen._conexion
        conexBD_Central = conbd_cen._conexion
        nombreBD = obtenerNombreBD()
        ' Built only after conexBD_Central is assigned, because Redimensionar receives that
        ' connection.
        _redimensionar = New Redimensionar(conexBD_Central, _disco, _procesador)
        lanzarPrincipal()
        traducirFormulario()
        If LCase(conbd_cen._conexion.ConnectionString).Contains("_pral") = True Or LCase(conbd_cen._conexion.ConnectionString).Contains("_pral") = True Then
            _llamada = True
            figura = ""
        End If
    End Sub

    ''' <summary>
    ''' When a live form already exists it is activated and returned, and every argument passed in
    ''' is ignored. A new form is built only when none exists or the previous one was disposed.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String, ByVal codigolista As Integer, _
                   Optional ByVal _gondola_40 As Boolean = False) As frmDiseñoGondola
        Get
            If original Is Nothing OrElse original.IsDisposed Then
                original = New frmDiseñoGondola(conexion, disco, proc, tamaño, idiomaTrad, codigolista, _gondola_40)
            Else
                original.Activate()
            End If
            Return original
        End Get
    End Property

    Public Sub lanzarPrincipal()
        ' lanzarPrincipal holds InitializeComponent, so every control exists only after this call;
        ' colouring and resizing must follow it.
        consulta_ComprobarTabla = False
        InitializeComponent()
        _colorear = New Colorear(conexBD_Central, _disco, _procesador,
                                 System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)
        consulta_ComprobarTabla = True
        _colorear.ColorearFormulario(Me)
        ' Scales the form to the primary screen's working area; anchoForm and altoForm then record
        ' the scaled size, not the designer size.
        _redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
        anchoForm = Me.Width
        altoForm = Me.Height

        ' Read per form name from Colorear and stored here.
        _restriccionmodificar = _colorear.ObtenerRestriccionModificar(Me.Name)
    End Sub

#End Region

#Region "Obtener Disco y Procesador"
    ''' <summary>
    ''' Reads the first CONFDISCO row of Datos.mdb into the two ByRef arguments. Both stay "" when
    ''' the table has no rows. The connection is opened before the Try, so an open failure
    ''' propagates, while a query failure still closes the connection in the Finally.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)

        Dim conAux As OleDbConnection
        disco = ""
        procesador = ""
        Dim conex As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Application.StartupPath & "\Datos.mdb"
        conAux = New OleDbConnection(conex)
        conAux.Open()
        Try
            Dim c As New ConexionBD(conAux)
            Dim dt As DataTableReader
            dt = c.ConsultaBD_DataTableReader("SELECT DISCO,PROCESADOR FROM CONFDISCO")
            If dt.Read() Then
                disco = dt.Item("DISCO")
                procesador = dt.Item("PROCESADOR")
            End If
        Finally
            conAux.Close()
        End Try
    End Sub
#End Region

#Region "Traducir formulario"
    Private Sub traducirFormulario()
        ' Translation runs for any language other than Español, and only after the controls exist.
        If _formIdioma <> "Español" Then
            consulta_ComprobarTabla = False
            _idioma = New Idiomas
            _idioma.TraducirFormulario(conexBD_Central, Me)
            consulta_ComprobarTabla = True
        End If
    End Sub
#End Region

#Region "Abrir conexión con bd del programa de informes "
    Sub AbroConexionInformes()
        Dim Conex As String
        Conex = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Application.StartupPath & "\Datos.mdb"
        conexBD_informe = New OleDbConnection(Conex)
    End Sub
#End Region

#Region "OBTENER EL NOMBRE de la BASE de DATOS"
    ''' <summary>
    ''' Takes the file name of the DataSource up to its first dot, e.g. "D:\bd\Central.mdb" gives
    ''' "Central", and returns it upper-cased as "CENTRAL". For a connection string containing
    ''' "_pral" the Database property is used instead.
    ''' </summary>
    Function obtenerNombreBD() As String
        Dim nombrebase As String = ""

        nombrebase = Split(System.IO.Path.GetFileName(conexBD_Central.DataSource), ".")(0)

        If LCase(conexBD_Central.ConnectionString).Contains("_pral") = True Or LCase(conexBD_Central.ConnectionString).Contains("_pral") = True Then
            nombrebase = conexBD_Central.Database
        End If

        Return UCase(nombrebase)
    End Function
#End Region


#Region "Carga datos"

    Private Sub frmDiseñoGondola_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarDatosIniciales()
    End Sub

    ''' <summary>
    ''' Runs on Load. It reads the filter row first, because _estadoFiltro must be known before
    ''' RellenarComboImpresoras builds the printer buttons in either branch.
    ''' </summary>
    Sub CargarDatosIniciales()

        Dim dtconsulta As DataTableReader
        ' IDFORMULARIO=000 is the number zero to the database.
        dtconsulta = conbd_cen.ConsultaBD_DataTableReader("Select IDFILTRO, ESTADO from " & _botonAyuda & "MG4_FILTROS where NOMBRETABLA='MG4_DISEGONDOLA' AND SUBTEMA='GONDOLA' AND IDFORMULARIO=000")
        If dtconsulta.Read Then
            disp_newcod = IIf(IsDBNull(dtconsulta.Item("IDFILTRO")), -1, dtconsulta.Item("IDFILTRO"))
            _estadoFiltro = IIf(IsDBNull(dtconsulta.Item("ESTADO")), 1, dtconsulta.Item("ESTADO"))
        End If
        dtconsulta.Close()
        ' New design: only the cut switch starts on, so the spacing box is hidden. The data,
        ' design and printer groups stay hidden until the name text changes.
        If _codigolista = 0 Then

            bt_on_codigobarras.Valor = False
            bt_on_nombre.Valor = False
            bt_on_pvp.Valor = False
            bt_on_corte.Valor = True

            If bt_on_corte.Valor = True Then
                txt_e.Visible = False
                lb_distanciaetiquetas.Visible = False
            End If
            numImpresora = 1
            ' The integer 0 is converted to the text "0".
            txt_e.Text = 0

            Call RellenarComboImpresoras()

            Group_datos.Visible = False
            Group_impresora.Visible = False
            panelImpresoras.Visible = False
            Group_diseno.Visible = False
            cmdGuardarDiseño.Visible = False
            txt_nombreetiqueta.BackColor = _colorear.ObtenerColor_Foco
            txt_nombreetiqueta.Focus()

        Else
            ' Existing design: printers are listed, the row is loaded and then every editing
            ' control is locked, so the stored values are shown read-only until Modificar.
            Group_impresora.Visible = True
            panelImpresoras.Visible = True

            Call RellenarComboImpresoras()

            CargarDatosExistentes()
            cmd_modificar.Visible = True
            cmdGuardarDiseño.Visible = False

            BloquearControlesIniciales()

        End If

        ' Places the name box directly to the right of its label.
        txt_nombreetiqueta.Left = lb_nombreetiqueta.Left + lb_nombreetiqueta.Width

    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Clearing the shared reference before Close means Instance builds a new form next time
        ' even if this one is not yet disposed.
        original = Nothing
        Me.DialogResult = Windows.Forms.DialogResult.OK
        txt_nombreetiqueta.Text = ""
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any edit of the name reveals the data and design groups. Outside modify mode the save button
    ''' stays hidden, and in a new design only a printer button click shows it.
    ''' </summary>
    Private Sub txt_nombreetiqueta_TextChanged(sender As Object, e As EventArgs) Handles txt_nombreetiqueta.TextChanged
        cmdGuardarDiseño.Visible = False
        Group_datos.Visible = True
        Group_diseno.Visible = True
        If _disenoGondola_NoVacio = "0" Then
            cmdGuardarDiseño.Visible = True
        End If

    End Sub

    'rellena los datos cuando pinchas en un articulo
    Private Sub CargarDatosExistentes()

        ' Reads every row with the given IDORDEN. With more than one match, the last row read sets
        ' the controls.
        Group_datos.Visible = True
        Group_diseno.Visible = True
        Group_impresora.Visible = True
        panelImpresoras.Visible = True

        Dim dt As DataTableReader
        dt = conbd_cen.ConsultaBD_DataTableReader("Select * from MG4_DISEGONDOLA WHERE IDORDEN =" & _codigolista)

        ' This label later supplies the key for the update in GuardarCambios.
        lb_codigoetiqueta.Text = _codigolista

        While dt.Read()

            txt_nombreetiqueta.Text = dt.Item("NOMBETIQUETA")
            Dim bold As String
            bold = dt.Item("LINENOMBRE")
            ' The text read from the column is compared with the number 1 by numeric conversion,
            ' so "1" turns the line on. Turning it on also shows the preview box.
            If bold = 1 Then
                bt_on_nombre.Valor = True
                txtLinea_nombre.Visible = True
            Else
                bt_on_nombre.Valor = False
            End If

            Dim negrita As String = dt.Item("LINENOMBRE_NEG")

            If negrita = 1 Then
                check_nombre_neg.Checked = True
            Else
                check_nombre_neg.Checked = False
            End If

            ' A cut flag of 1 hides the spacing field. Any other value shows it and loads
            ' ESPACIOCORTE.
            bold = dt.Item("SCORTE")
            If bold = 1 Then
                bt_on_corte.Valor = True
                lb_distanciaetiquetas.Visible = False
                txt_e.Visible = False
            Else
                bt_on_corte.Valor = False
                lb_distanciaetiquetas.Visible = True
                txt_e.Visible = True
                txt_e.Text = dt.Item("ESPACIOCORTE")
            End If

            bold = dt.Item("LINEAPRECIO")
            If bold = 1 Then
                bt_on_pvp.Valor = True
                txtLinea_pvp.Visible = True
            Else
                bt_on_pvp.Valor = False
            End If

            negrita = dt.Item("LINEAPRECIO_NEG")
            If negrita = 1 Then
                check_pvp_neg.Checked = True
            Else
                check_pvp_neg.Checked = False
            End If

            bold = dt.Item("CODIGOBARRAS")

            If bold = 1 Then
                bt_on_codigobarras.Valor = True
                txtCodBarras.Visible = True
            Else
                bt_on_codigobarras.Valor = False
            End If

            negrita = dt.Item("CODIGOBARRAS_NEG")
            If negrita = 1 Then
                check_codigo_neg.Checked = True
            Else
                check_codigo_neg.Checked = False
            End If

            ' SCORTE is applied again here, and ESPACIOCORTE is loaded below even when cutting is
            ' on, so txt_e holds the stored value while hidden.
            bold = dt.Item("SCORTE")
            If bold = 1 Then
                bt_on_corte.Valor = True
            Else
                bt_on_corte.Valor = False
            End If

            ' In update mode GuardarCambios copies this label text, prefix included, into
            ' _impresoraSel.
            lb_impresora.Text = "Impresora seleccionada " & dt.Item("IMPRESORA")

            txt_e.Text = dt.Item("ESPACIOCORTE")

        End While


    End Sub

    ''' <summary>
    ''' The centring check boxes are not in this list, so they stay editable in read-only mode.
    ''' </summary>
    Private Sub BloquearControlesIniciales()

        bt_on_nombre.Enabled = False
        bt_on_pvp.Enabled = False
        bt_on_codigobarras.Enabled = False
        bt_on_corte.Enabled = False
        check_nombre_neg.Enabled = False
        check_pvp_neg.Enabled = False
        check_codigo_neg.Enabled = False
        panelImpresoras.Enabled = False
        txt_e.Enabled = False
        bt_on_corte.Enabled = False
        lb_distanciaetiquetas.Enabled = False

    End Sub

    Private Sub DesbloquearControles()

        bt_on_nombre.Enabled = True
        bt_on_pvp.Enabled = True
        bt_on_corte.Enabled = True
        bt_on_codigobarras.Enabled = True
        check_nombre_neg.Enabled = True
        check_pvp_neg.Enabled = True
        check_codigo_neg.Enabled = True
        panelImpresoras.Enabled = True
        txt_e.Enabled = True
        bt_on_corte.Enabled = True
        lb_distanciaetiquetas.Enabled = True

    End Sub

#End Region

#Region "Clicks btnOnOff"
    ''' <summary>
    ''' Turning the switch on shows the line, counts it, moves fila_nombre down by one line height
    ''' and reveals the printer choice; turning it off only hides the line.
    ''' </summary>
    Private Sub bt_on_nombre_CambiaValor() Handles bt_on_nombre.CambiaValor
        If bt_on_nombre.Valor = True Then
            txtLinea_nombre.Visible = True
            cont_linea_imp += 1
            fila_nombre = fila_nombre + txtLinea_nombre.Height
            Group_impresora.Visible = True
            panelImpresoras.Visible = True
        Else
            txtLinea_nombre.Visible = False
        End If
        ' The same check ends every switch handler: the save button appears on a change only in
        ' modify mode.
        If _disenoGondola_NoVacio = "0" Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    Private Sub bt_on_codigobarras_CambiaValor() Handles bt_on_codigobarras.CambiaValor
        If bt_on_codigobarras.Valor = True Then
            txtCodBarras.Visible = True
            cont_linea_imp += 1
            Group_impresora.Visible = True
            panelImpresoras.Visible = True
        Else
            txtCodBarras.Visible = False
        End If
        If _disenoGondola_NoVacio = "0" Then
            cmdGuardarDiseño.Visible = True
        End If

    End Sub

    Private Sub bt_on_pvp_CambiaValor() Handles bt_on_pvp.CambiaValor
        If bt_on_pvp.Valor = True Then
            txtLinea_pvp.Visible = True
            cont_linea_imp += 1
            Group_impresora.Visible = True
            panelImpresoras.Visible = True
        Else
            txtLinea_pvp.Visible = False
        End If
        If _disenoGondola_NoVacio = "0" Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    Private Sub check_nombre_neg_CheckedChanged(sender As Object, e As EventArgs) Handles check_nombre_neg.CheckedChanged
        If check_nombre_neg.Checked = True Then
            ' Building a Font from the current one with a single style replaces the whole style,
            ' so Regular also clears any italic or underline.
            txtLinea_nombre.Font = New Font(txtLinea_nombre.Font, FontStyle.Bold)
        Else
            txtLinea_nombre.Font = New Font(txtLinea_nombre.Font, FontStyle.Regular)
        End If
    End Sub
    ''' <summary>
    ''' Centring affects only the on-screen preview. GuardarCambios reads it on insert and writes
    ''' "0" on update.
    ''' </summary>
    Private Sub check_nombre_cen_CheckedChanged(sender As Object, e As EventArgs) Handles check_nombre_cen.CheckedChanged
        If check_nombre_cen.Checked = True Then
            txtLinea_nombre.TextAlign = HorizontalAlignment.Center
        Else
            txtLinea_nombre.TextAlign = HorizontalAlignment.Left
        End If
    End Sub

    Private Sub check_pvp_neg_CheckedChanged(sender As Object, e As EventArgs) Handles check_pvp_neg.CheckedChanged
        If check_pvp_neg.Checked = True Then
            txtLinea_pvp.Font = New Font(txtLinea_pvp.Font, FontStyle.Bold)
        Else
            txtLinea_pvp.Font = New Font(txtLinea_pvp.Font, FontStyle.Regular)
        End If

    End Sub

    Private Sub check_codigo_neg_CheckedChanged(sender As Object, e As EventArgs) Handles check_codigo_neg.CheckedChanged
        If check_codigo_neg.Checked = True Then
            txtCodBarras.Font = New Font(txtCodBarras.Font, FontStyle.Bold)
        Else
            txtCodBarras.Font = New Font(txtCodBarras.Font, FontStyle.Regular)
        End If
    End Sub

    Private Sub check_pvp_cen_CheckedChanged(sender As Object, e As EventArgs) Handles check_pvp_cen.CheckedChanged
        If check_pvp_cen.Checked = True Then
            txtLinea_pvp.TextAlign = HorizontalAlignment.Center
        Else
            txtLinea_pvp.TextAlign = HorizontalAlignment.Left
        End If
    End Sub

    Private Sub bt_on_corte_CambiaValor() Handles bt_on_corte.CambiaValor
        ' With cutting on, the distance between labels is hidden. Turning cutting off shows it
        ' again so a spacing can be entered.
        If bt_on_corte.Valor = True Then
            txt_e.Visible = False
            lb_distanciaetiquetas.Visible = False
            cont_linea_imp += 1
            Group_impresora.Visible = True
            panelImpresoras.Visible = True
        Else
            lb_distanciaetiquetas.Visible = True
            txt_e.Visible = True
        End If
        If _disenoGondola_NoVacio = "0" Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Unlocks the controls and switches the form into update mode, so the next save rewrites the
    ''' row shown in lb_codigoetiqueta instead of inserting.
    ''' </summary>
    Private Sub cmd_modificar_Click(sender As Object, e As EventArgs) Handles cmd_modificar.Click
        DesbloquearControles()
        cmd_modificar.Visible = False
        cmdGuardarDiseño.Visible = True
        _disenoGondola_NoVacio = "0"
    End Sub

    Private Sub txt_e_TextChanged(sender As Object, e As EventArgs) Handles txt_e.TextChanged
        If _disenoGondola_NoVacio = "0" Then
            cmdGuardarDiseño.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' An empty name stops the save with a message. Otherwise DialogResult is set first, which
    ''' closes the form after this handler when it was opened with ShowDialog, and the name is
    ''' cleared after saving.
    ''' </summary>
    Private Sub cmdGuardarDiseño_Click(sender As Object, e As EventArgs) Handles cmdGuardarDiseño.Click
        If txt_nombreetiqueta.Text.Length = 0 Then
            Dim a = MsgBox("El campo Nombre/Descripción etiqueta no puede estar vacío." & " Introduce un valor antes de cambiar de pestaña.")
            txt_nombreetiqueta.Focus()
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            GuardarCambios()
            cmd_modificar.Visible = True
            txt_nombreetiqueta.Text = ""
        End If
    End Sub


#End Region

#Region "GUardar diseño"

    ''' <summary>
    ''' Branches on _disenoGondola_NoVacio: "" inserts a new row through a data adapter and "0"
    ''' updates the loaded row through Update_BD_Local. The highest IDORDEN is read before either
    ''' branch.
    ''' </summary>
    Private Sub GuardarCambios()

        Dim sqlconsulta As String = ""

        Dim nombrelinea, lineanegrita, nombre_centrado, corte_neg, precio_centrado, codigo_centrado, lineaprecio, cortetickets, lineaprecioneg, codbarras, codbarrasneg As String
        Dim titulo_y, titulo_x, dir_y, dir_x, precio_y, precio_x, linea_y As Integer
        Dim codbarras_x, codbarras_y, nombre_x, nombre_y As String

        Dim sqlConsulta2 As String = "select  MAX(IDORDEN) as maximo from MG4_DISEGONDOLA "
        Dim dt2 As DataTableReader
        dt2 = conbd_cen.ConsultaBD_DataTableReader(sqlConsulta2)

        Dim newIdMax As Integer
        If dt2.Read Then
            ' A null MAX, which an empty table returns, counts as 0, so the first design gets
            ' IDORDEN 1.
            newIdMax = IIf(IsDBNull(dt2.Item("maximo")), 0, dt2.Item("maximo"))
        Else
            newIdMax = 0
        End If

        ' The next id is one above the maximum, e.g. a maximum of 7 gives "8".
        Dim newid As String = newIdMax + 1

        If _disenoGondola_NoVacio = "" Then

            Dim dta As New DataTable
            ' The command builder derives the INSERT from this SELECT. Passing True to
            ' GetInsertCommand names its parameters after the columns.
            Dim dap As New OleDbDataAdapter("Select * FROM MG4_DISEGONDOLA", conbd_cen._conexion)

            Dim cmb As New OleDbCommandBuilder(dap)
            dap.InsertCommand = cmb.GetInsertCommand(True)

            ' Filling the table gives it the columns of MG4_DISEGONDOLA, so NewRow has every field
            ' below.
            Dim num As Integer = dap.Fill(dta)

            Dim row As DataRow

            row = dta.NewRow()

            Dim correcto As Boolean = False
            Dim conta As Integer = 0
            row.Item("IDORDEN") = newid
            ' cmdGuardarDiseño_Click already rejects an empty name before calling this method, so
            ' this message appears only when GuardarCambios is reached another way.
            If txt_nombreetiqueta.Text = "" Then
                Dim mensa = MsgBox("El campo Nombre/Descripción etiqueta no puede estar vacío." & " Introduce un valor antes de cambiar de pestaña.")

            Else
                row.Item("NOMBETIQUETA") = IIf(IsDBNull(txt_nombreetiqueta.Text), txt_nombreetiqueta.Text, txt_nombreetiqueta.Text)
            End If

            If bt_on_nombre.Valor = True Then
                row.Item("LINENOMBRE") = "1"
            Else : row.Item("LINENOMBRE") = "0"

            End If

            If bt_on_corte.Valor = True Then
                row.Item("SCORTE") = "1"
            Else
                row.Item("SCORTE") = "0"
            End If

            If check_nombre_neg.Checked = True Then
                row.Item("LINENOMBRE_NEG") = "1"
            Else
                row.Item("LINENOMBRE_NEG") = "0"
            End If

            If check_nombre_cen.Checked = True Then
                row.Item("NOMBRE_CENTRADO") = "1"
            Else
                row.Item("NOMBRE_CENTRADO") = "0"
            End If

            row.Item("PRECIO_NEG") = "0"
            row.Item("CORTE_NEG") = "0"
            row.Item("Y_LINEA") = "0"
            row.Item("X_LINEA") = "0"
            row.Item("Y_CODBARRAS") = "0"
            row.Item("X_CODBARRAS") = "0"

            If bt_on_pvp.Valor = True Then
                row.Item("LINEAPRECIO") = "1"
            Else
                row.Item("LINEAPRECIO") = "0"
            End If

            If check_pvp_neg.Checked = True Then
                row.Item("LINEAPRECIO_NEG") = "1"
            Else
                row.Item("LINEAPRECIO_NEG") = "0"
            End If

            If check_pvp_cen.Checked = True Then
                row.Item("PRECIO_CENTRADO") = "1"
            Else
                row.Item("PRECIO_CENTRADO") = "0"
            End If

            If bt_on_codigobarras.Valor = True Then
                row.Item("CODIGOBARRAS") = "1"
            Else
                row.Item("CODIGOBARRAS") = "0"
            End If

            If check_codigo_neg.Checked = True Then
                row.Item("CODIGOBARRAS_NEG") = "1"
            Else
                row.Item("CODIGOBARRAS_NEG") = "0"
            End If

            If check_codigo_cen.Checked = True Then
                row.Item("CODIGO_CENTRADO") = "1"
            Else
                row.Item("CODIGO_CENTRADO") = "0"
            End If

            ' One of two fixed model strings, chosen by the flag from the constructor; it is
            ' stored in PROCESADOR.
            Dim IMP As String = "BIXOLON SRP 350 PLUS"
            If bt_acepych_limite_linea = True Then
                IMP = "ZEBRA ZT 411"
            End If

            row.Item("Y_TITULO") = "0"
            row.Item("X_TITULO") = "0"
            row.Item("Y_DIR") = "0"
            row.Item("X_DIR") = "0"
            ' Val reads leading digits and returns 0 for non-numeric text, e.g. "12mm" gives 12
            ' and "" gives 0. IsDBNull of a number is False, so the Val result is what gets
            ' stored.
            row.Item("ESPACIOCORTE") = IIf(IsDBNull(Val(txt_e.Text)), "0", Val(txt_e.Text))
            row.Item("IMPCOMPLETO") = "0"
            row.Item("VISIBLE_MOSTRADOR") = "1"
            row.Item("N_IMPRESORA") = numImpresora
            ' Fixed placeholder values. The update branch sends the same strings in the matching
            ' positions.
            row.Item("SALTO_LINEA") = "----------"
            row.Item("COMANDO_SALTOLINEA") = "EXPULSAR_CODIGO"
            row.Item("DESCUENTO_PRECIO") = "----------"
            row.Item("COMANDO_CORTE") = "EXPULSAR_CODIGO"
            row.Item("IMPRESORA") = IIf(IsDBNull(_impresoraSel), "", _impresoraSel)
            ' DISCO receives today's date as short date text, and PROCESADOR receives the model
            ' string.
            row.Item("DISCO") = Today.ToShortDateString()
            row.Item("PROCESADOR") = IMP

            dta.Rows.Add(row)
            ' Only the new row has the Added state, so Update sends a single INSERT.
            Dim n As Integer = dap.Update(dta)

            dta.Dispose()
            cmb.Dispose()
            dap.Dispose()


            'BASE DE DATOS CENTRALIZADA
            conbd_cen.GrabacionBD("commit")
            ' The label now holds the new id. _disenoGondola_NoVacio is still "", so another save
            ' without Modificar inserts another row.
            lb_codigoetiqueta.Text = newid

            cmdGuardarDiseño.Visible = False

        ElseIf _disenoGondola_NoVacio = "0" Then

            If bt_on_nombre.Valor = True Then
                nombrelinea = "1"
            Else
                nombrelinea = "0"
            End If

            If check_nombre_neg.Checked = True Then
                lineanegrita = "1"
            Else
                lineanegrita = "0"
            End If

            ' Update mode writes "0" for the three centring flags and corte_neg, while the insert
            ' reads the centring check boxes.
            nombre_centrado = "0"
            corte_neg = "0"
            precio_centrado = "0"
            codigo_centrado = "0"

            If bt_on_pvp.Valor = True Then
                lineaprecio = "1"
            Else
                lineaprecio = "0"
            End If

            If bt_on_corte.Valor = True Then
                cortetickets = "1"
            Else
                cortetickets = "0"
            End If

            If check_pvp_neg.Checked = True Then
                lineaprecioneg = "1"
            Else
                lineaprecioneg = "0"
            End If

            If bt_on_codigobarras.Valor = True Then
                codbarras = "1"
            Else
                codbarras = "0"
            End If

            If check_codigo_neg.Checked = True Then
                codbarrasneg = "1"
            Else
                codbarrasneg = "0"
            End If

            codbarras_x = "----------"
            codbarras_y = "EXPULSAR_CODIGO"
            nombre_x = "----------"
            nombre_y = "EXPULSAR_CODIGO"


            ' Replaces the clicked printer name with the label text, e.g. "Impresora seleccionada
            ' X" after a load or "Impresora X" after a click.
            _impresoraSel = lb_impresora.Text


            Dim var_bxpls350IMPR As String = "BIXOLON SRP 350 PLUS"
            If bt_acepych_limite_linea = True Then
                var_bxpls350IMPR = "ZEBRA ZT 411"
            End If


            ' Builds 25 fields joined by "_" with a trailing "_", in the order Update_BD_Local
            ' expects. The integer coordinate variables are never assigned and are sent as "0".
            sqlconsulta = "" & txt_nombreetiqueta.Text & "_"
            sqlconsulta = sqlconsulta & "" & nombrelinea & "_"
            sqlconsulta = sqlconsulta & "" & lineanegrita & "_"
            sqlconsulta = sqlconsulta & "" & nombre_centrado & "_"
            sqlconsulta = sqlconsulta & "" & corte_neg & "_"
            sqlconsulta = sqlconsulta & "" & precio_centrado & "_"
            sqlconsulta = sqlconsulta & "" & codigo_centrado & "_"
            sqlconsulta = sqlconsulta & "" & lineaprecio & "_"
            sqlconsulta = sqlconsulta & "" & lineaprecioneg & "_"
            sqlconsulta = sqlconsulta & "" & codbarras & "_"
            sqlconsulta = sqlconsulta & "" & codbarrasneg & "_"
            sqlconsulta = sqlconsulta & "" & titulo_y & "_"
            sqlconsulta = sqlconsulta & "" & titulo_x & "_"
            sqlconsulta = sqlconsulta & "" & dir_y & "_"
            sqlconsulta = sqlconsulta & "" & dir_x & "_"
            sqlconsulta = sqlconsulta & "" & precio_y & "_"
            sqlconsulta = sqlconsulta & "" & precio_x & "_"
            sqlconsulta = sqlconsulta & "" & linea_y & "_"
            sqlconsulta = sqlconsulta & "" & numImpresora & "_"
            sqlconsulta = sqlconsulta & "" & codbarras_x & "_"
            sqlconsulta = sqlconsulta & "" & codbarras_y & "_"
            sqlconsulta = sqlconsulta & "" & nombre_x & "_"
            sqlconsulta = sqlconsulta & "" & nombre_y & "_"
            sqlconsulta = sqlconsulta & "" & var_bxpls350IMPR & "_"
            sqlconsulta = sqlconsulta & "" & cortetickets & "_"

            ' The row is found by Val(lb_codigoetiqueta.Text), which CargarDatosExistentes filled
            ' from _codigolista, or the insert filled with the new id.
            conbd_cen.Update_BD_Local("MG4_DISEGONDOLA", sqlconsulta, "", False, "" & Val(lb_codigoetiqueta.Text) & "", False, "", "", "", -1)

        End If

        ' Both branches end with saving hidden and Modificar visible.
        cmdGuardarDiseño.Visible = False
        cmd_modificar.Visible = True
    End Sub

#End Region

#Region "Combo impresoras"
    ''' <summary>
    ''' Makes one ObjetoPanel button per installed printer, numbered from 0. Its colour comes from
    ''' the index mod 4, e.g. the fifth printer gives 4 mod 4 = 0. Each button carries a
    ''' ValorImpresora with the printer name and _estadoFiltro, and the whole list is handed to
    ''' panelImpresoras at once. With no printers installed the list is empty.
    ''' </summary>
    Private Sub RellenarComboImpresoras()

        'Se genera en el panel una lista de impresoras instaladas en el equipo
        ' valor en la lista que pertenece a esa impresora
        Dim num_imp As Integer = 0
        Dim lista As New List(Of Object)
        For Each impresora As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            'añado cada impresora como un Object a la lista
            objpanel_Imp = New ObjetoPanel
            Dim a = num_imp Mod 4
            objpanel_Imp.ColorBoton = EstablecerColorPorModulo(a)
            objpanel_Imp.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objpanel_Imp.ColorLetraLabel = lblTitulo.ForeColor
            objpanel_Imp.VisibleLabel = False
            objpanel_Imp.MostrarImagen = False
            objpanel_Imp.TextoBoton = impresora.ToString
            objpanel_Imp.FuenteTextoBoton = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
            objpanel_Imp.Anchor = (AnchorStyles.Bottom Or AnchorStyles.Top) Or (AnchorStyles.Left Or AnchorStyles.Right)
            objpanel_Imp.ColorMarcoBoton = _colorear.ObtenerColor_MarcoBoton
            Dim _valor As New ValorImpresora(_estadoFiltro, impresora.ToString)
            objpanel_Imp.Valor = _valor

            ' Each button gets its own handler, which reads the printer back from that button's
            ' Valor.
            AddHandler objpanel_Imp.ClickBoton, AddressOf objpanel_MouseClick
            lista.Add(objpanel_Imp)
            num_imp = num_imp + 1
        Next

        panelImpresoras.MostrarLista(lista)

    End Sub

    ''' <summary>
    ''' The second argument is the clicked ObjetoPanel. Its ValorImpresora supplies the name shown
    ''' in lb_impresora and stored for saving and printing.
    ''' </summary>
    Private Sub objpanel_MouseClick(sender As Object, objpanel_Imp As Object)
        Dim objpanel As New ObjetoPanel
        objpanel = objpanel_Imp
        Dim _valor As ValorImpresora = objpanel.Valor
        lb_impresora.Text = "Impresora " & _valor.Impresora
        _impresoraSel = _valor.Impresora
        ' The save button is shown on every printer choice, not only in modify mode.
        cmdGuardarDiseño.Visible = True
        If _disenoGondola_NoVacio = "0" Then
            cmdGuardarDiseño.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Indexes 0 to 3 all return the focus colour. Any other value leaves the Select without a
    ''' Return, so the function yields an empty Color. RellenarComboImpresoras passes only 0 to 3.
    ''' </summary>
    Private Function EstablecerColorPorModulo(ByVal c1 As Object) As Color
        Select Case c1
            Case 0
                Return _colorear.ObtenerColor_Foco
            Case 1
                Return _colorear.ObtenerColor_Foco
            Case 2
                Return _colorear.ObtenerColor_Foco
            Case 3
                Return _colorear.ObtenerColor_Foco
            Case Else

        End Select

    End Function
#End Region

#Region "Disenyo de Gondola"

    Public Sub CortarTicket(impresora As String, secuencia As String, puerto As String)
        Dim cortar1 As String = ""
        Dim cortar2 As String = ""
        Dim cortar3 As String = ""
        Dim cortar4 As String = ""
        Dim cortar5 As String = ""
        ' The sequence is split on "_" into at most five codes, and each is sent as
        ' Chr(Val(code)). Each code present is taken, and missing codes become Chr(0).
        ' Example: "10_20" sends Chr(10), Chr(20) and three Chr(0), always
        ' five characters.
        If UBound(Split(secuencia, "_")) >= 0 Then cortar1 = Split(secuencia, "_")(0)
        If UBound(Split(secuencia, "_")) >= 1 Then cortar2 = Split(secuencia, "_")(1)
        If UBound(Split(secuencia, "_")) >= 2 Then cortar3 = Split(secuencia, "_")(2)
        If UBound(Split(secuencia, "_")) >= 3 Then cortar4 = Split(secuencia, "_")(3)
        If UBound(Split(secuencia, "_")) >= 4 Then cortar5 = Split(secuencia, "_")(4)


        ' A code that is not numeric also gives Val 0, so it is sent as Chr(0). The puerto
        ' argument takes no part in the send.
        Dim n = RawPrinterHelper.SendStringToPrinter(impresora, Chr(Val(cortar1)) & Chr(Val(cortar2)) & Chr(Val(cortar3)) & Chr(Val(cortar4)) & Chr(Val(cortar5)))

    End Sub

    ''' <summary>
    ''' Prints one page through ImprimirTiket2 on the printer named in _impresoraSel. Any exception,
    ''' not only a missing printer, shows the same message.
    ''' </summary>
    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs)

        Try
            Dim documento = New PrintDocument
            documento.PrinterSettings.PrinterName = _impresoraSel
            AddHandler documento.PrintPage, AddressOf ImprimirTiket2
            documento.Print()

        Catch ex As Exception
            Dim a = MsgBox("No hay impresora instalada.")
        End Try

    End Sub

    ''' <summary>
    ''' Draws two sample labels side by side: label 1 at x 0 and label 2 at half the paper width,
    ''' e.g. 200 for a width of 400 hundredths of an inch. Each enabled line is drawn in turn, and y
    ''' grows by its measured height.
    ''' </summary>
    Private Sub ImprimirGondola(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim fuente As New Font("Calibri", 9, FontStyle.Regular)
        Dim fontBold As New Font("Calibri", 9, FontStyle.Bold)

        Dim fontBarras As New Font("C39HrP24DhTt", 20, FontStyle.Regular)
        Dim fontBarrasBold As New Font("C39HrP24DhTt", 20, FontStyle.Bold)

        Dim y As Single = 5
        Dim x As Single = 0


        Dim numEtiq As Integer = 1
        Dim codigoDeBArrras As String = "(1)2030405060708090"
        Dim nombrearticulo As String = "PRUEBA IMPRIMIR"
        Dim preciopvp As String = "13,60 €"

        Dim separarEtiqueta As String = "----------"
        Dim separarColumna As String = "||"

        While numEtiq <= 2

            ' y returns to 5 for each label, so both columns start at the same height.
            y = 5

            If (numEtiq Mod 2) = 0 Then
                x = (e.PageSettings.PaperSize.Width / 2)
            Else
                x = 0

            End If


            If bt_on_nombre.Valor Then
                e.Graphics.DrawString(nombrearticulo, fuente, System.Drawing.Brushes.Black, x, y)
                y = y + e.Graphics.MeasureString(nombrearticulo, fuente).Height
            End If

            If bt_on_pvp.Valor Then
                e.Graphics.DrawString(preciopvp, fuente, System.Drawing.Brushes.Black, x, y)
                y = y + e.Graphics.MeasureString(preciopvp, fuente).Height
            End If

            If bt_on_codigobarras.Valor Then
                e.Graphics.DrawString(codigoDeBArrras, fontBarras, System.Drawing.Brushes.Black, x, y)
                y = y + e.Graphics.MeasureString(codigoDeBArrras, fontBarras).Height
            End If


            x = 0

            numEtiq = numEtiq + 1

        End While


    End Sub

    ''' <summary>
    ''' Draws one sample label at the top left: the name in 10-point bold, the price in 20-point
    ''' bold and the code in the barcode font, stacking each line below the previous by its measured
    ''' height. The fonts created here are disposed at the end.
    ''' </summary>
    Private Sub ImprimirTiket2(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)

        'Intruccion Font(familia de letras,tamaño de letras,tipo de estilo)
        Dim fuente As New Font("Calibri", 12, FontStyle.Regular)
        Dim fontBold As New Font("Calibri", 10, FontStyle.Bold)

        Dim fontPvp As New Font("Calibri", 20, FontStyle.Bold)


        Dim fontBarras As New Font("C39HrP24DhTt", 20, FontStyle.Regular)
        Dim fontBarrasBold As New Font("C39HrP24DhTt", 20, FontStyle.Bold)


        Dim y As Single = 5
        Dim x As Single = 0

        Dim numEtiq As Integer = 1
        Dim codigoDeBArrras As String = "(1)2030405060708090"
        Dim nombrearticulo As String = "PRUEBA IMPRIMIR"
        Dim preciopvp As String = "13,60 €"

        Dim separarEtiqueta As String = "----------"
        Dim separarColumna As String = "||"

        y = 5
        x = 0

        If bt_on_nombre.Valor Then
            e.Graphics.DrawString(nombrearticulo, fontBold, System.Drawing.Brushes.Black, x, y)
            y = y + e.Graphics.MeasureString(nombrearticulo, fontBold).Height
        End If

        If bt_on_pvp.Valor Then
            e.Graphics.DrawString(preciopvp, fontPvp, System.Drawing.Brushes.Black, x, y)
            y = y + e.Graphics.MeasureString(preciopvp, fontPvp).Height
        End If

        If bt_on_codigobarras.Valor Then
            e.Graphics.DrawString(codigoDeBArrras, fontBarras, System.Drawing.Brushes.Black, x, y)
            y = y + e.Graphics.MeasureString(codigoDeBArrras, fontBarras).Height
        End If

        x = 0

        fuente.Dispose()
        fontBold.Dispose()
        fontPvp.Dispose()
        fontBarras.Dispose()
        fontBarrasBold.Dispose()

    End Sub

#End Region

    ''' <summary>
    ''' Pairs the filter state with a printer name; an instance is stored in each printer button's
    ''' Valor and read back in objpanel_MouseClick.
    ''' </summary>
    Private Class ValorImpresora
        Private _estado As String
        Private _impresora As String

        Public Sub New(ByVal valorEstado As String, ByVal nombreImpresora As String)
            _estado = valorEstado
            _impresora = nombreImpresora
        End Sub

        Public ReadOnly Property Estado As String
            Get
                Return _estado
            End Get
        End Property

        Public ReadOnly Property Impresora As String
            Get
                Return _impresora
            End Get
        End Property
    End Class

End Class
