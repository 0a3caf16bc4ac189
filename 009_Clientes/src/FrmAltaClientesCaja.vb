' A Windows Forms dialog that registers a new client. It either opens a database chosen by the
' user or takes a connection passed in by the caller. It then resizes, colours and optionally
' translates itself, and on Load reads settings and proposes the next client code. When the user
' accepts, it checks the code is not already in use, validates the required fields, builds an
' insert statement from the controls and may run a follow-up step that depends on the database
' name, a setting and the licence type. The new code is returned through Valor when the dialog
' closes with OK.
Imports System.Data.OleDb
Imports System.IO
Imports Utilidades
Imports App.Reports
Public Class frmAltaClientesCaja
    ''' <summary>
    ''' Set to cod_cliente only after a successful save, so a caller reading it after Cancel still
    ''' sees 0.
    ''' </summary>
    Property Valor As Long = 0
    Dim cn As OleDbConnection
    Dim cnInformes As OleDbConnection
    Dim iTraducir As Redimensionar
    Dim mColorear As Colorear
    Dim VariablesIniciales As New VariablesIniciales
    Dim strDisco As String
    Dim strProcesador As String
    Dim altoCuadroMens As Double
    Dim anchoCuadroMens As Double
    Dim strIdioma As String
    Dim strIdiomaPK As String
    Dim strNombreBD As String
    Dim IdiomaObj As Idiomas
    Dim sRecomendadoDetalle As String = ""


    Dim oConexionBD As ConexionBD
    Dim cod_cliente As Long

    Dim ver_mensajes_alta_cliente As Boolean = False
    Dim codigo_originla_cliente As String = ""
    Dim bEsMigracion As Boolean = False

    Dim bRecuperarDespuesAlta As Boolean = False
    Dim sTipoIdentifRegional As String = "NIF"
    Dim PosicionDocPaisDefaultAlta As Long = 0
    ''' <summary>
    ''' Order matters here: the disk and processor values must exist before strIdiomaPK is built, cn
    ''' must be open before obtenerNombreBD and iTraducir must exist before lanzarPrincipal resizes
    ''' the controls.
    ''' </summary>
    Public Sub New()

        Call ObtenerDisco_Procesador(strDisco, strProcesador)
        strIdiomaPK = strDisco & strProcesador
        AbroConexionInformes()

        AbrirDialogo()
        ' AbrirDialogo leaves cn as Nothing when the user cancels, picks an empty name or the open
        ' fails, so construction is abandoned with OperationCanceledException.
        If cn Is Nothing Then Throw New OperationCanceledException()

        strNombreBD = obtenerNombreBD()
        iTraducir = New Redimensionar(cn, strDisco, strProcesador)

        Dim tamDefecto As Size = New Size(1024, 768)
        lanzarPrincipal(tamDefecto)

        CargarTraduccion()

    End Sub
    ''' <summary>
    ''' Used when a host form already owns the connection, scaler and language; CargarTraduccion
    ''' later reassigns strIdioma from the database.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamRedimensionar As Redimensionar, ByVal tamaño As Size, ByVal idiomaTrad As String, codigoEmpleado As Long, nombreEmpleado As String, posicion As Point)

        cn = conexion
        strDisco = disco
        strProcesador = proc
        iTraducir = tamRedimensionar
        strIdioma = idiomaTrad

        strIdiomaPK = strDisco & strProcesador
        AbroConexionInformes()

        strNombreBD = obtenerNombreBD()
        lanzarPrincipal(tamaño)

        ' Set after lanzarPrincipal so that resizing does not disturb the caller's chosen
        ' position.
        Me.Location = posicion

        CargarTraduccion()
    End Sub
    ''' <summary>
    ''' Only builds the connection (a fixed prefix, the startup folder and a fixed suffix) without
    ''' opening it; it is handed later to DataHelpers.InsertDetailRecord.
    ''' </summary>
    Public Sub AbroConexionInformes()
        Dim stConexionInformes As String
        stConexionInformes = ObtenerConexionB() & Application.StartupPath & ObtenerConexionE()
        cnInformes = New OleDbConnection(stConexionInformes)
    End Sub
    Public Function obtenerNombreBD() As String
        Dim strSource() As String
        Dim nombreBD As String = ""

        ' Split runs before the provider check, so the data source file name must yield at least
        ' four parts or indexing element 3 throws, even when the value is then overwritten.
        strSource = Split(Path.GetFileName(cn.DataSource), ObtenerLit(321), , CompareMethod.Text)
        nombreBD = strSource(3)
        ' The LCase calls make the check case-insensitive; for these connection strings the
        ' Database property replaces the parsed name, and the result is always upper-cased.
        If LCase(cn.ConnectionString).Contains("access") Or LCase(cn.ConnectionString).Contains("oledb") Then
            nombreBD = cn.Database
        End If
        Return UCase(nombreBD)
    End Function
    Public Sub lanzarPrincipal(ByVal tamaño As Size)
        InitializeComponent()

        ' Creamos el objeto para colorear el formulario
        mColorear = New Colorear(cn, strDisco, strProcesador, Reflection.Assembly.GetExecutingAssembly.GetName.Name & ObtenerLit(348) & Me.GetType.ToString)
        'Coloreamos
        mColorear.ColorearFormulario(Me)

        ' Me.Width and Me.Height still hold the designer size here, because InitializeComponent
        ' just ran; e.g. 800x600 scaled to 1024x768 gives 1.28 on both axes and an average of
        ' 1.28, and a 1024x700 form gives 1.0 and about 1.097, averaging about 1.049.
        Dim intDifX As Double = tamaño.Width / Me.Width
        Dim intDifY As Double = tamaño.Height / Me.Height
        Dim intProp As Double = (intDifY + intDifX) / 2

        iTraducir.CambiarTamañoHijos(Me, intDifX, intDifY, intProp)
        Me.Size = tamaño

    End Sub
    '<<<<<<<<<<<<Cargar Traducción>>><<<<<<<<<<<<
    Private Sub CargarTraduccion()

        ' Guardamos el idioma en un string para esta ventana
        ' Si el valor del campo es nulo, ponemos el idioma por defecto
        strIdioma = ObtenerLit(351)
        ' Starts from the default language and keeps it when no row comes back or the field is
        ' DBNull.
        Dim ocnVariable As New ConexionBD(cn)
        Dim dtrVariable As DataTableReader = ocnVariable.ConsultaBD_DataTableReader(ObtenerLit(372))
        If (dtrVariable.Read()) Then
            strIdioma = IIf(IsDBNull(dtrVariable(ObtenerLit(427))), ObtenerLit(351), dtrVariable(ObtenerLit(427)))
        End If

        ' Translation runs only for a non-default language, so forms in the default one keep their
        ' designer text.
        If strIdioma <> ObtenerLit(351) Then
            ' Creamos el objeto para traducir el formulario y la barra de menús
            IdiomaObj = New Idiomas
            IdiomaObj.TraducirFormulario(cn, Me)
        End If
    End Sub
    Private Sub AbrirDialogo()
        Dim sfdConsulta As OpenFileDialog = New OpenFileDialog()

        ' .RestoreDirectory = True obliga a que, al seleccionar un archivo
        ' deje la ruta en la que estaba en el caso de que hayamos navegado
        ' hasta otro directorio.

        sfdConsulta.Title = ObtenerLit(440)
        sfdConsulta.InitialDirectory = Application.StartupPath
        sfdConsulta.Filter = ObtenerLit(517)
        sfdConsulta.FilterIndex = 1
        sfdConsulta.RestoreDirectory = True

        ' Exceptions from Open are rethrown after cn is cleared and then land in the outer Catch,
        ' which only shows the message; the caller detects failure through cn being Nothing.
        If (sfdConsulta.ShowDialog() = DialogResult.OK) Then    ' Si se pulsa aceptar se realiza la primera comprobación
            Try                                                 ' (el control de excepciones nunca está de más).
                Dim nombreArchivo As String = sfdConsulta.FileName
                Dim consultas As String
                If (nombreArchivo.Length > 0) Then        ' Si el nombre del archivo es mayor que 0
                    consultas = ObtenerConexionB() & nombreArchivo
                    cn = New OleDbConnection(consultas)
                    Try
                        cn.Open()
                    Catch ex As Exception
                        cn = Nothing
                        Throw
                    End Try
                End If
            Catch e As Exception
                Dim strError As DialogResult = MessageBox.Show(ObtenerLit(578) & e.Message)
            End Try
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Uses its own local connection, which shadows the cnInformes field; if no row is returned
    ''' both outputs stay empty strings.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim stConexionInformes As String
        stConexionInformes = ObtenerConexionB() & Application.StartupPath & ObtenerConexionE()
        Dim cnInformes As OleDbConnection
        cnInformes = New OleDbConnection(stConexionInformes)
        ' Open sits outside the Try, so a failure here propagates and Finally does not attempt a
        ' Close.
        cnInformes.Open()
        Try
        Dim ConsultaBD As New ConexionBD(cnInformes)
        Dim dtrLicencia As DataTableReader = ConsultaBD.ConsultaBD_DataTableReader(ObtenerLit(2216))
        If dtrLicencia.Read Then
            disco = dtrLicencia(ObtenerLit(2277))
            procesador = dtrLicencia(ObtenerLit(2288))
        End If

        Finally
            cnInformes.Close()
        End Try

    End Sub


    ''' <summary>
    ''' oConexionBD must be created first because the three loaders below and the code assignment
    ''' all query through it.
    ''' </summary>
    Private Sub New_Load(sender As Object, e As EventArgs) Handles Me.Load
        oConexionBD = New ConexionBD(cn)
        CargarDatosMigracion()
        CargarDatosIniciales()
        Cargaridentificacionregional()
        ' cod_cliente is passed in here, and it is later written into the insert and returned
        ' through Valor.
        DataHelpers.AssignNextCode(oConexionBD, cod_cliente, txtcodigo)       'obtiene el siguiente cod_cliente
        Dim bFoco As Boolean
        bFoco = txtnombre.Focus
    End Sub

    ''' <summary>
    ''' Falls back to the same default label text both when no row exists and when the field is
    ''' DBNull.
    ''' </summary>
    Sub Cargaridentificacionregional()
        Dim dtrIDRegional As DataTableReader = oConexionBD.ConsultaBD_DataTableReader(ObtenerLit(2299))
        If dtrIDRegional.Read Then
            sTipoIdentifRegional = IIf(IsDBNull(dtrIDRegional(ObtenerLit(2410))), ObtenerLit(2453), dtrIDRegional(ObtenerLit(2410)))
        Else
            sTipoIdentifRegional = ObtenerLit(2453)
        End If
        Label22.Text = sTipoIdentifRegional
    End Sub

    'Evento asociado al botón 'Aceptar'
    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click

        ' A zero result lets the save proceed; any other value is treated as the id of an existing
        ' client whose name is shown instead.
        Dim existe As Long = DataHelpers.QueryLongValue(oConexionBD, txtcodigo.Text, cod_cliente)

        If (0 = existe) Then
            ' When validation fails guardar_datos returns False and the dialog stays open for
            ' correction.
            If (guardar_datos()) Then
                Valor = cod_cliente
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            MsgBox(ObtenerLit(2468) & DataHelpers.GetNameById(oConexionBD, existe), MsgBoxStyle.OkOnly, ObtenerLit(2577))
        End If

    End Sub

    Public Sub CargarDatosIniciales()
        Dim dtrVar As DataTableReader = oConexionBD.ConsultaBD_DataTableReader(ObtenerLit(2610))
        If dtrVar.Read() Then
            ' Each flag becomes True only when its field equals exactly 1; with no row both keep
            ' their False defaults.
            ver_mensajes_alta_cliente = IIf(dtrVar(ObtenerLit(2746)) = 1, True, False)
            bRecuperarDespuesAlta = IIf(dtrVar(ObtenerLit(2763)) = 1, True, False)
        End If
        ' The query embeds strIdiomaPK, so this per-machine setting depends on the disk and
        ' processor values read in the constructor.
        dtrVar = oConexionBD.ConsultaBD_DataTableReader(ObtenerLit(2784) & strIdiomaPK & ObtenerLit(2909))
        If dtrVar.Read() Then
            PosicionDocPaisDefaultAlta = dtrVar(ObtenerLit(2912))
        End If
    End Sub

    ''' <summary>
    ''' Both fields are reset first. A DBNull or empty source means a migration with no original
    ''' code, while two specific source names mean a migration that takes the code from a second
    ''' field. Any other value, or no row, leaves bEsMigracion False.
    ''' </summary>
    Public Sub CargarDatosMigracion()
        codigo_originla_cliente = ""
        bEsMigracion = False
        Dim dtrMigracion As DataTableReader = oConexionBD.ConsultaBD_DataTableReader(ObtenerLit(2929))
        If dtrMigracion.Read Then
            If IsDBNull(dtrMigracion(ObtenerLit(3022))) Then
                bEsMigracion = True
                codigo_originla_cliente = ""
            Else
                If dtrMigracion(ObtenerLit(3022)) = "" Then
                    bEsMigracion = True
                    codigo_originla_cliente = ""
                End If
                If dtrMigracion(ObtenerLit(3022)) = "Agenda" Then
                    bEsMigracion = True
                    codigo_originla_cliente = dtrMigracion(ObtenerLit(3048))
                End If

                If dtrMigracion(ObtenerLit(3022)) = "Smart Agenda" Then
                    bEsMigracion = True
                    codigo_originla_cliente = dtrMigracion(ObtenerLit(3048))
                End If
            End If
        End If

    End Sub

    Public Function guardar_datos() As Boolean
        Dim sqlinsert As String = ""
        guardar_datos = False
        If (comprobarDatosIntroducidos()) Then
            ' The three characters are removed only when the text is longer than four characters,
            ' so short entries are saved exactly as typed.
            If txtNIF.Text.Length > 4 Then
                txtNIF.Text = txtNIF.Text.Replace(ObtenerLit(3076), "")
                txtNIF.Text = txtNIF.Text.Replace(ObtenerLit(348), "")
                txtNIF.Text = txtNIF.Text.Replace(ObtenerLit(321), "")
            End If

            'Construir la sentencia insert
            sqlinsert = sqlinsert & ObtenerLit(3079) & txtcodigo.Text & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3111) & txtnombre.Text & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3126) & txtapellidos.Text & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3147) & cbSexo.Text & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3158) & txtNIF.Text & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3167) & txtTlfFijo.Text & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3188) & txtTlfMovil.Text & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3209) & txtDireccion.Text & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3230) & txtPoblacion.Text & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3251) & txtProvincia.Text & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3272) & txtNumero.Text & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3293) & txtPiso.Text & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3304) & txtPuerta.Text & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3319) & txtCP.Text & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3326) & txtEmail.Text & ObtenerLit(3108)
            ' The birthday is stored in the current year with the day clamped to that month: day
            ' 31 with month 2 gives Feb 28, or Feb 29 in a leap year. A month outside 1 to 12
            ' makes DaysInMonth throw.
            Dim mesNac As Integer = Convert.ToInt32(txtMes.Value)
            Dim diaNac As Integer = Math.Min(Convert.ToInt32(txtDia.Value), Date.DaysInMonth(Date.Now.Year, mesNac))
            Dim fecha As Date = New Date(Date.Now.Year, mesNac, diaNac)
            ' ToShortDateString follows the current culture, so the date text in the statement
            ' depends on the machine's regional settings.
            sqlinsert = sqlinsert & ObtenerLit(3339) & fecha.ToShortDateString & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3362) & Date.Now.ToShortDateString & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3379) & Date.Now.ToShortDateString & ObtenerLit(3108)

            sqlinsert = sqlinsert & ObtenerLit(3406)

            sqlinsert = sqlinsert & ObtenerLit(3433) & txtRecomendadoPor.Text & ObtenerLit(348) & sRecomendadoDetalle & ObtenerLit(3108)

            ' Val reads only the leading number, so "12abc" becomes 12 and non-numeric text
            ' becomes 0.
            sqlinsert = sqlinsert & ObtenerLit(3464) & Val(txtDescuento.Text) & ObtenerLit(3108)
            sqlinsert = sqlinsert & ObtenerLit(3485) & cod_cliente & ObtenerLit(3108)

            sqlinsert = sqlinsert & ObtenerLit(3500) & IIf(rbExtranjero.Checked, True, False) & ObtenerLit(3108)


            ' This substitution runs over the whole assembled text, including the values typed by
            ' the user, not just the fixed parts.
            sqlinsert = sqlinsert.Replace(ObtenerLit(2909), ObtenerLit(3527))

            'Ejecutar la sentencia de inserción en la base de datos activa
            oConexionBD.Insert_BD_Local(ObtenerLit(3532), sqlinsert, codigo_originla_cliente, bEsMigracion, "")

            '---Activación Red---
            If strNombreBD <> ObtenerLit(3549) Then
                If (bRecuperarDespuesAlta) Then
                    Dim result As Object = MsgBox(ObtenerLit(3568), MsgBoxStyle.YesNo, ObtenerLit(3683))
                    If result = MsgBoxResult.Yes Then
                        Dim oComprobarLicActRed As New Utilidades1(oConexionBD, strDisco, strProcesador, strNombreBD, Application.StartupPath)
                        Dim numDispActivo As Integer = oComprobarLicActRed.ObtenerTipoLic()
                        ' A licence type of 20000 shows the expired-module notice instead of
                        ' inserting the detail record.
                        If numDispActivo = 20000 Then

                            Dim frmMod As New Avisos.frmModCaducado(cn, strDisco, strProcesador, iTraducir, strIdioma)
                            frmMod.ShowDialog()
                        Else
                            ' Uses the report connection built in AbroConexionInformes together
                            ' with the new client code.
                            DataHelpers.InsertDetailRecord(oConexionBD, cnInformes, cod_cliente)
#If FrmMostrarInforme Then
                            '----Cuadros de espera-----
                            Dim Location As Point = New Point(Me.Left + cmdAceptar.Left + 10, Me.Top + cmdAceptar.Top + 125)
                            Dim Tamaño As Size = New Size(frCabecera.Width, cmdAceptar.Height)
                            ' The X coordinate computed just above is replaced, so the wait box is
                            ' placed at the left screen edge.
                            Location = New Point(0, Me.Top + cmdAceptar.Top + 125)
                            Dim cEspera As New frmEspera(cn, Location, Tamaño, mColorear, iTraducir, strIdioma, False)
                            Dim DialogResult As DialogResult = cEspera.ShowDialog()
                            '------------------------------
                            'Mandar el documento e importar la información del nuevo cliente
                            Dim CadenaConection As String = ObtenerLit(3710)

                            'Mostrar el documento
                            Dim dtrVariable As DataTableReader = oConexionBD.ConsultaBD_DataTableReader(ObtenerLit(3785))
                            If (dtrVariable.Read()) Then
                                'Si el campo es vacio, dejamos por defecto
                                If dtrVariable(0).ToString.Length > 0 Then CadenaConection = ObtenerLit(3858)
                            End If
                            Dim frInforme As New frmMostrarInforme
                            frInforme.ReportViewer1.LocalReport.ReportEmbeddedResource = CadenaConection
                            frInforme.Show()
#End If
                        End If

                    End If
                End If
            End If

            ' True means the insert call was reached; the optional follow-up does not affect the
            ' result.
            guardar_datos = True
        End If

    End Function
    ''' <summary>
    ''' Fields are checked in order (code, name, surnames, mobile); only the first empty one is
    ''' reported and focused. The function then ends without a Return, giving False. Only the length
    ''' is tested, so spaces count as content.
    ''' </summary>
    Private Function comprobarDatosIntroducidos() As Boolean
        'Comprueba que no deje los siguientes campos en blanco:
        If txtcodigo.Text.Length > 0 Then
            If txtnombre.Text.Length > 0 Then
                If txtapellidos.Text.Length > 0 Then
                    If txtTlfMovil.Text.Length > 0 Then
                        Return True
                    Else
                        Dim result As MsgBoxResult = MsgBox(ObtenerLit(3931), MsgBoxStyle.OkOnly, ObtenerLit(4002))
                        Dim intfocus As Boolean = txtTlfMovil.Focus()
                    End If
                Else
                    Dim result As MsgBoxResult = MsgBox(ObtenerLit(4027), MsgBoxStyle.OkOnly, ObtenerLit(4002))
                    Dim intfocus As Boolean = txtapellidos.Focus()
                End If
            Else
                Dim result As MsgBoxResult = MsgBox(ObtenerLit(4096), MsgBoxStyle.OkOnly, ObtenerLit(4002))
                Dim intfocus As Boolean = txtnombre.Focus()
            End If
        Else
            Dim result As MsgBoxResult = MsgBox(ObtenerLit(4157), MsgBoxStyle.OkOnly, ObtenerLit(4002))
            Dim intfocus As Boolean = txtcodigo.Focus()
        End If
    End Function

    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtcodigo.GotFocus, txtnombre.GotFocus, txtapellidos.GotFocus,
                                                                                    txtTlfMovil.GotFocus, txtEmail.GotFocus, txtEmail.GotFocus, txtRecomendadoPor.GotFocus,
                                                                                    txtDireccion.GotFocus, txtDireccion.GotFocus, txtPoblacion.GotFocus, txtProvincia.GotFocus,
                                                                                    txtCP.GotFocus, txtNIF.GotFocus, txtTlfFijo.GotFocus, txtDescuento.GotFocus
        ' The call is late-bound on Object, so it applies to whichever of the listed controls
        ' raised the event, painting it in the focus colour.
        sender.BackColor() = mColorear.ObtenerColor_Foco()
    End Sub

    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtcodigo.LostFocus, txtnombre.LostFocus, txtapellidos.LostFocus,
                                                                                    txtTlfMovil.LostFocus, txtEmail.LostFocus, txtEmail.LostFocus, txtRecomendadoPor.LostFocus,
                                                                                    txtDireccion.LostFocus, txtDireccion.LostFocus, txtPoblacion.LostFocus, txtProvincia.LostFocus,
                                                                                    txtCP.LostFocus, txtNIF.LostFocus, txtTlfFijo.LostFocus, txtDescuento.LostFocus
        ' Restores the normal text box colour supplied by the same Colorear instance.
        sender.BackColor() = mColorear.ObtenercolorTextBox
    End Sub

    Private Sub txtTlfMovil_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTlfMovil.KeyPress
        Dim oComprobaciones As Utilidades.Comprobaciones = New Utilidades.Comprobaciones
        ' Each keystroke's character is replaced by what textoSoloNumeros returns for it; the same
        ' handling is repeated for the landline, day, month and postcode controls.
        e.KeyChar = oComprobaciones.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub txtTlfFijo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTlfFijo.KeyPress
        Dim oComprobaciones As Utilidades.Comprobaciones = New Utilidades.Comprobaciones
        e.KeyChar = oComprobaciones.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub CtrlNumeros_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDia.KeyPress, txtMes.KeyPress, txtCP.KeyPress
        Dim oComprobaciones As Utilidades.Comprobaciones = New Utilidades.Comprobaciones
        e.KeyChar = oComprobaciones.textoSoloNumeros(e.KeyChar)
    End Sub
End Class
