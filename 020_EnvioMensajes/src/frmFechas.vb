' Shows a dialog where the user picks a start and an end date on two month calendars. The chosen
' dates are exposed as fecha1 and fecha2, and the two buttons close the dialog with OK or Cancel.
' The parameterless constructor opens its own connection and reads the disk and procedure values
' from a local Access database before coloring the form. The other constructor reuses the caller's
' connection, resizer and language, and also resizes and translates the form. Both constructors
' derive nombreform from the connection.
Imports System.Data.OleDb
Imports Utilidades

Public Class frmFechas

    Dim conn As OleDbConnection
    Dim tam As Redimensionar
    Dim col As Colorear
    Dim vg As New VariablesIniciales
    Dim idioma As String
    Dim ml As Idiomas
    Dim nombreform As String
    Dim ancho As Double
    Dim alto As Double
    Dim cn As ConexionBD
    ''' <summary>
    ''' fecha1 and fecha2 hold the dates the caller reads after an OK result; both start at the
    ''' current date and time until Load replaces them.
    ''' </summary>
    Friend fecha1 As Date = Date.Now
    Friend fecha2 As Date = Date.Now

    Sub New()


        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        Dim Disco As String = ""
        Dim Proc As String = ""
        ' Disco and Proc are filled ByRef from TPROCEDIMIENTOS and stay empty when no row matches
        ' vg.db.
        darDiscoyProc(Disco, Proc)

        ' Add any initialization after the InitializeComponent() call.
        cn = ConexionBD.AbrirConexion
        conn = cn._conexion

        tam = New Redimensionar(conn, Disco, Proc)
        ' The coloring key joins the assembly name, vg.nombreFormularioFechas and the form's type
        ' name.
        col = New Colorear(conn, Disco, Proc, Reflection.Assembly.GetExecutingAssembly.GetName().Name + vg.nombreFormularioFechas + Me.GetType().ToString)
        col.ColorearFormulario(Me)
        Me.Top = 0
        Me.Left = 0
        idioma = vg.esp
        nombreform = obtenerNombreBD()

    End Sub

    Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal _tam As Redimensionar, ByVal _idioma As String)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        conn = conexion
        tam = _tam
        col = New Colorear(conn, disco, proc, Reflection.Assembly.GetExecutingAssembly.GetName().Name + vg.nombreFormularioFechas + Me.GetType().ToString)
        col.ColorearFormulario(Me)
        'Puse el "TamaÃ±o"
        tam.ObtenerDimensiones(ancho, alto)
        tam.CambiarTamaño(Me, Me.Width, Me.Height, ancho, alto, False)
        traducirInterface(_idioma)
        nombreform = obtenerNombreBD()

    End Sub

    Private Sub traducirInterface(ByVal idioma As String)
        Dim bd As New ConexionBD(conn)
        ' Translation runs only when the requested language differs from vg.esp.
        If idioma <> vg.esp Then
            ml = New Idiomas
            ml.TraducirFormulario(conn, Me)
        End If
    End Sub

    Private Sub darDiscoyProc(ByRef Disco As String, ByRef Proc As String)
        Disco = ""
        Proc = ""

        Dim conexionString = "Provider=System.Data.OleDB.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\bd_mensageria.mdb"


        Dim conn As New OleDbConnection(conexionString)
        conn.Open()
        Try
        Dim cn As New ConexionBD(conn)
        Dim dr As DataTableReader

        dr = cn.ConsultaBD_DataTableReader("SELECT PATH,NOMBRELARGO FROM TPROCEDIMIENTOS WHERE NOMBRECORTO='" + vg.db + "'")
        If dr.Read Then
            Disco = dr.Item("PATH")
            Proc = dr.Item("NOMBRELARGO")
        End If
        Finally
        ' Finally closes the local connection whether the query succeeds or throws.
        conn.Close()
        End Try
    End Sub

    Private Sub conectarAMensajeria()

        Dim conexionString = "Provider=System.Data.OleDB.Jet.OLEDB.4.0;Data Source=BD_Mensajeria.mdb"

        conn = New OleDbConnection(conexionString)
        Try
            conn.Open()
        Catch ex As Exception

        End Try

    End Sub

    Function obtenerNombreBD() As String
        Dim str As String = ""
        ' Takes the file name of the data source and keeps the text before ".mdb", so
        ' C:\data\ventas.mdb gives ventas, returned as VENTAS.
        str = Split(IO.Path.GetFileName(conn.DataSource), ".mdb", -1)(0)

        ' When the connection string mentions usuario or password, the name comes from
        ' conn.Database instead.
        If LCase(conn.ConnectionString).Contains("usuario") = True Or LCase(conn.ConnectionString).Contains("password") = True Then
            str = conn.Database
        End If

        Return UCase(str)
    End Function

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub bt_salir_Click(sender As Object, e As EventArgs) Handles bt_salir.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub


    Private Sub mcDesde_DateChanged(sender As Object, e As DateRangeEventArgs) Handles mcDesde.DateChanged
        ' A change stores SelectionEnd, while Load reads SelectionStart; the two are the same when
        ' a single day is selected.
        fecha1 = mcDesde.SelectionEnd
        lblDesde.Text = fecha1.ToShortDateString

    End Sub

    Private Sub mcHasta_DateChanged(sender As Object, e As DateRangeEventArgs) Handles mcHasta.DateChanged
        fecha2 = mcHasta.SelectionEnd
        lblHasta.Text = fecha2.ToShortDateString

    End Sub

    Private Sub frmFechas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PantallaInicial()
        ' Load fills both dates and labels from the calendars' initial selections, so they match
        ' what is shown even if the user changes nothing.
        fecha1 = mcDesde.SelectionStart
        lblDesde.Text = fecha1.ToShortDateString
        fecha2 = mcHasta.SelectionStart
        lblHasta.Text = fecha2.ToShortDateString


    End Sub

    Public Sub PantallaInicial()


    End Sub
End Class
