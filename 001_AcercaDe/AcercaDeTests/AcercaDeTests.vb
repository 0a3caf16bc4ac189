' Tests the About screen against a temporary Access database, one folder per test instance.
' Conexion opens the database in that folder, or copies it under another file name, because the
' screen picks its QR link from the database file name. Pantalla builds and shows the form the way
' the program starts it. Control finds a named control anywhere in the form. LeerQR decodes the
' picture back to text. Dispose closes every form a test left open.
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms
Imports AcercaDe
Imports Utilidades

Public Class AcercaDeTests
    Implements IDisposable

    Private ReadOnly _carpeta As String = Path.Combine(Path.GetTempPath(), "AcercaDe_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _formularios As New List(Of Form)

    Public Sub New()
        Directory.CreateDirectory(_carpeta)
        AvisosConsulta.Contestar()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The open forms are copied to a list first, because disposing a form removes it from
        ' Application.OpenForms while the loop would still be walking it.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    ''' <summary>Opens (creating it from schema/) a database of the given file name in the temp folder.</summary>
    Private Function Conexion(Optional nombre As String = "BaseDatos.accdb") As OleDbConnection
        Dim ruta As String = Path.Combine(_carpeta, nombre)
        ' Any other name opens the default database once and then copies it. For example,
        ' "swTP_Tpv.accdb" makes obtenerNombreBD return "swTP_Tpv". File.Copy does not overwrite,
        ' so asking for the same name twice in one test throws.
        If nombre <> "BaseDatos.accdb" Then
            Conexion().Close()
            File.Copy(Path.Combine(_carpeta, "BaseDatos.accdb"), ruta)
        End If
        Dim con As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & ruta)
        con.Open()
        Return con
    End Function

    ''' <summary>The About screen as the start builds it, shown.</summary>
    Private Function Pantalla(con As OleDbConnection) As frm_Principal
        ' "castellano" makes lanzarPrincipal skip translation, so captions stay as designed.
        Dim frm As New frm_Principal(con, "D1", "P1", "P1", New Redimensionar(con, "D1", "P1"), "castellano")
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    Private Shared Function Control(frm As Form, nombre As String) As Control
        ' Single throws when the name matches no control or more than one.
        Return frm.Controls.Find(nombre, True).Single()
    End Function

    Private Shared Function LeerQR(imagen As Image) As String
        Dim lector As New ZXing.BarcodeReader()
        ' The code is drawn in light modules on a dark background, which is the inverse of the
        ' usual colours, so the reader must also try the inverted image.
        lector.TryInverted = True
        Dim resultado = lector.Decode(CType(imagen, Bitmap))
        ' Nothing when no code is found, so the assertion reports a mismatch instead of throwing.
        Return If(resultado Is Nothing, Nothing, resultado.Text)
    End Function

    <Fact>
    Public Sub ElQRLlevaLaDireccionDeLaDocumentacion()
        Dim frm = Pantalla(Conexion())

        Assert.Equal("https://docs.example/guestaccess.aspx?guestaccesstoken=YOUR_GUEST_ACCESS_TOKEN_GENERAL&docid=YOUR_DOC_ID_GENERAL",
                     LeerQR(CType(Control(frm, "imgQrSolver"), PictureBox).Image))
    End Sub

    <Fact>
    Public Sub UnaBaseDeDatosTpvLlevaSuQRALaImagenTpv()
        Dim frm = Pantalla(Conexion("swTP_Tpv.accdb"))

        Assert.Equal("https://docs.example/guestaccess.aspx?guestaccesstoken=YOUR_GUEST_ACCESS_TOKEN_TPV&docid=YOUR_DOC_ID_TPV",
                     LeerQR(CType(Control(frm, "ImgQRTpv"), PictureBox).Image))
        ' GenerarQR fills only one picture box, so the general one stays empty for this database.
        Assert.Null(CType(Control(frm, "imgQrSolver"), PictureBox).Image)
    End Sub

    <Fact>
    Public Sub ColorYSalir()
        Dim con = Conexion()
        Dim bd As New ConexionBD(con)
        bd.GrabacionBD("INSERT INTO Paleta (Id) VALUES (1)")
        bd.GrabacionBD("INSERT INTO Paleta (Id) VALUES (2)")
        ' Two palette rows and a stored count of 1 under the disk and processor key "D1" & "P1".
        bd.GrabacionBD("INSERT INTO ConteoColFormulario (nombre_formulario, ConteoCol) VALUES ('D1P1', 1)")
        Dim frm = Pantalla(con)

        CType(Control(frm, "fr_Zoom2"), Button).PerformClick()
        Dim rs = bd.ConsultaBD_DataTableReader("SELECT ConteoCol FROM ConteoColFormulario")
        rs.Read()
        ' One click on the second zoom button takes the stored count from 1 to 2.
        Assert.Equal(2, CInt(rs(0)))

        CType(Control(frm, "cmd_Salir"), Button).PerformClick()
        Assert.Equal(DialogResult.Cancel, frm.DialogResult)
        Assert.False(frm.Visible)
    End Sub

    <Fact>
    Public Sub CondicionesAbreLaPantallaDeCondiciones()
        Dim frm = Pantalla(Conexion())

        CType(Control(frm, "cmdCondiciones"), Button).PerformClick()

        ' AbrirCondiciones shows the window non-modally, so it appears in OpenForms.
        Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is CondicionesUso.frmPrincipal AndAlso f.Visible)
    End Sub

End Class
