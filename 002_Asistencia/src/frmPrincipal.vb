' Main window of the attendance program: it sets up database access, colours, sizing and language,
' then fills its first screen. One constructor reuses a connection, sizing object and language
' supplied by the caller. The other builds these itself: it reads the disk and processor
' identifiers, opens its own connection and looks the language up with a query. Both constructors
' then open the reports connection, read the database name and call lanzarPrincipal last. On Load
' the form rebuilds its database helper and runs PantallaInicial. The exit button clears the
' shared instance before closing.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Query helper wrapped around cnn; the constructors and Load each build a new one from the
    ''' current cnn, so it never outlives a change of connection.
    ''' </summary>
    Private conBD As Utilidades.ConexionBD
    Private Const URL_API As String = "https://asistencia.example/api"
    Private indicador As Boolean
    Private cnn As System.Data.OleDb.OleDbConnection
    Private cnnInformes As System.Data.OleDb.OleDbConnection
    Private objRedimensionar As Utilidades.Redimensionar
    Private objColorear As Utilidades.Colorear
    Private objVariables As New Utilidades.VariablesIniciales()
    Private strDisco As String
    Private strProc As String
    Private medidaAncho As Double
    Private medidaAlto As Double
    Private strIdioma As String
    Private strDiscoProc As String
    Private strNombreBD As String
    Private objIdiomas As Utilidades.Idiomas
    Private colorPrimario As Color
    Private colorSecundario As Color
    ''' <summary>
    ''' Shared by all instances of the form; cmd_Salir_Click sets it to Nothing before the form
    ''' closes.
    ''' </summary>
    Private Shared instancia As frmPrincipal
    Private components As System.ComponentModel.IContainer

    Friend WithEvents frHijo As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents fr_botones As Panel
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents fr_cabecera As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents lblEmailNoValido As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtTelefono As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtEmail As TextBox
    Friend WithEvents cmdEnviar As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents txtConsulta As TextBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents optAveria As RadioButton
    Friend WithEvents optConsulta As RadioButton
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents progreso As ProgressBar
    Friend WithEvents lblInfoNoDatos As Label
    Friend WithEvents fr_SeparacionH As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label9 As Label
    Friend WithEvents lblDll As Label
    Friend WithEvents lblWhatsApp As Label
    Friend WithEvents lblCabeceraAzure As Label
    Friend WithEvents lblSubCabeceraAzure As Label
    Friend WithEvents pnlNuevaConsultaAzure As Panel
    Friend WithEvents lblNuevaConsultaAzure As Label
    Friend WithEvents lblNuevaConsultaInfoAzure As Label
    Friend WithEvents lblTipoConsultaAzure As Label
    Friend WithEvents lblCorreoAzure As Label
    Friend WithEvents lblConsultaAzure As Label
    Friend WithEvents lblEstadoAzure As Label
    Friend WithEvents pnlWhatsAzure As Panel
    Friend WithEvents pnlHistorialAzure As Panel
    Friend WithEvents lblHistorialAzure As Label
    Friend WithEvents lblHistorialInfoAzure As Label
    Friend WithEvents btnActualizarAzure As Button
    Friend WithEvents dgvConsultasAzure As DataGridView
    Friend WithEvents colIndiceAzure As DataGridViewTextBoxColumn
    Friend WithEvents colFechaAzure As DataGridViewTextBoxColumn
    Friend WithEvents colHoraAzure As DataGridViewTextBoxColumn
    Friend WithEvents colConsultaAzure As DataGridViewTextBoxColumn
    Friend WithEvents colEstadoAzure As DataGridViewTextBoxColumn
    Friend WithEvents colEliminarAzure As DataGridViewButtonColumn
    Friend WithEvents lblDetalleAzure As Label
    Friend WithEvents txtRespuestaAzure As TextBox
    Friend WithEvents tmrActualizarAzure As System.Windows.Forms.Timer

    Public Sub New(conexion As System.Data.OleDb.OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idiomaTrad As String)
        cnn = conexion
        conBD = New Utilidades.ConexionBD(cnn)
        strDisco = disco
        strProc = proc
        ' Colorear is keyed by the assembly name joined to the form's full type name, so colour
        ' settings are stored per form.
        objColorear = New Utilidades.Colorear(cnn, strDisco, strProc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "" & Me.GetType().ToString())
        objRedimensionar = tamaño
        strIdioma = idiomaTrad
        ' Disk and processor strings joined with no separator; for example "D1" and "P9" give
        ' "D1P9".
        strDiscoProc = strDisco & strProc
        ' Runs after cnn and the identifiers are set; lanzarPrincipal comes last so every field
        ' above is ready when it starts.
        AbroConexionInformes()
        strNombreBD = obtenerNombreBD()
        lanzarPrincipal()
    End Sub

    Public Sub New()
        ObtenerDisco_Procesador(strDisco, strProc)
        AbroConexion()
        ' With no open connection the constructor throws, so the caller gets no form rather than
        ' one without a database.
        If cnn Is Nothing Then Throw New OperationCanceledException()
        conBD = New Utilidades.ConexionBD(cnn)
        objRedimensionar = New Utilidades.Redimensionar(cnn, strDisco, strProc)
        objColorear = New Utilidades.Colorear(cnn, strDisco, strProc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "" & Me.GetType().ToString())
        strDiscoProc = strDisco & strProc
        AbroConexionInformes()
        strNombreBD = obtenerNombreBD()
        ' Language defaults to empty. Only a returned row replaces it, and DBNull becomes empty.
        ' IIf evaluates both branches, so the column is read even when it is null.
        strIdioma = ""
        Dim lector As System.Data.DataTableReader = conBD.ConsultaBD_DataTableReader("")
        If lector.Read() Then strIdioma = CStr(IIf(IsDBNull(lector("")), "", lector("")))
        lanzarPrincipal()
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        instancia = Nothing
        Close()
    End Sub

    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Replaces the helper made in the constructor with a fresh one on the same cnn.
        conBD = New Utilidades.ConexionBD(cnn)
        PantallaInicial()
    End Sub

    Public Sub PantallaInicial()
        ' Panel4 is placed exactly where the button panel sits.
        Panel4.Location = fr_botones.Location
        ' All three labels take the colorear focus colour, so they match the highlight used
        ' elsewhere.
        Label5.BackColor = objColorear.ObtenerColor_Foco
        Label2.BackColor = objColorear.ObtenerColor_Foco
        Label4.BackColor = objColorear.ObtenerColor_Foco
        Dim telefono As String = ""
        ' The first matching name check picks the phone number. If neither matches, telefono stays
        ' empty and the label shows only its fixed prefix.
        If strNombreBD.Contains("") Then
            telefono = ""
        ElseIf strNombreBD.Contains("") Then
            telefono = ""
        End If
        lblWhatsApp.Text = "" & telefono
        ' Layout is applied before MostrarAzure(False) hides that section, so the hidden state is
        ' the last change made.
        ConfigurarPantalla()
        MostrarAzure(False)
    End Sub
End Class
