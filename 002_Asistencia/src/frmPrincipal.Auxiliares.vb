' Partial form logic that backs the main window's helpers. It keeps the consultations grid and its
' selection in step through the Registro object stored in each row's Tag, splits timestamps into
' local date and time text, and writes proposal text files. It also looks up process, project and
' processor names through the BD reader, checks connectivity and opens a WhatsApp chat. A single
' shared form instance is handed out by Instance, and lanzarPrincipal must run first so that
' controls exist before the grid, colours, size and language are set up.
Imports System.Data.OleDb
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions
Imports Utilidades

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Dim BD As ConexionBD
    Dim CRM As OleDbConnection
    Dim cn_Asistencia As OleDbConnection
    Dim dimensionado As Redimensionar
    ''' <summary>
    ''' Joined with _BD, this forms the process name that buscoProceso looks up.
    ''' </summary>
    Dim _SERVER As String
    Dim _BD As String
    ''' <summary>
    ''' After lanzarPrincipal these hold the form's resized width and height.
    ''' </summary>
    Dim ancho As Double
    Dim alto As Double
    Dim usuario As String
    Dim nombreEmpresa As String
    Dim idiomas As Idiomas
    Dim colorBordeBoton As Color
    Dim colorLetraBoton As Color

    ''' <summary>
    ''' Holds the only form built by Instance; later calls reuse it.
    ''' </summary>
    Private Shared _lanzamientoInicial As frmPrincipal

    ''' <summary>
    ''' Returns 0 when the grid is missing, nothing is selected or the row's Tag is not a Registro,
    ''' so 0 means "no incidence".
    ''' </summary>
    Private Function obtenerIdIncidenciaSeleccionada() As Long
        If dgvConsultasAzure Is Nothing OrElse dgvConsultasAzure.SelectedRows.Count = 0 Then
            Return 0
        End If
        Dim reg As Registro = TryCast(dgvConsultasAzure.SelectedRows(0).Tag, Registro)
        If reg Is Nothing Then Return 0
        Return reg.idIncidencia
    End Function

    ''' <summary>
    ''' Selects the row whose Registro has the given id, or the first row if none matches; the grid
    ''' needs a column named "Consulta".
    ''' </summary>
    Private Sub seleccionarFilaGridConsultas(ByVal idIncidencia As Long)
        If dgvConsultasAzure Is Nothing OrElse dgvConsultasAzure.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim fila As DataGridViewRow = Nothing
        For Each dgvRow As DataGridViewRow In dgvConsultasAzure.Rows
            Dim reg As Registro = TryCast(dgvRow.Tag, Registro)
            If reg IsNot Nothing AndAlso reg.idIncidencia = idIncidencia Then
                fila = dgvRow
                Exit For
            End If
        Next
        If fila Is Nothing Then
            fila = dgvConsultasAzure.Rows(0)
        End If
        fila.Selected = True
        Me.dgvConsultasAzure.CurrentCell = fila.Cells("Consulta")
        ' Calls the selection handler directly so the views that depend on the chosen row are
        ' refreshed for this row.
        dgvConsultasAzure_SelectionChanged(dgvConsultasAzure, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Parses with invariant culture and converts to local time, then writes date and time as
    ''' separate strings; "H" gives an hour without a leading zero, such as 9:05:03.
    ''' </summary>
    Private Sub obtenerFechasDesglosadas(ByVal textoFecha As String, ByVal frm As Registro)
        Dim fechaoriginal As DateTime
        If DateTime.TryParse(textoFecha, CultureInfo.InvariantCulture, DateTimeStyles.None, fechaoriginal) Then
            Dim fechaLocal As DateTime = fechaoriginal.ToLocalTime
            frm.fechaCreacion = fechaLocal.ToString("dd/MM/yyyy")
            frm.horaCreacion = fechaLocal.ToString("H:mm:ss")
        Else
            ' No se pudo convertir la fecha
            frm.fechaCreacion = ""
            frm.horaCreacion = ""
        End If
    End Sub

    ''' <summary>
    ''' The file goes to the Propuestas folder under the startup path and is named after the text
    ''' before the first "@" of the email; an email without "@" uses the whole text.
    ''' </summary>
    Sub CrearArchivo(ByVal cadena As String)
        Dim path As String = System.Windows.Forms.Application.StartupPath
        Dim carpeta = "\Propuestas\"
        Dim corroto As String = txtEmail.Text

        Dim _filename As String = String.Concat(path, carpeta, corroto.Split(CType("@", Char))(0), ".txt")
        ' Any earlier file for the same email is replaced.
        If File.Exists(_filename) Then
            File.Delete(_filename)
        End If
        Dim fs As FileStream = File.Create(_filename)
        Dim info As Byte() = New UTF8Encoding(True).GetBytes(cadena)
        fs.Write(info, 0, info.Length)
        fs.Close()
    End Sub

    ''' <summary>
    ''' Returns 0 when no process row matches; Val also turns a non-numeric id into 0.
    ''' </summary>
    Friend Function buscoProceso() As Long
        Dim proceso As Long = 0
        Dim rs = BD.ConsultaBD_DataTableReader("select idProceso from Procesos where Nombre = '" & _SERVER & _BD & "'")
        If rs.Read Then
            proceso = CLng(Val(rs("idProceso")))
        End If
        rs.Close()
        Return proceso
    End Function

    ''' <summary>
    ''' Takes the idProyecto of the first row the query returns, with no filter; 0 when the table is
    ''' empty or the value is null.
    ''' </summary>
    Friend Function buscoProyecto() As Long
        Dim proyecto As Long = 0
        Dim _sql As String = "select idProyecto from Proyectos"
        Dim _filtro As String = ""
        Dim rs = BD.ConsultaBD_DataTableReader(String.Concat(_sql, _filtro))
        If rs.Read Then
            If IsDBNull(rs("idProyecto")) = False Then proyecto = CLng(rs("idProyecto"))
        End If
        rs.Close()
        Return proyecto
    End Function

    ''' <summary>
    ''' Looks up a project by a delegation code made of _SERVER followed by _procesadorEmpresa;
    ''' returns an empty string when there is no row or the name is null.
    ''' </summary>
    Friend Function localizoProcesadorEmpresa() As String
        Dim _vars As New VariablesIniciales
        Dim _procesadorEmpresa = ""
        Dim sProcesadorServidor = _vars.localizarProcesador(_procesadorEmpresa)
        Dim _nombre = ""
        Dim _sql = "Select Nombre from Proyectos where codigoDelegacion = '" & _SERVER & _procesadorEmpresa & "'"
        Dim _rs = BD.ConsultaBD_DataTableReader(_sql)
        If _rs.Read Then
            If IsDBNull(_rs("Nombre")) = False Then _nombre = CStr(_rs("Nombre"))
        End If
        _rs.Close()
        Return _nombre
    End Function

    ''' <summary>
    ''' True only when a network is available and the ping is answered within 400 ms.
    ''' </summary>
    Private Function comprobarRed() As Boolean
        Dim resultado As Boolean = False
        If My.Computer.Network.IsAvailable Then
            If My.Computer.Network.Ping("216.58.209.227", 400) Then
                resultado = True
            End If
        End If
        Return resultado
    End Function

    Private Sub txtEmail_TextChanged(sender As Object, e As EventArgs) Handles txtEmail.TextChanged
        lblEmailNoValido.Visible = False
    End Sub

    Private Sub panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
    End Sub

    Private Sub PanelTransparente_Paint(sender As Object, e As PaintEventArgs)
        sender.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Spaces are stripped from the number and replaced by %20 in the text before the link opens;
    ''' the form then closes.
    ''' </summary>
    Public Sub EnvioMensaje(ByVal prefijo As String, ByVal telefono As String, ByVal mensaje As String)
        Dim numero As String = prefijo & telefono
        numero = Regex.Replace(numero, " ", String.Empty)
        mensaje = mensaje.Replace(" ", "%20")
        Dim proceso As Process = Process.Start("https://api.whatsapp.com/send?phone=" & numero & "&text=" & mensaje)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The database name picks the phone number, checked in order, with the first number as the
    ''' default.
    ''' </summary>
    Private Sub lblWhatsApp_Click(sender As Object, e As EventArgs) Handles lblWhatsApp.Click, Label9.Click, PictureBox2.Click
        Dim mensaje As String = "Lo siento pero no ha sido posible terminar la comunicación"
        Dim telefono As String = "600000001"
        If strNombreBD.Contains("SYVALIX") Then
            telefono = "600000002"
        ElseIf strNombreBD.Contains("CALTEFEN") Then
            telefono = "600000003"
        End If
        EnvioMensaje("+34", telefono, mensaje)
    End Sub

    Private Sub ImagenTitulo_Click(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
        Me.lblDll.Text = Assembly.GetExecutingAssembly().GetName().Name
        lblDll.Visible = True
    End Sub

    ''' <summary>
    ''' The constructor arguments take effect only on the first call; later calls just bring the
    ''' existing form to the front.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As frmPrincipal
        Get
            If _lanzamientoInicial Is Nothing Then
                _lanzamientoInicial = New frmPrincipal(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _lanzamientoInicial.Activate()
            End If
            Return _lanzamientoInicial
        End Get
    End Property

    ''' <summary>
    ''' InitializeComponent has to come first, because the grid formatting, colouring and resizing
    ''' work on the controls it creates.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()
        FormatoDataGrid()
        objColorear.ColorearFormulario(Me)
        objRedimensionar.ObtenerDimensiones(ancho, alto)
        objRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, ancho, alto)
        ' The stored size becomes the form's size after resizing.
        ancho = Me.Width
        alto = Me.Height
        EstablezcoIdioma()
        colorLetraBoton = objColorear.Obtenercolorletra
        ' The button text and border colours are stored after colouring so they can be reused
        ' later.
        colorBordeBoton = cmd_Salir.FlatAppearance.BorderColor
    End Sub

    ''' <summary>
    ''' ADMIN sessions stay untranslated; for other users the form is translated once, while
    ''' objIdiomas is still Nothing.
    ''' </summary>
    Private Sub EstablezcoIdioma()
        If usuario <> "ADMIN" Then
            'Establezco el idioma
            If objIdiomas Is Nothing Then
                objIdiomas = New Idiomas
                objIdiomas.TraducirFormulario(cnn, Me)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The connection is only created here and is not opened.
    ''' </summary>
    Public Sub AbroConexionInformes()
        Dim cadena As String = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=VALDEZA_Asistencia_Informes.accdb"
        cn_Asistencia = New OleDbConnection(cadena)
    End Sub

    Private Sub AbroConexionCRM()
        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.Title = "PROCURO-CRM"
        openFileDialog1.InitialDirectory = "C:\OneDrive\OneDrive - empresa.example\_TRABAJO\VISUAL_STUDIO\ACCESS\DATOS"
        openFileDialog1.Filter = "All files (*.*)|*.*|Access Database (*.accdb)|*.accdb|Access Database (*.mdb)|*.mdb"
        ' The filter index is 1-based, so 2 preselects the .accdb filter.
        openFileDialog1.FilterIndex = 2
        openFileDialog1.RestoreDirectory = True

        If openFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                Dim fileToLoad As String = openFileDialog1.FileName
                If fileToLoad.Length > 0 Then
                    Dim cadenaconexion As String = "provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + fileToLoad
                    CRM = New OleDbConnection(cadenaconexion)
                    ' An open failure is reported to the user below and leaves CRM assigned but closed.
                    CRM.Open()
                End If
            Catch ex As Exception
                Dim resultado = MessageBox.Show("Error al abrir archivo:" & ex.Message)
            End Try
        Else
        End If
    End Sub

    ''' <summary>
    ''' Takes the file name from the data source and keeps the text before any backslash. When the
    ''' connection string contains "hrs" or "drivergeneral", in any case, it uses the connection's
    ''' Database instead; the result is uppercased.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim _basedatos As String = ""
        _basedatos = Split(IO.Path.GetFileName(cnn.DataSource), "\")(0)
        If LCase(conBD._conexion.ConnectionString).Contains("hrs") Or LCase(conBD._conexion.ConnectionString).Contains("drivergeneral") Then
            _basedatos = cnn.Database
        End If
        Return UCase(_basedatos)
    End Function

End Class
