' Shows a recovery form that, once the user confirms, sends a report over the web and then
' restores the terminal's numbers and codes through Utilidades1. The constructor stores the
' connection, disk and process values, derives the database name and builds the controls. Load
' creates Utilidades1 and decides whether the free-licence notice replaces the main panel. On
' confirmation, a generated number is shown and enviar_mail builds a URL from the general-data
' row, the available numbers and the licence code, then opens it in a hidden WebBrowser. The
' repair, registration and file steps follow that call.
Imports msCounter.CondicionesUso
Imports msCopiaSeguridad
Imports System.Data.OleDb
Imports msBuscar_Actualizaciones.CBuscarActualizaciones
Imports System.Web.HttpUtility
Imports msCommonLib.CambiarIdioma
Imports System.IO
Imports Utilidades
Imports App.Database
Namespace msCounter
Public Class frmRecuperar
    Private cn As OleDbConnection
    Private cnPro As OleDbConnection
    ''' <summary>
    ''' Resizer supplied by the caller; lanzarPrincipal reads reference dimensions from it and then
    ''' scales this form.
    ''' </summary>
    Private tam As Redimensionar
    Private colores As Colorear
    Private Inicial As Utilidades.VariablesIniciales = New Utilidades.VariablesIniciales
    Private disc As String
    Private proc As String
    ''' <summary>
    ''' Holds the resizer's reference size until CambiarTamaño runs, and the form's own scaled size
    ''' afterwards.
    ''' </summary>
    Private Ancho As Double
    Private Alto As Double
    ''' <summary>
    ''' disc followed by proc, sent right after the country in the report URL.
    ''' </summary>
    Private identificador As String
    Private codigopro As String
    Private idioma As String
    Private FicheroIdioma As Utilidades.Idiomas
    Private ColorNormal As Color
    Private ColorSel As Color
    Private Utilidades As Utilidades.ConexionBD
    Private Utilidades1 As Utilidades.Utilidades1
    ''' <summary>
    ''' Upper-case database name from obtenerNombreBD; it drives the nombreDalleNia adjustments in
    ''' Load and the name sent by enviar_mail.
    ''' </summary>
    Private nombrebd As String

    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String)
        cn = conexion
        ' Utilidades must exist before obtenerNombreBD runs, because that method reads its
        ' _conexion.
        Utilidades = New Utilidades.ConexionBD(cn)
        disc = disco
        Me.proc = proc
        tam = tamaño
        idioma = idiomaTrad
        identificador = disc & Me.proc
        nombrebd = obtenerNombreBD()

        ' InitializeComponent runs inside lanzarPrincipal, so the controls exist only after this
        ' call.
        lanzarPrincipal()
    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombreBaseDatos As String = ""

        ' Keeps the part of the data source file name before the first baseDatosMsCounterPRO; if
        ' that text is absent, Split returns the whole file name as its only element.
        nombreBaseDatos = Split(Path.GetFileName(cn.DataSource), ConstantesMsCounter.baseDatosMsCounterPRO)(0)


        ' When the lower-cased connection string contains stringOrigen or stringDestino, the
        ' connection's Database name replaces the one taken from the file name.
        If LCase(Utilidades._conexion.ConnectionString).Contains(ConstantesMsCounter.stringOrigen) Or LCase(Utilidades._conexion.ConnectionString).Contains(ConstantesMsCounter.stringDestino) Then

            nombreBaseDatos = cn.Database
        End If

        Return UCase(nombreBaseDatos)

    End Function

    Public Sub lanzarPrincipal()
        InitializeComponent()


        ' The key passed to Colorear joins the assembly name, the literal form name and the full
        ' type name.
        colores = New Utilidades.Colorear(cn, disc, proc, System.Reflection.Assembly.GetExecutingAssembly().GetName.Name & "frmRecuperar" & Me.GetType().ToString)

        colores.ColorearFormulario(Me)
        tam.ObtenerDimensiones(Ancho, Alto)

        ' Scales from the current designer size towards the reference size read just before.
        tam.CambiarTamaño(Me, Me.Width, Me.Height, Ancho, Alto, False)


        Ancho = Me.Width
        Alto = Me.Height

        traducir()

        ColorNormal = colores.Obtenercolorletra()
        ColorSel = cmd_Salir.FlatAppearance.BorderColor
    End Sub

    Private Sub traducir()

        ' Translation is loaded only when idioma differs from both idiomaSelectInicio and
        ' idiomaCastellano; otherwise the designer texts stay.
        If idioma <> idiomaSelectInicio And (idioma <> idiomaCastellano) Then
            FicheroIdioma = New Utilidades.Idiomas
            FicheroIdioma.TraducirFormulario(cn, Me)
        End If
    End Sub


    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click

        Me.Close()
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Dim resSINO = MsgBox("Confirmar ¿SI/NO?", MsgBoxStyle.YesNo, "Actividad manual")
        If resSINO = MsgBoxResult.Yes Then
            ' Mid starts at the 25th character of the day joined with disc; if that string is
            ' shorter, for example day 7 plus a 10-character disc gives 11 characters, the label
            ' becomes empty.
            lbl_numero.Text = Mid(Date.Now.Day & disc, 25, 10)
            lbl_numero.BackColor = Color.White
            ' Runs after lbl_numero is set, because its text is sent as nombreCodMail, and before
            ' the repair calls, so the report carries the values stored at that moment.
            enviar_mail()
            Utilidades1.RepararDatosTerminal(constRestaurarNumeros)
            Utilidades1.RepararDatosTerminal(constRestaurarCodigos)
            Utilidades1.RegOkWin()
            Dim final = Utilidades1.crearArchivo(Application.StartupPath & rutaCopiaSeguridad)
            Dim final1 = Utilidades1.crearArchivo(Application.StartupPath & rutaINI)

            ' Once the steps have run, the accept button is hidden and the number panel takes
            ' Panel1's place.
            cmdAceptar.Visible = False
            fr_number.Visible = True
            fr_number.Location = Panel1.Location
            Utilidades1.GuardarMotivo(constReparacionEnviado)

        End If

    End Sub


    Private Sub frmRecuperar_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Utilidades1 is created here rather than in the constructor; cmdAceptar_Click and
        ' enviar_mail call it, so they throw a null reference if Load has not run.
        Utilidades1 = New Utilidades.Utilidades1(Utilidades, disc, proc, nombrebd, Application.StartupPath)

        ' For a database name containing nombreDalleNia, Frame4 is hidden and mes is replaced by
        ' mes_1 in three labels.
        If nombrebd.Contains(ConstantesMsCounter.nombreDalleNia) Then
            Frame4.Visible = False
            Label8.Text = Replace(Label8.Text, ConstantesMsCounter.mes, ConstantesMsCounter.mes_1)
            Label3.Text = Replace(Label3.Text, ConstantesMsCounter.mes, ConstantesMsCounter.mes_1)
            Label5.Text = Replace(Label5.Text, ConstantesMsCounter.mes, ConstantesMsCounter.mes_1)
        End If

        frAvisoGratuitos.Visible = True


        ' Centres the notice in frHijo: with frHijo 400 high and the notice 100 high, Top = 200 -
        ' 50 = 150.
        frAvisoGratuitos.Top = ((frHijo.Height / 2) - (frAvisoGratuitos.Height / 2))
        frAvisoGratuitos.Left = ((frHijo.Width / 2) - (frAvisoGratuitos.Width / 2))

        ' The notice is already visible at this point, so these branches only decide whether
        ' fr_Principal is hidden.
        If Utilidades1.ObtenerTipoLic = ConstantesMsCounter.tipoLicGratis Then
            frAvisoGratuitos.Visible = True
            fr_Principal.Visible = False
        Else

            ' A PRO licence on a database whose name contains nombreDalleNia also gets the notice
            ' when fewer than 2 numbers remain.
            If nombrebd.Contains(ConstantesMsCounter.nombreDalleNia) And Utilidades1.ObtenerTipoLic = ConstantesMsCounter.tipoLicPro And Utilidades1.numeroActual(constRestaurarNumeros) < 2 Then
                frAvisoGratuitos.Visible = True
                fr_Principal.Visible = False
            End If

        End If


    End Sub


    Private Sub enviar_mail()
        ' Without network access, nothing is read or sent and only a message is shown.
        If DatabaseHelper.IsNetworkReachable() Then
            Dim fecha_reparacion As Date
            Dim mot = constRestaurador
            Dim FechaActivacion As String = ""
            Dim FechaCaducidad As String = ""
            Dim FechaUltimo As String = ""
            Dim FechaDisponibles As String = ""
            Dim NumDisponibles As String = ""
            Dim pais_id1 As String = System.Globalization.RegionInfo.CurrentRegion.EnglishName
            Dim id_lic As String = codigoCASTELLANO

            fecha_reparacion = Now.ToString
            Dim consulta As OleDbDataReader = Utilidades.ConsultaBD(tablaDatosGenerales)
            ' Only the first row is read; DBNull fields become empty strings, and with no row all
            ' three dates stay empty.
            If consulta.Read Then
                FechaActivacion = IIf(IsDBNull(consulta.Item(campoFechaActivacion)), "", consulta.Item(campoFechaActivacion))
                FechaCaducidad = IIf(IsDBNull(consulta.Item(campoFechaCaducidad)), "", consulta.Item(campoFechaCaducidad))
                FechaUltimo = IIf(IsDBNull(consulta.Item(campoFechaUltimo)), "", consulta.Item(campoFechaUltimo))
            End If
            consulta.Close()
            ' The query text fills tablainirestaurador's placeholders with disc, proc and
            ' constRestaurarNumeros; with no row, NumDisponibles stays empty.
            consulta = Utilidades.ConsultaBD(String.Format(tablainirestaurador, disc, proc, constRestaurarNumeros))
            If consulta.Read Then
                NumDisponibles = consulta.Item(campoNumerosDisponibles)
            End If
            consulta.Close()

            FechaDisponibles = constSinLimite

            ' Maps the licence type to the code sent as id_lic; tipoLic100Cajas and
            ' tipoLic600Cajas share codigoRALDETRO, and any other type gets codigoDESCONOCIDO.
            Select Case Utilidades1.ObtenerTipoLic
                Case ConstantesMsCounter.tipoLicGratis
                    id_lic = codigoCASTELLANO
                Case ConstantesMsCounter.tipoLicPro
                    id_lic = codigoPRO
                Case ConstantesMsCounter.tipoLicPay1
                    id_lic = codigoPAY1
                Case ConstantesMsCounter.tipoLicPay5
                    id_lic = codigoPAY5
                Case ConstantesMsCounter.tipoLic100Cajas
                    id_lic = codigoRALDETRO
                Case ConstantesMsCounter.tipoLic600Cajas
                    id_lic = codigoRALDETRO
                Case Else
                    id_lic = codigoDESCONOCIDO
            End Select
            Dim FechaCaducidadMail As Date = Utilidades1.ObtenerFechaCaducidad()
            Dim nombrebdMail As String = nombrebd
            ' A name that does not match the Like pattern mesFijoBD is reported as COPIA-ACCESS
            ' instead of its real name.
            If (nombrebd Like mesFijoBD) = False Then
                nombrebdMail = "COPIA-ACCESS"
            End If
            Dim nombreCodMail As String = parametro5 & lbl_numero.Text
            Dim fecha_actual As String = ""
            ' After the base URL and separator, the array alternates parameter markers and values;
            ' String.Concat joins them unchanged, and Now and the Date values are turned into text
            ' with the current culture.
            Dim X As String() = New String() {URL_GOOGLE, pais_id1, SEPARADOR_COND, identificador, parametro1, fecha_reparacion, parametro2, mot, parametro4, FechaActivacion, parametro12, FechaCaducidad, parametro13, FechaUltimo, parametro5b, id_lic, parametro19, nombrebdMail, parametro20, nombreCodMail, parametro21, Now, parametro13, FechaCaducidadMail, parametro22, codigopro}
            fecha_actual = String.Concat(X)
            Dim WebB As New System.Windows.Forms.WebBrowser
            ' The browser is never shown; opening the URL is what delivers the report, and the
            ' browser disposes itself once the page finishes loading.
            AddHandler WebB.DocumentCompleted, Sub(s, ev) DirectCast(s, System.Windows.Forms.WebBrowser).Dispose()
            WebB.Navigate(fecha_actual)
        Else
            MsgBox(constNoConexionWinCounter, MsgBoxStyle.OkOnly)
        End If
    End Sub

End Class
End Namespace
