Imports System.Data.OleDb
Imports Inicio.ConstantesGlobales
Imports Utilidades

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ' Dirección que muestra el código QR, la que abren los logotipos.
    Private _direccionQR As String = ""

    Public Sub lanzarPrincipal()

        InitializeComponent()

        _coloreador.ColorearFormulario(Me)

        'Tamaño del formulario
        _redimensionador.ObtenerDimensiones(_ancho, _alto)
        _redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, _ancho, _alto, False)
        _ancho = Me.Width
        _alto = Me.Height

        'Idioma secundario
        If _idiomaTrad <> "castellano" Then
            _idiomas = New Idiomas
            _idiomas.TraducirFormulario(_conexionOleDb, Me)
        End If

    End Sub

    Public Sub AbroConexionInformes()
        ' The connection is only created here, not opened.
        _conexionOleDbAuxiliar = New OleDbConnection(CADENAOLEDB & Application.StartupPath & DATABASE)
    End Sub

    ''' <summary>
    ''' The file name before its first dot, or the database name for a server connection. The case
    ''' is kept, because GenerarQR looks for "swTP_Tpv" and "swTP_Gratificaciones" in it.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombre As String = Split(System.IO.Path.GetFileName(_conexionOleDb.DataSource), ".")(0)

        If LCase(_conexionOleDb.ConnectionString).Contains("uid") Or LCase(_conexionOleDb.ConnectionString).Contains("user") Then
            nombre = _conexionOleDb.Database
        End If

        Return nombre
    End Function

    ''' <summary>
    ''' Reads the disk and processor codes from the first row of Parametro in the program's database.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""

        Dim conBD As New OleDbConnection(CADENAOLEDB & Application.StartupPath & DATABASE)
        conBD.Open()
        Try
            Dim cBD As New ConexionBD(conBD)

            Dim dr As DataTableReader = cBD.ConsultaBD_DataTableReader("Select * from Parametro ")
            If dr.Read Then
                disco = dr.Item("disco")
                procesador = dr.Item("procesador")
            End If
        Finally
            conBD.Close()
        End Try
    End Sub

    Private Sub CargarConexiones()
        _conexionOleDb = New OleDbConnection(CADENAOLEDB & Application.StartupPath & DATABASE)

        Try
            _conexionOleDb.Open()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the program name, version, licence dates and type, and the QR code.
    ''' </summary>
    Public Sub PantallaInicial()
        Dim licencia As New Utilidades1(_conexionBD, _driveName, _processor, _cadenaTres, Application.StartupPath)

        lblNomPrograma.Text = ResolveCaption()
        lblVersion.Text = Application.ProductVersion
        ' Without a licence that can be read, the dates and the type stay empty.
        Try
            lblFechaInst.Text = licencia.obtenerF_Instalacion.ToShortDateString
            lblFechaCad.Text = licencia.ObtenerFechaCaducidad.ToShortDateString
            lblTipoReg.Text = CStr(licencia.ObtenerTipoLic)
        Catch ex As Exception
        End Try

        GenerarQR()
    End Sub

    Private Sub MostrarNombreLibreria(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        lblDll.Visible = True
    End Sub

    Private Sub AbrirAyuda(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click, cmdAyudaHtml.Click
        _redimensionador.AbrirAyuda("", Application.StartupPath & "\Ayuda\" & LCase(Replace(lblTitulo.Text, " ", "")) & ".html")
    End Sub

    Private Sub AbrirConfRegional(sender As Object, e As EventArgs) Handles Bandera.Click
        Dim frm As New ConfRegional.frm_Principal(_conexionOleDb, _driveName, _processor, _redimensionador, _idiomaTrad)
        frm.Show()
    End Sub

    Private Sub AbrirCondiciones(sender As Object, e As EventArgs) Handles cmdCondiciones.Click
        Dim frm As New CondicionesUso.frmPrincipal(_conexionOleDb, _driveName, _processor, _redimensionador, _idiomaTrad)
        frm.Show()
    End Sub

    Private Sub AbrirRegistro(sender As Object, e As EventArgs) Handles cmdRegistro.Click
        Dim frm As New msCounter.frmSolicitar(_conexionOleDb, _driveName, _processor, _redimensionador, _idiomaTrad)
        frm.Show()
    End Sub

    ''' <summary>
    ''' A contact label opens the address it shows: an e-mail by mailto, the WhatsApp number by its
    ''' web link, any other as it is.
    ''' </summary>
    Private Sub AbrirDireccion(sender As Object, e As EventArgs) Handles Label10.Click, Label21.Click, Label23.Click, lblEmailsGrati.Click, lblWhatsApp.Click
        Dim direccion As String = CType(sender, Label).Text
        If sender Is lblWhatsApp Then
            direccion = "https://api.whatsapp.com/send?phone=" & direccion.Replace(" ", "")
        ElseIf direccion.Contains("@") Then
            direccion = "mailto:" & direccion
        End If
        Process.Start(direccion)
    End Sub

    ''' <summary>
    ''' The WhatsApp and e-mail icons and the logo under Label10 open the address of their label; the
    ''' product logos open the documentation address of the QR code.
    ''' </summary>
    Private Sub AbrirDireccionLogo(sender As Object, e As EventArgs) Handles PictureBox1.Click, PictureBox2.Click, PictureBox4.Click, PictureBox5.Click, PictureBox6.Click
        If sender Is PictureBox5 Then
            AbrirDireccion(lblWhatsApp, e)
        ElseIf sender Is PictureBox4 Then
            AbrirDireccion(lblEmailsGrati, e)
        ElseIf sender Is PictureBox6 Then
            AbrirDireccion(Label10, e)
        Else
            Process.Start(_direccionQR)
        End If
    End Sub

End Class
