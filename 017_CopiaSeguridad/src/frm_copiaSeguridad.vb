' Backs up the open Access database into a zip file and hands a restore off to an external program
' in the startup folder. Either constructor gathers the connection, the disc/proces values, the
' resizer and the language, then calls lanzarPrincipal, which builds, colours, scales and
' translates the form. Load reads idPrograma and nomarchivo from the CopiaSeguridad table. The
' panels frSeleccion, frInfo, frPidePassword and Panel_restaurar take turns at the same screen
' position by toggling Visible. A restore only proceeds when the connection points at the .accdb
' named after the database in the startup folder; it may first write starting invoice numbers to
' text files.
Imports Utilidades.Idiomas
Imports Utilidades.ConexionBD
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports Ionic.Zip
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Threading.Thread

Public Class frm_copiaSeguridad
    Inherits System.Windows.Forms.Form
    Dim conex As System.Data.OleDb.OleDbConnection
    Dim con2 As OleDbConnection
    Dim conBD As Utilidades.ConexionBD
    Dim redimen As Utilidades.Redimensionar
    ''' <summary>
    ''' Width and height the contents were last scaled for; each resize handler puts the form back
    ''' to this size before scaling, so CambiarTamaño always gets an old and a new size.
    ''' </summary>
    Dim AnchoForm As Double
    Dim AltoForm As Double
    ''' <summary>
    ''' Window state seen by the previous Resize event, used to detect a restore from maximized.
    ''' </summary>
    Dim EstadoAnterior As FormWindowState = FormWindowState.Normal
    Dim Colorear As Utilidades.Colorear
    ''' <summary>
    ''' disc and proces are concatenated into dirDB and into the identificador looked up in
    ''' CopiaSeguridad on Load.
    ''' </summary>
    Dim disc As String
    Dim proces As String
    Dim dirDB As String
    Dim nom_base_datos As String
    ''' <summary>
    ''' Kept as a string, so ComprimirBD's caller chain and ComprobarIdioma compare it as text, not
    ''' as a number.
    ''' </summary>
    Dim idiomaTrad As String
    Dim Idioma_Programa As Utilidades.Idiomas
    Dim opcion As String = ""
    Dim opcion2 As String = ""
    ''' <summary>
    ''' Program id from CopiaSeguridad, passed to GenerarIncidencia after each backup; stays 0 when
    ''' no row matches or the value is null.
    ''' </summary>
    Dim idPrograma As Integer = 0
    Dim nomarchivo As String = ""

    ''' <summary>
    ''' conBD must be created before obtenerNombreBD runs, because that function reads conBD's
    ''' connection string; lanzarPrincipal comes last because it needs Colorear and redimen.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)
        Me.conex = conexion
        Me.conBD = New Utilidades.ConexionBD(conex)
        disc = disco
        proces = proc
        Me.Colorear = New Utilidades.Colorear(conex, disc, proces, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)
        Me.redimen = tamaño
        Me.idiomaTrad = idiomaTrad
        Me.dirDB = disc & proces
        Me.nom_base_datos = obtenerNombreBD()
        lanzarPrincipal()

    End Sub

    ''' <summary>
    ''' disc and proces come from Utilidades.mdb and the connection from ConexionBD.AbrirConexion;
    ''' the language defaults to "1" unless the first row of idiomas with activo 'true' has a
    ''' non-null idIdioma.
    ''' </summary>
    Public Sub New()
        ObtenerDisco_Procesador(disc, proces)
        conBD = Utilidades.ConexionBD.AbrirConexion
        Me.conex = conBD._conexion
        Me.redimen = New Utilidades.Redimensionar(conex, disc, proces)
        Me.Colorear = New Utilidades.Colorear(conex, disc, proces, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType.ToString)
        nom_base_datos = Me.obtenerNombreBD
        Me.idiomaTrad = "1"
        Me.dirDB = disc & proces
        Dim rs5 = conBD.ConsultaBD_DataTableReader("select idIdioma from idiomas WHERE activo ='true';")
        If rs5.Read Then
            Me.idiomaTrad = IIf(IsDBNull(rs5("idIdioma")), "1", rs5("idIdioma"))
        End If
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' InitializeComponent is called here rather than in the constructors, so both constructors
    ''' must set Colorear and redimen first; after scaling from the design size to the stored
    ''' dimensions, the resulting size becomes the resize baseline.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()

        Colorear.ColorearFormulario(Me)

        redimen.ObtenerDimensiones(AnchoForm, AltoForm)

        redimen.CambiarTamaño(Me, Me.Width, Me.Height, AnchoForm, AltoForm, False)

        AnchoForm = Me.Width
        AltoForm = Me.Height

        ComprobarIdioma()

    End Sub
    ''' <summary>
    ''' Only the first row of mapa_rioja is read, and both outputs stay empty when the table has
    ''' none; the Finally closes the connection even when the query throws.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""

        Dim cadenaConexion As String = _
"PROVIDER=Microsoft.ACE.OLEDB.12.0;DATA SOURCE=" & Application.StartupPath() & "\Utilidades.mdb"
        Dim conexion5 As OleDbConnection
        conexion5 = New OleDbConnection(cadenaConexion)
        conexion5.Open()
        Try
            Dim conBDUtilidades As Utilidades.ConexionBD = New Utilidades.ConexionBD(conexion5)
            Dim rs10 = conBDUtilidades.ConsultaBD_DataTableReader("select DISCO,AÑO_BD from mapa_rioja")
            If rs10.Read Then
                disco = rs10("DISCO")
                procesador = rs10("AÑO_BD")
            End If
        Finally
            conexion5.Close()
        End Try
    End Sub

    Private Sub ComprobarIdioma()

        ' Text comparison: "2" and "10" both sort after "1", so any of them triggers translation
        ' of the form through the shared connection.
        If idiomaTrad > "1" Then

            Idioma_Programa = New Utilidades.Idiomas()

            Idioma_Programa.TraducirFormulario(conex, Me)

        End If
    End Sub

    ''' <summary>
    ''' Builds con2 on Utilidades.mdb without opening it, so a caller has to open and close it.
    ''' </summary>
    Public Sub AbroConexionInformes()
        Dim cadena As String
        cadena = "PROVIDER=Microsoft.ACE.OLEDB.12.0;DATA SOURCE=" & Application.StartupPath() & "\Utilidades.mdb"
        Me.con2 = New OleDb.OleDbConnection(cadena)
    End Sub

    ''' <summary>
    ''' Uses the data source's file name up to its first dot, upper-cased; for example
    ''' C:\App\Tienda.accdb gives "TIENDA". When the connection string mentions ofimatica or
    ''' contabilidad in any case, the connection's Database is used instead.
    ''' </summary>
    Public Function obtenerNombreBD() As String

        Dim BD As String = ""

        Dim lista() As String = Split(Path.GetFileName(Me.conex.DataSource), ".")
        BD = lista(0)
        If LCase(conBD._conexion.ConnectionString).Contains("ofimatica") Or
            LCase(conBD._conexion.ConnectionString).Contains("contabilidad") Then
            BD = Me.conex.Database
        End If

        Return UCase(BD)

    End Function

    ''' <summary>
    ''' Records the size the contents fit before a drag starts.
    ''' </summary>
    Private Sub frm_copiaSeguridad_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
        AnchoForm = Me.Width
        AltoForm = Me.Height
    End Sub

    ''' <summary>
    ''' The new size is captured, the form is put back to the old size so CambiarTamaño scales from
    ''' the layout the controls actually have, and whatever size results becomes the next baseline.
    ''' </summary>
    Private Sub frm_copiaSeguridad_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Dim ancho As Double = Me.Width
        Dim alto As Double = Me.Height
        Me.Width = CInt(AnchoForm)
        Me.Height = CInt(AltoForm)
        redimen.CambiarTamaño(Me, AnchoForm, AltoForm, ancho, alto, False)
        AnchoForm = Me.Width
        AltoForm = Me.Height
    End Sub

    ''' <summary>
    ''' Maximizing, and restoring from maximized, raise neither ResizeBegin nor ResizeEnd, so the same rescale is done here.
    ''' </summary>
    Private Sub frm_copiaSeguridad_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' EstadoAnterior is updated on every Resize, including plain drag steps, so it is current
        ' when a maximize or restore arrives; minimizing triggers no scaling.
        Dim estadoPrevio As FormWindowState = EstadoAnterior
        EstadoAnterior = WindowState
        If WindowState = FormWindowState.Maximized OrElse (WindowState = FormWindowState.Normal AndAlso estadoPrevio = FormWindowState.Maximized) Then
            Dim ancho As Double = Me.Width
            Dim alto As Double = Me.Height
            Me.Width = CInt(AnchoForm)
            Me.Height = CInt(AltoForm)
            redimen.CambiarTamaño(Me, AnchoForm, AltoForm, ancho, alto, False)
            AnchoForm = Me.Width
            AltoForm = Me.Height
        End If
    End Sub

    Private Sub fr_Zoom1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom1.Click
        ' From maximized, frm_copiaSeguridad_Resize scales the contents back on the restore; ReducirResolucion would scale them twice.
        If WindowState = FormWindowState.Maximized Then WindowState = FormWindowState.Normal Else redimen.ReducirResolucion(Me)
    End Sub

    ''' <summary>
    ''' Each Zoom button and the flag show their hint label while the pointer is over them and hide
    ''' it on leave.
    ''' </summary>
    Private Sub fr_Zoom1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub fr_Zoom1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub fr_Zoom2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub fr_Zoom2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub fr_Zoom3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub fr_Zoom3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub fr_Zoom4_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub fr_Zoom4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub

    Private Sub Bandera_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub Bandera_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    ''' <summary>
    ''' Moves to the next colour index and repaints the whole form with it.
    ''' </summary>
    Private Sub fr_Zoom2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom2.Click
        Colorear.AumentarIndicecol()
        Colorear.ColorearFormulario(Me)
    End Sub

    Private Sub fr_Zoom3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom3.Click
    End Sub

    ''' <summary>
    ''' One-shot timer: it disables itself first, then shortens Frame4 so it ends one pixel above
    ''' lbIdiomas.
    ''' </summary>
    Private Sub tmrIdiomas_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrIdiomas.Tick
        tmrIdiomas.Enabled = False
        Frame4.Height = lbIdiomas.Top - 1
    End Sub

    ''' <summary>
    ''' Returns Cancel to a caller that showed the form as a dialog.
    ''' </summary>
    Private Sub cmd_Salir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Frame4 is hidden for databases whose name contains FRANCES. The identificador is disc
    ''' followed by proces with single quotes doubled, so disc "D" and proces "O'B" look up 'DO''B'.
    ''' nomarchivo comes from the first row of the whole table, with no filter.
    ''' </summary>
    Private Sub frm_copiaSeguridad_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        conBD = New Utilidades.ConexionBD(conex)
        If nom_base_datos.Contains("FRANCES") Then
            Frame4.Visible = False
        End If
        Dim rs As System.Data.DataTableReader = conBD.ConsultaBD_DataTableReader("SELECT idPrograma FROM CopiaSeguridad WHERE identificador='" & Replace(disc, "'", "''") & Replace(proces, "'", "''") & "'")
        If rs.Read Then
            idPrograma = IIf(IsDBNull(rs("idPrograma")), 0, rs("idPrograma"))
        End If
        rs.Close()
        rs = conBD.ConsultaBD_DataTableReader("SELECT nomarchivo FROM CopiaSeguridad")
        If rs.Read Then
            nomarchivo = IIf(IsDBNull(rs("nomarchivo")), "", rs("nomarchivo"))
        End If
        rs.Close()
        If nomarchivo.ToLower() = "" Then
            GroupBox1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Highest invoice control id; an empty table returns null from max(), which becomes 0.
    ''' </summary>
    Public Function UltimoNumFactura() As Long
        Dim ultimo As Long = 0
        Dim rs As System.Data.DataTableReader = conBD.ConsultaBD_DataTableReader("select max(ID_TPV_CONTROL_FACTURA) from BASE_CONTROL_FACTURA")
        If rs.Read Then
            ultimo = IIf(IsDBNull(rs(0)), "0", rs(0))
        End If
        Return ultimo
    End Function

    ''' <summary>
    ''' Same as UltimoNumFactura for corrective invoices.
    ''' </summary>
    Public Function UltimoNumRect() As Long
        Dim ultimo As Long = 0
        Dim rs As System.Data.DataTableReader = conBD.ConsultaBD_DataTableReader("select max(ID_TPV_CONTROL_FACT_RECTI) from BASE_CONTROL_FACT_RECTI")
        If rs.Read Then
            ultimo = IIf(IsDBNull(rs(0)), "0", rs(0))
        End If
        Return ultimo
    End Function

    ''' <summary>
    ''' The number is written in invariant ASCII digits (1500 becomes "1500") to ruta.tmp first,
    ''' then the old file is deleted and the temporary one moved into place, so ruta never holds a
    ''' half-written number. The folder is created when missing, and any exception returns False.
    ''' </summary>
    Public Function crearArchivo(ByVal ruta As String, ByVal numero As Integer) As Boolean
        Try
            Dim texto As String = numero.ToString(CultureInfo.InvariantCulture)
            If Regex.IsMatch(texto, "") = False Then
                Return False
            End If
            Dim carpeta As String = Path.GetDirectoryName(ruta)
            If Not String.IsNullOrEmpty(carpeta) AndAlso Directory.Exists(carpeta) = False Then
                Directory.CreateDirectory(carpeta)
            End If
            Dim temporal As String = ruta & ".tmp"
            File.WriteAllText(temporal, texto, Encoding.ASCII)
            If File.Exists(ruta) Then
                File.Delete(ruta)
            End If
            File.Move(temporal, ruta)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' After trimming, NumberStyles.None accepts only plain digits, so "1500" yields 1500 while
    ''' "-5" or "1,500" return False; a missing file or a read error also returns False.
    ''' </summary>
    Public Function LeerNumeroFactura(ByVal ruta As String, ByRef numero As Integer) As Boolean
        Try
            If File.Exists(ruta) = False Then
                Return False
            End If
            Dim texto As String = File.ReadAllText(ruta, Encoding.ASCII).Trim()
            If Regex.IsMatch(texto, "") Then
                Return Integer.TryParse(texto, NumberStyles.None, CultureInfo.InvariantCulture, numero)
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each box is checked on its own and an empty box is skipped. A value must exceed the table's
    ''' current maximum: with a maximum of 120, typing 121 writes the file and 120 is rejected. A
    ''' rejected invoice number does not stop the corrective check, and the result is False if
    ''' either is rejected.
    ''' </summary>
    Public Function guardarNumeroFactura() As Boolean
        Dim resultado As Boolean = True
        If txtNumFacInicial.Text.Length > 0 Then
            If CLng(txtNumFacInicial.Text) > UltimoNumFactura() Then
                crearArchivo(Application.StartupPath & "\NumFactura.txt", CInt(txtNumFacInicial.Text))
                resultado = True
            Else
                resultado = False
                MsgBox("", MsgBoxStyle.Exclamation, "")
            End If
        End If
        If txtNumRectInicial.Text.Length > 0 Then
            If CLng(txtNumRectInicial.Text) > UltimoNumRect() Then
                crearArchivo(Application.StartupPath & "\NumRectificativa.txt", CInt(txtNumRectInicial.Text))
            Else
                resultado = False
                MsgBox("", MsgBoxStyle.Exclamation, "")
            End If
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Builds a path in the startup folder from the lower-cased title text and opens it with its
    ''' associated program only when that file exists.
    ''' </summary>
    Private Sub MostrarManual(ByVal sender As Object, ByVal e As System.EventArgs)
        If File.Exists(Application.StartupPath & "" & LCase(Replace(lblTitulo.Text, "", "")) & "") Then
            Process.Start(Application.StartupPath & "" & LCase(Replace(lblTitulo.Text, "", "")) & "")
        End If
    End Sub

    ''' <summary>
    ''' Opens the regional settings form non-modally with the same connection, paths, resizer and
    ''' language.
    ''' </summary>
    Private Sub Bandera_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bandera.Click
        Dim frmRegional As New ConfRegional.frm_Principal(conex, disc, proces, redimen, idiomaTrad)
        frmRegional.Show()
    End Sub

    ''' <summary>
    ''' Returns from the confirmation or password panels to the selection panel.
    ''' </summary>
    Private Sub cmdCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        frInfo.Visible = False
        fm_boton.Visible = False
        frPidePassword.Visible = False
        frSeleccion.Visible = True
    End Sub

    ''' <summary>
    ''' Acts on the mode that cmdCopia_Click stored in opcion: it either runs the backup and returns
    ''' to selection, or moves the password panel onto the selection panel's position.
    ''' </summary>
    Private Sub cmdAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        If opcion = "" Then
            HacerCopia()
            frInfo.Visible = False
            fm_boton.Visible = False
            frPidePassword.Visible = False
            frSeleccion.Visible = True
        ElseIf opcion = "" Then
            frPidePassword.Location = frSeleccion.Location
            frInfo.Visible = False
            frPidePassword.Visible = True
            opcion = ""
        End If
    End Sub

    ''' <summary>
    ''' Puts the info panel where the selection panel was and shows the confirm button at the top,
    ''' then sets opcion for cmdAceptar_Click.
    ''' </summary>
    Private Sub cmdCopia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCopia.Click
        frInfo.Location = frSeleccion.Location
        frSeleccion.Visible = False
        frInfo.Visible = True
        fm_boton.Top = 0
        fm_boton.Visible = True
        lblInfo.Text = ""
        lblInfoTit.Text = ""
        opcion = ""
    End Sub

    ''' <summary>
    ''' The suggested file name starts with the database name; cancelling the dialog does nothing,
    ''' and any existing file at the chosen path is deleted before ComprimirBD writes there.
    ''' </summary>
    Private Sub HacerCopia()
        Dim dlgGuardar As New SaveFileDialog()
        dlgGuardar.Filter = ""
        dlgGuardar.FilterIndex = 1
        dlgGuardar.RestoreDirectory = True
        dlgGuardar.FileName = nom_base_datos & ""
        dlgGuardar.DefaultExt = ""
        If dlgGuardar.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            If dlgGuardar.FileName.Length > 0 Then
                If File.Exists(dlgGuardar.FileName) Then Kill(dlgGuardar.FileName)
                ComprimirBD(dlgGuardar.FileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the database file at the connection's data source, plus a second file from the startup
    ''' folder only when it exists. After Save, an incident is logged with idPrograma and the
    ''' current time.
    ''' </summary>
    Private Sub ComprimirBD(ByVal ruta As String)
        Dim zip As New ZipFile(ruta)
        zip.AddFile(conex.DataSource, "")
        If File.Exists(Application.StartupPath & "" & nom_base_datos & "") Then
            zip.AddFile(Application.StartupPath & "" & nom_base_datos & "", "")
        End If
        zip.Save()
        MsgBox("", MsgBoxStyle.Information, "")
        conBD.GenerarIncidencia("", "", "", "", 0, idPrograma, "" & DateTime.Now.ToString(""))
    End Sub

    ''' <summary>
    ''' Salir is hidden while the restore panel is up, so the user leaves through bt_cancelar, which
    ''' shows it again.
    ''' </summary>
    Private Sub cmdRestaurarCopia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRestaurarCopia.Click
        Panel_restaurar.Location = frSeleccion.Location
        frSeleccion.Visible = False
        Panel_restaurar.Visible = True
        cmd_Salir.Visible = False
        txtNumFacInicial.Focus()
    End Sub

    Private Sub frm_copiaSeguridad_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub frPidePassword_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frPidePassword.Paint
    End Sub

    ''' <summary>
    ''' Shows the name of the running assembly when the title image is clicked.
    ''' </summary>
    Private Sub ImagenTitulo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImagenTitulo.Click
        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
        lblDll.Visible = True
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim direccion As String = ""
        If nom_base_datos.ToUpper().Contains("") Then
            direccion = ""
        ElseIf nom_base_datos.ToUpper().Contains("") Then
            direccion = ""
        End If
        Process.Start(direccion)
    End Sub

    Private Sub bt_cancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bt_cancelar.Click
        Panel_restaurar.Visible = False
        frSeleccion.Visible = True
        cmd_Salir.Visible = True
    End Sub

    ''' <summary>
    ''' Both sides are upper-cased because nom_base_datos already is: with startup C:\App and name
    ''' TIENDA, C:\APP\TIENDA.ACCDB matches a data source of c:\app\tienda.accdb. Depending on
    ''' nomarchivo, invoice numbers are saved first and a rejection aborts. RecuperarBaseDatos.exe
    ''' is then preferred when present, and the form closes with OK.
    ''' </summary>
    Private Sub bt_aceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bt_aceptar.Click
        If UCase(Application.StartupPath & Path.DirectorySeparatorChar & nom_base_datos & ".accdb") = UCase(conex.DataSource) Then
            If nomarchivo.ToLower() = "" Then
                If guardarNumeroFactura() = False Then
                    Exit Sub
                End If
            End If
            If File.Exists(Application.StartupPath & "\RecuperarBaseDatos.exe") Then
                Process.Start(Application.StartupPath & "\RecuperarBaseDatos.exe")
            Else
                Process.Start(Application.StartupPath & "" & nom_base_datos & "")
            End If
            DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
        Else
            MsgBox("", MsgBoxStyle.Exclamation, "")
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Process.Start("")
    End Sub
End Class
