' Shows an expiry notice that is maximized, colored and translated when built, and lets the user
' close it, open one of several web addresses, or open frmRenovacion as a modal dialog. The
' constructor keeps the connection, client, business, resize helper and language so that the
' renewal dialog receives the same values. It also fills VtView, which tmrResalto then rotates
' across four panels. strfechDmas chooses both the address in cmdComprar_Click and the layout in
' the Load handler.
Imports System.Data.OleDb

Partial Public Class frmModCaducado
    Inherits System.Windows.Forms.Form

    ''Conexion
    Private cn As OleDbConnection
    ''Redimensionar
    Private Rs As Utilidades.Redimensionar
    ''Variables Interna
    Private strfehc, strfechDmas, strcliente, strNegocio As String
    Private vSalir, i As Integer
    ''' <summary>
    ''' Holds five colors, but slot 2 has no panel, so on each tick one of the colors is out of
    ''' view.
    ''' </summary>
    Private VtView() As Color

    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal _tam As Utilidades.Redimensionar, ByVal idioma As String)
        InitializeComponent()
        cn = conexion
        _dbConnectionAvisos = conexion
        strcliente = disco
        strNegocio = proc
        Rs = _tam
        strfehc = idioma
        ' Ninguno de los que abren este aviso le pasa el tipo de caducidad: queda el aviso general.
        strfechDmas = ""

        Dim colores As New Utilidades.Colorear(conexion, disco, proc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)
        colores.ColorearFormulario(Me)
        ' Colores de frNieto, frbisnieto, (sin panel), frPadre y frhijo, como quedan tras ColorearFormulario.
        VtView = {colores.ObtenercolorNieto, colores.ObtenercolorBisNieto, colores.ObtenercolorFondoBoton, colores.ObtenerColorPadre, colores.ObtenercolorHijo}
        ' Twenty ticks turn the five colors round four full times (20 / 5 = 4), so the panels end
        ' with the colors they started with.
        vSalir = 20

        Dim ancho, alto As Double
        Rs.ObtenerDimensiones(ancho, alto)
        ' Passes the form's current size together with the dimensions Rs reports, before the
        ' controls are translated.
        Rs.CambiarTamaño(Me, Width, Height, ancho, alto, False)

        CodLanguage = idioma
        TraducirControlesFormulario(CodLanguage)
    End Sub

    Private Sub cmdComprar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComprar.Click
        'Iniciar el Navegador con pagina Datacenter
        Dim strNav As String
        ' While strfechDmas is empty, neither test matches, so the last address is the one opened.
        If strfechDmas.Contains("Comp") Then
            strNav = ("https://activaciones.example/login/index.php")
        Else
            If strfechDmas.Contains("Ampl") Then
                strNav = ("https://tigoz.com.py/")
            Else
                strNav = ("https://tienda.example:1443")
            End If
        End If
        ' The address goes to the system's default handler, and the notice closes right after.
        Dim Nav As Process = Process.Start(strNav)
        Me.Close()
    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click, Button2.Click
        Me.Close()
    End Sub

    Private Sub tmrResalto_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrResalto.Tick

        ' Each slot takes the color of the next one in the cycle 3, 4, 0, 1, 2, 3. For example,
        ' frPadre (slot 3) gets the color frhijo (slot 4) just had.
        If i < vSalir Then
            Dim colorTemp = VtView(3)
            VtView(3) = VtView(4)
            VtView(4) = VtView(0)
            VtView(0) = VtView(1)
            VtView(1) = VtView(2)
            VtView(2) = colorTemp
            frPadre.BackColor = VtView(3)
            frhijo.BackColor = VtView(4)
            frNieto.BackColor = VtView(0)
            frbisnieto.BackColor = VtView(1)
            i = i + 1
        Else
            ' This is reached on the twenty-first tick, once i has counted up to vSalir.
            tmrResalto.Enabled = False
        End If
    End Sub

    Private Sub frmModCaducado_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
        If strfechDmas.Contains("Comp") Then
            ' frTPV is moved to where frbisnieto sits, and frbisnieto is hidden in its place.
            Me.frTPV.Location = New Point(frbisnieto.Location.X, frbisnieto.Location.Y)
            Me.frbisnieto.Visible = False
            Me.frTPV.Visible = True
        End If
        If strfechDmas.Contains("Ampl") Then
            ' Load runs after the translation done in the constructor, so these fixed texts
            ' replace whatever that translation set.
            Me.Label6.Text = "Por favor comuníquese a *777 con Tigo Hogar para renovar "
            Me.Label9.Text = "su plan de Internet . Muchas gracias. "
        End If


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim url As String
        url = "https://activaciones.example/login/index.php"
        Dim prog As Process = Process.Start(url)
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim url As String
        url = "https://tigoz.com.py/"
        Process.Start(url)
        Me.Close()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Three buttons share this handler, and the notice stays open behind the modal dialog.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click, Button7.Click, Button6.Click
        Dim FRM As New frmRenovacion(cn, strcliente, strNegocio, Rs, strfehc)
        Dim resulado As DialogResult = FRM.ShowDialog()
    End Sub
End Class
