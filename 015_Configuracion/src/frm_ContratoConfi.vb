' Edits the confidentiality and data-protection contract text stored in the configuration registry
' table, along with the flag that says whether it is printed. The constructor stores the paths and
' resizer, derives the database name, builds and colours the controls, and translates them when
' the language is not Spanish. On Load the connection is wrapped in a Utilidades.ConexionBD and
' the contract is loaded: either the saved text, or a default built from the paragraph constants
' plus the company and address fields. The modificado flag keeps change tracking off while the
' form fills its own controls; once it is set, any edit reveals the accept/cancel panel. Accepting
' writes both fields and reloads, and the anchoForm/altoForm pair is shared by every resize path
' as the size last applied.
Imports System.IO
Imports System.Data.SqlClient
Imports Utilidades.ControlesPropios.CajaTextoGenerica

Partial Public Class frm_ContratoConfi

    Inherits System.Windows.Forms.Form

#Region "Texto Proteccion de datos"
    ''' <summary>
    ''' Paragraph 1 ends mid-sentence because the loader appends the company name straight after it
    ''' when it builds the default contract.
    ''' </summary>
    Public Const sPROTECCION_DATOS_PARRAFO_1 As String = "      En cumplimiento de la Ley 15/1999 de Protección de datos Personales se le informa que " & _
                                                         "los datos que con fines promocionales, comerciales y publicitarios se recaban a través de este formulario " & _
                                                         "serán incorporados al fichero de Clientes de la mercantil "

    ''' <summary>
    ''' Paragraph 2 starts with a space because the loader puts it after an indented "company-"
    ''' prefix, and it ends with a colon that is followed by the address name field.
    ''' </summary>
    Public Const sPROTECCION_DATOS_PARRAFO_2 As String = " como destinataria y responsable del fichero, se obliga a adoptar " & _
                                                         "los medios y medidas de seguridad oportunos para la  salvaguarda de los datos aquí recabados. Los derechos " & _
                                                         "de acceso, cancelación, rectificación y oposición que le asisten podrán ejercitarse en: "

    ''' <summary>
    ''' Paragraph 3 closes the default text, after the address line and a blank line.
    ''' </summary>
    Public Const sPROTECCION_DATOS_PARRAFO_3 As String = "      *La cumplimentación de este formulario permite beneficiarse de las promociones y ofertas comerciales " & _
                                                         "que se realicen, y supone su consentimiento para la comunicación de éstas tanto por medios tradicionales como " & _
                                                         " electrónicos."

    Public Const sPROTECCION_DATOS_PARRAFO_4 As String = "Firma del Cliente"

#End Region

    ''' <summary>
    ''' Shared by the colour theme, the translator, the Database wrapper and obtenerNombreBD; it is
    ''' given by the caller or replaced by abrirConexionconMDB.
    ''' </summary>
    Dim ConexionBD As OleDb.OleDbConnection
    Dim ConexionInformes As OleDb.OleDbConnection
    Dim Redimensionar As Utilidades.Redimensionar
    Private ColorTheme As Utilidades.Colorear
    Dim VariablesIniciales As Utilidades.VariablesIniciales
    Dim DiscoPrincipal As String
    Dim Directorio As String
    ''' <summary>
    ''' Width and height last applied by a resize; the ResizeEnd and Resize handlers scale from
    ''' these values.
    ''' </summary>
    Dim anchoForm As Double
    Dim altoForm As Double
    Dim rutappal As String
    Dim Frase5 As String
    Dim idiomas As Utilidades.Idiomas

    ''' <summary>
    ''' The one live instance, handed out by Instance and cleared when the form closes.
    ''' </summary>
    Private Shared instancia As frm_ContratoConfi


    ''' <summary>
    ''' Only the first call uses its arguments; later calls ignore them and just bring the existing
    ''' form forward until FormClosing resets instancia.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String) As frm_ContratoConfi
        Get
            If instancia Is Nothing Then
                instancia = New frm_ContratoConfi(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

    ''' <summary>
    ''' Points at Facturas.mdb in the startup folder through Jet 4.0, so a startup folder of C:\App
    ''' gives Data Source=C:\App\Facturas.mdb; the connection is only created here, not opened.
    ''' </summary>
    Public Sub AbroConexionInformes()
        Dim ConexionString As String
        ConexionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Facturas.mdb"
        ConexionInformes = New OleDb.OleDbConnection(ConexionString)

    End Sub

    ''' <summary>
    ''' Replaces ConexionBD with a connection to a user-chosen .mdb; if Open throws, the inner Try
    ''' catches it and ConexionBD stays assigned but closed.
    ''' </summary>
    Private Sub abrirConexionconMDB()
        Dim openFD As New OpenFileDialog
        openFD.Title = "Abrir ARCHIVO"
        openFD.InitialDirectory = Application.StartupPath
        openFD.Filter = "Ficheros mdb|*.mdb"
        openFD.FilterIndex = 1
        openFD.RestoreDirectory = True


        If openFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                Dim Base As String
                Base = openFD.FileName
                ' Paths of three characters or fewer are ignored and leave the current connection
                ' in place.
                If Base.Length > 3 Then
                    Dim CadenaConexion As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Base
                    ConexionBD = New OleDb.OleDbConnection(CadenaConexion)
                    Try

                        ConexionBD.Open()

                    Catch ex As Exception

                    End Try


                End If

            Catch ex As Exception
                Dim msgBoxResult As System.Windows.Forms.DialogResult =
                   System.Windows.Forms.MessageBox.Show(
                    "Se ha producido el siguiente error : " & ex.Message)

            End Try
        Else

        End If
    End Sub


    ''' <summary>
    ''' Runs the designer setup with modificado raised, then lowers it, so the later load begins
    ''' with no pending-change state.
    ''' </summary>
    Public Sub lanzarPrincipal()
        modificado = True
        InitializeComponent()
        modificado = False


        ' Theme settings are keyed by assembly name plus the form's full type name, for example
        ' "Asm.Namespace.frm_ContratoConfi".
        ColorTheme = New Utilidades.Colorear(ConexionBD, DiscoPrincipal, Directorio, System.Reflection.Assembly.GetExecutingAssembly.GetName().Name + "." + Me.GetType().ToString())
        ColorTheme.ColorearFormulario(Me)

        'llamada para centrar cualquier formulario
        Redimensionar.ObtenerDimensiones(anchoForm, altoForm)
        ' After the first resize, anchoForm and altoForm hold the form's current size. The
        ' resize handlers treat them as the size last applied.
        Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, anchoForm, altoForm, True)
        anchoForm = Me.Width
        altoForm = Me.Height

    End Sub
    Dim NombreBD As String
    ''' <summary>
    ''' Takes the file name from DataSource; splitting on a backslash after GetFileName just returns
    ''' that name, so C:\Datos\Tienda.mdb gives TIENDA.MDB. Connection strings that mention
    ''' northwind.mdb or facturas.mdb use the connection's Database property instead. The
    ''' upper-cased result is checked against sBDPRESTASHOP.
    ''' </summary>
    Public Function obtenerNombreBD() As String

        Dim res As String = ""

        res = Split(IO.Path.GetFileName(ConexionBD.DataSource), "\")(0)
        If (LCase(ConexionBD.ConnectionString).Contains("northwind.mdb") Or LCase(ConexionBD.ConnectionString).Contains("facturas.mdb")) Then
            res = ConexionBD.Database
        End If


        Return UCase(res)

    End Function

    ''' <summary>
    ''' Order matters: the fields and ConexionBD must be set before lanzarPrincipal, because the
    ''' colour theme and the resizer read them. NombreBD must exist before Load, and translation
    ''' needs the controls that lanzarPrincipal creates.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)


        Me.VariablesIniciales = New Utilidades.VariablesIniciales()

        Me.DiscoPrincipal = disco
        Me.Directorio = proc
        Me.rutappal = Me.DiscoPrincipal & Me.Directorio
        Me.Redimensionar = tamaño
        ConexionBD = conexion
        AbroConexionInformes()
        NombreBD = obtenerNombreBD()
        lanzarPrincipal()

        ' Any value other than exactly "Español" triggers translation of the form through the
        ' database connection.
        If idiomaTrad <> "Español" Then
            idiomas = New Utilidades.Idiomas
            idiomas.TraducirFormulario(Me.ConexionBD, Me)
        End If

    End Sub


    ''' <summary>
    ''' Set during a user drag and while a handler resizes the form itself, so the Resize handler
    ''' does not rescale on its own Width/Height writes.
    ''' </summary>
    Private redimensionando As Boolean
    Private Sub frm_ContratoConfi_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin

        redimensionando = True
        Me.anchoForm = Me.Width
        Me.altoForm = Me.Height

    End Sub

    ''' <summary>
    ''' Records the size the user dragged to, puts the form back to its last applied size, then lets
    ''' CambiarTamaño scale from there; for example, 800x600 dragged to 1000x750 is reset to 800x600
    ''' and then scaled toward 1000x750.
    ''' </summary>
    Private Sub frm_ContratoConfi_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

        Dim TamaxAnterior As Double = Me.Width
        Dim TamaYAnterior As Double = Me.Height

        Me.Width = anchoForm
        Me.Height = altoForm

        Redimensionar.CambiarTamaño(Me, anchoForm, altoForm, TamaxAnterior, TamaYAnterior, True)

        Me.anchoForm = Me.Width
        Me.altoForm = Me.Height
        redimensionando = False

    End Sub

    ''' <summary>
    ''' Handles size changes made outside a drag, only in the Normal window state, with the same
    ''' restore-then-scale steps as ResizeEnd.
    ''' </summary>
    Private Sub frm_ContratoConfi_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        If Me.WindowState = FormWindowState.Normal AndAlso Not redimensionando Then
            redimensionando = True

            Dim TamaxAnterior As Double = Me.Width
            Dim TamaYAnterior As Double = Me.Height

            Me.Width = anchoForm
            Me.Height = altoForm

            Redimensionar.CambiarTamaño(Me, anchoForm, altoForm, TamaxAnterior, TamaYAnterior, True)

            Me.anchoForm = Me.Width
            Me.altoForm = Me.Height
            redimensionando = False
        End If

    End Sub

    Private Sub fr_Zoom1_Click(sender As Object, e As EventArgs) Handles fr_Zoom1.Click
        Redimensionar.ReducirResolucion(Me)
    End Sub
#Region "ZOOM PANTALLA"

    ''' <summary>
    ''' Each zoom button shows its hint label while the pointer is over it and hides it on leave.
    ''' </summary>
    Private Sub fr_Zoom1_MouseMove(sender As Object, e As MouseEventArgs) Handles fr_Zoom1.MouseMove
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

#End Region

    Private Sub fr_Zoom4_Click(sender As Object, e As EventArgs) Handles fr_Zoom4.Click

    End Sub

    Private Sub lblInfo_bandera_MouseMove(sender As Object, e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub lblInfo_bandera_MouseLeave(sender As Object, e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    ''' <summary>
    ''' Moves the theme to its next colour index and repaints the whole form.
    ''' </summary>
    Private Sub fr_Zoom2_Click(sender As Object, e As EventArgs) Handles fr_Zoom2.Click
        ColorTheme.AumentarIndicecol()
        ColorTheme.ColorearFormulario(Me)

    End Sub

    Private Sub fr_Zoom3_Click(sender As Object, e As EventArgs) Handles fr_Zoom3.Click

    End Sub

    ''' <summary>
    ''' Fires once: the timer disables itself and then sets Frame4 to end 5 pixels above lbIdiomas.
    ''' </summary>
    Private Sub tmrIdiomas_Tick(sender As Object, e As EventArgs) Handles tmrIdiomas.Tick
        tmrIdiomas.Enabled = False
        Frame4.Height = (lbIdiomas.Top - 5)

    End Sub

    ''' <summary>
    ''' Created in Load rather than in the constructor; CargarContratoConfidencialidad depends on
    ''' it, so the contract cannot be loaded before Load.
    ''' </summary>
    Dim Database As Utilidades.ConexionBD
    ''' <summary>
    ''' When True, changes to the contract text or the print checkbox show the save/cancel panel;
    ''' when False, such changes are ignored.
    ''' </summary>
    Dim modificado As Boolean

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Focus moves to the print checkbox each time the form is activated.
    ''' </summary>
    Private Sub frm_ContratoConfi_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        chImprimir.Focus()
    End Sub

    ''' <summary>
    ''' Clearing the shared instance lets the next Instance call build a fresh form.
    ''' </summary>
    Private Sub frm_ContratoConfi_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        instancia = Nothing
    End Sub

#Region "Inicizializacion del Formulario"

    Private Sub frm_ContratoConfi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Database = New Utilidades.ConexionBD(Me.ConexionBD)
        PantallaInicial()


    End Sub

    ''' <summary>
    ''' Frame4 is only ever switched on here, when the database name contains the Prestashop marker.
    ''' </summary>
    Public Sub PantallaInicial()

        CargarContratoConfidencialidad()
        If Me.NombreBD.Contains(ConstantesGlobales.sBDPRESTASHOP) Then
            Frame4.Visible = True
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Lowers modificado first so that filling the textbox and checkbox does not count as a user
    ''' edit, then raises it at the end. Only the first registry row is read; if there is none, the
    ''' text stays empty and the checkbox keeps its state.
    ''' </summary>
    Public Sub CargarContratoConfidencialidad()
        modificado = False

        txtContrato.Text = ""
        Dim rs As DataTableReader = Me.Database.ConsultaBD_DataTableReader(
                ConstantesGlobales.SqlSelect & "*" & ConstantesGlobales.SqlFrom & ConstantesGlobales.sCONFIGURACIONREGISTRO)

        If rs.Read Then
            chImprimir.Checked = rs.Item(ConstantesGlobales.sCONTRATO_IMPRIMIR)
            ' A null or empty saved contract falls back to the generated default; lblInfo is then
            ' shown to mark the text as unsaved default wording.
            If (IsDBNull(rs.Item(ConstantesGlobales.sCONTRATO_CONFIDENCIAL)) Or rs.Item(ConstantesGlobales.sCONTRATO_CONFIDENCIAL).ToString.Length = 0) Then
                txtContrato.Text = txtContrato.Text & vbCrLf
                txtContrato.Text = txtContrato.Text & vbCrLf

                ' Default layout: two blank lines, paragraph 1 plus company, a blank line, the
                ' indented company-paragraph 2, the address name, a blank line, paragraph 3, then
                ' two line breaks.
                txtContrato.Text = txtContrato.Text & sPROTECCION_DATOS_PARRAFO_1 & rs.Item(ConstantesGlobales.sCONTRATO_EMPRESA)
                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & vbCrLf
                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & vbCrLf
                txtContrato.Text = txtContrato.Text & "      " & rs.Item(ConstantesGlobales.sCONTRATO_EMPRESA) & "-" & sPROTECCION_DATOS_PARRAFO_2
                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & vbCrLf
                txtContrato.Text = txtContrato.Text & rs.Item(ConstantesGlobales.sCONTRATO_DIR_NOMBRE)
                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & vbCrLf
                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & vbCrLf
                txtContrato.Text = txtContrato.Text & sPROTECCION_DATOS_PARRAFO_3
                txtContrato.Text = txtContrato.Text & vbCrLf
                txtContrato.Text = txtContrato.Text & vbCrLf
                lblInfo.Visible = True
            Else

                ' This branch is reached only for a non-null, non-empty value, so the IIf always
                ' yields the saved text.
                txtContrato.Text = IIf(IsDBNull(rs.Item(ConstantesGlobales.sCONTRATO_CONFIDENCIAL)), "", rs.Item(ConstantesGlobales.sCONTRATO_CONFIDENCIAL))
                lblInfo.Visible = False
            End If


        End If
        rs.Close()
        ' h is the length of the formatted current timestamp; that many dots form a signature line
        ' of the same width, so a 16-character timestamp gives 16 dots.
        Dim h As Integer = Format(Date.Now, ConstantesGlobales.sForFechaHora).Length


        lblPiecontrato.Text = ""
        For i As Integer = 1 To h Step 1
            lblPiecontrato.Text = lblPiecontrato.Text & "."
        Next
        ' The footer is the dotted line, the timestamp, sPieContrado and five trailing line
        ' breaks.
        lblPiecontrato.Text = lblPiecontrato.Text & vbCrLf
        lblPiecontrato.Text = lblPiecontrato.Text & Format(Date.Now, ConstantesGlobales.sForFechaHora)
        lblPiecontrato.Text = lblPiecontrato.Text & vbCrLf
        lblPiecontrato.Text = lblPiecontrato.Text & ConstantesGlobales.sPieContrado
        lblPiecontrato.Text = lblPiecontrato.Text & vbCrLf
        lblPiecontrato.Text = lblPiecontrato.Text & vbCrLf
        lblPiecontrato.Text = lblPiecontrato.Text & vbCrLf
        lblPiecontrato.Text = lblPiecontrato.Text & vbCrLf
        lblPiecontrato.Text = lblPiecontrato.Text & vbCrLf
        modificado = True

    End Sub

    ''' <summary>
    ''' Both help buttons open an HTML file named after the title label, lower-cased with hyphens
    ''' removed, so "Contrato-Confi" opens contratoconfi.html; the window title is set only for the
    ''' Prestashop database.
    ''' </summary>
    Private Sub cmdAyudaHtml_Click(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click, cmdAyudaHtml.Click
        Dim titulo As String = ""
        If Me.NombreBD.Contains(ConstantesGlobales.sBDPRESTASHOP) Then
            titulo = "Traducir Prestashop"
        End If
        Me.Redimensionar.AbrirAyuda(titulo, Application.StartupPath & "\Localización\ayudas\" & LCase(Replace(lblTitulo.Text, "-", "")) & ".html")

    End Sub

    ''' <summary>
    ''' Opens the single-instance regional settings form with this form's connection, paths and
    ''' resizer.
    ''' </summary>
    Private Sub Bandera_Click(sender As Object, e As EventArgs) Handles Bandera.Click
        Dim con As ConfRegional.frm_Principal = ConfRegional.frm_Principal.Instance(Me.ConexionBD, Me.DiscoPrincipal, Me.Directorio, Me.Redimensionar, Me.Frase5)
        con.Show()
    End Sub

    ''' <summary>
    ''' sender is used late-bound; the textbox gets the focus colour and gets the normal textbox
    ''' colour back on LostFocus.
    ''' </summary>
    Private Sub txtContrato_GotFocus(sender As Object, e As EventArgs) Handles txtContrato.GotFocus
        sender.BackColor = Me.ColorTheme.ObtenerColor_Foco
    End Sub
    Private Sub txtContrato_LostFocus(sender As Object, e As EventArgs) Handles txtContrato.LostFocus
        sender.BackColor = Me.ColorTheme.ObtenercolorTextBox
    End Sub

    Private Sub txtContrato_TextChanged(sender As Object, e As EventArgs) Handles txtContrato.TextChanged
        If (modificado) Then
            ModoCambios()
        End If
    End Sub
#Region "PROCEDIMIENTOS y funciones"

    ''' <summary>
    ''' Places the accept/cancel panel 15 pixels to the right of the help button, at the top of the
    ''' form.
    ''' </summary>
    Public Sub ModoCambios()
        fm_boton.Top = 1
        fm_boton.Left = cmd_Ayuda.Left + cmd_Ayuda.Width + 15
        fm_boton.Visible = True
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        cancelar()
    End Sub

    ''' <summary>
    ''' Hides the panel and reloads from the database, which throws away unsaved edits; accepting
    ''' also calls this to show the stored state.
    ''' </summary>
    Private Sub cancelar()
        fm_boton.Visible = False
        CargarContratoConfidencialidad()

    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' Single quotes in the text are doubled so they stay inside the SQL literal, so l'empresa
        ' becomes l''empresa.
        Dim FraseSql As String = ConstantesGlobales.SqlUpdate & ConstantesGlobales.sCONFIGURACIONREGISTRO & ConstantesGlobales.SqlSet & ConstantesGlobales.sCONTRATO_CONFIDENCIAL & ConstantesGlobales.SqlIgual & Me.txtContrato.Text.Replace("'", "''") & ConstantesGlobales.SqlComaFinal
        Me.Database.Update_BD_Local(ConstantesGlobales.sCONFIGURACIONREGISTRO, FraseSql, "", True, "", False, "", "", "", 1)

        ' The Boolean is concatenated as its string form, True or False, in a second separate
        ' UPDATE.
        FraseSql = ConstantesGlobales.SqlUpdate & ConstantesGlobales.sCONFIGURACIONREGISTRO & ConstantesGlobales.SqlSet & ConstantesGlobales.sCONTRATO_IMPRIMIR & ConstantesGlobales.SqlIgual & Me.chImprimir.Checked & ConstantesGlobales.SqlComaFinal
        Me.Database.Update_BD_Local(ConstantesGlobales.sCONFIGURACIONREGISTRO, FraseSql, "", True, "", False, "", "", "", 1)

        cancelar()
    End Sub

    Private Sub chImprimir_CheckedChanged(sender As Object, e As EventArgs) Handles chImprimir.CheckedChanged
        If (modificado) Then
            ModoCambios()
        End If

    End Sub

#End Region

End Class
