' Implements a help-menu form. It offers buttons to open a manual tree, an online manual, a
' support web page, or a prefilled WhatsApp chat. Each construction path works out the database
' name from the connection, paints and resizes the form, and keeps one shared instance. The online
' manual address and the chat number are both chosen from the upper-cased database name stored in
' _tipoPlataforma. Closing the form clears the shared instance, so the next Instance call builds a
' new one.
Imports System.Data.OleDb

Public Class frmMenuAyuda
    'DECLARACION DE VARIABLES
    Dim _conexion As OleDbConnection
    Dim _conexion_cl As ConexionBD
    Dim _proyecto As String
    Dim _proceso As String
    Dim _redimensionar As Redimensionar
    ''' <summary>
    ''' Upper-cased database name from obtenerNombreBD. The button handlers and both lookup
    ''' functions select their targets with it.
    ''' </summary>
    Dim _tipoPlataforma As String = ""
    Dim _cadena As String = ""
    Dim _tabla As String = ""
    Private _colorear As Colorear
    Private _ano As Double
    Private _mes As Double
    Private _idiomaTraduccion As String
    Private _idiomas As Idiomas
    Private _directorioProcesador As String
    ''' <summary>
    ''' Single shared form. It is set by Instance and reset to Nothing in FormClosing.
    ''' </summary>
    Shared _instancia As frmMenuAyuda

    'CONSTRUCTORES
    Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String)
        _conexion = conexion
        _proyecto = disco
        _proceso = proc
        _redimensionar = tamaño
        _idiomaTraduccion = idiomaTrad
        ' Project and process paths joined with no separator between them.
        _directorioProcesador = _proyecto & _proceso
        _conexion_cl = New ConexionBD(_conexion)
        ' The name must be computed in the constructor because the click handlers read
        ' _tipoPlataforma and never compute it themselves.
        _tipoPlataforma = obtenerNombreBD()
        _colorear = New Colorear(_conexion, _proyecto, _proceso, Reflection.Assembly.GetExecutingAssembly().GetName.Name & "." & Me.GetType.ToString)
        ' InitializeComponent runs inside lanzarPrincipal, so the controls exist before
        ' translation walks them.
        lanzarPrincipal()
        'Traducción
        accederTraduccion()
    End Sub

    Sub New()
        ' Disk and process values are loaded first because the Redimensionar and Colorear objects
        ' below take them as arguments.
        ObtenerDisco_Procesador(_proyecto, _proceso)
        _conexion_cl = ConexionBD.AbrirConexion
        _conexion = _conexion_cl._conexion
        _redimensionar = New Redimensionar(_conexion, _proyecto, _proceso)
        _colorear = New Colorear(_conexion, _proyecto, _proceso, Reflection.Assembly.GetExecutingAssembly().GetName.Name & "." & Me.GetType.ToString)
        _tipoPlataforma = obtenerNombreBD()
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' While a form is alive, later calls only activate it and ignore the new arguments. It does
    ''' not call Show, so the caller must do that.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As frmMenuAyuda
        Get
            If _instancia Is Nothing Then
                _instancia = New frmMenuAyuda(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _instancia.Activate()
            End If

            Return _instancia
        End Get
    End Property

    'METODOS
    Public Sub lanzarPrincipal()
        'Ajuste de controles
        InitializeComponent()
        ' Coloring and resizing come after InitializeComponent because they act on controls that
        ' it creates.
        _colorear.ColorearFormulario(Me)
        ' Scales the form from its designed size to the primary screen's working area.
        _redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
    End Sub

    Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Both outputs are cleared first, so they stay empty when the query returns no rows or
        ' anything fails.
        disco = ""
        procesador = ""

        Dim str As String = "Provider=" & My.Resources.StrAccessProv & Application.StartupPath & My.Resources.StrArchivoConec
        Dim conexion As OleDbConnection = Nothing
        Try
            conexion = New OleDbConnection(str)
            conexion.Open()
            Try

                Dim _reader As DataTableReader
                Dim _conec As New ConexionBD(conexion)

                ' Only the first row is read. Extra rows are ignored.
                _reader = _conec.ConsultaBD_DataTableReader(My.Resources.ConsultaDiscoProcesador)
                If _reader.Read Then
                    disco = _reader.Item("DISCO")
                    procesador = _reader.Item("PROCESADOR")
                End If
            Finally
                ' The inner Finally closes the connection whenever the query step ends, whether it
                ' succeeds or throws.
                conexion.Close()
            End Try
        Catch ex As Exception
            ' Any failure, including a failed Open, ends here. The connection is closed if it was
            ' created, and then a program named by a resource is launched from the startup folder.
            If conexion IsNot Nothing Then conexion.Close()
            Dim procesoInicial As Process = Process.Start(Application.StartupPath & My.Resources.StrProcesoFirst)
        End Try
    End Sub

    Public Function obtenerNombreBD() As String 'conseguir el nombre de la base de datos
        Dim NombreConex As String = ""
        ' Takes the data source file name and keeps the part before the first occurrence of the
        ' extension resource. For example, Ventas followed by that separator gives Ventas.
        NombreConex = Split(System.IO.Path.GetFileName(_conexion.DataSource), My.Resources.SimbExtDispMDB)(0)

        ' The connection string is lower-cased before the test, so these resources only match if
        ' they are written in lower case. On a match, the server's database name replaces the
        ' file-derived one.
        If LCase(_conexion.ConnectionString).Contains(My.Resources.NomConexSQLSERVER_Impl) Or LCase(_conexion.ConnectionString).Contains(My.Resources.NomConexSQLSERVER_Interm) Then
            NombreConex = _conexion.Database
        End If
        Return UCase(NombreConex)
    End Function

    Private Sub accederTraduccion()
        'acceso a las traducciones
        If Not _idiomaTraduccion = My.Resources.castellano Then
            _idiomas = New Idiomas
            _idiomas.TraducirFormulario(_conexion, Me)
        End If
    End Sub

    'FUNCIONES
    Friend Function obtenernumeroWhatsapp() As String
        ' Names with no matching case fall through and are returned unchanged. For example,
        ' BASEDATOS_28 returns BASEDATOS_28 here.
        Dim _plataforma As String = UCase(_tipoPlataforma)
        Select Case _plataforma
            Case "BASEDATOS_01" : _plataforma = "NUMERO_01"
            Case My.Resources.NomConexSQLSERVER_Impl : _plataforma = My.Resources.numWhatsApp_Impl
            Case "BASEDATOS_03" : _plataforma = "NUMERO_03"
            Case "BASEDATOS_04" : _plataforma = "NUMERO_04"
            Case "BASEDATOS_05" : _plataforma = "NUMERO_05"
            Case "BASEDATOS_06" : _plataforma = "NUMERO_06"
            Case "BASEDATOS_07" : _plataforma = "NUMERO_07"
            Case "BASEDATOS_08" : _plataforma = "NUMERO_08"
            Case "BASEDATOS_09" : _plataforma = "NUMERO_09"
            Case "BASEDATOS_10" : _plataforma = "NUMERO_10"
            Case "BASEDATOS_11" : _plataforma = "NUMERO_11"
            Case "BASEDATOS_12" : _plataforma = "NUMERO_12"
            Case "BASEDATOS_13" : _plataforma = "NUMERO_13"
            Case "BASEDATOS_14" : _plataforma = "NUMERO_14"
            Case "BASEDATOS_15" : _plataforma = "NUMERO_15"
            Case "BASEDATOS_16" : _plataforma = "NUMERO_16"
            Case "BASEDATOS_17" : _plataforma = "NUMERO_17"
            Case "BASEDATOS_18" : _plataforma = "NUMERO_18"
            Case "BASEDATOS_19" : _plataforma = "NUMERO_19"
            Case "BASEDATOS_20" : _plataforma = "NUMERO_20"
            Case "BASEDATOS_21" : _plataforma = "NUMERO_21"
            Case "BASEDATOS_22" : _plataforma = "NUMERO_22"
            Case "BASEDATOS_23" : _plataforma = "NUMERO_23"
            Case "BASEDATOS_24" : _plataforma = "NUMERO_24"
            Case "BASEDATOS_25" : _plataforma = "NUMERO_25"
            Case "BASEDATOS_26" : _plataforma = "NUMERO_26"
            Case "BASEDATOS_27" : _plataforma = "NUMERO_27"
        End Select
        Return _plataforma
    End Function

    Friend Function obtenernumeroManual() As String
        Dim _plataforma As String = UCase(_tipoPlataforma)
        ' Several databases share one manual code. For example, BASEDATOS_15, 16, 20, 22 and 26
        ' all map to MANUAL_E. An unmatched name is returned as it is.
        Select Case _plataforma
            Case "BASEDATOS_01" : _plataforma = "MANUAL_A"
            Case My.Resources.NomConexSQLSERVER_Impl : _plataforma = My.Resources.numManual_Impl
            Case "BASEDATOS_03" : _plataforma = "MANUAL_C"
            Case "BASEDATOS_04" : _plataforma = "MANUAL_C"
            Case "BASEDATOS_05" : _plataforma = My.Resources.numManual_Impl
            Case "BASEDATOS_06" : _plataforma = "MANUAL_A"
            Case "BASEDATOS_07" : _plataforma = My.Resources.numManual_Impl
            Case "BASEDATOS_08" : _plataforma = "MANUAL_C"
            Case "BASEDATOS_09" : _plataforma = "MANUAL_A"
            Case "BASEDATOS_10" : _plataforma = "MANUAL_C"
            Case "BASEDATOS_11" : _plataforma = My.Resources.numManual_Impl
            Case "BASEDATOS_12" : _plataforma = My.Resources.numManual_Impl
            Case "BASEDATOS_13" : _plataforma = "MANUAL_A"
            Case "BASEDATOS_14" : _plataforma = "MANUAL_D"
            Case "BASEDATOS_15" : _plataforma = "MANUAL_E"
            Case "BASEDATOS_16" : _plataforma = "MANUAL_E"
            Case "BASEDATOS_17" : _plataforma = "MANUAL_F"
            Case "BASEDATOS_18" : _plataforma = "MANUAL_D"
            Case "BASEDATOS_19" : _plataforma = "MANUAL_F"
            Case "BASEDATOS_20" : _plataforma = "MANUAL_E"
            Case "BASEDATOS_21" : _plataforma = "MANUAL_D"
            Case "BASEDATOS_22" : _plataforma = "MANUAL_E"
            Case "BASEDATOS_23" : _plataforma = "MANUAL_F"
            Case "BASEDATOS_24" : _plataforma = "MANUAL_F"
            Case "BASEDATOS_25" : _plataforma = "MANUAL_D"
            Case "BASEDATOS_26" : _plataforma = "MANUAL_E"
            Case "BASEDATOS_27" : _plataforma = "MANUAL_F"
            Case "BASEDATOS_28" : _plataforma = "MANUAL_G"
            Case "BASEDATOS_29" : _plataforma = "MANUAL_G"
            Case "BASEDATOS_30" : _plataforma = "MANUAL_G"
            Case "BASEDATOS_31" : _plataforma = "MANUAL_G"
            Case "BASEDATOS_32" : _plataforma = "MANUAL_H"
            Case "BASEDATOS_33" : _plataforma = "MANUAL_H"
            Case "BASEDATOS_34" : _plataforma = "MANUAL_I"
            Case "BASEDATOS_35" : _plataforma = "MANUAL_I"
            Case "BASEDATOS_36" : _plataforma = "MANUAL_H"
            Case "BASEDATOS_37" : _plataforma = "MANUAL_I"
            Case "BASEDATOS_38" : _plataforma = "MANUAL_G"
            Case "BASEDATOS_39" : _plataforma = "MANUAL_I"
            Case "BASEDATOS_40" : _plataforma = "MANUAL_H"
        End Select
        Return _plataforma
    End Function

    'EVENTOS
    Private Sub frmMenuAyuda_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub frmMenuAyuda_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Clearing the shared reference lets the next Instance call build a fresh form instead of
        ' activating a disposed one.
        _instancia = Nothing
    End Sub

    Private Sub cmdManual_Click(sender As Object, e As EventArgs) Handles cmdManual.Click
        ' A fresh Redimensionar is given to the tree form, which is opened through its own
        ' single-instance property with the same connection and language.
        Dim tamaño As New Redimensionar(_conexion, _proyecto, _proceso)
        Dim arbol As frmArbol = frmArbol.Instance(_conexion, _proyecto, _proceso, tamaño, _idiomaTraduccion)

        arbol.Show()
    End Sub

    Private Sub cmdOnline_Click(sender As Object, e As EventArgs) Handles cmdOnline.Click
        Dim _http As String = "https://www.fabricante.example/manual-proyectos-tradicionales/"
        ' The manual code is appended straight onto the base address. An unmapped database appends
        ' its own name.
        _http += obtenernumeroManual()
        Process.Start(_http)
    End Sub

    Private Sub cmdFormulario_Click(sender As Object, e As EventArgs) Handles cmdFormulario.Click
        Dim _http As String = "https://soporte.example/"

        ' The Impl test runs first, so a name containing both resource strings gets the Impl page.
        ' Neither match keeps the default page.
        If _tipoPlataforma.Contains(My.Resources.NomConexSQLSERVER_Impl) Then
            _http = My.Resources.webSoporteImpl
        ElseIf _tipoPlataforma.Contains(My.Resources.NomConexSQLSERVER_Interm) Then
            _http = My.Resources.webSoporteInterm
        End If

        Dim procesoWeb As Process = Process.Start(_http)
    End Sub

    Private Sub cmdWhatsapp_Click(sender As Object, e As EventArgs) Handles cmdWhatsapp.Click
        Dim _mensaje As String = My.Resources.msgWhatsaappMelvatix
        Dim _telefono As String = "600000000"
        ' Here the Interm test runs first, the reverse of the order in cmdFormulario. With no
        ' match, the default number is used.
        If _tipoPlataforma.Contains(My.Resources.NomConexSQLSERVER_Interm) Then
            _telefono = My.Resources.mensajeEnviarWhatsaappInter
        ElseIf _tipoPlataforma.Contains(My.Resources.NomConexSQLSERVER_Impl) Then
            _telefono = My.Resources.telefImpl
        End If

        EnvioMensaje("+34", _telefono, _mensaje)
    End Sub

    Sub EnvioMensaje(prefijo As String, telefono As String, mensaje As String)
        Dim _tel As String = prefijo & telefono
        ' Everything except plus signs and digits is removed. For example, "+34" and "91-123 45"
        ' become "+349112345".
        _tel = System.Text.RegularExpressions.Regex.Replace(_tel, "[^+0-9]+", String.Empty)

        ' Resource texts hold the two characters backslash and n, which are turned into real line
        ' breaks before the message is added to the chat address.
        mensaje = mensaje.Replace("\n", vbNewLine)
        Dim procesoWeb As Process = Process.Start("https://wa.me/" & _tel & "/?text=" & mensaje)
        ' The help form closes right after the browser process starts.
        Me.Close()
    End Sub

End Class
