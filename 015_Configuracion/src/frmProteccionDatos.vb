' Shows and edits a data-protection notice stored in T_ProteccionDatosRGPD, plus a print flag kept
' as the row cod_var=26 in VARIOS. The constructor stores the paths and connections, works out the
' uppercase database name, then builds, colours and sizes the controls. The Load handler creates
' the ConexionBD wrapper and fills the notice. MODIFICANDO stays false while data loads, so only
' user edits bring up the accept/cancel panel. Accepting writes both values and reloads;
' cancelling just reloads, dropping the edits.
Imports System.IO
Imports System.Reflection

Public Class frmProteccionDatos

    Dim conexInfo As OleDb.OleDbConnection
    Dim conexInformes As OleDb.OleDbConnection 'CONEXION PARA INFORMES

    Private objRedimensionar As Utilidades.Redimensionar

    Private ColorTheme As Utilidades.Colorear     'Utilidades
    Dim VariablesIniciales As New Utilidades.VariablesIniciales


    Dim _disco As String
    Dim _procedimiento As String
    Dim _ancho As Double
    Dim _alto As Double
    Dim idiomaTraducir As String
    Dim rutappal As String

    Dim nombrebasedatosempresa As String

    Dim objTraduccionFormularios As Utilidades.Idiomas

    ''' <summary>
    ''' Single open form, reused by Instance and cleared in FormClosing so that the next request
    ''' builds a fresh form.
    ''' </summary>
    Private Shared _instance As frmProteccionDatos

    Dim Database As Utilidades.ConexionBD

    ''' <summary>
    ''' Guard for TextChanged and CheckedChanged: false while the code itself sets control values,
    ''' true once loading ends.
    ''' </summary>
    Dim MODIFICANDO As Boolean

    ''' <summary>
    ''' The placeholder XXXXX is replaced with razon_social when the default notice is built.
    ''' </summary>
    Public Const sPROTECCION_DATOS_PARRAFO_1 As String = "      Si es Vd. Una persona física, le informamos que sus datos serán tratados para gestionar la relación comercial de la empresa XXXXX emisora de este documento "
    Public Const sPROTECCION_DATOS_PARRAFO_2 As String = " Sus datos podrán ser cedidos a terceros: Bancos o Administraciones Públicas y a sociedades de servicios de prevención del fraude. "
    Public Const sPROTECCION_DATOS_PARRAFO_3 As String = "      Sus datos se conservarán mientras se mantenga la relación comercial y no deban eliminarse por ser necesarios para el cumplimiento de obligaciones legales, la formulación, ejercicio y defensa de reclamaciones. Puede ejercitar los derechos de acceso, rectificación, o supresión, limitación de su tratamiento, oposición, portabilidad y a oponerse a decisiones individuales automatizadas."
    Public Const sPROTECCION_DATOS_PARRAFO_4 As String = ""

    ''' <summary>
    ''' Only the first call uses the arguments to build the form; later calls ignore them and just
    ''' Activate the existing form. Either way the caller must still call Show.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String) As frmProteccionDatos
        Get
            If _instance Is Nothing Then
                _instance = New frmProteccionDatos(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property


    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)

        MyBase.New()


        _disco = disco
        _procedimiento = proc
        idiomaTraducir = idiomaTrad

        rutappal = _disco & _procedimiento


        objRedimensionar = tamaño
        conexInfo = conexion

        ' This only creates the report connection object; it is not opened here.
        AbroConexionInformes()

        ' Needs conexInfo, set just above. PantallaInicial later reads this name during Load.
        nombrebasedatosempresa = obtenerNombreBD()


        ' Builds the controls, so the translation below must come after it.
        lanzarPrincipal()

        If idiomaTrad <> "es" Then
            objTraduccionFormularios = New Utilidades.Idiomas
            objTraduccionFormularios.TraducirFormulario(conexInfo, Me)
        End If

    End Sub

    Public Sub AbroConexionInformes()
        Dim RutaBD As String

        ' Points at BD_Informes.accdb in the application's startup folder.
        RutaBD = "PROVIDER=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\BD_Informes.accdb"
        conexInformes = New OleDb.OleDbConnection(RutaBD)

    End Sub

    Private Sub SeleccionarConexion()
        'Esta funcion cambiada, se queda a la espera de seleccionar una nueva bd
        Dim openFD As New OpenFileDialog()
        openFD.Title = "Seleccionar Base de datos"
        openFD.InitialDirectory = Application.StartupPath
        ' Lets the user replace conexInfo with a connection to a chosen .mdb or .accdb file; an
        ' error while opening it is ignored.
        openFD.Filter = "Archivos de Base de datos (*.mdb,*.accdb)| *mdb*; *.accdb"
        openFD.FilterIndex = 1
        openFD.RestoreDirectory = True

        If openFD.ShowDialog() = DialogResult.OK Then
            Try
                Dim file As String = openFD.FileName
                If file.Length > 1 Then
                    Dim rutaBD As String
                    rutaBD = String.Concat("PROVIDER=Microsoft.ACE.OLEDB.12.0;Data Source=", file)
                    conexInfo = New OleDb.OleDbConnection(rutaBD)
                    Try
                        conexInfo.Open()
                    Catch ex As Exception
                    End Try
                End If
            Catch Ex As Exception
                MessageBox.Show("Se ha producido el siguiente error al cargar la Base de Datos: " & Ex.Message)
            End Try
        End If
    End Sub

    Public Sub lanzarPrincipal()

        MODIFICANDO = False
        InitializeComponent()
        MODIFICANDO = False

        ColorTheme = New Utilidades.Colorear(conexInfo, _disco, _procedimiento, Assembly.GetExecutingAssembly.GetName.Name _
                                                    & "." & Me.GetType.ToString)
        ColorTheme.ColorearFormulario(Me)

        ' This fills _ancho and _alto before CambiarTamaño uses them.
        objRedimensionar.ObtenerDimensiones(_ancho, _alto)
        objRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, _ancho, _alto, False)

        ' Replaces the values from ObtenerDimensiones with the form's size after resizing.
        _ancho = Me.Width
        _alto = Me.Height

    End Sub

    Public Function obtenerNombreBD() As String

        Dim pal() As String
        Dim ruta As String
        Dim nombrebasedatosempresa As String

        'Obtiene la ruta del fichero conectado a Principal
        ruta = conexInfo.DataSource
        nombrebasedatosempresa = ""
        ' Keeps the file name up to its first dot, e.g. DataSource C:\Datos\Empresa1.accdb gives
        ' Empresa1, returned as EMPRESA1.
        pal = Split(Path.GetFileName(ruta), ".")
        'Selecciona la parte que contiene el nombre pero sin la extension
        nombrebasedatosempresa = pal(0)

        ' Any connection string containing bbdd, in any case, uses conexInfo.Database as the name
        ' instead of the file name.
        If LCase(conexInfo.ConnectionString).Contains("bbdddemo") Or LCase(conexInfo.ConnectionString).Contains("bbdd") Then
            nombrebasedatosempresa = conexInfo.Database
        End If
        obtenerNombreBD = UCase(nombrebasedatosempresa)

    End Function


    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub


    Private Sub frmProteccionDatos_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Each time the form is activated, focus goes to the print checkbox.
        chImprimir.Focus()
    End Sub

    Private Sub frmProteccionDatos_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _instance = Nothing
    End Sub

    Private Sub frmProteccionDatos_Load(sender As Object, e As EventArgs) Handles Me.Load
        Database = New Utilidades.ConexionBD(conexInfo)

        PantallaInicial()
    End Sub
    Public Sub PantallaInicial()
        CargarContratoConfidencialidad()
        ' Frame4 is shown only for names containing MITAVO and is never hidden again here.
        If nombrebasedatosempresa.Contains("MITAVO") Then
            Frame4.Visible = True
        End If
    End Sub
    Public Sub CargarContratoConfidencialidad()
        MODIFICANDO = False

        txtContrato.Text = ""
        Dim rs As DataTableReader
        ' Only the first row returned is read.
        rs = Database.ConsultaBD_DataTableReader("Select txtContrato, razon_social from T_ProteccionDatosRGPD")

        If rs.Read Then

            ' With Or, both sides are evaluated; ToString on a DBNull gives an empty string, so a
            ' null field doesn't throw. A null or empty stored text is replaced by the three
            ' default paragraphs, separated by blank lines, and lblInfo is shown.
            If IsDBNull(rs("txtContrato")) Or rs("txtContrato").ToString.Length = 0 Then

                txtContrato.Text = txtContrato.Text & (vbNewLine)
                txtContrato.Text = txtContrato.Text & (vbNewLine)
                txtContrato.Text = txtContrato.Text & (sPROTECCION_DATOS_PARRAFO_1).Replace("XXXXX", rs("razon_social"))

                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & (vbNewLine)

                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & (vbNewLine)
                txtContrato.Text = txtContrato.Text & (sPROTECCION_DATOS_PARRAFO_2)

                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & (vbNewLine)
                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & (vbNewLine)
                txtContrato.SelectionStart = Len(txtContrato.Text)
                txtContrato.Text = txtContrato.Text & (vbNewLine)

                txtContrato.Text = txtContrato.Text & (sPROTECCION_DATOS_PARRAFO_3)

                txtContrato.Text = txtContrato.Text & (vbNewLine)
                txtContrato.Text = txtContrato.Text & (vbNewLine)

                lblInfo.Visible = True
            Else
                txtContrato.Text = IIf(IsDBNull(rs("txtContrato")), "", rs("txtContrato"))
                lblInfo.Visible = False
            End If
        End If
        rs.Close()

        Dim Sql1 As String
        ' The box is checked whenever the cod_var=26 row exists, whatever the value of imprimir.
        Sql1 = "Select imprimir from VARIOS where cod_var=26"
        rs = Database.ConsultaBD_DataTableReader(Sql1)
        If (rs.Read) Then
            chImprimir.Checked = True
        Else
            chImprimir.Checked = False
        End If
        rs.Close()
        ' Set only after both loads, so the Text and Checked assignments above don't call
        ' ModoCambios.
        MODIFICANDO = True
    End Sub
    Private Sub cmdAyudaHtml_Click(sender As Object, e As EventArgs) Handles cmdAyudaHtml.Click, cmd_Ayuda.Click
        Dim _nombreBd As String = ""

        If nombrebasedatosempresa = "PRINCIPALSERVERVIRTUAL" Then
            _nombreBd = ""
        End If

        ' Help file path is StartupPath\Ayuda\ plus the title in lower case without &, e.g. title
        ' &Datos gives datos.html.
        objRedimensionar.AbrirAyuda(_nombreBd, String.Concat(Application.StartupPath, "\Ayuda\", LCase(Replace(lblTitulo.Text, "&", "")), ".html"))

    End Sub

    Private Sub Bandera_Click(sender As Object, e As EventArgs) Handles Bandera.Click
        ' Opens the regional settings form with this form's connection, paths and language.
        ConfRegional.frm_Principal.Instance(conexInfo, _disco, _procedimiento, objRedimensionar, idiomaTraducir).Show()
    End Sub
    Private Sub txtContrato_GotFocus(sender As Object, e As EventArgs) Handles txtContrato.GotFocus
        ' sender is late-bound, so this works for any control that has a BackColor.
        sender.BackColor = ColorTheme.ObtenerColor_Foco

    End Sub
    Private Sub txtContrato_LostFocus(sender As Object, e As EventArgs) Handles txtContrato.LostFocus
        sender.BackColor = ColorTheme.ObtenercolorTextBox
    End Sub

    Private Sub txtContrato_TextChanged(sender As Object, e As EventArgs) Handles txtContrato.TextChanged
        If MODIFICANDO = True Then
            ModoCambios()
        End If
    End Sub
    Public Sub ModoCambios()
        ' The panel sits 180 to the right of cmd_Ayuda's right edge, e.g. Left 500 and Width 80
        ' give 760; the second plus is a unary plus.
        fm_boton.Top = 100
        fm_boton.Left = Me.cmd_Ayuda.Left + Me.cmd_Ayuda.Width + +180
        fm_boton.Visible = True
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click

        CancelarCambiosContrato()

    End Sub

    ''' <summary>
    ''' Reloading resets MODIFICANDO first, so the reload doesn't bring the panel back.
    ''' </summary>
    Private Sub CancelarCambiosContrato()
        fm_boton.Visible = False
        CargarContratoConfidencialidad()
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Dim v_ContratoConfidencialidad As String
        ' Single quotes are doubled so the text stays one SQL literal. The UPDATE has no WHERE, so
        ' it affects every row of the table.
        v_ContratoConfidencialidad = "Update T_ProteccionDatosRGPD set txtContrato='" & Replace(Me.txtContrato.Text, "'", "''") & "'"


        Database.Update_BD_Local("T_ProteccionDatosRGPD", v_ContratoConfidencialidad, "", True, "", False, "", "", "", 1)

        If chImprimir.Checked Then

            ' The flag is stored by deleting row 26 and inserting it again, which keeps a single
            ' row; unchecking only deletes it, and CargarContratoConfidencialidad later reads
            ' whether the row exists.
            Database.Delete_BD_Local("VARIOS", "", False, "COD_VAR=26")

            Database.Insert_BD_Local("Varios", "COD_VAR=26, imprimir=True", "", True, "")
        Else
            Database.Delete_BD_Local("VARIOS", "", False, "COD_VAR=26")

        End If
        ' Hides the panel and reloads what was just stored.
        CancelarCambiosContrato()
    End Sub

    Private Sub chImprimir_CheckedChanged(sender As Object, e As EventArgs) Handles chImprimir.CheckedChanged
        If MODIFICANDO = True Then
            ModoCambios()
        End If
    End Sub

End Class
