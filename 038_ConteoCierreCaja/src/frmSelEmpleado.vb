''' <summary>
''' Lets the user pick an active employee from a panel of touch buttons and confirm the choice with
''' that employee's password, returning the chosen code in codEmpleadoSel with a DialogResult of OK.
''' The constructor stores the connection and helpers, then calls lanzarPrincipal, which builds,
''' colours, resizes and translates the form. Load then fills the title and the employee buttons
''' from the database. Each button carries a CustomObj with its row's values. boton_panel_Click
''' copies the code and password into the Tag of lblnomEmpleado and txtPW, which cmd_Aceptar_Click
''' later checks, counting wrong passwords in intentos.
''' </summary>
Public Class frmSelEmpleado

    Inherits System.Windows.Forms.Form

    Private conn_Dinamico As OleDb.OleDbConnection
    Private conexionCentral As OleDb.OleDbConnection
    Private miRedimensionar As Utilidades.Redimensionar
    Private miNuevoColor As Utilidades.Colorear
    Dim miVariable As New Utilidades.VariablesIniciales
    Dim disco As String
    Dim proc_Datos As String

    Dim AnchoFormulario As Double
    Dim AltoFormulario As Double

    Dim idiomaTrad As String
    Dim cadena_Conex_Eje As String
    Dim proc_Literal As String
    Dim miTraduccion As Utilidades.Idiomas
    Dim colorBordeBoton As Color
    Dim colorLetraBoton As Color

    ''' <summary>
    ''' Stays -1 unless cmd_Aceptar_Click accepts a password, so callers should read it only after a
    ''' DialogResult of OK.
    ''' </summary>
    Public codEmpleadoSel As Long = -1
    Dim miConexionBD As Utilidades.ConexionBD

    ''' <summary>
    ''' Counts failed passwords for the whole life of the form; choosing another employee does not
    ''' reset it.
    ''' </summary>
    Dim intentos As Integer = 0

   
    Public Sub New(ByVal conexion As OleDb.OleDbConnection, _
                   ByVal disco As String, _
                   ByVal _proc As String, _
                   ByVal tamaño As Utilidades.Redimensionar, _
                   ByVal idiomaTrad As String)

        conn_Dinamico = conexion
        miConexionBD = New Utilidades.ConexionBD(conn_Dinamico)
        Me.disco = disco
        Me.proc_Datos = _proc
        miNuevoColor = New Utilidades.Colorear(conn_Dinamico, Me.disco, Me.proc_Datos, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)
        Me.miRedimensionar = tamaño
        Me.idiomaTrad = idiomaTrad
        cadena_Conex_Eje = Me.disco + Me.proc_Datos
        ' The form's controls exist only after this call, because lanzarPrincipal is what runs
        ' InitializeComponent.
        Me.lanzarPrincipal()

    End Sub

    Public Sub lanzarPrincipal()
        Me.InitializeComponent()
        Me.miNuevoColor.ColorearFormulario(Me)
        ' Resizes the form from the stored dimensions, then replaces AnchoFormulario and
        ' AltoFormulario with the size the form actually ended up with.
        Me.miRedimensionar.ObtenerDimensiones(Me.AnchoFormulario, Me.AltoFormulario)
        Me.miRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Me.AnchoFormulario, Me.AltoFormulario, True)
        Me.AnchoFormulario = Me.Width
        Me.AltoFormulario = Me.Height
        Me.TraducirFormulario()

        colorLetraBoton = Me.miNuevoColor.Obtenercolorletra
        ' The border colour is read from cmd_Salir after ColorearFormulario has applied the colour
        ' scheme.
        colorBordeBoton = Me.cmd_Salir.FlatAppearance.BorderColor

    End Sub

    Private Sub TraducirFormulario()
        ' Translation is skipped only when idiomaTrad is exactly "NO".
        If Me.idiomaTrad <> "NO" Then
            miTraduccion = New Utilidades.Idiomas
            miTraduccion.TraducirFormulario(Me.conn_Dinamico, Me)
        End If
    End Sub

    Private Sub frmSelEmpleado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The connection wrapper is built again on the same connection before the queries below
        ' use it.
        miConexionBD = New Utilidades.ConexionBD(Me.conn_Dinamico)

        Me.BackColor = miNuevoColor.ObtenerColor_Barras

        Me.CargarNomEmpresa()
        Me.CargarEmpleados()
        Dim miGestionLicencia As Utilidades.Utilidades1 = New Utilidades.Utilidades1(Me.miConexionBD, Me.disco, Me.proc_Datos, Application.ProductName, Application.StartupPath)
        Dim tipoLic As Integer = miGestionLicencia.ObtenerTipoLic()

    End Sub


    Private Sub CargarNomEmpresa()
        ' The title comes from the company row with codEmpresa 1; if there is no such row, the
        ' label keeps its designer text.
        Dim cadena As String = "Select * From Empresa where codEmpresa=1"
        Dim rs As OleDb.OleDbDataReader = Me.miConexionBD.ConsultaBD(cadena)

        If rs.Read Then
            lblTitulo.Text = CStr(rs("Nombre"))
        End If

    End Sub

    Private Function CargarNomEmpresa2(ByVal Codcomercio As Integer) As String
        Dim cadena As String = ""
        Dim rs As OleDb.OleDbDataReader = Me.miConexionBD.ConsultaBD("Select comercios.NomComercio From Comercios Where Codcomercio =" & CStr(Codcomercio))

        If rs.Read Then
            lblTitulo.Text = CStr(rs("Nombre"))
        End If
        Return cadena
    End Function

    Private Sub CargarEmpleados()
        Dim i As Integer = 0
        Dim miListaObjetos As New List(Of Object)
        Dim rs As OleDb.OleDbDataReader
        ' Only rows with Activo=1 become buttons, added in the order the reader returns them.
        rs = miConexionBD.ConsultaBD("Select * From DependientaTeclas where Activo=1")

        While rs.Read
            objPanel_Empleado = New PanelTactil.ObjetoPanel
            ' A picture is loaded only when the column is non-null, non-empty and names a file in
            ' the Imagenes folder under the startup path; otherwise the button shows no image.
            If Not IsDBNull(rs("imagen")) Then
                If rs("imagen").ToString.Length > 0 Then
                    If IO.File.Exists(Application.StartupPath & "\Imagenes\" & rs("imagen")) Then
                        objPanel_Empleado.ImagenPictureBox = Image.FromFile(Application.StartupPath & "\Imagenes\" & rs("imagen"))
                    End If
                End If
            End If
            ' A stored colour is read as an ARGB integer with alpha forced to 255, so it is always
            ' opaque. A null column gives an empty string, and the button instead rotates through
            ' four zoom colours: the sixth row has i=5, 5 Mod 4 = 1, so it gets ObtenercolorZoom3.
            If rs("colorBoton").ToString.Length > 0 Then
                objPanel_Empleado.ColorBoton = Color.FromArgb(255, Color.FromArgb(CInt(rs("colorBoton"))))
            Else
                Dim x As Integer = i Mod 4
                objPanel_Empleado.ColorBoton = ColorSegunZoom(x)
            End If

            objPanel_Empleado.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objPanel_Empleado.ColorLetraLabel = Me.lblTitulo.ForeColor
            objPanel_Empleado.ModoTamañoImagenPictureBox = PictureBoxSizeMode.StretchImage
            objPanel_Empleado.FuenteTextoBoton = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
            objPanel_Empleado.TextoLabel = rs("Nombre") & " " & rs("Apellidos")
            objPanel_Empleado.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                                 Or System.Windows.Forms.AnchorStyles.Left) _
                                 Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            ' Every value is kept as a string, so a null Clave becomes an empty string, which
            ' boton_panel_Click treats as no password.
            Dim objeto As New CustomObj(rs("CodigoDependienta").ToString, rs("Nombre").ToString, rs("Apellidos").ToString, rs("imagen").ToString, rs("colorBoton").ToString, rs("porcentortien").ToString, rs("Clave").ToString)
            Me.objPanel_Empleado.Valor = objeto
            AddHandler objPanel_Empleado.ClickBoton, AddressOf boton_panel_Click
            miListaObjetos.Add(objPanel_Empleado)
            i = i + 1
        End While

        ' The panel receives all buttons at once after the reader is exhausted.
        Me.panelEmpleados.MostrarLista(miListaObjetos)

    End Sub

    ''' <summary>
    ''' Maps 0 to 3 onto the zoom colours in reverse order; any other value returns the default
    ''' Color, but CargarEmpleados only passes i Mod 4.
    ''' </summary>
    Private Function ColorSegunZoom(ByVal numfilas As Object) As Color
        Dim colorDevuelto As Color
        Select Case numfilas
            Case 0
                colorDevuelto = Me.miNuevoColor.ObtenercolorZoom4
            Case 1
                colorDevuelto = Me.miNuevoColor.ObtenercolorZoom3
            Case 2
                colorDevuelto = Me.miNuevoColor.ObtenercolorZoom2
            Case 3
                colorDevuelto = Me.miNuevoColor.ObtenercolorZoom1
            Case Else

        End Select
        Return colorDevuelto
    End Function

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
   

    Private Sub cmd_Aceptar_Click(sender As Object, e As EventArgs) Handles cmd_Aceptar.Click
        ' Nothing happens until an employee button has set this Tag.
        If Me.lblnomEmpleado.Tag Is Nothing Then
            Return
        End If
        'Comprobamos si tiene password
        If Me.txtPW.Tag = Me.txtPW.Text Then
            Me.codEmpleadoSel = Long.Parse(Me.lblnomEmpleado.Tag)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' With intentos at 0, 1 and 2, a wrong password shows a message and adds one. The
            ' fourth wrong entry closes the form with Cancel.
            If Me.intentos < 3 Then
                Dim dialogResultado = MsgBox("Error en la password", MsgBoxStyle.Information, "Atencion")
                Me.intentos += 1
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If


        End If
    End Sub


    Private Sub boton_panel_Click(sender As Object, e As Object)
        Dim obj As New PanelTactil.ObjetoPanel
        ' The clicked panel arrives in e, not in sender.
        obj = DirectCast(e, PanelTactil.ObjetoPanel)
        Dim objRecup As CustomObj = DirectCast(obj.Valor, CustomObj)
        Me.lblnomEmpleado.Text = objRecup.Nombre & " " & objRecup.Apellidos
        Me.lblnomEmpleado.Tag = objRecup.CodigoDependienta
        ' The Tag keeps the expected password. Clearing Text means that, for an employee with an
        ' empty password, the hidden box already matches and Aceptar accepts at once.
        Me.txtPW.Tag = IIf(IsDBNull(objRecup.Clave) = True, "", objRecup.Clave)
        Me.txtPW.Text = ""
        If Me.txtPW.Tag = "" Then
            Me.Label1.Visible = False
            Me.txtPW.Visible = False
        Else
            Me.Label1.Visible = True
            Me.txtPW.Visible = True
        End If

    End Sub

    Private Sub txtPW_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPW.GotFocus
        Me.txtPW.BackColor = Me.miNuevoColor.ObtenerColor_Foco

    End Sub

    Private Sub txtPW_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPW.LostFocus
        Me.txtPW.BackColor = Me.miNuevoColor.ObtenercolorTextBox

    End Sub
    Private Sub txtPW_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPW.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Return) Then
            ' Pressing Enter in the password box acts as pressing Aceptar; passing Nothing for e
            ' works because that handler never reads it.
            Me.cmd_Aceptar_Click(cmd_Aceptar, Nothing)
        End If

    End Sub

    Private Sub fr_menu_Paint(sender As Object, e As PaintEventArgs) Handles fr_menu.Paint

    End Sub


    Private Sub lblnomEmpleado_Paint(sender As Object, e As PaintEventArgs) Handles Label2.Paint, Label1.Paint, lblnomEmpleado.Paint
        ' The same handler serves three labels, so BackColor is set late-bound on whichever label
        ' is painting.
        sender.BackColor = Color.Transparent
    End Sub

    Private Sub frmSelEmpleado_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Focus is requested on Shown because a control can take focus only once it is visible;
        ' this returns False when txtPW is hidden.
        Dim x As Boolean = Me.txtPW.Focus()
    End Sub

    ''' <summary>
    ''' Holds one employee row's values as read-only strings and travels in each button's Valor
    ''' until boton_panel_Click unpacks it.
    ''' </summary>
    Private Class CustomObj
        Private _codigoDependienta As String
        Private _nombre As String
        Private _apellidos As String
        Private _imagen As String
        Private _colorBoton As String
        Private _porcentaje As String
        Private _clave As String

        Public Sub New(ByVal codigo As String, ByVal nombre As String, ByVal apellidos As String, ByVal imagen As String, ByVal colorBoton As String, ByVal porcentaje As String, ByVal clave As String)
            _codigoDependienta = codigo
            _nombre = nombre
            _apellidos = apellidos
            _imagen = imagen
            _colorBoton = colorBoton
            _porcentaje = porcentaje
            _clave = clave
        End Sub

        Public ReadOnly Property CodigoDependienta As String
            Get
                Return _codigoDependienta
            End Get
        End Property

        Public ReadOnly Property Nombre As String
            Get
                Return _nombre
            End Get
        End Property

        Public ReadOnly Property Apellidos As String
            Get
                Return _apellidos
            End Get
        End Property

        Public ReadOnly Property Imagen As String
            Get
                Return _imagen
            End Get
        End Property

        Public ReadOnly Property ColorBoton As String
            Get
                Return _colorBoton
            End Get
        End Property

        Public ReadOnly Property Porcentaje As String
            Get
                Return _porcentaje
            End Get
        End Property

        Public ReadOnly Property Clave As String
            Get
                Return _clave
            End Get
        End Property
    End Class
End Class
