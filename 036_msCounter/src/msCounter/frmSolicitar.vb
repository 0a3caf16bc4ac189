' Builds a licence request form that takes a customer name and e-mail, checks them, and sends them
' with disk, processor, licence and database details as URL-encoded query fields in a web request
' to the licence server named in settings. Both constructors gather the identifiers, the
' connection and the database name and set Accept, then call lanzarPrincipal to build, colour,
' resize and optionally translate the form. After a send, registrarEnvio runs two commands on the
' same connection, and a timer fills a progress bar as a waiting display.
Imports App.Database
Imports Utilidades

Namespace msCounter
Public Class frmSolicitar

    Dim conexion As OleDb.OleDbConnection
    ''' <summary>
    ''' BD is declared further down, but both constructors assign it before Accept is computed,
    ''' because anularAccept passes Me.BD on.
    ''' </summary>
    Dim conexionCont As OleDb.OleDbConnection
    Dim dimensiones As Redimensionar
    Dim Colorear As Utilidades.Colorear
    Dim varIni As VariablesIniciales
    Dim disco As String
    Dim proc As String
    ''' <summary>
    ''' Holds the target width from ObtenerDimensiones until the resize, then the form's real width.
    ''' </summary>
    Dim ancho As Double
    Dim alto As Double
    Dim idiomaTrad As String
    Private titulo As String
    Dim IdiomasColores As Utilidades.Idiomas
    Dim BackColor2 As Color
    Dim FormatoX As Color
    Dim ConexionGlobal As ConexionBD
    ''' <summary>
    ''' Set at construction, but Enviar replaces it with the disk serial before sending it as the
    ''' field at index 8.
    ''' </summary>
    Dim Accept As String

    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String, Optional ByVal id As String = "")
        MyBase.New
        varIni = New VariablesIniciales
        Me.conexion = conexion
        ' ConexionGlobal wraps this same connection, so its queries and the direct OleDbCommands
        ' below share one connection.
        ConexionGlobal = New ConexionBD(Me.conexion)
        Me.disco = disco
        Me.proc = proc
        dimensiones = tamaño
        Me.idiomaTrad = idiomaTrad

        Me.titulo = Me.disco & Me.proc
        ' Must run before the Accept branch, since anularAccept uses Me.BD.
        Me.BD = obtenerNombreBD()
        If id.Length > 0 Then
            Me.Accept = LimpiarAccept(id)
        Else
            Me.Accept = anularAccept()
        End If
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' Opens its own connection and derives disk, processor and sizing itself; idiomaTrad equals
    ''' Datos.titulo here, so TraducirForm never translates, and the Colorear made here is replaced
    ''' in lanzarPrincipal.
    ''' </summary>
    Public Sub New()
        MyBase.New
        varIni = New VariablesIniciales
        ConexionGlobal = ConexionBD.AbrirConexion()
        Me.conexion = ConexionGlobal._conexion
        Me.disco = varIni.Codis()
        Dim infoProc As String = ""
        Me.proc = varIni.localizarProcesador(infoProc)
        dimensiones = New Redimensionar(Me.conexion, Me.disco, Me.proc)
        Me.Colorear = New Utilidades.Colorear(Me.conexion, Me.disco, Me.proc, Reflection.Assembly.GetExecutingAssembly().GetName().Name & Datos.titulo & Me.Name)
        Me.idiomaTrad = Datos.titulo

        Me.titulo = Me.disco & Me.proc
        Me.BD = obtenerNombreBD()
        Me.Accept = anularAccept()
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' Trims first and only then removes the literal markers, so inner spaces survive: "
    ''' Actualización X-/18V " becomes "Actualización X-/18V", then "Actualización X", then " X".
    ''' Replace is case-sensitive.
    ''' </summary>
    Private Function LimpiarAccept(ByVal nombB As String) As String
        Dim salida As String
        Dim Nombre As String
        Nombre = nombB

        Nombre = Trim(Nombre)
        Nombre = Nombre.Replace("-/18V", "")
        Nombre = Nombre.Replace("Actualización", "")
        salida = Nombre
        Return salida
    End Function
    ''' <summary>
    ''' Starts from the record line built for this database and machine and appends Cadenas.Basico
    ''' for the nacional licence type, or for avanzada when ObtenerEmpeceComo is true; the initial
    ''' codilogintPass value is overwritten at once.
    ''' </summary>
    Private Function anularAccept() As String

        Dim dimeLic As String = DatabaseHelper.BuildRecordLine(Me.BD, Me.disco, Me.proc, ConexionGlobal)
        Dim Licencia As Integer = calculos.codilogintPass
        Dim util As New Utilidades1(ConexionGlobal, Me.disco, Me.proc, Me.BD, Application.StartupPath)
        Licencia = util.ObtenerTipoLic()
        ' Or and And do not short-circuit, so ObtenerEmpeceComo is called on every pass.
        If Licencia = calculos.nacional Or (Licencia = calculos.avanzada And util.ObtenerEmpeceComo()) Then
            dimeLic = dimeLic & Cadenas.Basico
        End If

        Return dimeLic
    End Function
    Dim BD As String
    ''' <summary>
    ''' Takes the file name of DataSource and upper-cases it, e.g. "C:\dat\Gestion.mdb" gives
    ''' "GESTION.MDB"; when the lower-cased connection string contains Datos.anex or Datos.anex2,
    ''' the Database property is used instead.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim foto As String = ""
        foto = Split(System.IO.Path.GetFileName(conexion.DataSource), "\")(0)
        If LCase(conexion.ConnectionString).Contains(Datos.anex) Or LCase(conexion.ConnectionString).Contains(Datos.anex2) Then
            foto = conexion.Database
        End If
        Return UCase(foto)
    End Function

    Public Sub lanzarPrincipal()
        InitializeComponent()
        Dim componente As Reflection.AssemblyName = Reflection.Assembly.GetExecutingAssembly().GetName()
        Dim nombre As String = componente.Name
        ' The colour scheme key combines the assembly name, Datos.titulo and the form's full type
        ' name.
        Me.Colorear = New Utilidades.Colorear(conexion, disco, proc, nombre & Datos.titulo & Me.GetType.ToString)
        Me.Colorear.ColorearFormulario(Me)
        dimensiones.ObtenerDimensiones(ancho, alto)

        dimensiones.CambiarTamaño(Me, Me.Width, Me.Height, ancho, alto, False)
        ' After scaling, the fields hold the form's real size rather than the target.
        Me.ancho = Me.Width
        Me.alto = Me.Height

        'Idioma secundario
        TraducirForm()

        Me.FormatoX = Me.Colorear.Obtenercolorletra
        ' Read after ColorearFormulario, so it reflects the applied scheme.
        Me.BackColor2 = Me.cmd_Salir.FlatAppearance.BorderColor
    End Sub

    Private Sub TraducirForm()
        If idiomaTrad <> Datos.titulo Then
            IdiomasColores = New Utilidades.Idiomas()
            IdiomasColores.TraducirFormulario(Me.conexion, Me)
        End If
    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by three text boxes, so the cast of sender to TextBox holds for every wired control.
    ''' </summary>
    Private Sub txtNombre_GotFocus(sender As Object, e As EventArgs) Handles txtNombre.GotFocus, txtEmail.GotFocus, txtAutorizacion.GotFocus
        Dim txt As TextBox = sender
        txt.BackColor = Color.Yellow
        txt.SelectAll()
    End Sub

    ''' <summary>
    ''' Enviar runs synchronously, so the wait panel and timer start only after the request and
    ''' registrarEnvio have finished; the panel sits 120 pixels above the send button.
    ''' </summary>
    Private Sub cmdEnvio_Click(sender As Object, e As EventArgs) Handles cmdEnvio.Click
        If ValidarCampos() = True Then
            EnviarCasillas()
            Me.frEspera.Visible = True
            Me.frEspera.Location = Me.cmdEnvio.Location
            Me.frEspera.Top = Me.cmdEnvio.Top - 120
            tmrEspera.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The name is checked before the e-mail; on the first failure a message is shown, that box
    ''' takes focus and False is returned.
    ''' </summary>
    Public Function ValidarCampos() As Boolean
        Dim salida As Boolean = False
        If Me.txtNombre.Text <> "" Then
            If ComprobarEmail(Me.txtEmail.Text) Then
                salida = True
            Else
                Dim resul As MsgBoxResult = MsgBox("Dirección eMail no valida", MsgBoxStyle.Information, "Formato eMail incorrecto")
                Dim ok As Boolean = Me.txtEmail.Focus
            End If
        Else
            MsgBox("El campo del nombre del cliente es obligatorio", MsgBoxStyle.Information, "Es obligatorio")
            Dim ok As Boolean = Me.txtNombre.Focus
        End If
        Return salida
    End Function
    Private Function ComprobarEmail(ByVal eMail As String) As Boolean
        Dim salida As Boolean = False
        If eMail <> "" Then
            If InStr(1, eMail, "@") > 0 Then
                If InStr(InStr(1, eMail, "@"), eMail, ".") > 0 Then salida = True
            End If
        End If
        Return salida
    End Function

    Private Sub EnviarCasillas()
        Enviar()
    End Sub

    Public Sub Enviar()
        Dim mens As String = ""

        Dim camposW(10) As String
        Dim valoresW(10) As String

        Dim util As New Utilidades1(ConexionGlobal, Me.disco, Me.proc, Me.BD, Application.StartupPath)
        Dim tipoLicencia As Integer = util.ObtenerTipoLic

        Dim LicenciaAviso As String = ""
        Dim salirPajarito As String
        Dim query As String
        ' The first column of the first row becomes the Password field; with no rows it stays
        ' empty.
        query = "select *  from datos"
        Dim lector As OleDb.OleDbDataReader = ConexionGlobal.ConsultaBD(query)

        If lector.Read Then
            LicenciaAviso = lector(0)
        End If

        ' The current region's ToString gives the country field.
        salirPajarito = System.Globalization.RegionInfo.CurrentRegion.ToString
        Dim reqAceptar As String = Me.BD
        ' BD is upper-case from obtenerNombreBD, so the case-sensitive Replace matches:
        ' "EMPRESA-/18V" yields "Actualización EMPRESA".
        If LCase(Me.BD).Contains("-/18v") Then
            reqAceptar = "Actualización " & Me.BD.Replace("-/18V", "")
        Else
            reqAceptar = "Actualización " & reqAceptar
        End If
        Dim serialDisco As String = GuardarSerialHD2()
        Dim accionRegistrar As String
        Dim enviado As Boolean
        ' When no serial is stored, CompruebaAz is built with procAzure set to CachedLookup and
        ' the serial is read again.
        If Trim(serialDisco).Length = 0 Then
            util.procAzure = DatabaseHelper.CachedLookup
            Dim ctrAz As New Buscar_Actualizaciones.CompruebaAz(ConexionGlobal, util, "")
            serialDisco = GuardarSerialHD2()
        End If
        Accept = serialDisco
        accionRegistrar = "MACEAR/" & DatabaseHelper.EmptyText

        ' Names and values pair by index across the eleven slots; slot 8 has no name, so the query
        ' carries "=value" there.
        camposW(0) = "Disco"
        valoresW(0) = Me.disco

        camposW(1) = "Proc"
        valoresW(1) = Me.proc

        camposW(2) = "Password"
        valoresW(2) = LicenciaAviso

        camposW(3) = "Nombre"
        valoresW(3) = Me.txtNombre.Text

        camposW(4) = "eMail"
        valoresW(4) = Me.txtEmail.Text

        camposW(5) = "Accion"
        valoresW(5) = accionRegistrar

        camposW(6) = "Pais"
        valoresW(6) = salirPajarito

        camposW(7) = "Autorizacion"
        valoresW(7) = reqAceptar

        camposW(8) = ""
        valoresW(8) = Accept

        camposW(9) = "Accept"
        ' E.g. licence type 2 with saved value "City/7" sends "2-/18VCity/7".
        valoresW(9) = CStr(tipoLicencia) & "-/18V" & ReadSavedValue()

        camposW(10) = "Fecha"
        valoresW(10) = Date.Now.ToShortDateString

        enviado = enviarViaWindows(My.Settings.ServidorLicencias & "Casillas2018.asp?QUIT=BIEN&", camposW, valoresW, mens)

        ' Runs whatever enviado holds; an exception from the web request propagates and skips it.
        registrarEnvio()

    End Sub

    Friend Function ReadSavedValue() As String
        Dim salida As String = ""
        ' The command text joins the data path, disk, CachedLookup and Archivos.pathSegment; a row
        ' with a non-null Id returns "City/" plus that Id, otherwise empty.
        Dim path As String = Rutas.Datos & Me.disco & DatabaseHelper.CachedLookup & Archivos.pathSegment
        Dim CodigoHwU As OleDb.OleDbCommand = New OleDb.OleDbCommand(path, Me.conexion)
        Dim lector2 As OleDb.OleDbDataReader = CodigoHwU.ExecuteReader
        If lector2.Read Then
            If IsDBNull(lector2(Campos.Id)) = False Then
                salida = "City/" & lector2(Campos.Id)
            End If
        End If
        lector2.Close()
        Return salida
    End Function

    ''' <summary>
    ''' Tries the Archivos.pcU command first and falls back to Archivos.pc only when that gives
    ''' blank or null; DBNull becomes an empty string.
    ''' </summary>
    Private Function GuardarSerialHD2() As String
        Dim salida As String = ""
        Dim Cadena As String = ""

        Cadena = Rutas.Datos & Me.disco & DatabaseHelper.CachedLookup & Archivos.pcU
        Dim consultSerial As OleDb.OleDbCommand
        Dim ConsultSerialq As OleDb.OleDbDataReader
        consultSerial = New OleDb.OleDbCommand(Cadena, Me.conexion)
        ConsultSerialq = consultSerial.ExecuteReader
        If ConsultSerialq.Read Then
            salida = IIf(IsDBNull(ConsultSerialq(Campos.Id)) = True, "", ConsultSerialq(Campos.Id))
        End If
        ConsultSerialq.Close()

        If Trim(salida).Length = 0 Then
            Cadena = Rutas.Datos & Me.disco & DatabaseHelper.CachedLookup & Archivos.pc
            consultSerial = New OleDb.OleDbCommand(Cadena, Me.conexion)
            ConsultSerialq = consultSerial.ExecuteReader
            If ConsultSerialq.Read Then
                salida = IIf(IsDBNull(ConsultSerialq(Campos.Id)) = True, "", ConsultSerialq(Campos.Id))
            End If
            ConsultSerialq.Close()
        End If

        Return salida
    End Function
    ''' <summary>
    ''' Field names go in raw and only values are URL-encoded, joined with "&amp;" after Url;
    ''' valoresW must be at least as long as camposW. An empty camposW returns False without a
    ''' request, otherwise mens gets the response body and the result is True.
    ''' </summary>
    Private Function enviarViaWindows(ByVal Url As String, ByVal camposW() As String, ByVal valoresW() As String, ByRef mens As String) As Boolean
        Dim Salida As Boolean = False
        Dim url2 As String
        If camposW.Length > 0 Then
            Dim auxU As String = ""
            For i As Long = 0 To camposW.Length - 1
                auxU = auxU & camposW(i) & "=" & System.Web.HttpUtility.UrlEncode(valoresW(i))
                If i < camposW.Length - 1 Then auxU = auxU & "&"
            Next
            url2 = Url & auxU
            Dim req As System.Net.WebRequest = System.Net.WebRequest.Create(url2)
            Dim rep As System.Net.WebResponse = req.GetResponse
            Dim resp2 As System.IO.StreamReader
            resp2 = New System.IO.StreamReader(rep.GetResponseStream)
            Dim html As String = resp2.ReadToEnd

            'Rescatamos el mensaje que nos mando el asp
            mens = html

            Salida = True
            resp2.Close()
            rep.Close()
        End If

        Return Salida
    End Function


    ''' <summary>
    ''' Each tick adds one; at exactly 100 the timer stops, the bar and labels hide and lblFin
    ''' shows.
    ''' </summary>
    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        Me.pgEspera.Value = Me.pgEspera.Value + 1
        If Me.pgEspera.Value = 100 Then
            Me.tmrEspera.Enabled = False
            Me.pgEspera.Visible = False
            Me.Label5.Visible = False
            Me.lblFin.Visible = True
            Me.lblinfo.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Frame4 appears only when the database name contains Datos.anex.
    ''' </summary>
    Private Sub frmSolicitar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If BD.Contains(Datos.anex) Then Me.Frame4.Visible = True
    End Sub

    ''' <summary>
    ''' Fills the whole panel with a vertical gradient from white at the top to frHijo's back colour
    ''' at the bottom, disposing the brush afterwards.
    ''' </summary>
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Dim top As Integer = 0
        Dim left As Integer = 0
        Dim auxW As Integer = sender.Width
        Dim auxH As Integer = sender.Height
        Dim C1 As Color = Color.White
        Dim c2 As Color = frHijo.BackColor
        Dim Brocha As New Drawing2D.LinearGradientBrush(New Point(left, top), New Point(left, top + auxH), C1, c2)
        e.Graphics.FillRectangle(Brocha, left, top, auxW, auxH)
        Brocha.Dispose()
        top += auxH - 3
    End Sub

    ''' <summary>
    ''' Every paint forces these four labels back to a transparent background and black text.
    ''' </summary>
    Private Sub Label4_Paint(sender As Object, e As PaintEventArgs) Handles Label4.Paint, Label3.Paint, Label2.Paint, Label1.Paint
        sender.BackColor = System.Drawing.Color.Transparent
        sender.ForeColor = System.Drawing.Color.Black
    End Sub
    ''' <summary>
    ''' Runs two non-query commands on the shared connection: the Archivos.pc text, then one built
    ''' from today's short date, the disk and CachedLookup; affected row counts are not checked.
    ''' </summary>
    Private Sub registrarEnvio()

        Dim Cadena As String
        Cadena = Rutas.Datos & Me.disco & DatabaseHelper.CachedLookup & Archivos.pc

        If LCase(conexion.ConnectionString).Contains(Datos.anex) Or LCase(conexion.ConnectionString).Contains(Datos.anex2) Then
            Cadena = Rutas.Datos & Me.disco & DatabaseHelper.CachedLookup & Archivos.pc
        End If
        Dim consult As OleDb.OleDbCommand = New OleDb.OleDbCommand(Cadena, Me.conexion)
        Dim valochu As Integer = consult.ExecuteNonQuery

        Cadena = "" & Date.Now.ToShortDateString & "" & Me.disco & DatabaseHelper.CachedLookup & ""
        consult = New OleDb.OleDbCommand(Cadena, Me.conexion)
        Dim valochu2 As Integer = consult.ExecuteNonQuery
    End Sub
End Class
End Namespace
